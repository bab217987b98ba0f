''' <summary>
''' Checks sign-up, sign-in, a refused wrong password and the login redirect, each through fresh
''' Browser sessions against the shared site.
''' </summary>
<Collection("Site")>
Public Class MemberTests
    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
    End Sub

    <Fact>
    Public Sub SignUpThenSignInLeavesTheMemberSignedInWithAProfile()
        Dim name As String = Browser.NewName()
        Dim joiner As New Browser(site)
        joiner.SignUp(name)
        ' Register.aspx, loaded right after SignUp, shows who is signed in.
        Assert.Contains("Signed in as " & name, joiner.Get("Register.aspx").Text)
        Assert.Contains(name, joiner.Get("MemberProfiles.aspx").Text)

        Dim visitor As New Browser(site)
        ' A second Browser signs in with the same name, so the account outlives the session that
        ' created it.
        Dim home As WebPage = visitor.SignIn(name)
        Assert.Contains("Signed in as " & name, home.Text)
        Dim own As WebPage = visitor.Get("AddProfile.aspx")
        Assert.Equal(HttpStatusCode.OK, own.Status)
        Assert.EndsWith("/AddProfile.aspx", own.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsRefused()
        Dim name As String = Browser.NewName()
        Dim visitor As New Browser(site)
        visitor.SignUp(name)
        Dim refused As WebPage = New Browser(site).SignIn(name, "Wrong0ne!")
        ' A refused sign-in stays on Login.aspx and shows no signed-in name.
        Assert.EndsWith("/Login.aspx", refused.Url.AbsolutePath)
        Assert.DoesNotContain("Signed in as", refused.Text)
    End Sub

    <Fact>
    Public Sub AnAnonymousMemberPageGoesToLogin()
        Dim page As WebPage = New Browser(site).Get("AddProgress.aspx")
        Assert.Equal("/Login.aspx", page.Url.AbsolutePath)
        ' The redirect keeps the requested page in the ReturnUrl query value.
        Assert.Contains("ReturnUrl", page.Url.Query)
    End Sub
End Class

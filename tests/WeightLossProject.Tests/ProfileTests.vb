Imports System.Diagnostics
Imports System.IO

<Collection("Site")>
Public Class ProfileTests
    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>
    ''' Builds form fields from alternating name and value arguments: Fields("a", "1", "b", "2")
    ''' gives a=1 and b=2. A repeated name keeps its last value, and an odd count throws on the
    ''' missing value.
    ''' </summary>
    Private Shared Function Fields(ByVal ParamArray pairs() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            d(pairs(i)) = pairs(i + 1)
        Next
        Return d
    End Function

    ''' <summary>Signs up a new member and saves a full profile for them through AddProfile.aspx.</summary>
    Private Function MemberWithProfile(ByVal name As String, ByVal colour As String, Optional ByVal picture As Byte() = Nothing) As Browser
        Dim member As New Browser(site)
        member.SignUp(name)
        ' With no picture the dictionary stays Nothing, so no file field is sent.
        Dim files As Dictionary(Of String, Byte()) = If(picture Is Nothing, Nothing, New Dictionary(Of String, Byte()) From {{"fuPicture", picture}})
        ' Every profile field is filled, with the name woven into the full name, description,
        ' email and website so each member's page can be told apart.
        member.PostBack(member.Get("AddProfile.aspx"), "btnAddProfile", Fields(
            "txtNames", "Full " & name, "txtAge", "41", "cblGender", "Female", "txtDescription", "About " & name,
            "txtLocation", "New Zealand", "txtWeight", "88.5", "txtHeight", "1.7", "txtTargetWeight", "70",
            "txtEmail", name & "@example.org", "txtWebsite", "http://" & name & ".example", "ddlbgColor", colour), files)
        Return member
    End Function

    Private Function UserIdOf(ByVal name As String) As String
        Dim list As WebPage = New Browser(site).Get("MemberProfiles.aspx")
        ' Finds the UID in the member-list link whose text is the name; a name that is not listed
        ' gives an empty string.
        Return Regex.Match(list.Html, "ProfilePage\.aspx\?UID=([^""]+)""[^>]*>" & name & "<").Groups(1).Value
    End Function

    <Fact>
    Public Sub ASavedProfileShowsOnTheMembersOwnProfileAndAResaveKeepsThePicture()
        Dim name As String = Browser.NewName()
        Dim member As Browser = MemberWithProfile(name, "LightBlue", New Byte() {255, 216, 255, 217})
        Dim own As WebPage = member.Get("profile.aspx")
        Assert.Contains("Full " & name, own.Text)
        Assert.Contains("Age: 41", own.Text)
        Assert.Contains("New Zealand", own.Text)
        Assert.Contains("About " & name, own.Text)
        Assert.Contains(name & "@example.org", own.Text)
        ' The saved gender is rendered as the checked radio input.
        Assert.Matches("<input[^>]*checked=""checked""[^>]*value=""Female""", own.Html)
        Assert.Contains("ProfileDIV"" style=""background-color:LightBlue;", own.Html)
        ' The picture's path is kept for comparison after the resave; an empty result means no
        ' picture was shown.
        Dim picture As String = Regex.Match(own.Html, "imgMyPicture"" src=""(pictures/[^""]+\.jpg)""").Groups(1).Value
        Assert.NotEqual("", picture)

        ' Saving again without a file changes the other fields and keeps the picture.
        Dim form As WebPage = member.Get("AddProfile.aspx")
        Assert.Contains("value=""Full " & name & """", form.Html)
        ' Only the name and colour are sent; the checks below show that the location and picture
        ' keep their saved values.
        Dim again As WebPage = member.PostBack(form, "btnAddProfile", Fields("txtNames", "Renamed " & name, "ddlbgColor", "LightPink"))
        ' A successful save redirects to profile.aspx.
        Assert.EndsWith("/profile.aspx", again.Url.AbsolutePath)
        Assert.Contains("Renamed " & name, again.Text)
        Assert.Contains("New Zealand", again.Text)
        Assert.Contains("src=""" & picture & """", again.Html)
        Assert.Contains("background-color:LightPink;", again.Html)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub TheMemberListLinksEachMemberToTheirProfilePageAndDetails()
        Dim name As String = Browser.NewName()
        MemberWithProfile(name, "White")
        Dim list As WebPage = New Browser(site).Get("MemberProfiles.aspx")
        ' Finds the member's profile link, then lazily the first details.aspx link after it;
        ' Singleline lets the gap between them cross lines.
        Dim entry As Match = Regex.Match(list.Html, "ProfilePage\.aspx\?UID=[^""]+""[^>]*>" & name & "<.*?href=""(details\.aspx\?ID=\d+)""", RegexOptions.Singleline)
        Assert.True(entry.Success, "no entry for " & name)
        Assert.Contains("Full " & name & " New Zealand", list.Text)

        ' The href is HTML-decoded before it is requested, in case its query is entity-encoded.
        Dim details As WebPage = New Browser(site).Get(WebUtility.HtmlDecode(entry.Groups(1).Value))
        ' The details page lists each field's label before its value.
        Assert.Contains("Member " & name & " Name Full " & name, details.Text)
        Assert.Contains("Country New Zealand", details.Text)
        Assert.Contains("Height (m) 1.7", details.Text)
    End Sub

    <Fact>
    Public Sub TheProfilePageShowsPointsBackgroundAndWeights()
        Dim name As String = Browser.NewName()
        Dim member As Browser = MemberWithProfile(name, "LightGreen")
        Dim uid As String = UserIdOf(name)
        Dim fresh As WebPage = New Browser(site).Get("ProfilePage.aspx?UID=" & uid)
        ' A member with a profile but no entries has 0 points.
        Assert.Contains("This Member has 0 Points", fresh.Text)

        For Each weight As String In {"87.5", "86"}
            ' Each progress entry adds 5 points, so two entries give 10.
            member.AddProgress("Week of " & name, weight)
        Next
        Dim page As WebPage = New Browser(site).Get("ProfilePage.aspx?UID=" & uid)
        Assert.Contains("This Member has 10 Points", page.Text)
        Assert.Contains("Member " & name & " Name Full " & name, page.Text)
        Assert.Contains("ProfileDIV"" style=""background-color:LightGreen;", page.Html)
        ' The greedy pattern takes everything from the first <svg to the last </svg>.
        Dim chart As String = Regex.Match(page.Html, "<svg.*</svg>", RegexOptions.Singleline).Value
        Assert.Contains(">87.5<", chart)
        Assert.Contains(">86<", chart)
        ' The profile page links to the member's progress history by UID.
        Assert.Contains("href=""ProgressHistory.aspx?UID=" & uid & """", page.Html)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    ''' <summary>The newest tblBMI row as "Height|Weight|BMI|UserName", read from the site copy's database.</summary>
    Private Function LastBmiRow() As String
        ' Runs the sqlite3 command-line tool by name against the site copy's database file; its
        ' default list output separates columns with "|".
        Dim info As New ProcessStartInfo("sqlite3") With {.RedirectStandardOutput = True}
        info.ArgumentList.Add(Path.Combine(site.SiteDir, "App_Data", "WeightLoss.sqlite"))
        ' The highest ID is the newest row.
        info.ArgumentList.Add("select Height, Weight, BMI, UserName from tblBMI order by ID desc limit 1")
        Using p As Process = Process.Start(info)
            ' The output is read to its end before WaitForExit, so a full pipe cannot stall the
            ' child process.
            Dim row As String = p.StandardOutput.ReadToEnd().Trim()
            p.WaitForExit()
            Return row
        End Using
    End Function

    Private Shared Function Bmi(ByVal visitor As Browser, ByVal weight As String, ByVal height As String) As WebPage
        ' Posts only the weight and height from a freshly loaded calculator page.
        Return visitor.PostBack(visitor.Get("CalculateBMI.aspx"), "btnCalculateBMI", Fields("txtWeight", weight, "txtHeight", height))
    End Function

    <Fact>
    Public Sub TheBmiIsCategorisedAtTheBoundariesAndSavedAsAnonymous()
        Dim visitor As New Browser(site)
        ' The BMI table image appears only after a calculation.
        Assert.DoesNotContain("bmi_table.jpg", visitor.Get("CalculateBMI.aspx").Html)

        Dim normal As WebPage = Bmi(visitor, "70", "1.75")
        ' 70 / 1.75² = 70 / 3.0625 = 22.857142857142858, shown to 15 significant digits; stored
        ' heights and weights read back as reals, such as 70.0.
        Assert.Contains("Your BMI is 22.8571428571429, You have a Normal BMI", normal.Text)
        Assert.Contains("images/bmi_table.jpg", normal.Html)
        Assert.Equal("1.75|70.0|22.8571428571429|Anonymous", LastBmiRow())

        Dim low As WebPage = Bmi(visitor, "74", "2")
        ' 74 / 2² is exactly 18.5 and still counts as Underweight, so the lower boundary belongs
        ' to Underweight.
        Assert.Contains("Your BMI is 18.5, You are Underweight!", low.Text)
        Assert.Equal("2.0|74.0|18.5|Anonymous", LastBmiRow())

        Dim high As WebPage = Bmi(visitor, "100", "2")
        ' 100 / 4 is exactly 25 and still Normal, so the upper boundary belongs to Normal.
        Assert.Contains("Your BMI is 25, You have a Normal BMI", high.Text)
        Assert.Equal("2.0|100.0|25.0|Anonymous", LastBmiRow())

        ' 101 / 4 = 25.25 crosses into Overweight.
        Assert.Contains("You are Overweight!", Bmi(visitor, "101", "2").Text)
        Bmi(visitor, "seventy", "1.75") ' a weight that is no number fails, and leaves no connection open
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub ASignedInMembersBmiIsSavedUnderTheirName()
        Dim name As String = Browser.NewName()
        Dim member As New Browser(site)
        member.SignUp(name)
        ' 50 / 1.7² = 50 / 2.89 = 17.3010380622837, which is below 18.5.
        Assert.Contains("You are Underweight!", Bmi(member, "50", "1.7").Text)
        ' The row carries the member's name instead of Anonymous.
        Assert.Equal("1.7|50.0|17.3010380622837|" & name, LastBmiRow())
    End Sub
End Class

''' <summary>
''' Drives the site's article pages through Browser sessions and checks the HTML and text they
''' return. Write posts AddArticle.aspx and reads the new ID back from the writer's myArticles.aspx
''' link. Each test then reads that article back through the listing, category, detail and edit
''' pages, often from a fresh anonymous Browser to see what other visitors get. Titles are built
''' from Browser.NewName so the assertions can pick these rows out of others on the shared site, and
''' several tests end by asserting the fixture reports no open database handles.
''' </summary>
<Collection("Site")>
Public Class ArticleTests
    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>Writes an article through AddArticle.aspx and returns its ID, read from myArticles.aspx.</summary>
    Private Shared Function Write(ByVal member As Browser, ByVal category As String, ByVal title As String) As String
        ' The category is the dropdown's value; the tests show that 1 renders as Diet, 2 as
        ' Exercise and 4 as Motivation.
        member.PostBack(member.Get("AddArticle.aspx"), "btnAddArticle", New Dictionary(Of String, String) From {
            {"ddlCategory", category}, {"txtTitle", title}, {"txtDetails", "Details of " & title}})
        ' The pattern needs the link's closing quote and bracket right after the digits and the
        ' exact title before "<", so a link to an article with a longer title is not picked.
        Dim link As Match = Regex.Match(member.Get("myArticles.aspx").Html, "ArticleDetail\.aspx\?AID=(\d+)"">" & title & "<")
        ' Failing here, before Groups(1) is read, turns a missing link into a clear message
        ' instead of an empty ID.
        Assert.True(link.Success, "The article " & title & " was not saved")
        Return link.Groups(1).Value
    End Function

    ''' <summary>
    ''' Reads the first "Views N" number on the page; CInt of the empty group throws when the page
    ''' shows no such text.
    ''' </summary>
    Private Shared Function Views(ByVal page As WebPage) As Integer
        Return CInt(Regex.Match(page.Text, "Views (\d+)").Groups(1).Value)
    End Function

    <Fact>
    Public Sub WrittenArticlesAreListedAllByCategoryAndInMyArticles()
        Dim writer As New Browser(site)
        writer.SignUp(Browser.NewName())
        Dim diet As String = "Diet " & Browser.NewName(), exercise As String = "Exercise " & Browser.NewName()
        Dim dietId As String = Write(writer, "1", diet)
        Dim exerciseId As String = Write(writer, "2", exercise)

        Dim all As WebPage = New Browser(site).Get("Articles.aspx")
        ' The listing shows each title followed by a space and its category name.
        Assert.Contains(exercise & " Exercise", all.Text)
        Assert.Contains(diet & " Diet", all.Text)
        ' The exercise article is written after the diet one, so with newest first its title has
        ' the smaller IndexOf.
        Assert.True(all.Text.IndexOf(exercise) < all.Text.IndexOf(diet), "Newest first")
        Assert.Contains("ArticleDetail.aspx?AID=" & exerciseId, all.Html)
        Assert.Contains("ArticlesByCategory.aspx?CID=2", all.Html)

        ' CID=1 is Diet; the heading and the absence of the exercise title show the page filters
        ' by category.
        Dim byCategory As WebPage = New Browser(site).Get("ArticlesByCategory.aspx?CID=1")
        Assert.Contains("Showing all Articles Posted Under 'Diet'", byCategory.Text)
        Assert.Contains(diet, byCategory.Text)
        Assert.DoesNotContain(exercise, byCategory.Text)

        Dim mine As WebPage = writer.Get("myArticles.aspx")
        Assert.Contains("EditArticle.aspx?ID=" & dietId, mine.Html)
        Assert.Contains("EditArticle.aspx?ID=" & exerciseId, mine.Html)
        ' A second signed-up member must not see the writer's articles on their own myArticles
        ' page.
        Dim other As New Browser(site)
        other.SignUp(Browser.NewName())
        Assert.DoesNotContain(diet, other.Get("myArticles.aspx").Text)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub ReadingCountsEachViewAndAMemberComments()
        Dim writer As New Browser(site)
        writer.SignUp(Browser.NewName())
        Dim title As String = "Read " & Browser.NewName()
        Dim id As String = Write(writer, "3", title)

        Dim visitor As New Browser(site)
        ' A visitor who is not signed in gets the default picture, a sign-in prompt and no comment
        ' title box.
        Dim first As WebPage = visitor.Get("ArticleDetail.aspx?AID=" & id)
        Assert.Contains(title, first.Text)
        Assert.Contains("pictures/default.article.jpg", first.Html)
        Assert.Contains("Sign in to comment", first.Text)
        Assert.DoesNotContain("txtACTitle", first.Html)
        ' Each Get of the detail page counts one view: if the first load shows Views 7, the second
        ' must show Views 8.
        Assert.Equal(Views(first) + 1, Views(visitor.Get("ArticleDetail.aspx?AID=" & id)))

        Dim reader As New Browser(site)
        Dim name As String = Browser.NewName()
        reader.SignUp(name)
        Dim page As WebPage = reader.Get("ArticleDetail.aspx?AID=" & id)
        Dim commented As WebPage = reader.PostBack(page, "btnAddComment", New Dictionary(Of String, String) From {
            {"txtACTitle", "Nice read"}, {"txtAComment", "Thanks for this"}})
        ' The posted comment shows the commenter's name, then its title and text.
        Assert.Contains(name & " Nice read Thanks for this", commented.Text)
        ' The comment postback re-renders the page without counting another view, so its count
        ' equals that of the page it was posted from.
        Assert.Equal(Views(page), Views(commented))
        Assert.Contains("Nice read Thanks for this", New Browser(site).Get("ArticleDetail.aspx?AID=" & id).Text)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub EditingSavesTheChangesAndKeepsTheCategoryAndPicture()
        Dim writer As New Browser(site)
        writer.SignUp(Browser.NewName())
        Dim title As String = "Edit " & Browser.NewName()
        Dim id As String = Write(writer, "4", title)

        ' The edit form comes prefilled with the current title.
        Dim form As WebPage = writer.Get("EditArticle.aspx?ID=" & id)
        Assert.Contains("value=""" & title & """", form.Html)
        ' Only the title and a file are overridden; the category and details are posted as the
        ' form loaded them, which the checks below rely on.
        Dim done As WebPage = writer.PostBack(form, "btnUpdateArticle", New Dictionary(Of String, String) From {{"txtTitle", title & " v2"}},
                                              New Dictionary(Of String, Byte()) From {{"fuPicture", Text.Encoding.ASCII.GetBytes("picture of " & title)}})
        Assert.EndsWith("/EditArticleConfirmation.aspx", done.Url.AbsolutePath)
        Assert.Contains("myArticles.aspx", done.Html)

        Dim read As WebPage = New Browser(site).Get("ArticleDetail.aspx?AID=" & id)
        Assert.Contains(title & " v2", read.Text)
        ' Category 4, chosen at writing time, survives the edit.
        Assert.Contains("Category Motivation", read.Text)
        Assert.Contains("Details of " & title, read.Text)

        ' Saving again without a new upload keeps the uploaded picture.
        Dim picture As String = Regex.Match(read.Html, "pictures/[-0-9a-f]+\.jpg").Value
        ' The uploaded file is served back with the same bytes it was sent with.
        Assert.Equal("picture of " & title, writer.Get(picture).Html)
        ' The second update posts the form as loaded, with no file part.
        writer.PostBack(writer.Get("EditArticle.aspx?ID=" & id), "btnUpdateArticle")
        Assert.Contains(picture, New Browser(site).Get("ArticleDetail.aspx?AID=" & id).Html)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub AnArticleWithoutAnAidGoesHome()
        ' Without an AID the detail page sends the visitor to the home page.
        Assert.Equal("/Default.aspx", New Browser(site).Get("ArticleDetail.aspx").Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub AnotherMemberCannotLoadOrChangeSomeoneElsesArticle()
        Dim writer As New Browser(site)
        writer.SignUp(Browser.NewName())
        Dim title As String = "Own " & Browser.NewName()
        Dim id As String = Write(writer, "5", title)

        Dim other As New Browser(site)
        other.SignUp(Browser.NewName())
        ' Another member's edit form does not load the writer's title.
        Dim form As WebPage = other.Get("EditArticle.aspx?ID=" & id)
        Assert.DoesNotContain(title, form.Html)
        ' Posting a new title and details from that form must leave the article unchanged, as the
        ' detail page read next shows.
        other.PostBack(form, "btnUpdateArticle", New Dictionary(Of String, String) From {{"txtTitle", "Taken over"}, {"txtDetails", "x"}})
        Dim read As WebPage = other.Get("ArticleDetail.aspx?AID=" & id)
        Assert.Contains(title, read.Text)
        Assert.DoesNotContain("Taken over", read.Text)
    End Sub
End Class

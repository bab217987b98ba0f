''' <summary>
''' Checks progress entries end to end: adding with and without a picture, editing, ownership,
''' comments, ratings, likes, tags, the weight chart, paging and anonymous views. MemberWithEntry
''' hands back, through its ByRef arguments, a new signed-up Browser and the entry's title, and
''' returns that entry's page, which most tests then post back from. Picture pulls the first
''' uploaded picture path from a page so that edits can be compared. Several tests finish by
''' asserting the fixture has no open database handles.
''' </summary>
<Collection("Site")>
Public Class ProgressTests
    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>A new member with one entry, on that entry's page.</summary>
    Private Function MemberWithEntry(ByRef b As Browser, ByRef title As String, Optional ByVal picture As Byte() = Nothing) As WebPage
        ' b and title are ByRef outputs; any value the caller passed in is replaced.
        b = New Browser(site)
        b.SignUp(Browser.NewName())
        title = "Entry " & Browser.NewName()
        b.AddProgress(title, "80", picture)
        ' The member is new, so the first PID on myProgress.aspx belongs to the entry just added.
        Return b.Get("ProgressPage.aspx?PID=" & Regex.Match(b.Get("myProgress.aspx").Html, "PID=(\d+)").Groups(1).Value)
    End Function

    Private Shared Function Picture(ByVal page As WebPage) As String
        ' Returns the first src under pictures/, or an empty string when the page shows none.
        Return Regex.Match(page.Html, "src=""(pictures/[^""]+)""").Groups(1).Value
    End Function

    <Fact>
    Public Sub AnAddedEntryIsListedWithItsPictureAndFivePoints()
        Dim b As New Browser(site)
        b.SignUp(Browser.NewName())
        Dim title As String = "Entry " & Browser.NewName()
        Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes("picture of " & title)
        ' AddProgress ends on the confirmation page after a successful save.
        Assert.EndsWith("/AddProgressConfirmation.aspx", b.AddProgress(title, "82.5", bytes).Url.AbsolutePath)
        Dim mine As WebPage = b.Get("myProgress.aspx")
        Assert.Contains(title, mine.Text)
        Assert.Contains("82.5", mine.Text)
        ' The stored picture is served back with the uploaded bytes.
        Assert.Equal("picture of " & title, b.Get(Picture(mine)).Html)
        ' The member's UID is read from their progress history link.
        Dim uid As String = Regex.Match(mine.Html, "ProgressHistory\.aspx\?UID=([\w-]+)").Groups(1).Value
        ' One entry gives 5 points.
        Assert.Contains("This Member has 5 Points", b.Get("ProfilePage.aspx?UID=" & uid).Text)

        ' Without an upload the entry shows the blank picture, not a file that was never saved.
        Dim plain As Match = Regex.Match(MemberWithEntry(b, title).Html, "<img src=""([^""]+\.jpg)"" style=""width:200px;")
        ' MemberWithEntry has replaced b and title with a new member and entry; the image shown
        ' without an upload must be a file the site can serve.
        Assert.True(plain.Success)
        Assert.Equal(HttpStatusCode.OK, b.Get(plain.Groups(1).Value).Status)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub EditingKeepsThePictureUnlessANewOneIsUploaded()
        Dim b As Browser = Nothing, title As String = Nothing
        ' The PID is the first run of digits in the entry page's query string.
        Dim pid As String = Regex.Match(MemberWithEntry(b, title, {1, 2, 3}).Url.Query, "\d+").Value
        Dim form As WebPage = b.Get("EditProgress.aspx?PID=" & pid)
        Dim before As String = Picture(form)
        Assert.Contains(title, form.Html)
        ' The title and weight change, but no file is sent.
        Dim done As WebPage = b.PostBack(form, "btnEditProgressUpdate", New Dictionary(Of String, String) From {{"txtTitle", title & " edited"}, {"txtWeight", "79"}})
        Assert.EndsWith("/EditProgressConfirmation.aspx", done.Url.AbsolutePath)
        Dim shown As WebPage = b.Get("ProgressPage.aspx?PID=" & pid)
        Assert.Contains(title & " edited", shown.Text)
        Assert.Contains("79", shown.Text)
        ' Without an upload the picture path is unchanged.
        Assert.Equal(before, Picture(shown))

        ' This time no fields are overridden and only a new file is sent.
        b.PostBack(b.Get("EditProgress.aspx?PID=" & pid), "btnEditProgressUpdate", Nothing,
                   New Dictionary(Of String, Byte()) From {{"fuPicture", Text.Encoding.ASCII.GetBytes("new " & title)}})
        Dim after As String = Picture(b.Get("ProgressPage.aspx?PID=" & pid))
        ' A new upload gets a new path, and its content is the new bytes.
        Assert.NotEqual(before, after)
        Assert.Equal("new " & title, b.Get(after).Html)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub AnotherMemberCannotEditTheEntry()
        Dim b As Browser = Nothing, title As String = Nothing
        Dim page As WebPage = MemberWithEntry(b, title)
        Dim other As New Browser(site)
        other.SignUp(Browser.NewName())
        ' The edit page is loaded with the owner's entry query; the owner's page still showing the
        ' title proves the post changed nothing.
        other.PostBack(other.Get("EditProgress.aspx" & page.Url.Query), "btnEditProgressUpdate", New Dictionary(Of String, String) From {{"txtTitle", "Taken over"}})
        Assert.Contains(title, b.Get(page.Url.PathAndQuery).Text)
    End Sub

    <Fact>
    Public Sub ACommentIsShownUnderTheEntry()
        Dim b As Browser = Nothing, title As String = Nothing
        Dim page As WebPage = MemberWithEntry(b, title)
        Dim note As String = "Well done " & Browser.NewName()
        ' The comment shows in the postback response itself and, on the next line, to a visitor
        ' who is not signed in.
        Assert.Contains(note, b.PostBack(page, "btnAddComment", New Dictionary(Of String, String) From {{"txtCTitle", "Nice"}, {"txtComment", note}}).Text)
        Assert.Contains(note, New Browser(site).Get(page.Url.PathAndQuery).Text)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub ASecondRatingReplacesTheFirstInTheAverage()
        Dim b As Browser = Nothing, title As String = Nothing
        Dim page As WebPage = MemberWithEntry(b, title)
        page = b.PostBack(page, "btnSaveRating", New Dictionary(Of String, String) From {{"rtProgress", "2"}})
        ' The first rating answers with a thank-you message.
        Assert.Contains("Thank You for Adding your Rating!", page.Text)
        ' The same member's second rating is posted from the thank-you page and must not fail.
        Assert.Equal(HttpStatusCode.OK, b.PostBack(page, "btnSaveRating", New Dictionary(Of String, String) From {{"rtProgress", "4"}}).Status)
        ' If both ratings counted, the average would be 3; the 4 shows the second rating replaced
        ' the first.
        Assert.Matches("id=""[^""]*rtAverage"" title=""4 of 5""", b.Get(page.Url.PathAndQuery).Html)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub ALikeIsRememberedOnTheNextVisit()
        Dim b As Browser = Nothing, title As String = Nothing
        Dim page As WebPage = MemberWithEntry(b, title)
        ' Liking swaps the like button for the liked image in the response.
        Assert.Contains("imgYouLike", b.PostBack(page, "imgBtnLike").Html)
        Dim again As WebPage = b.Get(page.Url.PathAndQuery)
        Assert.Equal(HttpStatusCode.OK, again.Status)
        Assert.Contains("imgYouLike", again.Html)
        ' On a fresh load the button stays gone, so the like is read back from storage and not
        ' from the postback.
        Assert.DoesNotContain("imgBtnLike", again.Html)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub TaggingWithAChosenAndANewTagFilesTheEntryUnderBoth()
        Dim b As Browser = Nothing, title As String = Nothing
        Dim page As WebPage = MemberWithEntry(b, title)
        ' Finds the Gym checkbox's posted name and value in the rendered form, so the Gym tag must
        ' already exist.
        Dim gym As Match = Regex.Match(page.Html, "name=""[^""]*(cbTags\$\d+)"" value=""(\d+)"" />\s*<label[^>]*>Gym</label>")
        ' The ampersand means the new tag's text needs HTML encoding when shown.
        Dim newTag As String = "Fish & chips " & Browser.NewName()
        ' The chosen box and the typed tag are sent in one postback.
        page = b.PostBack(page, "btnTagProgress", New Dictionary(Of String, String) From {{gym.Groups(1).Value, gym.Groups(2).Value}, {"txtNewTags", newTag}})
        ' The next view (which counts itself) still gets to write.
        Assert.Equal(HttpStatusCode.OK, b.Get(page.Url.PathAndQuery).Status)
        ' The entry is listed under Gym.
        Assert.Contains(title, b.Get("Default.aspx?Tag=Gym").Text)
        ' The cloud shows the new tag as text and links to its entries.
        Dim link As Match = Regex.Match(b.Get("Default.aspx").Html, "href=""([^""]+)""[^>]*>" & Regex.Escape(WebUtility.HtmlEncode(newTag)) & "</a>")
        Assert.True(link.Success, "no cloud link for " & newTag)
        ' The href is decoded before it is requested, since it can carry entity-encoded
        ' characters.
        Assert.Contains(title, b.Get(WebUtility.HtmlDecode(link.Groups(1).Value)).Text)
        Assert.Equal(0, site.OpenDatabaseHandles())
    End Sub

    <Fact>
    Public Sub TheChartShowsTheNewestNineWeights()
        Dim b As New Browser(site)
        b.SignUp(Browser.NewName())
        ' Ten weigh-ins are added from 110 down to 101, so 101 is the newest and 110 the oldest.
        For w As Integer = 110 To 101 Step -1
            b.AddProgress("Weigh-in " & w, w.ToString())
        Next
        Dim mine As WebPage = b.Get("myProgress.aspx")
        ' Follows the member's own progress history link to the chart.
        Dim chart As WebPage = b.Get(Regex.Match(mine.Html, "ProgressHistory\.aspx\?UID=[\w-]+").Value)
        ' Collects each all-digit SVG text label in document order.
        Dim values As String() = Regex.Matches(chart.Html, "<text[^>]*>(\d+)</text>").Select(Function(m) m.Groups(1).Value).ToArray()
        ' 110, the oldest of the ten, is left out, and the labels run from the newest, 101, up to
        ' 109.
        Assert.Equal({"101", "102", "103", "104", "105", "106", "107", "108", "109"}, values)
    End Sub

    <Fact>
    Public Sub MyProgressPagesThroughTheMembersOwnEntries()
        Dim b As New Browser(site)
        b.SignUp(Browser.NewName())
        b.AddProgress("First of mine", "90")
        b.AddProgress("Second of mine", "89")
        Dim mine As WebPage = b.Get("myProgress.aspx")
        Assert.Contains("First of mine", mine.Text)
        ' The first page shows only the first entry.
        Assert.DoesNotContain("Second of mine", mine.Text)
        ' The pager's links run __doPostBack, which fills these two fields and submits the form.
        Dim submit As New WebPage() With {.Url = mine.Url, .Html = mine.Html & "<input type=""submit"" name=""doPostBack"" />"}
        ' The event target is the entries control, and Page$2 is ASP.NET's pager argument for the
        ' second page.
        Assert.Contains("Second of mine", b.PostBack(submit, "doPostBack", New Dictionary(Of String, String) From {
            {"__EVENTTARGET", "ctl00$MainContent$dvWeightlossProgress"}, {"__EVENTARGUMENT", "Page$2"}}).Text)
    End Sub

    <Fact>
    Public Sub VisitorsGetASignInLinkAndAMissingPidGoesHome()
        Dim b As Browser = Nothing, title As String = Nothing
        ' The owner's entry page is loaded by a fresh Browser that is not signed in.
        Dim page As WebPage = New Browser(site).Get(MemberWithEntry(b, title).Url.PathAndQuery)
        Assert.Contains(title, page.Text)
        Assert.Contains("Sign in to comment, rate, like and tag.", page.Text)
        ' Visitors get the sign-in prompt instead of a comment box.
        Assert.DoesNotContain("txtComment", page.Html)
        ' Without a PID the entry page sends the visitor home.
        Assert.Equal("/Default.aspx", New Browser(site).Get("ProgressPage.aspx").Url.AbsolutePath)
    End Sub
End Class

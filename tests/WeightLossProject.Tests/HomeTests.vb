''' <summary>
''' Checks the home page and the pages that list or rank progress entries: the tag cloud, search,
''' latest updates, most viewed, most highly rated and the new-member slideshows. AddEntries signs a
''' member up, adds entries in order and reads their PIDs back from list.aspx. Pos, AssertBefore,
''' Row and Cells then find an entry in a page's HTML by its link text or PID, so order and column
''' values can be asserted without parsing the whole table. Entries are found by generated names
''' because the site is shared with the other test classes.
''' </summary>
<Collection("Site")>
Public Class HomeTests
    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>Signs a new member up, adds one entry per title, oldest first; returns their IDs.</summary>
    Private Function AddEntries(ByVal member As Browser, ByVal ParamArray titles As String()) As String()
        member.SignUp(Browser.NewName())
        For Each title As String In titles
            ' Each entry gets weight 80 and a three-byte picture; entries are added one after
            ' another, so the first title is the oldest.
            member.AddProgress(title, "80", {1, 2, 3})
        Next
        Dim list As String = member.Get("list.aspx").Html
        ' PIDs come back in the order of titles; a title with no link on list.aspx gives an empty
        ' string, because a failed Match has empty groups.
        Return titles.Select(Function(t) Regex.Match(list, "PID=(\d+)"">" & t & "<").Groups(1).Value).ToArray()
    End Function

    Private Shared Function Pos(ByVal page As WebPage, ByVal title As String) As Integer
        ' Requiring the href's closing quote and bracket before the title and "</a>" after it
        ' means only a link whose whole text is the title counts; the result is -1 when no such
        ' link exists.
        Return page.Html.IndexOf(""">" & title & "</a>")
    End Function

    Private Shared Sub AssertBefore(ByVal page As WebPage, ByVal first As String, ByVal second As String)
        ' This passes only when both links exist and first comes earlier: with positions 120 and
        ' 300 the range is 0 to 299. A missing second gives an upper bound of -2 and a missing
        ' first gives -1, and both fail.
        Assert.InRange(Pos(page, first), 0, Pos(page, second) - 1)
    End Sub

    Private Shared Function Row(ByVal page As WebPage, ByVal id As String) As String
        ' The tempered pattern stops each row at its own </tr>, and the quote after the ID keeps
        ' PID=12 from matching the row for PID=123; Singleline lets a row span lines.
        Return Regex.Match(page.Html, "<tr>(?:(?!</tr>).)*PID=" & id & """(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).Value
    End Function

    ''' <summary>The text of each cell of the entry's row.</summary>
    Private Shared Function Cells(ByVal page As WebPage, ByVal id As String) As String()
        ' Each cell's inner HTML has its tags removed and is trimmed, so a link cell yields just
        ' its text.
        Return Regex.Matches(Row(page, id), "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Select(Function(m) Regex.Replace(m.Groups(1).Value, "<[^>]+>", "").Trim()).ToArray()
    End Function

    <Fact>
    Public Sub DefaultAnswers200AndShowsItsTagCloudAndItsListOfProgressEntries()
        Dim title As String = Browser.NewName()
        Dim id As String = AddEntries(New Browser(site), title)(0)
        Dim home As WebPage = New Browser(site).Get("Default.aspx")
        Assert.Equal(HttpStatusCode.OK, home.Status)
        ' A Running tag sits in the cloud on a plain visit.
        Assert.Contains("href=""/Default.aspx?Tag=Running""", home.Html)
        Assert.Contains("ProgressPage.aspx?PID=" & id & """>" & title & "</a>", home.Html)
        ' The row links to the entry's author through a UID made of hex digits and hyphens.
        Assert.Matches("ProfilePage\.aspx\?UID=[-0-9a-f]+"">m", Row(home, id))
        Assert.Matches("<img [^>]*src=""pictures/[-0-9a-f]+\.jpg""", Row(home, id))
        Assert.Equal("0", Cells(home, id).Last()) ' no comments yet: none, not one
        ' A postback, here the slideshow's Next button, builds the cloud anew, not onto the last one.
        Assert.Single(Regex.Matches(New Browser(site).PostBack(home, "btnNext").Html, "Tag=Running"""))
    End Sub

    <Fact>
    Public Sub TheCloudSizesTagsByTheirEntriesAndATagListsOnlyItsEntries()
        Dim member As New Browser(site)
        Dim a As String = Browser.NewName(), b As String = Browser.NewName(), once As String = Browser.NewName(), twice As String = Browser.NewName()
        Dim ids As String() = AddEntries(member, a, b)
        ' Entry a gets both new tags typed into one comma-separated field, so once ends up with
        ' one entry.
        member.PostBack(member.Get("ProgressPage.aspx?PID=" & ids(0)), "btnTagProgress", New Dictionary(Of String, String) From {{"txtNewTags", once & "," & twice}})
        Dim page As WebPage = member.Get("ProgressPage.aspx?PID=" & ids(1))
        ' On b's page the existing tag twice appears as a checkbox; group 1 is its list index and
        ' group 2 its value, and the next postback sends them back so twice ends up with two
        ' entries.
        Dim box As Match = Regex.Match(page.Html, "cbTags\$(\d+)"" value=""(\d+)"" /><label[^>]*>" & twice & "<")
        member.PostBack(page, "btnTagProgress", New Dictionary(Of String, String) From {{"cbTags$" & box.Groups(1).Value, box.Groups(2).Value}})

        ' The sizes run from smallest to largest, so comparing their indexes compares font sizes.
        Dim sizes As String() = {"xx-small", "x-small", "small", "medium", "large", "x-large", "xx-large"}
        Dim home As WebPage = member.Get("Default.aspx")
        ' Returns the index of a tag's font-size in sizes, or -1 when the tag is missing or its
        ' size is not listed.
        Dim size As Func(Of String, Integer) = Function(tag) Array.IndexOf(sizes, Regex.Match(home.Html, "Tag=" & tag & """ style=""font-size:([a-z-]+);").Groups(1).Value)
        ' The one-entry tag must be present and drawn strictly smaller than the two-entry tag.
        Assert.InRange(size(once), 0, size(twice) - 1)

        ' The same filter is checked through the home page's Tag parameter and through
        ' ProgressByTag.aspx.
        For Each path As String In {"Default.aspx?Tag=", "ProgressByTag.aspx?Tag="}
            Dim tagged As WebPage = member.Get(path & once)
            Assert.True(Pos(tagged, a) > 0 AndAlso Pos(tagged, b) < 0, path)
            ' Both entries carry twice, and b comes first because it is newer.
            AssertBefore(member.Get(path & twice), b, a)
        Next
    End Sub

    <Fact>
    Public Sub SearchFindsEntriesByTitleOrDescriptionAndSaysWhenNoneMatch()
        Dim member As New Browser(site)
        Dim a As String = Browser.NewName(), b As String = Browser.NewName()
        AddEntries(member, a, b)
        ' Each search starts from a freshly loaded home page and submits the search box by
        ' postback.
        Dim search As Func(Of String, WebPage) = Function(q) member.PostBack(member.Get("Default.aspx"), "btnSearch", New Dictionary(Of String, String) From {{"txtSearch", q}})

        Dim byTitle As WebPage = search(a)
        ' A search with a match lands on results.aspx.
        Assert.EndsWith("/results.aspx", byTitle.Url.AbsolutePath)
        Assert.True(Pos(byTitle, a) > 0 AndAlso Pos(byTitle, b) < 0)
        ' The query is upper-cased, so finding b shows that matching ignores letter case.
        Dim byDescription As WebPage = search("about " & b.ToUpperInvariant())
        Assert.True(Pos(byDescription, b) > 0 AndAlso Pos(byDescription, a) < 0)
        ' A freshly generated query matches nothing and gives the empty-result message.
        Assert.Contains("No progress entries found.", search(Browser.NewName()).Text)
    End Sub

    <Fact>
    Public Sub AnEmptySearchListsAllEntriesNewestFirst()
        Dim member As New Browser(site)
        Dim a As String = Browser.NewName(), b As String = Browser.NewName()
        AddEntries(member, a, b)
        ' An empty query goes to list.aspx instead of results.aspx.
        Dim all As WebPage = member.PostBack(member.Get("Default.aspx"), "btnSearch", New Dictionary(Of String, String) From {{"txtSearch", ""}})
        Assert.Equal("/list.aspx", all.Url.AbsolutePath)
        AssertBefore(all, b, a)
    End Sub

    <Fact>
    Public Sub LatestUpdatesListsTheTenNewestEntriesNewestFirst()
        ' Eleven titles are added oldest first, one more than the latest-updates list shows.
        Dim titles As String() = Enumerable.Range(0, 11).Select(Function(i) Browser.NewName()).ToArray()
        AddEntries(New Browser(site), titles)
        Dim latest As WebPage = New Browser(site).Get("LatestUpdates.aspx")
        ' With eleven entries, titles(0) is the eleventh newest and drops off the list.
        Assert.Equal(-1, Pos(latest, titles(0)))
        ' titles(10) is the newest entry and titles(1) the oldest one kept.
        AssertBefore(latest, titles(10), titles(1))
    End Sub

    <Fact>
    Public Sub MostViewedPutsTheMoreViewedEntryFirst()
        Dim a As String = Browser.NewName(), b As String = Browser.NewName()
        Dim ids As String() = AddEntries(New Browser(site), a, b)
        Dim visitor As New Browser(site)
        ' The same visitor views entry a twice and entry b once.
        For Each id As String In {ids(0), ids(0), ids(1)}
            visitor.Get("ProgressPage.aspx?PID=" & id)
        Next
        Dim viewed As WebPage = visitor.Get("MostViewed.aspx")
        AssertBefore(viewed, a, b)
        ' a's row must hold a cell that is exactly "2"; the collection form of Contains compares
        ' whole cells.
        Assert.Contains("2", Cells(viewed, ids(0)))
    End Sub

    <Fact>
    Public Sub MostHighlyRatedListsRatedEntriesByTheirAverageBestFirst()
        Dim member As New Browser(site), rater As New Browser(site)
        Dim a As String = Browser.NewName(), b As String = Browser.NewName(), unrated As String = Browser.NewName()
        Dim ids As String() = AddEntries(member, a, b, unrated)
        rater.SignUp(Browser.NewName())
        ' Each tuple holds the rater, the entry ID and the rating. The owner's 5 and another
        ' member's 2 on a average 3.5, which ranks above b's single 3.
        For Each rating In {(member, ids(0), "5"), (rater, ids(0), "2"), (rater, ids(1), "3")}
            rating.Item1.PostBack(rating.Item1.Get("ProgressPage.aspx?PID=" & rating.Item2), "btnSaveRating", New Dictionary(Of String, String) From {{"rtProgress", rating.Item3}})
        Next
        Dim rated As WebPage = member.Get("MostHighlyRated.aspx")
        AssertBefore(rated, a, b)
        Assert.Contains("3.5", Cells(rated, ids(0)))
        ' The entry nobody rated is left out of the list.
        Assert.Equal(-1, Pos(rated, unrated))
    End Sub

    <Fact>
    Public Sub TheSlideshowsShowTheNewestMemberFirst()
        Dim name As String = Browser.NewName()
        ' Call is needed because a Visual Basic statement cannot begin with New.
        Call New Browser(site).SignUp(name)
        For Each path As String In {"newMembers.aspx", "Default.aspx"}
            Dim html As String = New Browser(site).Get(path).Html
            ' The slideshow script lists the newest member with the blank image, and the title
            ' label shows their name.
            Assert.Contains("{src:""images/blank.jpg"",name:""" & name & """", html)
            Assert.Contains("_lblTitle"">" & name & "</span>", html)
        Next
    End Sub
End Class

Imports System.Diagnostics
Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' Starts the site with the repo's start script on free loopback ports, serving a fresh copy of
''' src/ with new databases, and stops it when the tests are done.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    ''' <summary>
    ''' Set once in the constructor to the loopback address, the chosen port and a trailing slash,
    ''' so relative paths such as "Login.aspx" resolve beneath it.
    ''' </summary>
    Public ReadOnly BaseUrl As Uri
    Private ReadOnly server As Process
    ''' <summary>
    ''' A unique temporary directory for each fixture, passed to the start script as SITE_DIR,
    ''' searched by OpenDatabaseHandles and deleted recursively by Dispose.
    ''' </summary>
    Public ReadOnly SiteDir As String = Path.Combine(Path.GetTempPath(), "wlp-site-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Collects the script's output and error lines so that a failed start can report them in its
    ''' exception message.
    ''' </summary>
    Private ReadOnly log As New Text.StringBuilder()

    Public Sub New()
        Dim repo As String = AppContext.BaseDirectory
        ' Walks up from the test binary's directory until one holds a file named "start", so the
        ' script must exist in some ancestor directory.
        Do Until File.Exists(Path.Combine(repo, "start"))
            repo = Path.GetDirectoryName(repo)
        Loop
        ' Each FreePort call asks the system for a port of its own, once for HTTP here and once
        ' for FastCGI below.
        Dim port As Integer = FreePort()
        BaseUrl = New Uri("http://127.0.0.1:" & port & "/")

        ' The script runs under bash, and its settings arrive as environment variables rather than
        ' arguments.
        Dim info As New ProcessStartInfo("bash", Path.Combine(repo, "start"))
        info.Environment("PORT") = port.ToString()
        info.Environment("FASTCGI_PORT") = FreePort().ToString()
        info.Environment("SITE_DIR") = siteDir
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        server = Process.Start(info)
        ' The handlers are attached before BeginOutputReadLine and BeginErrorReadLine start the
        ' asynchronous reads.
        AddHandler server.OutputDataReceived, AddressOf Record
        AddHandler server.ErrorDataReceived, AddressOf Record
        server.BeginOutputReadLine()
        server.BeginErrorReadLine()

        ' Polls Login.aspx every 500 ms for up to five minutes, and a success status ends the
        ' loop. A refused connection surfaces as an AggregateException from Result and is
        ' swallowed, so it just retries. If the script exits first, or the deadline passes, the
        ' exception carries the collected log.
        Using client As New HttpClient()
            Dim deadline As DateTime = DateTime.Now.AddMinutes(5)
            Do
                If server.HasExited Then Throw New Exception("The start script stopped:" & vbLf & log.ToString())
                Try
                    If client.GetAsync(New Uri(BaseUrl, "Login.aspx")).Result.IsSuccessStatusCode Then Exit Do
                Catch ex As AggregateException
                End Try
                If DateTime.Now > deadline Then Throw New TimeoutException("The site did not start:" & vbLf & log.ToString())
                Threading.Thread.Sleep(500)
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Both streams raise this on their own threads, possibly at once, so the StringBuilder is
    ''' locked. At end of stream e.Data is Nothing and an empty line is appended.
    ''' </summary>
    Private Sub Record(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        SyncLock log
            log.AppendLine(e.Data)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Binding port 0 on loopback makes the system pick a free port. The listener is then stopped,
    ''' so the port is known to be free only at that moment, before the server binds it.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ''' <summary>How many handles the site's processes hold open on its database file: none between requests.</summary>
    Public Function OpenDatabaseHandles() As Integer
        Dim database As String = Path.Combine(SiteDir, "App_Data", "WeightLoss.sqlite")
        Dim count As Integer = 0
        ' Scans every entry under /proc and counts the links in its fd directory whose target
        ' equals the database path exactly. Entries that vanish, have no fd directory or are
        ' unreadable throw IOException or UnauthorizedAccessException and are skipped.
        For Each process As String In Directory.GetDirectories("/proc")
            Try
                count += Directory.GetFiles(Path.Combine(process, "fd")).Count(Function(fd) New FileInfo(fd).LinkTarget = database)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            End Try
        Next
        Return count
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM through the kill command and waits for that command, then waits up to 15
        ' seconds for the script. If it is still running, the script is killed with its whole
        ' process tree, and then the site directory is removed.
        Process.Start("kill", "-TERM " & server.Id).WaitForExit()
        If Not server.WaitForExit(15000) Then server.Kill(True)
        Directory.Delete(siteDir, True)
    End Sub
End Class

''' <summary>
''' Test classes marked with the "Site" collection share one SiteFixture, so the site starts once
''' for them and is disposed after them.
''' </summary>
<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of SiteFixture)
End Class

''' <summary>A page as the browser got it: where it ended up, its status and its HTML.</summary>
Public Class WebPage
    Public Url As Uri
    Public Status As HttpStatusCode
    Public Html As String

    ''' <summary>The visible text, tags and runs of white space made one space each.</summary>
    Public ReadOnly Property Text As String
        Get
            ' Script blocks go first (Singleline lets them span lines), then every tag becomes a
            ' space, entities are decoded and white space is collapsed. For example,
            ' "<p>a&amp;<b>b</b></p>" gives " a& b ", since nothing is trimmed.
            Dim tagless As String = Regex.Replace(Regex.Replace(Html, "<script.*?</script>", " ", RegexOptions.Singleline), "<[^>]+>", " ")
            Return Regex.Replace(WebUtility.HtmlDecode(tagless), "\s+", " ")
        End Get
    End Property
End Class

''' <summary>
''' Drives the site as a browser does: cookies, redirects, and postbacks that send the form's
''' fields (view state, event validation, inputs, selections) with the clicked button.
''' </summary>
Public Class Browser
    Public Const Password As String = "Passw0rd!"
    Private ReadOnly site As SiteFixture
    Private ReadOnly client As HttpClient

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
        ' Each Browser has its own cookie container and so its own session. Redirects are
        ' followed, so a WebPage's Url is where it ended up.
        client = New HttpClient(New HttpClientHandler() With {.CookieContainer = New CookieContainer()})
    End Sub

    Public Function [Get](ByVal path As String) As WebPage
        Return Read(client.GetAsync(New Uri(site.BaseUrl, path)).Result)
    End Function

    ''' <summary>
    ''' Posts the page's form back as if the button were clicked. Fields and files are keyed by
    ''' control ID (the end of the field's name, e.g. "txtTitle" or "cbTags$0").
    ''' </summary>
    Public Function PostBack(ByVal page As WebPage, ByVal button As String, Optional ByVal fields As Dictionary(Of String, String) = Nothing, Optional ByVal files As Dictionary(Of String, Byte()) = Nothing) As WebPage
        ' Values gathered from the page come first, and the caller's fields then overwrite them by
        ' full name.
        Dim values As New Dictionary(Of String, String)()
        For Each tag As Match In Regex.Matches(page.Html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim name As String = Attribute(tag.Value, "name")
            Dim type As String = If(Attribute(tag.Value, "type"), "text").ToLowerInvariant()
            ' Nameless inputs, buttons and file inputs are left out: only the clicked button is
            ' sent, and files are added separately below.
            If name Is Nothing OrElse {"submit", "image", "button", "file"}.Contains(type) Then Continue For
            ' Unchecked boxes and radios are not sent. A checked one without a value sends "on".
            If (type = "checkbox" OrElse type = "radio") AndAlso Not Regex.IsMatch(tag.Value, "\schecked\b") Then Continue For
            values(name) = If(Attribute(tag.Value, "value"), If(type = "checkbox" OrElse type = "radio", "on", ""))
        Next
        For Each tag As Match In Regex.Matches(page.Html, "<select\b[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' Takes the first option whose tag contains "selected", or else the first option. Its
            ' value is Nothing if the option has no value attribute.
            Dim selected As Match = Regex.Match(tag.Groups(2).Value, "<option\b[^>]*selected[^>]*>")
            If Not selected.Success Then selected = Regex.Match(tag.Groups(2).Value, "<option\b[^>]*>")
            If selected.Success Then values(WebUtility.HtmlDecode(tag.Groups(1).Value)) = Attribute(selected.Value, "value")
        Next
        For Each tag As Match In Regex.Matches(page.Html, "<textarea\b[^>]*name=""([^""]+)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            ' All leading CR and LF characters are trimmed from the decoded textarea content.
            values(WebUtility.HtmlDecode(tag.Groups(1).Value)) = WebUtility.HtmlDecode(tag.Groups(2).Value).TrimStart(ChrW(13), ChrW(10))
        Next
        If fields IsNot Nothing Then
            For Each field In fields
                values(FieldName(page, field.Key)) = field.Value
            Next
        End If

        Dim buttonName As String = FieldName(page, button)
        ' An image button posts click coordinates as name.x and name.y. Any other button posts its
        ' name with the value "x".
        If Regex.IsMatch(page.Html, "<input\b[^>]*type=""image""[^>]*name=""" & Regex.Escape(buttonName) & """") Then
            values(buttonName & ".x") = "1"
            values(buttonName & ".y") = "1"
        Else
            values(buttonName) = "x"
        End If

        Dim form As New MultipartFormDataContent()
        For Each value In values
            form.Add(New StringContent(value.Value), value.Key)
        Next
        If files IsNot Nothing Then
            For Each upload In files
                ' Every upload is sent with the file name "picture.jpg", whatever its bytes are.
                form.Add(New ByteArrayContent(upload.Value), FieldName(page, upload.Key), "picture.jpg")
            Next
        End If
        ' The form's action resolves against the current page's URL. A missing action gives an
        ' empty string, which resolves to that URL itself.
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(page.Html, "<form\b[^>]*action=""([^""]*)""").Groups(1).Value)
        Return Read(client.PostAsync(New Uri(page.Url, action), form).Result)
    End Function

    ''' <summary>Joins the site as a new member through Register.aspx and stays signed in.</summary>
    Public Function SignUp(ByVal userName As String) As WebPage
        Return PostBack([Get]("Register.aspx"), "StepNextButtonButton", New Dictionary(Of String, String) From {
            {"UserName", userName}, {"Password", Password}, {"ConfirmPassword", Password},
            {"Email", userName & "@example.com"}, {"Question", "Colour?"}, {"Answer", "Blue"}})
    End Function

    Public Function SignIn(ByVal userName As String, Optional ByVal pass As String = Password) As WebPage
        Return PostBack([Get]("Login.aspx"), "LoginButton", New Dictionary(Of String, String) From {
            {"UserName", userName}, {"Password", pass}})
    End Function

    ''' <summary>Adds a progress entry through AddProgress.aspx, with a picture if one is given.</summary>
    Public Function AddProgress(ByVal title As String, ByVal weight As String, Optional ByVal picture As Byte() = Nothing) As WebPage
        Return PostBack([Get]("AddProgress.aspx"), "btnSubmitProgress", New Dictionary(Of String, String) From {
            {"txtProgressTitle", title}, {"txtDescription", "About " & title & " and more"}, {"txtWeight", weight}},
            If(picture Is Nothing, Nothing, New Dictionary(Of String, Byte()) From {{"fuProgressPicture", picture}}))
    End Function

    ''' <summary>
    ''' Gives "m" plus ten hex digits, eleven characters in all.
    ''' </summary>
    Public Shared Function NewName() As String
        Return "m" & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>
    ''' Returns the first name attribute in page order that equals the ID or ends with "$" plus the
    ''' ID, so "ctl00$Main$txtTitle" matches "txtTitle". It throws if there is none.
    ''' </summary>
    Private Shared Function FieldName(ByVal page As WebPage, ByVal id As String) As String
        For Each name As Match In Regex.Matches(page.Html, "\bname=""([^""]+)""")
            Dim full As String = WebUtility.HtmlDecode(name.Groups(1).Value)
            If full = id OrElse full.EndsWith("$" & id) Then Return full
        Next
        Throw New ArgumentException("No field " & id & " on " & page.Url.ToString())
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        ' Only double-quoted values are found. The leading \s keeps "name" from matching inside
        ' "data-name".
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    Private Shared Function Read(ByVal response As HttpResponseMessage) As WebPage
        ' RequestUri is read from the response's request message, so after redirects it is the
        ' final address. Each call blocks on Result.
        Return New WebPage() With {.Url = response.RequestMessage.RequestUri, .Status = response.StatusCode, .Html = response.Content.ReadAsStringAsync().Result}
    End Function
End Class

' Stand-in for the AjaxControlToolkit control library: a slide show run in the browser.
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Text
Imports System.Web
Imports System.Web.Compilation
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>One picture of a slide show, with its title and description.</summary>
Public Class Slide
    Public Sub New(imagePath As String, name As String, description As String)
        Me.ImagePath = imagePath
        Me.Name = name
        Me.Description = description
    End Sub

    Public Property ImagePath As String
    Public Property Name As String
    Public Property Description As String
End Class

''' <summary>
''' Shows slides in the target image and title label. The slides come from a Public Shared
''' function named SlideShowServiceMethod that returns Slide() and takes no argument; it is looked up on the page at SlideShowServicePath, or on this page when that
''' is empty, and called on the server. A small inline script then steps through the slides with
''' the Previous, Next and Play buttons, without posting back.
''' </summary>
Public Class SlideShowExtender
    Inherits Control

    Private _slides As Slide() = New Slide() {}

    Public Property TargetControlID As String = ""
    Public Property SlideShowServicePath As String = ""
    Public Property SlideShowServiceMethod As String = ""
    Public Property ImageTitleLabelID As String = ""
    Public Property PreviousButtonID As String = ""
    Public Property NextButtonID As String = ""
    Public Property PlayButtonID As String = ""
    Public Property PlayButtonText As String = "Play"
    Public Property StopButtonText As String = "Stop"
    Public Property AutoPlay As Boolean
    Public Property [Loop] As Boolean
    ''' <summary>Milliseconds between slides while playing.</summary>
    Public Property PlayInterval As Integer = 3000

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        Dim method As MethodInfo = FindServiceMethod()
        If method IsNot Nothing Then
            _slides = If(DirectCast(method.Invoke(Nothing, Nothing), Slide()), New Slide() {})
        End If
        ' The first slide is shown as rendered, so the page shows it without script.
        If _slides.Length = 0 Then Return
        Dim image As Image = TryCast(Find(TargetControlID), Image)
        If image IsNot Nothing Then
            image.ImageUrl = ImageUrlOf(_slides(0))
            image.AlternateText = _slides(0).Name
        End If
        SetText(ImageTitleLabelID, _slides(0).Name)
    End Sub

    Protected Overrides Sub Render(writer As HtmlTextWriter)
        If _slides.Length = 0 OrElse Find(TargetControlID) Is Nothing Then Return
        Dim json As New List(Of String)()
        For Each s As Slide In _slides
            json.Add(String.Format("{{src:{0},name:{1}}}", Js(ImageUrlOf(s)), Js(s.Name)))
        Next
        Dim script As New StringBuilder()
        script.AppendLine("<script type=""text/javascript"">")
        script.AppendLine("(function () {")
        script.AppendFormat("var slides = [{0}];", String.Join(",", json)).AppendLine()
        script.AppendFormat("var ids = [{0}, {1}, {2}, {3}, {4}];", Js(ClientIdOf(TargetControlID)), Js(ClientIdOf(ImageTitleLabelID)),
                            Js(ClientIdOf(PreviousButtonID)), Js(ClientIdOf(NextButtonID)), Js(ClientIdOf(PlayButtonID))).AppendLine()
        script.AppendFormat("var playText = {0}, stopText = {1}, autoPlay = {2}, loop = {3}, interval = {4};",
                            Js(PlayButtonText), Js(StopButtonText), AutoPlay.ToString().ToLowerInvariant(), [Loop].ToString().ToLowerInvariant(), Math.Max(PlayInterval, 100)).AppendLine()
        script.Append(
"function init() {
  var el = ids.map(function (id) { return id ? document.getElementById(id) : null; });
  var index = 0, timer = null;
  function setText(e, text) { if (e) { if (e.tagName == 'INPUT') e.value = text; else e.textContent = text; } }
  function show(i) {
    index = i;
    if (el[0]) { el[0].src = slides[i].src; el[0].alt = slides[i].name; }
    setText(el[1], slides[i].name);
  }
  function stop() { if (timer) clearInterval(timer); timer = null; setText(el[4], playText); }
  function play() { timer = setInterval(function () { step(1); }, interval); setText(el[4], stopText); }
  function step(n) {
    var i = index + n;
    if (i < 0 || i >= slides.length) { if (!loop) { stop(); return; } i = (i + slides.length) % slides.length; }
    show(i);
  }
  function onClick(e, action) { if (e) e.onclick = function () { action(); return false; }; }
  onClick(el[2], function () { step(-1); });
  onClick(el[3], function () { step(1); });
  onClick(el[4], function () { if (timer) stop(); else play(); });
  show(0);
  if (autoPlay && slides.length > 1) play(); else setText(el[4], playText);
}
if (document.readyState == 'loading') document.addEventListener('DOMContentLoaded', init); else init();
})();
</script>")
        writer.Write(script.ToString())
    End Sub

    ''' <summary>
    ''' The public shared function named SlideShowServiceMethod, returning Slide(), on the service
    ''' page's class or one of its base classes (the code-behind class of a compiled page).
    ''' </summary>
    Private Function FindServiceMethod() As MethodInfo
        If String.IsNullOrEmpty(SlideShowServiceMethod) Then Return Nothing
        Dim type As Type = Page.GetType()
        If Not String.IsNullOrEmpty(SlideShowServicePath) Then
            type = BuildManager.GetCompiledType(VirtualPathUtility.ToAppRelative(ResolveUrl(SlideShowServicePath)))
        End If
        Dim searched As Type = type
        Do While type IsNot Nothing
            For Each m As MethodInfo In type.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly)
                If String.Equals(m.Name, SlideShowServiceMethod, StringComparison.OrdinalIgnoreCase) AndAlso m.ReturnType Is GetType(Slide()) AndAlso
                   m.GetParameters().Length = 0 Then
                    Return m
                End If
            Next
            type = type.BaseType
        Loop
        Throw New InvalidOperationException(String.Format("No public shared function {0}() As Slide() on {1}.", SlideShowServiceMethod, searched.FullName))
    End Function

    Private Function ImageUrlOf(s As Slide) As String
        If s.ImagePath IsNot Nothing AndAlso s.ImagePath.StartsWith("~") Then Return ResolveUrl(s.ImagePath)
        Return s.ImagePath
    End Function

    Private Function Find(id As String) As Control
        If String.IsNullOrEmpty(id) Then Return Nothing
        Return NamingContainer.FindControl(id)
    End Function

    Private Function ClientIdOf(id As String) As String
        Dim c As Control = Find(id)
        Return If(c Is Nothing, "", c.ClientID)
    End Function

    Private Sub SetText(id As String, text As String)
        Dim c As ITextControl = TryCast(Find(id), ITextControl)
        If c IsNot Nothing Then c.Text = HttpUtility.HtmlEncode(text)
    End Sub

    Private Shared Function Js(text As String) As String
        Return HttpUtility.JavaScriptStringEncode(If(text, ""), True)
    End Function
End Class

' Stand-in for the AjaxControlToolkit control library: a star rating that works without script.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Shows MaxRating stars, filled up to CurrentRating. Unless ReadOnly, each star holds a radio
''' input named after the control, so the chosen value comes back in CurrentRating when the form
''' posts back.
''' </summary>
Public Class Rating
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Span)
    End Sub

    Public Property CurrentRating As Integer
        Get
            Return If(ViewState("CurrentRating"), 0)
        End Get
        Set(value As Integer)
            ViewState("CurrentRating") = value
        End Set
    End Property

    Public Property MaxRating As Integer = 5
    Public Property [ReadOnly] As Boolean

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        ' Asks for LoadPostData on the next postback even when no star is chosen.
        If Not [ReadOnly] AndAlso Page IsNot Nothing Then Page.RegisterRequiresPostBack(Me)
    End Sub

    Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
        MyBase.AddAttributesToRender(writer)
        writer.AddAttribute(HtmlTextWriterAttribute.Title, String.Format("{0} of {1}", CurrentRating, MaxRating))
    End Sub

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For i As Integer = 1 To MaxRating
            Dim filled As Boolean = i <= CurrentRating
            If [ReadOnly] Then
                writer.Write("<span>{0}</span>", If(filled, "&#9733;", "&#9734;"))
            Else
                writer.Write("<label title=""{0}""><input type=""radio"" name=""{1}"" value=""{0}""{2} />{3}</label>",
                             i, UniqueID, If(i = CurrentRating, " checked=""checked""", ""), If(filled, "&#9733;", "&#9734;"))
            End If
        Next
    End Sub

    Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim value As Integer
        If [ReadOnly] OrElse Not Integer.TryParse(postCollection(postDataKey), NumberStyles.Integer, CultureInfo.InvariantCulture, value) Then
            Return False
        End If
        value = Math.Max(0, Math.Min(MaxRating, value))
        If value = CurrentRating Then Return False
        CurrentRating = value
        Return True
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub
End Class

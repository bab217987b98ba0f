''' <summary>
''' Sends the user to list.aspx whenever the Query string parameter is missing or empty.
''' </summary>
Public Class results
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Request.QueryString("Query") = "" Then
            Response.Redirect("list.aspx")
        End If
    End Sub
End Class

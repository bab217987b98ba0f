' Confirmation page that both add handlers redirect to; its Load handler is empty.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Public Class AddProgressConfirmation
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class

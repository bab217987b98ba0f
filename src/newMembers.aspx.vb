Partial Public Class NewMembers
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Load does no work, so every request renders the page as declared.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

End Class

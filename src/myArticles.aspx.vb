' Shows only the signed-in user's articles by pointing the dsMyArticles data source at tblArticles
' rows whose UserID matches the user's membership key, unless a PID is requested.
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Web.Security
Imports System.Web.Security.Roles

Partial Public Class myArticles
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim user As MembershipUser = Membership.GetUser
        ' Assumes a signed-in user, because GetUser returns Nothing otherwise.
        Dim strUserid As String = user.ProviderUserKey.ToString

        Dim strSQL As String = "SELECT * from tblArticles where UserID = @UserID"

        If Request.Params("PID") = Nothing Or Request.Params("PID") = "" Then

            ' Reuses a UserID parameter that already exists instead of adding a second one with
            ' the same name.
            If dsMyArticles.SelectParameters("UserID") Is Nothing Then
                dsMyArticles.SelectParameters.Add("UserID", strUserid)
            Else
                dsMyArticles.SelectParameters("UserID").DefaultValue = strUserid
            End If
            dsMyArticles.SelectCommand = strSQL

        Else

        End If

    End Sub

End Class

' Restricts dsProgress to tblProgress rows whose UserID equals the signed-in user's membership
' key, which is passed as a query parameter rather than pasted into the SQL text.
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Web.Security
Imports System.Web.Security.Roles
Imports System.Web


Partial Public Class myProgress
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim user As MembershipUser = Membership.GetUser
        Dim strUserid As String = user.ProviderUserKey.ToString

        Dim strSQL As String = "SELECT * from tblProgress where UserID = @UserID"
        ' VB treats a Nothing string as equal to an empty one, so both tests cover a missing PID;
        ' when a PID is given, dsProgress keeps its declared query.
        If Request.Params("PID") = Nothing Or Request.Params("PID") = "" Then
            If dsProgress.SelectParameters("UserID") Is Nothing Then
                dsProgress.SelectParameters.Add("UserID", strUserid)
            Else
                dsProgress.SelectParameters("UserID").DefaultValue = strUserid
            End If
            dsProgress.SelectCommand = strSQL
            
        Else
   
        End If

    End Sub


End Class

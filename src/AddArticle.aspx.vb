' Saves a new article from the form: an optional uploaded picture is written under the pictures
' folder with a generated file name, then one row is inserted into tblArticles with the signed-in
' member's key, and the browser is sent to the shared confirmation page.
Imports System.Security.Cryptography
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Public Class AddArticle
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub btnAddArticle_Click(sender As Object, e As EventArgs) Handles btnAddArticle.Click


        ' Needs a signed-in member; GetUser returns Nothing otherwise and the next line then
        ' throws.
        Dim theMember As System.Web.Security.MembershipUser = System.Web.Security.Membership.GetUser()
        Dim UserKey As String = theMember.ProviderUserKey.ToString()

        Dim fileGuid As Guid = New Guid()
        fileGuid = Guid.NewGuid()
        Dim strFileName As String = ""
        If fuPicture.HasFile Then
            strFileName = fileGuid.ToString & ".jpg"
            Dim strSavePath = Request.MapPath("pictures") & "/" & strFileName
            fuPicture.SaveAs(strSavePath)


        Else
            ' Without an upload, every such article shares this one default picture rather than a
            ' generated name.
            strFileName = "default.article.jpg"
        End If
        Dim Connection As New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using Connection
            ' OleDb binds these parameters by position, so the AddWithValue calls below must stay
            ' in the same order as the column list.
            Dim insertCmd = "Insert into tblArticles (Category,Title,Picture,Details,DateAdded,UserID) Values (@f1,@f2,@f3,@f4,@f5,@f6)"

            Dim Command = New OleDbCommand(insertCmd, Connection)
            Command.CommandType = CommandType.Text
            Command.Parameters.AddWithValue("@f1", ddlCategory.SelectedValue)
            Command.Parameters.AddWithValue("@f2", txtTitle.Text)
            Command.Parameters.AddWithValue("@f3", "pictures/" & strFileName)
            Command.Parameters.AddWithValue("@f4", txtDetails.Text)
            Command.Parameters.AddWithValue("@f5", DateTime.Today())
            Command.Parameters.AddWithValue("@f6", UserKey)
            Connection.Open()
            Command.ExecuteNonQuery()
        End Using
        Response.Redirect("AddProgressConfirmation.aspx")


    End Sub
End Class

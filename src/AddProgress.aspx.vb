' Records a progress entry for the signed-in member and awards points for it. The click handler
' saves any uploaded picture under a Guid name. Then, on one opened connection, it inserts a
' tblProgress row and a tblPoints row keyed by the same member key, and finally redirects to the
' confirmation page.
Imports System.Security.Cryptography
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Public Class AddProgress
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub btnSubmitProgress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmitProgress.Click
        ' Requires a signed-in member, as GetUser returns Nothing otherwise and ToString would
        ' throw.
        Dim theMember As System.Web.Security.MembershipUser = System.Web.Security.Membership.GetUser()
        Dim UserKey As String = theMember.ProviderUserKey.ToString()

        Dim fileGuid As Guid = New Guid()
        fileGuid = Guid.NewGuid()
        ' A fresh Guid name keeps uploads from overwriting each other; the same name is saved to
        ' disk and stored in Picture. Without an upload Picture is the blank placeholder.
        Dim guidfile As String = fileGuid.ToString & ".jpg"
        If fuProgressPicture.HasFile Then
            Dim strSavePath = Request.MapPath("pictures") & "/" & guidfile
            fuProgressPicture.SaveAs(strSavePath)
        End If

        Dim Connection As New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using Connection
            ' Parameters are matched by position under OleDb, so the order of the calls below must
            ' follow the Values list.
            Dim insertCmd = "Insert into tblProgress (UserID, userName,Title,Description,Picture,Weight,EntryDate) Values (@f1,@f2,@f3,@f4,@f5,@f6,@f7)"

            Dim Command = New OleDbCommand(insertCmd, Connection)
            Command.CommandType = CommandType.Text
            Command.Parameters.AddWithValue("@f1", UserKey)
            Command.Parameters.AddWithValue("@f2", User.Identity.Name)
            Command.Parameters.AddWithValue("@f3", txtProgressTitle.Text)
            Command.Parameters.AddWithValue("@f4", txtDescription.Text)
            Command.Parameters.AddWithValue("@f5", If(fuProgressPicture.HasFile, "pictures/" & guidfile, "images/blank.jpg"))
            ' Weight goes in as the raw textbox text, unconverted.
            Command.Parameters.AddWithValue("@f6", txtWeight.Text)
            Command.Parameters.AddWithValue("@f7", DateTime.Today())
            Connection.Open()
            Command.ExecuteNonQuery()

            ' The second insert reuses the open connection without a transaction, so if it fails
            ' the progress row above is already stored.
            Dim insertCmdTwo = "Insert into tblPoints (UserID, Points, DateAdded) Values (@f1,@f2,@f3)"

            Dim CommandTwo = New OleDbCommand(insertCmdTwo, Connection)
            CommandTwo.CommandType = CommandType.Text
            CommandTwo.Parameters.AddWithValue("@f1", UserKey)
            ' Each submitted entry earns a fixed 5 points, dated today like the entry.
            CommandTwo.Parameters.AddWithValue("@f2", "5")
            CommandTwo.Parameters.AddWithValue("@f3", DateTime.Today())
            CommandTwo.ExecuteNonQuery()
        End Using
        Response.Redirect("AddProgressConfirmation.aspx")

    End Sub
End Class

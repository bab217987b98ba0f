Imports System.Data.OleDb
Imports System.Configuration
Imports System.Web.Security

Public Class Register
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Gives the new member the profiles row that AddProfile updates and the profile pages read.
    ''' </summary>
    Protected Sub CreateUserWizard1_CreatedUser(ByVal sender As Object, ByVal e As EventArgs) Handles CreateUserWizard1.CreatedUser
        ' Runs once the wizard has created the member, so looking up the name just entered finds
        ' the new account and its provider key.
        Dim newUser As MembershipUser = Membership.GetUser(CreateUserWizard1.UserName)

        Dim myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        ' OLE DB binds parameters by position, not by name, so the values must be added in the
        ' order @f1 and @f2 appear in the text.
        Dim myCommand As New OleDbCommand("Insert into profiles (wlUsername, UserID) Values (@f1,@f2)", myConnection)
        myCommand.CommandType = CommandType.Text
        myCommand.Parameters.AddWithValue("@f1", newUser.UserName)
        ' The provider key is stored in its string form in UserID.
        myCommand.Parameters.AddWithValue("@f2", newUser.ProviderUserKey.ToString())

        myConnection.Open()
        myCommand.ExecuteNonQuery()
        myConnection.Close()
    End Sub

End Class

Imports System.Data.OleDb
Imports System.Configuration
Imports System.Web.Security

''' <summary>
''' Loads one row of tblProgress, chosen by the PID request value, into the edit controls, and
''' writes the edited values back to that same row.
''' </summary>
Public Class editProgress
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The form is filled only on the first request, because on a postback the controls hold the
    ''' member's edits and reloading here would overwrite them before the click handler reads them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim pageUser As MembershipUser = Membership.GetUser
        Dim userID As String = pageUser.ProviderUserKey.ToString()

        If Not IsPostBack Then
            Dim con As OleDbConnection
            con = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using con
                Dim sql As String
                sql = "select * from tblProgress where ID = @f1"


                Dim cmd As OleDbCommand
                cmd = New OleDbCommand(sql, con)
                cmd.CommandType = CommandType.Text

                ' OleDb binds parameters by position rather than by name, so this one value fills
                ' the single placeholder.
                cmd.Parameters.AddWithValue("@f1", Request.Params("PID"))

                Dim r As OleDbDataReader

                con.Open()
                r = cmd.ExecuteReader()

                ' If no row matches PID, the controls stay empty and the page still renders; only
                ' the first row returned is read.
                If r.HasRows Then
                    r.Read()
                    ' Each column is tested for DBNull, because converting DBNull to a String
                    ' property would throw.
                    If Not IsDBNull(r("Title")) Then
                        txtTitle.Text = r("Title")
                    End If
                    If Not IsDBNull(r("Description")) Then
                        txtDescription.Text = r("Description")
                    End If
                    If Not IsDBNull(r("Picture")) Then
                        imgPicture.ImageUrl = r("Picture")
                    End If
                    If Not IsDBNull(r("Weight")) Then
                        txtWeight.Text = r("Weight")
                    End If

                End If

                r.Close()
                cmd.Dispose()
                con.Close()
                con.Dispose()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' The WHERE clause needs both the PID and the current member's key to match, so a PID owned by
    ''' someone else updates no rows, yet the redirect still follows.
    ''' </summary>
    Protected Sub btnEditProgressUpdate_Click(sender As Object, e As EventArgs) Handles btnEditProgressUpdate.Click


        Dim pageUser As MembershipUser = Membership.GetUser
        Dim userID As String = pageUser.ProviderUserKey.ToString()

        Dim newImageName As String = ""

        ' Each upload is saved under a new GUID name with a .jpg extension, so repeat uploads
        ' never overwrite an earlier file.
        If fuPicture.HasFile Then
            Dim newGuid As New Guid
            newGuid = Guid.NewGuid()
            newImageName = newGuid.ToString + ".jpg"
            Dim imagePath As String = Request.MapPath("pictures") + "/" + newImageName
            fuPicture.SaveAs(imagePath)
        End If
        Dim con As OleDbConnection
        con = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using con
            Dim sql As String
            ' Without a new file, Picture is left out of the SET list, so the stored picture path
            ' is kept.
            If fuPicture.HasFile Then
                sql = "Update tblProgress set UserID=@f1,UserName=@f2,Title=@f3,Description=@f4,Picture=@f5,Weight=@f6,EntryDate=@f7 where ID = @f8 and UserID = @f9"
            Else
                sql = "Update tblProgress set UserID=@f1,UserName=@f2,Title=@f3,Description=@f4,Weight=@f6,EntryDate=@f7 where ID = @f8 and UserID = @f9"
            End If


            Dim cmd As OleDbCommand
            cmd = New OleDbCommand(sql, con)
            cmd.CommandType = CommandType.Text

            cmd.Parameters.AddWithValue("@f1", userID)
            cmd.Parameters.AddWithValue("@f2", User.Identity.Name)
            cmd.Parameters.AddWithValue("@f3", txtTitle.Text)
            cmd.Parameters.AddWithValue("@f4", txtDescription.Text)
            ' Parameters are bound in the order they are added, so @f5 is added only when the SQL
            ' has it; otherwise @f6 onward would shift into the wrong columns.
            If fuPicture.HasFile Then
                ' The relative path, such as pictures/<guid>.jpg, is what Page_Load later puts
                ' straight into ImageUrl.
                cmd.Parameters.AddWithValue("@f5", "pictures/" + newImageName)
            End If
            cmd.Parameters.AddWithValue("@f6", txtWeight.Text)
            ' Every edit resets EntryDate to today.
            cmd.Parameters.AddWithValue("@f7", Date.Today)
            cmd.Parameters.AddWithValue("@f8", Request.Params("PID"))
            cmd.Parameters.AddWithValue("@f9", userID)


            con.Open()
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            con.Close()
            con.Dispose()
        End Using
        Response.Redirect("EditProgressConfirmation.aspx")

    End Sub
End Class

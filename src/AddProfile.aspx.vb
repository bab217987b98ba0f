' Loads the signed-in member's row from the profiles table into the form on first display. On
' submit it writes the form back to that row, optionally saving an uploaded picture under a new
' random file name. Both handlers find the row by the login name from User.Identity.Name, while
' the update also stores the membership provider key in UserID. The stored picture path is
' relative, so the same value serves as the image URL when the page loads again.
Imports System.Data.OleDb
Imports System.Web.Security
Imports System.Configuration
Public Class AddProfile
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs only on the first request, so on a postback the controls keep the values the user
    ''' edited, which the click handler then reads.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not (IsPostBack) Then
            Dim myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using myConnection
                Dim mySQL As String = "select * from profiles where wlUsername = @f1"
                Dim myCommand As New OleDbCommand(mySQL, myConnection)
                myCommand.CommandType = CommandType.Text
                myCommand.Parameters.AddWithValue("@f1", User.Identity.Name)
                myConnection.Open()
                Dim myDataReader As OleDbDataReader = myCommand.ExecuteReader
                ' Only the first matching row is read; with no row the controls keep their markup
                ' defaults.
                If myDataReader.HasRows Then
                    myDataReader.Read()
                    If Not IsDBNull(myDataReader("Name")) Then
                        txtNames.Text = myDataReader("Name")
                    End If
                    If Not IsDBNull(myDataReader("Age")) Then
                        txtAge.Text = myDataReader("Age")
                    End If
                    If Not IsDBNull(myDataReader("Sex")) Then
                        ' Setting SelectedValue to a value the list does not contain throws, so
                        ' the Sex, Location and bgColor columns must hold values present in their
                        ' lists.
                        cblGender.SelectedValue = myDataReader("Sex")
                    End If
                    ' A null Picture falls back to the blank image, so the image control has a URL
                    ' whenever a row exists.
                    If Not IsDBNull(myDataReader("Picture")) Then
                        myPicture.ImageUrl = myDataReader("Picture")
                    End If
                    If IsDBNull(myDataReader("Picture")) Then
                        myPicture.ImageUrl = "images\blank.jpg"
                    End If
                    If Not IsDBNull(myDataReader("Description")) Then
                        txtDescription.Text = myDataReader("Description")
                    End If
                    If Not IsDBNull(myDataReader("Location")) Then
                        txtLocation.SelectedValue = myDataReader("Location")
                    End If
                    If Not IsDBNull(myDataReader("Weight")) Then
                        txtWeight.Text = myDataReader("Weight")
                    End If
                    If Not IsDBNull(myDataReader("Height")) Then
                        txtHeight.Text = myDataReader("Height")
                    End If
                    If Not IsDBNull(myDataReader("targetWeight")) Then
                        txtTargetWeight.Text = myDataReader("targetWeight")
                    End If
                    If Not IsDBNull(myDataReader("emailAddress")) Then
                        txtEmail.Text = myDataReader("emailAddress")
                    End If
                    If Not IsDBNull(myDataReader("Website")) Then
                        txtWebsite.Text = myDataReader("Website")
                    End If
                    If Not IsDBNull(myDataReader("bgColor")) Then
                        ddlbgColor.SelectedValue = myDataReader("bgColor")
                    End If
                End If
            End Using
        End If
    End Sub

    Protected Sub btnAddProfile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddProfile.Click
        Dim myUser As MembershipUser = Membership.GetUser()
        Dim myGUID As String = myUser.ProviderUserKey.ToString()
        Dim Filename1 As String = ""
        ' A fresh GUID names the file so separate uploads do not share a name; the name ends in
        ' .jpg whatever was uploaded.
        If fuPicture.HasFile Then
            Dim fileID1 As New Guid
            fileID1 = Guid.NewGuid
            Filename1 = fileID1.ToString & ".jpg"
            Dim path As String = Request.MapPath("pictures") & "/" & Filename1
            fuPicture.SaveAs(path)
        End If

        Dim myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Dim myUpdateSQL As String
        ' Without a new file the Picture column is left out of the statement, keeping the picture
        ' already stored.
        If fuPicture.HasFile Then
            myUpdateSQL = "Update profiles set UserID=@f1,Name=@f2,Age=@f3,Sex=@f4,Picture=@f5,Description=@f6,Location=@f7,Weight=@f8," & _
                  "Height=@f9,targetWeight=@f10,emailAddress=@f11,Website=@f12, bgColor=@f13 where wlUsername = @f14"

        Else
            myUpdateSQL = "Update profiles set UserID=@f1,Name=@f2,Age=@f3,Sex=@f4,Description=@f6,Location=@f7,Weight=@f8," & _
                  "Height=@f9,targetWeight=@f10,emailAddress=@f11,Website=@f12, bgColor=@f13 where wlUsername = @f14"
        End If

        ' OleDb binds parameters by position, not by name, so they must be added in the order
        ' their placeholders appear; skipping @f5 when no file is sent keeps the remaining values
        ' aligned with the shorter statement.
        Dim myCommand As New OleDbCommand(myUpdateSQL, myConnection)
        myCommand.CommandType = CommandType.Text
        myCommand.Parameters.AddWithValue("@f1", myGUID)
        myCommand.Parameters.AddWithValue("@f2", txtNames.Text)
        myCommand.Parameters.AddWithValue("@f3", txtAge.Text)
        myCommand.Parameters.AddWithValue("@f4", cblGender.SelectedValue)
        If fuPicture.HasFile Then
            ' The same relative path is later used directly as the image URL when the page loads.
            myCommand.Parameters.AddWithValue("@f5", "pictures/" & Filename1)
        End If

        myCommand.Parameters.AddWithValue("@f6", txtDescription.Text)
        myCommand.Parameters.AddWithValue("@f7", txtLocation.Text)
        myCommand.Parameters.AddWithValue("@f8", txtWeight.Text)
        myCommand.Parameters.AddWithValue("@f9", txtHeight.Text)
        myCommand.Parameters.AddWithValue("@f10", txtTargetWeight.Text)
        myCommand.Parameters.AddWithValue("@f11", txtEmail.Text)
        myCommand.Parameters.AddWithValue("@f12", txtWebsite.Text)
        myCommand.Parameters.AddWithValue("@f13", ddlbgColor.SelectedValue)
        ' The update matches on login name only; if no profile row exists yet, zero rows change
        ' and nothing is inserted.
        myCommand.Parameters.AddWithValue("@f14", User.Identity.Name)

        myConnection.Open()
        myCommand.ExecuteNonQuery()
        myCommand.Dispose()
        myConnection.Close()
        myConnection.Dispose()
        ' The login name goes in the query string so the profile page can show the row just saved.
        Response.Redirect("profile.aspx?wlUN=" & User.Identity.Name)
    End Sub

End Class

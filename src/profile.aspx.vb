' Shows the signed-in member's own profile on first load by looking up the profiles row whose
' wlUsername equals the current identity name. Each non-null column is copied into its matching
' label, image or gender list, and a null column leaves that control at its markup default. The
' stored background colour is shown as raw text, and after ToCssColor normalises it, it is applied
' to the profile panel. Postbacks skip the lookup entirely.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Configuration

Public Class profile
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using myConnection

                Dim myCommand As OleDbCommand
                Dim myDataReader As OleDbDataReader

                Dim mySQL As String
                mySQL = "select * from profiles where wlUsername = @f1"
                myCommand = New OleDbCommand(mySQL, myConnection)
                myCommand.CommandType = CommandType.Text
                ' The lookup is keyed on the authenticated name rather than a request parameter,
                ' so this page shows only the caller's own profile.
                myCommand.Parameters.AddWithValue("@f1", User.Identity.Name)

                myConnection.Open()
                myDataReader = myCommand.ExecuteReader()

                ' Only the first matching row is read; if no row matches, every control keeps its
                ' markup default.
                If myDataReader.HasRows Then
                    myDataReader.Read()

                    If IsDBNull(myDataReader.Item("Name")) = False Then
                        lblNames.Text = myDataReader.Item("Name")
                    End If

                    If IsDBNull(myDataReader.Item("Age")) = False Then
                        lblAge.Text = myDataReader.Item("Age")
                    End If

                    If IsDBNull(myDataReader.Item("Sex")) = False Then
                        ' SelectedValue must match one of the list's item values or the list
                        ' control throws, so stored Sex values have to use the list's values.
                        cblGender.SelectedValue = myDataReader.Item("Sex")
                    End If

                    If IsDBNull(myDataReader.Item("Picture")) = False Then
                        ' The stored Picture value is used directly as the image URL.
                        imgMyPicture.ImageUrl = myDataReader.Item("Picture")
                    End If

                    If IsDBNull(myDataReader.Item("Description")) = False Then
                        lblDescription.Text = myDataReader.Item("Description")
                    End If


                    If IsDBNull(myDataReader.Item("Location")) = False Then
                        lblLocation.Text = myDataReader.Item("Location")
                    End If

                    If IsDBNull(myDataReader.Item("Weight")) = False Then
                        lblWeight.Text = myDataReader.Item("Weight")
                    End If

                    If IsDBNull(myDataReader.Item("Height")) = False Then
                        lblHeight.Text = myDataReader.Item("Height")
                    End If

                    If IsDBNull(myDataReader.Item("targetWeight")) = False Then
                        lblTargetWeight.Text = myDataReader.Item("targetWeight")
                    End If

                    If IsDBNull(myDataReader.Item("emailAddress")) = False Then
                        lblEmail.Text = myDataReader.Item("emailAddress")
                    End If

                    If IsDBNull(myDataReader.Item("Website")) = False Then
                        lblWebsite.Text = myDataReader.Item("Website")
                    End If

                    If IsDBNull(myDataReader.Item("bgColor")) = False Then
                        ' The label shows the colour exactly as stored, while the panel below gets
                        ' the normalised form, so the two can differ, e.g. #ff0000 versus #FF0000.
                        lblbgColor.Text = myDataReader.Item("bgColor")
                    End If
                    If IsDBNull(myDataReader.Item("bgColor")) = False Then
                        Dim bgColor As String = ToCssColor(myDataReader.Item("bgColor"))
                        If bgColor <> "" Then
                            ProfileDIV.Style("background-color") = bgColor
                        End If
                    End If

                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Round-trips the value through System.Drawing's HTML colour parser and returns an empty
    ''' string for anything it cannot parse, so a bad stored colour never stops the page from
    ''' loading.
    ''' </summary>
    Private Shared Function ToCssColor(ByVal value As Object) As String
        Try
            Return System.Drawing.ColorTranslator.ToHtml(System.Drawing.ColorTranslator.FromHtml(Convert.ToString(value).Trim()))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

End Class

Imports System.Data.OleDb
Imports System.Configuration
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI.WebControls


Public Class EditArticle
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' On the first request only, this loads the article named by the request's ID that belongs to
    ''' the current member and fills the form. Postbacks skip the load so the values the user typed
    ''' reach the update handler instead of being replaced by database values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Select information. Show in the form for editing

        Dim mUser As MembershipUser = Membership.GetUser()

        ' This provider key string is the owner filter in both the select and the update, so a
        ' member only reads or writes rows carrying their own UserID.
        Dim UserID As String = mUser.ProviderUserKey.ToString()

        If IsPostBack = False Then

            Dim myConnection As OleDbConnection
            myConnection = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using myConnection

                ' The inner join adds the category name. A wrong ID, another member's article or a
                ' missing category yields no row and leaves the form empty.
                Dim mySQL As String = "select tblArticles.*, tblCategories.CategoryName from " _
                                   & "tblArticles inner join tblCategories on (tblArticles.category =" _
                                   & " tblCategories.ID) where tblArticles.ID=@f1 and tblArticles.UserID = @f2"
                Dim myCommand As OleDbCommand = New OleDbCommand(mySQL, myConnection)
                myCommand.CommandType = CommandType.Text

                'Use the QueryString to identify which article to edit

                myCommand.Parameters.AddWithValue("@f1", Request.Params("ID"))
                ' OleDb binds parameters by the order they are added, not by name, so this second
                ' value fills the UserID placeholder.
                myCommand.Parameters.AddWithValue("@f1", UserID)

                myConnection.Open()
                Dim myDataReader As OleDbDataReader = myCommand.ExecuteReader

                ' Only the first matching row is read.
                If myDataReader.HasRows Then
                    myDataReader.Read()

                    If Not IsDBNull(myDataReader("Title")) Then
                        txtTitle.Text = myDataReader("Title")
                    End If
                    ' The stored category number must match an existing item value in the list for
                    ' the selection to apply.
                    ddlCategory.SelectedValue = myDataReader("Category").ToString()

                    'Populate Picture information

                    If Not IsDBNull(myDataReader("Picture")) Then
                        myPicture.ImageUrl = myDataReader("Picture")
                    End If

                    ' A null Picture falls back to a placeholder image so the image control always
                    ' has a URL.
                    If IsDBNull(myDataReader("Picture")) Then
                        myPicture.ImageUrl = "images\blank.jpg"
                    End If

                    If Not IsDBNull(myDataReader("Details")) Then
                        txtDetails.Text = myDataReader("Details")
                    End If

                End If

                myDataReader.Close()
                myConnection.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' This optionally saves an uploaded picture under a new unique name, then updates the article
    ''' row matched by ID and owner, and redirects to a confirmation page.
    ''' </summary>
    Protected Sub btnUpdateArticle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateArticle.Click


        'Update the Article information but also save a picture file

        Dim mUser As MembershipUser = Membership.GetUser()

        Dim UserID As String = mUser.ProviderUserKey.ToString()

        Dim fileName As String = ""

        If (fuPicture.HasFile) Then

            Dim myGUID As Guid = New Guid


            myGUID = Guid.NewGuid()


            ' A fresh GUID keeps uploaded names from colliding. The extension is .jpg whatever
            ' type was uploaded.
            fileName = myGUID.ToString() & ".jpg"

            Dim fullPath As String = Request.MapPath("pictures") + "/" + fileName

            'Save the file

            fuPicture.SaveAs(fullPath)

        End If

        Dim myConnection As OleDbConnection
        myConnection = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using myConnection

            Dim mySQL As String

            ' With no new file the Picture column is left out, so the stored picture stays as it
            ' was.
            If fuPicture.HasFile Then
                mySQL = "Update tblArticles set Category=@f1,Title=@f2,Picture=@f3,Details=@f4,DateAdded=@f5,UserID=@f6 where ID = @f7 and UserID = @f8"
            Else
                mySQL = "Update tblArticles set Category=@f1,Title=@f2,Details=@f4,DateAdded=@f5,UserID=@f6 where ID = @f7 and UserID = @f8"
            End If

            Dim myCommand As OleDbCommand = New OleDbCommand(mySQL, myConnection)
            myCommand.CommandType = CommandType.Text
            myCommand.Parameters.AddWithValue("@f1", ddlCategory.SelectedValue)
            myCommand.Parameters.AddWithValue("@f2", txtTitle.Text)

            ' Adding the picture value only when a file exists keeps the positional list aligned
            ' with the chosen SQL: seven values without a file, eight with one.
            If fuPicture.HasFile Then
                myCommand.Parameters.AddWithValue("@f3", "pictures/" & fileName)
            End If

            myCommand.Parameters.AddWithValue("@f4", txtDetails.Text)
            ' DateAdded is overwritten with today's date on each edit.
            myCommand.Parameters.AddWithValue("@f5", Date.Today)
            myCommand.Parameters.AddWithValue("@f6", UserID)
            ' Bound by position to the ID placeholder, this carries the article ID from the
            ' request.
            myCommand.Parameters.AddWithValue("@f6", Request.Params("ID"))
            myCommand.Parameters.AddWithValue("@f8", UserID)

            myConnection.Open()
            myCommand.ExecuteNonQuery()
            myCommand.Dispose()
            myConnection.Close()
            myConnection.Dispose()
        End Using

        ' The redirect runs after the update even when no row matched.
        Response.Redirect("EditArticleConfirmation.aspx")

    End Sub

End Class

Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ProgressPage
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Check for Likes
        If Not IsPostBack Then

            ' Looks for a like row matching this item and the signed-in user. OleDb binds
            ' parameters by their order, not their names, so @f1 and @f2 must be added in the
            ' order they appear in the SQL.
            Dim ConnectionLFat As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using ConnectionLFat
                ConnectionLFat.Open()
                Dim SQLString As String = "select * from tblProgressLikes where ProgressID = @f1 and wlUsername = @f2"

                Dim sqlCommandSearchLike As New OleDb.OleDbCommand(SQLString, ConnectionLFat)
                sqlCommandSearchLike.CommandType = CommandType.Text
                sqlCommandSearchLike.Parameters.AddWithValue("@f1", Request.Params("PID"))
                sqlCommandSearchLike.Parameters.AddWithValue("@f2", Page.User.Identity.Name)
                Dim LDReader As OleDb.OleDbDataReader
                LDReader = sqlCommandSearchLike.ExecuteReader

                ' Any matching row means the user has already liked the item, so the clickable
                ' like button is swapped for the static "you like this" image. With no match the
                ' button is shown instead.
                If LDReader.HasRows = True Then
                    'display image showing that user liked this img
                    imgBtnLike.Visible = False
                    imgYouLike.Visible = True
                Else
                    'otherwise the user hasnt liked this image yet, display like btn
                    imgBtnLike.Visible = True
                    imgYouLike.Visible = False
                End If
            End Using
        End If
        '***********************************************
        ' Check For Query String...Start
        '***********************************************
        If Not IsPostBack Then
            ' A missing PID gives Nothing, and in VB Nothing = "" is True, so both an absent and
            ' an empty PID send the user to Default.aspx. Redirect ends the response, so the
            ' queries below never run without a PID.
            If Request.Params("PID") = "" Then
                Response.Redirect("Default.aspx")
            End If

            'set up ADO and verify QueryString
            Dim ConnectionLFat As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using ConnectionLFat
                ' Loads every comment stored against this progress item and binds them to the grid
                ' on the first load. Postbacks keep the grid's contents from view state.
                Dim SQLString As String = "select * from tblComments where Progress_FKID = @f1"
                Dim sqlCommand1 As New OleDb.OleDbCommand(SQLString, ConnectionLFat)
                sqlCommand1.CommandType = CommandType.Text
                sqlCommand1.Parameters.AddWithValue("@f1", Request.Params("PID"))
                ConnectionLFat.Open()
                Dim LDReader As OleDb.OleDbDataReader
                LDReader = sqlCommand1.ExecuteReader

                'bind results
                grdComments.DataSource = LDReader
                grdComments.DataBind()


                '*************************
                ' Add Number of views
                '*************************
                Dim SQLstringViews As String = "insert into tblProgressViews (wlUserName, Progress_FKID) values (@f1, @f2)"

                ' Records one view row per first-time page load. Postbacks from the buttons on
                ' this page do not add views, because this block only runs when IsPostBack is
                ' False.
                Dim sqlViewsCommand As New OleDb.OleDbCommand(SQLstringViews, ConnectionLFat)
                sqlViewsCommand.CommandType = CommandType.Text

                ' Anonymous visitors are still counted, under the literal user name "Anonymous".
                If Page.User.Identity.IsAuthenticated Then
                    sqlViewsCommand.Parameters.AddWithValue("@f1", User.Identity.Name)
                Else
                    sqlViewsCommand.Parameters.AddWithValue("@f1", "Anonymous")
                End If

                sqlViewsCommand.Parameters.AddWithValue("@f1", Request.Params("PID"))
                sqlViewsCommand.ExecuteNonQuery()
            End Using
            '*************************        
        End If
        '***********************************************
        'Check for Existing Query String End
        '***********************************************
        'Restrict Comment Box HERE 

        If Page.User.Identity.IsAuthenticated = True Then

            ' Runs on every request, including postbacks. Signed-in users get the comment box, the
            ' rating control and the like area. Everyone else sees only the prompt to log in.
            phCommentBox.Visible = True
            phRating.Visible = True
            phLogintoComment.Visible = False
            'Logged users can see Like icon
            phLike.Visible = True

        Else

            phCommentBox.Visible = False
            phRating.Visible = False
            phLogintoComment.Visible = True

            'Do not display Like icon if user logged out
            phLike.Visible = False

        End If

        'Display AVG RATING HERE
        Dim Connection As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        ' Reads the average rating for this item on every request, so the shown average is
        ' refreshed after a rating is saved on postback.
        Using Connection
            Dim SQLString4 As String = "select * from AvgProgressRating where ProgressID = @f1"

            Dim sqlCommand4 As New OleDb.OleDbCommand(SQLString4, Connection)
            sqlCommand4.CommandType = CommandType.Text
            sqlCommand4.Parameters.AddWithValue("@f1", Request.Params("PID"))
            Connection.Open()
            Dim RatingReader As OleDb.OleDbDataReader
            RatingReader = sqlCommand4.ExecuteReader

            If RatingReader.HasRows = True Then
                RatingReader.Read()
                ' An item with no ratings can give a null average. The check leaves the control at
                ' its current rating instead of failing on the conversion.
                If Not IsDBNull(RatingReader("AvgRating")) Then
                    ' CInt rounds to the nearest whole number and sends ties to the even one. So
                    ' an average of 3.5 shows 4 stars, and an average of 2.5 shows 2.
                    rtAverage.CurrentRating = CInt(RatingReader("AvgRating"))
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Saves a new comment under the signed-in user's name. It then re-queries and rebinds the grid
    ''' on the same connection, so the new comment appears in this response.
    ''' </summary>
    Protected Sub btnAddComment_Click(sender As Object, e As EventArgs) Handles btnAddComment.Click

        Dim ConnectionComment As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using ConnectionComment
            Dim SQLstringComment As String = "Insert into tblComments(Addedby,Title,Details,DateAdded,Progress_FKID) Values (@f1,@f2,@f3,@f4,@f5)"

            Dim sqlCommentCom As New OleDb.OleDbCommand(SQLstringComment, ConnectionComment)
            sqlCommentCom.CommandType = CommandType.Text

            sqlCommentCom.Parameters.AddWithValue("@f1", Page.User.Identity.Name)
            sqlCommentCom.Parameters.AddWithValue("@f2", txtCTitle.Text)
            sqlCommentCom.Parameters.AddWithValue("@f3", txtComment.Text)
            ' DateTime.Today has no time part, so every comment from the same day gets the same
            ' DateAdded value at midnight.
            sqlCommentCom.Parameters.AddWithValue("@f4", System.DateTime.Today)
            sqlCommentCom.Parameters.AddWithValue("@f5", Request.Params("PID"))
            ConnectionComment.Open()
            sqlCommentCom.ExecuteNonQuery()

            '*********************************************
            'DISPLAY COMMENTS
            '*********************************************
            Dim SQLString As String = "select * from tblComments where Progress_FKID = @f1"

            ' Repeats the query from Page_Load, because the grid is only bound there on first load
            ' and would otherwise show the list from before the insert.
            Dim sqlCommand1 As New OleDb.OleDbCommand(SQLString, ConnectionComment)
            sqlCommand1.CommandType = CommandType.Text
            sqlCommand1.Parameters.AddWithValue("@f1", Request.Params("PID"))
            Dim LDReader As OleDb.OleDbDataReader
            LDReader = sqlCommand1.ExecuteReader

            'bind results
            grdComments.DataSource = LDReader
            grdComments.DataBind()
        End Using

        'Clear Form
        txtCTitle.Text = ""
        ' Clears the inputs after saving so the same text is not submitted twice by accident.
        txtComment.Text = ""

    End Sub


    ''' <summary>
    ''' Links the item to tags in two ways: first each checked existing tag, then any new
    ''' comma-separated tags typed in the text box, which are created and linked one by one.
    ''' </summary>
    Protected Sub btnTagProgress_Click(sender As Object, e As EventArgs) Handles btnTagProgress.Click

        Dim ConnectionTags As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using ConnectionTags
            Dim SQLstringTags As String = "Insert into tblTagsProgressJunction(Progress_FKID,Tag_FKID) Values (@f1,@f2)"
            ConnectionTags.Open()

            ' Each checked item adds one junction row using the item's Value as the tag key.
            ' Unchecked items are ignored.
            For Each item As ListItem In cbTags.Items
                If item.Selected = True Then

                    Dim sqlTagsCom As New OleDb.OleDbCommand(SQLstringTags, ConnectionTags)
                    sqlTagsCom.CommandType = CommandType.Text
                    sqlTagsCom.Parameters.AddWithValue("@f1", Request.Params("PID"))
                    sqlTagsCom.Parameters.AddWithValue("@f2", item.Value)
                    sqlTagsCom.ExecuteNonQuery()

                End If
            Next

            'Add custom Tags
            If txtNewTags.Text = "" Then
                ' Leaving inside the Using block still disposes the connection, so the checked
                ' tags above stay saved when no custom tags were typed.
                Exit Sub
            End If

            ' Split does not trim or drop empty parts. "red, blue" gives "red" and " blue" with
            ' its leading space, and "a,,b" gives an empty tag between them.
            Dim NewTags() = txtNewTags.Text.Split(","c)

            For Each AddTag As String In NewTags

                Dim SQLstringNewTags As String = "insert into tblTags (Tag) values (@f1)"
                Dim sqlNewTagsCom As New OleDb.OleDbCommand(SQLstringNewTags, ConnectionTags)
                sqlNewTagsCom.CommandType = CommandType.Text
                sqlNewTagsCom.Parameters.AddWithValue("@f1", AddTag)
                sqlNewTagsCom.ExecuteNonQuery()

                ' Takes the highest tag ID as the ID of the row just inserted. This relies on IDs
                ' rising with each insert and on no other insert landing in between.
                Dim commandsNew As New OleDb.OleDbCommand("select top 1 ID from tblTags order by ID Desc", ConnectionTags)
                Dim NewTagReader As OleDb.OleDbDataReader
                NewTagReader = commandsNew.ExecuteReader
                NewTagReader.Read()
                Dim NewID = NewTagReader.GetValue(0)
                ' The reader is closed here so the connection can run the junction insert that
                ' follows.
                NewTagReader.Close()

                Dim sqlTagsCom As New OleDb.OleDbCommand(SQLstringTags, ConnectionTags)
                sqlTagsCom.CommandType = CommandType.Text
                sqlTagsCom.Parameters.AddWithValue("@f1", Request.Params("PID"))
                sqlTagsCom.Parameters.AddWithValue("@f2", NewID)
                sqlTagsCom.ExecuteNonQuery()

            Next
        End Using


    End Sub

    ''' <summary>
    ''' Replaces this user's rating for the item. Deleting any earlier row before inserting keeps at
    ''' most one rating per user and item, so a second save overwrites the first.
    ''' </summary>
    Protected Sub btnSaveRating_Click(sender As Object, e As EventArgs) Handles btnSaveRating.Click

        Dim ConnectionSave As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using ConnectionSave
            Dim SQLstringSave1, SQLstringSave2 As String

            ConnectionSave.Open()

            SQLstringSave2 = "delete from tblProgressRating where ProgressID=@f1 and wlUserName = @f2"

            Dim sqlSaveCom1 As New OleDb.OleDbCommand(SQLstringSave2, ConnectionSave)
            sqlSaveCom1.Parameters.AddWithValue("@f1", Request.Params("PID"))
            sqlSaveCom1.Parameters.AddWithValue("@f2", User.Identity.Name)

            sqlSaveCom1.ExecuteNonQuery()

            SQLstringSave1 = "insert into tblProgressRating (ProgressID, wlUserName, Rating) values (@f1,@f2, @f3)"

            Dim sqlSaveCom As New OleDb.OleDbCommand(SQLstringSave1, ConnectionSave)
            sqlSaveCom.Parameters.AddWithValue("@f1", Request.Params("PID"))
            sqlSaveCom.Parameters.AddWithValue("@f2", User.Identity.Name)
            ' The saved value is whatever rtProgress holds when the button is clicked.
            sqlSaveCom.Parameters.AddWithValue("@f3", rtProgress.CurrentRating)

            sqlSaveCom.ExecuteNonQuery()
        End Using
        ' The confirmation is set only after both commands finish. If either command throws, the
        ' message is not shown.
        lblRatingResult.Text = "Thank You for Adding your Rating!"

    End Sub


    ''' <summary>
    ''' Stores one like for the current user and item. It then swaps the images directly, since
    ''' Page_Load only checks likes on the first load.
    ''' </summary>
    Protected Sub imgBtnLike_Click(sender As Object, e As ImageClickEventArgs) Handles imgBtnLike.Click

        Dim ConnectionLike As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using ConnectionLike
            Dim SQLstringLike As String = "Insert into tblProgressLikes(ProgressID, wlUserName) Values (@f1,@f2)"

            Dim sqlLikeCom As New OleDb.OleDbCommand(SQLstringLike, ConnectionLike)
            sqlLikeCom.CommandType = CommandType.Text
            sqlLikeCom.Parameters.AddWithValue("@f1", Request.Params("PID"))
            sqlLikeCom.Parameters.AddWithValue("@f2", User.Identity.Name)
            ConnectionLike.Open()
            sqlLikeCom.ExecuteNonQuery()
        End Using


        'change image
        imgBtnLike.Visible = False
        imgYouLike.Visible = True
    End Sub
End Class

' Shows one article's comments, records a page view, and lets signed-in users add comments. On
' first load it requires an AID request value, binds that article's rows from tblComments to
' grdComments, and inserts a tblArticleViews row tagged with the user name or Anonymous. Every
' load switches between the comment box and a sign-in prompt by authentication state. Posting a
' comment inserts it and rebinds the grid with the same query, using the same AID value and
' connection string as the load path.
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.Security

Public Class ArticleDetail
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Conn As OleDbConnection
        Dim Comm As OleDbCommand
        Dim SQLSTring As String
        Dim SQLInsertString As String
        Dim DReader As OleDbDataReader
        Dim CommIns As OleDbCommand

        If Page.IsPostBack = False Then
            ' Request.Params also searches form, cookie and server values; a missing AID comes
            ' back as Nothing, which VB compares equal to an empty string, so both cases redirect,
            ' and Response.Redirect ends the response before any query runs.
            If Request.Params("AID") = "" Then
                Response.Redirect("Default.aspx")
            End If

            Conn = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Using Conn
                SQLSTring = "select * from tblComments where Article_FKID = @f1"
                Comm = New OleDbCommand(SQLSTring, Conn)
                Comm.CommandType = CommandType.Text
                Comm.Parameters.AddWithValue("@f1", Request.Params("AID"))
                Conn.Open()
                DReader = Comm.ExecuteReader
                ' The grid reads straight from the open reader, so binding must finish before the
                ' Using block closes the connection.
                grdComments.DataSource = DReader
                grdComments.DataBind()

                'Adding Page Views
                SQLInsertString = "insert into tblArticleViews (wlUserName, Article_FKID) values (@f1, @f2)"
                CommIns = New OleDbCommand(SQLInsertString, Conn)
                CommIns.CommandType = CommandType.Text
                If User.Identity.IsAuthenticated Then
                    CommIns.Parameters.AddWithValue("@f1", User.Identity.Name)
                Else
                    CommIns.Parameters.AddWithValue("@f1", "Anonymous")
                End If
                ' OleDb binds parameters by position, not name, so this value fills the second
                ' placeholder, Article_FKID, even though it shares the @f1 name.
                CommIns.Parameters.AddWithValue("@f1", Request.Params("AID"))
                CommIns.ExecuteNonQuery()
            End Using
        End If

        ' This runs on postbacks too, so the comment box stays hidden for anonymous users after
        ' any round trip.
        If User.Identity.IsAuthenticated Then
            phCommentBox.Visible = True
            phLogintoComment.Visible = False
        Else
            phCommentBox.Visible = False
            phLogintoComment.Visible = True
        End If

    End Sub

    Protected Sub btnAddComment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddComment.Click
        Dim Conn As OleDbConnection
        Dim Comm As OleDbCommand
        Dim SQLInsert As String
        Dim SQLListmyComments As String
        Dim CommList As OleDbCommand
        Dim DReader As OleDbDataReader


        Conn = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using Conn
            SQLInsert = "Insert into tblComments(Addedby,Title,Details,DateAdded,Article_FKID) Values (@f1,@f2,@f3,@f4,@f5)"
            Comm = New OleDbCommand(SQLInsert, Conn)
            Comm.CommandType = CommandType.Text
            ' Addedby takes the signed-in name; Page_Load shows the comment box only to
            ' authenticated users.
            Comm.Parameters.AddWithValue("@f1", User.Identity.Name)
            Comm.Parameters.AddWithValue("@f2", txtACTitle.Text)
            Comm.Parameters.AddWithValue("@f3", txtAComment.Text)
            ' Date.Today carries a midnight time, so all comments from one day share the same
            ' DateAdded value.
            Comm.Parameters.AddWithValue("@f4", Date.Today)
            Comm.Parameters.AddWithValue("@f5", Request.Params("AID"))
            Conn.Open()
            Comm.ExecuteNonQuery()

            'reload Gridview comments
            SQLListmyComments = "select * from tblComments where Article_FKID = @f1"
            CommList = New OleDbCommand(SQLListmyComments, Conn)
            CommList.CommandType = CommandType.Text
            CommList.Parameters.AddWithValue("@f1", Request.Params("AID"))
            ' Rebinding with the same filter as Page_Load shows the new comment, because the
            ' insert above has already run on this connection.
            DReader = CommList.ExecuteReader

            grdComments.DataSource = DReader
            grdComments.DataBind()
        End Using

        'clear text
        txtACTitle.Text = ""
        ' The boxes are emptied after the connection closes, so the next comment starts blank.
        txtAComment.Text = ""
    End Sub
End Class

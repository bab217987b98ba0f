' Looks up the category whose ID comes in the CID request value and, when a row with a non-null
' name is found, writes a heading naming it into lblSummary. It runs on every load, postbacks
' included, and the Using block closes its one connection.
Imports System.Configuration
Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ArticlesByCategory
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Conn As OleDbConnection
        Dim Comm As OleDbCommand
        Dim DReader As OleDbDataReader
        Dim SQLString As String

        Conn = New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using Conn
            SQLString = "select * from tblCategories where ID = @f1"
            Comm = New OleDbCommand(SQLString, Conn)
            Comm.CommandType = CommandType.Text
            Comm.Parameters.AddWithValue("@f1", Request.Params("CID"))
            Conn.Open()
            DReader = Comm.ExecuteReader
            ' A missing or unmatched CID gives no rows, which leaves lblSummary with whatever text
            ' it already had; only the first matching row is read.
            If DReader.HasRows Then
                DReader.Read()
                If IsDBNull(DReader("CategoryName")) = False Then
                    ' For a category named Science the label reads: Showing all Articles Posted
                    ' Under 'Science'.
                    lblSummary.Text = "Showing all Articles Posted Under '" & DReader("CategoryName") & "'"
                End If

            End If
        End Using

    End Sub
End Class

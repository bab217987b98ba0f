' Renders a member's public profile for the user ID given in the UID request parameter. On every
' load it sums the member's points into a label. On the first load only, it reads the member's
' profile row and applies the stored background colour to the profile panel. When UID is present
' it then charts the nine most recent weight entries through GetData, which binds the same UID to
' its query. ToCssColor normalises stored colour text and turns unparseable values into an empty
' string, which callers treat as no colour.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Web
Imports AjaxControlToolkit

Public Class ProfilePage
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Our ConnectionString property retrieves the connection string from our
        'Web.config file
        Dim myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Using myConnection

            Dim myCommand As OleDbCommand
            Dim myDataReader As OleDbDataReader

            Dim mySQL As String
            ' OleDb binds parameters by position, not by name, so @f1 is only a label for the
            ' single value added below.
            mySQL = "select SUM(Points) as TotalPoints from tblPoints where userID = @f1"
            myCommand = New OleDbCommand(mySQL, myConnection)
            myCommand.CommandType = CommandType.Text
            myCommand.Parameters.AddWithValue("@f1", Request.Params("UID"))

            myConnection.Open()
            myDataReader = myCommand.ExecuteReader()

            ' SUM over no matching rows still yields one row whose value is NULL, so a member with
            ' no points takes the DBNull branch and shows 0 Points instead of leaving the label
            ' untouched.
            If myDataReader.HasRows Then
                myDataReader.Read()

                If IsDBNull(myDataReader.Item("TotalPoints")) = False Then
                    lblPoints.Text = "This Member has " & myDataReader.Item("TotalPoints") & " Points"
                End If

                If IsDBNull(myDataReader.Item("TotalPoints")) Then
                    lblPoints.Text = "This Member has 0 Points"
                End If
            End If


            If Not IsPostBack Then
                Dim mySQL1 As String
                mySQL1 = "select * from profiles where UserID = @f1"
                myCommand = New OleDbCommand(mySQL1, myConnection)
                myCommand.CommandType = CommandType.Text
                myCommand.Parameters.AddWithValue("@f1", Request.Params("UID"))
                myDataReader = myCommand.ExecuteReader()


                If myDataReader.HasRows Then
                    myDataReader.Read()

                    ' An unparseable colour comes back from ToCssColor as an empty string, and the
                    ' panel then keeps its default background.
                    If IsDBNull(myDataReader.Item("bgColor")) = False Then
                        Dim bgColor As String = ToCssColor(myDataReader.Item("bgColor"))
                        If bgColor <> "" Then
                            ProfileDIV.Style("background-color") = bgColor
                        End If
                    End If
                End If

                myConnection.Close()
            End If
        End Using

        ' A missing UID and an empty UID both skip the chart, so LineChart1 keeps whatever
        ' visibility the markup gives it.
        If Request.Params("UID") = "" Or IsNothing(Request.Params("UID")) Then
        Else

            Dim points As String
            ' Rows come newest first (id desc), so the chart's categories run from latest to
            ' earliest; GetData supplies the UID for @f1.
            points = "select top 9 weight, entrydate from tblProgress where userid=@f1 order by id desc"
            Dim data As DataTable = Me.GetData(points)
            ' VB arrays are declared by upper bound, so Count - 1 gives one slot per row; with no
            ' rows the bound is -1 and both arrays are empty.
            Dim days(data.Rows.Count - 1) As String
            Dim pointsArray(data.Rows.Count - 1) As Decimal
            For i As Integer = 0 To data.Rows.Count - 1
                ' The entry date in the culture's short date format, without the time.
                days(i) = CDate(data.Rows(i)(1)).ToShortDateString()
                ' The weight is turned into text and then converted back to Decimal for the series
                ' data.
                pointsArray(i) = data.Rows(i)(0).ToString()
            Next
            LineChart1.Series.Add(New LineChartSeries() With {.Name = "Change in Weight (Kgs)!", .Data = pointsArray})
            LineChart1.CategoriesAxis = String.Join(",", days)
            LineChart1.ChartTitle = "Weight Loss History by Date"
            If (days.Length > 3) Then
                ' Widens the chart by 75 pixels per date once there are more than three, e.g. nine
                ' entries give 675; three or fewer keep the default width.
                LineChart1.ChartWidth = (days.Length * 75).ToString()
            End If
            LineChart1.Visible = True
        End If



    End Sub

    ''' <summary>
    ''' Parses the trimmed value as an HTML colour, either hex such as #ff0000 or a known colour
    ''' name, and writes it back in HTML form, e.g. "#ff0000 " becomes #FF0000. Any parse failure
    ''' returns an empty string instead of throwing.
    ''' </summary>
    Private Shared Function ToCssColor(ByVal value As Object) As String
        Try
            Return System.Drawing.ColorTranslator.ToHtml(System.Drawing.ColorTranslator.FromHtml(Convert.ToString(value).Trim()))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Runs the given query into a new DataTable and always binds the request's UID as its
    ''' positional parameter, so callers must pass SQL with one placeholder for it.
    ''' </summary>
    Private Function GetData(query As String) As DataTable
        Dim dt As New DataTable()

        'Our ConnectionString property retrieves the connection string from our
        'Web.config file
        Dim myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)

        Dim myCommand As New OleDbCommand(query, myConnection)
        myCommand.CommandType = CommandType.Text
        myCommand.Parameters.AddWithValue("@f1", Request.Params("UID"))


        ' The connection is opened here and disposed by the Using block; Fill leaves an already
        ' open connection open.
        myConnection.Open()

        Using myConnection
            Using myCommand
                Using adapter As New OleDbDataAdapter(myCommand)
                    myCommand.CommandType = CommandType.Text
                    myCommand.Connection = myConnection

                    adapter.SelectCommand = myCommand
                    adapter.Fill(dt)
                End Using
            End Using
            ' Returning inside Using still disposes the connection before the caller gets the
            ' table, and the table keeps its rows without the connection.
            Return dt
        End Using
    End Function

End Class

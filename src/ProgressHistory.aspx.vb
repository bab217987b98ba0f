Imports AjaxControlToolkit
Imports System.Data.OleDb
Imports System.Configuration

Public Class ProgressHistory
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' A missing or empty UID skips all chart setup, so the chart keeps whatever state the page
        ' markup gives it.
        If (Request.Params("UID") = "") Or IsNothing(Request.Params("UID")) Then

        Else

            Dim SQL As String
            ' Index 0 holds the newest of up to nine entries, since rows come ordered by id
            ' descending.
            SQL = "select top 9 weight, entrydate from tblProgress where userid=@f1 order by id desc"

            Dim dt As DataTable
            dt = GetData(SQL)
            ' The arrays match the row count, so zero rows give empty arrays and an empty category
            ' list.
            Dim days As String() = New String(dt.Rows.Count - 1) {}
            Dim weightprogress As Decimal() = New Decimal(dt.Rows.Count - 1) {}


            For i As Integer = 0 To dt.Rows.Count - 1
                days(i) = CDate(dt.Rows(i).Item(1)).ToShortDateString()
                weightprogress(i) = CDec(dt.Rows(i).Item(0).ToString())
            Next

            LineChart1.Series.Add(New LineChartSeries() With {.Name = "Change in Weight (Kgs)!", .Data = weightprogress})
            LineChart1.CategoriesAxis = String.Join(",", days)
            LineChart1.ChartTitle = "Weight Loss History by Date"
            ' Width grows by 75 per date once there are more than three entries (nine dates give
            ' 675); three or fewer keep the default.
            If days.Length > 3 Then LineChart1.ChartWidth = (days.Length * 75).ToString()
            LineChart1.Visible = True
        End If

    End Sub


    Private Function GetData(query As String) As DataTable

        Dim dt As New DataTable()
        Dim con As New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Dim cmd As New OleDbCommand(query, con)
        cmd.CommandType = CommandType.Text
        ' Every query passed here gets UID bound as its only parameter, and OleDb matches
        ' parameters by position, not by the @f1 name.
        cmd.Parameters.AddWithValue("@f1", Request.Params("UID"))

        con.Open()
        ' The connection opened just above is closed by this Using, even when Fill throws.
        Using con
            Using cmd
                Using adapter As New OleDbDataAdapter(cmd)
                    cmd.CommandType = CommandType.Text
                    cmd.Connection = con

                    adapter.SelectCommand = cmd
                    adapter.Fill(dt)
                End Using
            End Using
            Return dt
        End Using

    End Function

End Class

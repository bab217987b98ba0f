' Stand-in for the AjaxControlToolkit control library: a line chart drawn as inline SVG.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>One line of a LineChart: its name and one value per category.</summary>
Public Class LineChartSeries
    Public Property Name As String
    Public Property Data As Decimal()
End Class

''' <summary>
''' Draws its series as lines in inline SVG (no script): a point per value with the value beside
''' it, the categories along the bottom, the title on top and the series names below. Nothing is
''' kept in view state; the callers fill the chart on every request.
''' </summary>
Public Class LineChart
    Inherits WebControl

    Private Shared ReadOnly Colors As String() = {"#2b6cb0", "#c05621", "#2f855a", "#6b46c1"}
    Private ReadOnly _series As New List(Of LineChartSeries)()

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
    End Sub

    Public ReadOnly Property Series As List(Of LineChartSeries)
        Get
            Return _series
        End Get
    End Property

    ''' <summary>The category labels, separated by commas.</summary>
    Public Property CategoriesAxis As String = ""
    Public Property ChartTitle As String = ""
    ''' <summary>Width in pixels, as text.</summary>
    Public Property ChartWidth As String = "400"
    ''' <summary>Height in pixels, as text.</summary>
    Public Property ChartHeight As String = "300"

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        Const Left As Double = 30, Right As Double = 30, Top As Double = 45, Bottom As Double = 50
        Dim width As Double = ToPixels(ChartWidth, 400)
        Dim height As Double = ToPixels(ChartHeight, 300)
        Dim labels As String() = If(String.IsNullOrEmpty(CategoriesAxis), New String() {}, CategoriesAxis.Split(","c))

        ' The count of points across, and the range of the values up the chart.
        Dim count As Integer = labels.Length
        Dim min As Decimal = Decimal.MaxValue, max As Decimal = Decimal.MinValue
        For Each s As LineChartSeries In _series
            If s.Data Is Nothing Then Continue For
            count = Math.Max(count, s.Data.Length)
            For Each v As Decimal In s.Data
                min = Math.Min(min, v)
                max = Math.Max(max, v)
            Next
        Next
        Dim stepX As Double = (width - Left - Right) / Math.Max(count, 1)
        Dim plotHeight As Double = height - Top - Bottom
        Dim xAt = Function(i As Integer) Left + (i + 0.5) * stepX
        ' All-equal values (or a single one) sit in the middle.
        Dim yAt = Function(v As Decimal) If(max > min, Top + CDbl((max - v) / (max - min)) * plotHeight, Top + plotHeight / 2)

        Dim svg As New StringBuilder()
        svg.AppendFormat("<svg xmlns=""http://www.w3.org/2000/svg"" width=""{0}"" height=""{1}"" viewBox=""0 0 {0} {1}"" font-family=""sans-serif"" font-size=""12"" role=""img"" aria-label=""{2}"">",
                         Num(width), Num(height), HttpUtility.HtmlEncode(ChartTitle))
        svg.AppendFormat("<text x=""{0}"" y=""22"" text-anchor=""middle"" font-size=""15"" font-weight=""bold"">{1}</text>",
                         Num(width / 2), HttpUtility.HtmlEncode(ChartTitle))
        svg.AppendFormat("<line x1=""{0}"" y1=""{1}"" x2=""{2}"" y2=""{1}"" stroke=""#999""/>",
                         Num(Left), Num(height - Bottom + 10), Num(width - Right))
        For i As Integer = 0 To labels.Length - 1
            svg.AppendFormat("<text x=""{0}"" y=""{1}"" text-anchor=""middle"">{2}</text>",
                             Num(xAt(i)), Num(height - Bottom + 26), HttpUtility.HtmlEncode(labels(i).Trim()))
        Next

        For n As Integer = 0 To _series.Count - 1
            Dim s As LineChartSeries = _series(n)
            Dim color As String = Colors(n Mod Colors.Length)
            Dim data As Decimal() = If(s.Data, New Decimal() {})
            Dim points As New List(Of String)()
            For i As Integer = 0 To data.Length - 1
                points.Add(Num(xAt(i)) & "," & Num(yAt(data(i))))
            Next
            svg.AppendFormat("<polyline fill=""none"" stroke=""{0}"" stroke-width=""2"" points=""{1}""/>", color, String.Join(" ", points))
            For i As Integer = 0 To data.Length - 1
                svg.AppendFormat("<circle cx=""{0}"" cy=""{1}"" r=""3"" fill=""{2}""/>", Num(xAt(i)), Num(yAt(data(i))), color)
                svg.AppendFormat("<text x=""{0}"" y=""{1}"" text-anchor=""middle"" fill=""{2}"" stroke=""#fff"" stroke-width=""3"" paint-order=""stroke"">{3}</text>",
                                 Num(xAt(i)), Num(yAt(data(i)) - 8), color, HttpUtility.HtmlEncode(data(i).ToString()))
            Next
            ' The series name, as a legend along the foot.
            Dim legendX As Double = Left + n * 180
            svg.AppendFormat("<line x1=""{0}"" y1=""{1}"" x2=""{2}"" y2=""{1}"" stroke=""{3}"" stroke-width=""2""/>",
                             Num(legendX), Num(height - 12), Num(legendX + 16), color)
            svg.AppendFormat("<text x=""{0}"" y=""{1}"">{2}</text>", Num(legendX + 20), Num(height - 8), HttpUtility.HtmlEncode(s.Name))
        Next
        svg.Append("</svg>")
        writer.Write(svg.ToString())
    End Sub

    Private Shared Function ToPixels(text As String, fallback As Double) As Double
        Dim result As Double
        If Double.TryParse(If(text, "").Replace("px", "").Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, result) AndAlso result > 0 Then
            Return result
        End If
        Return fallback
    End Function

    Private Shared Function Num(value As Double) As String
        Return value.ToString("0.##", CultureInfo.InvariantCulture)
    End Function
End Class

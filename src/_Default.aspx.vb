Imports System.Data.OleDb
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI

Public Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Check to see if there is a Tag in the QueryString

        If (Request.Params("Tag") = Nothing) Or Request.Params("Tag") = "" Then

            dsWeightLossProject.SelectCommand = "SELECT tblProgress.ID, tblProgress.UserID, tblProgress.UserName, tblProgress.Title, " _
            & "tblProgress.Description, tblProgress.Picture, tblProgress.Weight, tblProgress.EntryDate, " _
            & "Count(tblComments.ID) AS CommentsCount FROM tblProgress LEFT JOIN tblComments ON tblProgress.ID = tblComments.Progress_FKID " _
            & "GROUP BY tblProgress.ID, tblProgress.UserID, tblProgress.UserName, tblProgress.Title, tblProgress.Description," _
            & " tblProgress.Picture, tblProgress.Weight, tblProgress.EntryDate ORDER BY tblProgress.ID DESC"

        Else

            dsWeightLossProject.SelectCommand = "SELECT DISTINCT [UserName], [Title], [UserID], [Description], [Picture], [Weight], [EntryDate], [ID], [CommentsCount] FROM [ProgressTagView] WHERE ([Tag] = ?) ORDER BY [ID] DESC"

        End If

        'Pull tag information from dsTagsByWeight and store in DataView
        Dim dvTags As DataView = _
            DirectCast(dsTagsByWeight.Select(DataSourceSelectArguments.Empty), Data.DataView)


        'The font sizes to use in the cloud
        Dim sizes As String() = {"xx-small", "x-small", "small", "medium", "large", "x-large", "xx-large"}

        'Find the maximum and minimum TagCount Values
        Dim max As Decimal = Decimal.MinValue
        Dim min As Decimal = Decimal.MaxValue

        For Each dr As DataRowView In dvTags

            Dim currCount As Object = dr("TagCount")

            If Not Convert.IsDBNull(currCount) Then
                Dim count As Decimal = Convert.ToDecimal(currCount)

                'Update max and min
                If count < min Then
                    min = count
                End If

                If count > max Then
                    max = count
                End If
            End If
        Next

        'Determine the font size step size (with no counted tags min is still above max)
        Dim [step] As Decimal = If(max < min, 1D, ((max - min) + 1) / Convert.ToDecimal(sizes.Length))

        'Build the cloud anew, as the label keeps the last one in view state on a postback
        CloudMarkup.Text = ""

        'Create a label for each tag
        For Each dr As DataRowView In dvTags

            Dim currCount As Object = dr("TagCount")

            If Not Convert.IsDBNull(currCount) Then
                Dim count As Decimal = Convert.ToDecimal(currCount)
                Dim sizeIndex As Integer = Convert.ToInt32(Math.Truncate((count - min) / [step]))

                'Add markup into the CloudMarkup Label
                CloudMarkup.Text &= String.Format("<a href=""{0}"" style=""font-size:{1};"">{2}</a>{3}", Me.Page.ResolveUrl(String.Format("~/Default.aspx?Tag={0}", HttpUtility.UrlEncode(dr("Tag").ToString()))), sizes(sizeIndex), HttpUtility.HtmlEncode(dr("Tag").ToString()), " ")
            End If

        Next

    End Sub

    Protected Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim Query As String = txtSearch.Text

        Response.Redirect("results.aspx?Query=" + HttpUtility.UrlEncode(Query))
    End Sub

End Class

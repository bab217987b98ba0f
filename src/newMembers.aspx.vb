Partial Public Class NewMembers
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Load does no work, so every request renders the page as declared.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    ''' <summary>
    ''' The slides of the ten newest members, newest first: their picture (images/blank.jpg when they
    ''' have none), their name (the user name when they gave none) and their location. The
    ''' slideshows of this page and of Default.aspx call it.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function GetSlides() As AjaxControlToolkit.Slide()
        Dim slides As New List(Of AjaxControlToolkit.Slide)
        Using connection As New OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Dim command As New OleDb.OleDbCommand("select top 10 wlUsername, Name, Picture, Location from profiles order by ID desc", connection)
            connection.Open()
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            While reader.Read()
                Dim picture As String = Convert.ToString(reader("Picture"))
                Dim name As String = Convert.ToString(reader("Name"))
                If picture = "" Then picture = "images/blank.jpg"
                If name = "" Then name = Convert.ToString(reader("wlUsername"))
                slides.Add(New AjaxControlToolkit.Slide(picture, name, Convert.ToString(reader("Location"))))
            End While
        End Using
        Return slides.ToArray()
    End Function

End Class

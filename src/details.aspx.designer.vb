Partial Public Class details

    '''<summary>
    '''dvProfileDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvProfileDetails As Global.System.Web.UI.WebControls.DetailsView

    '''<summary>
    '''dsProfileDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dsProfileDetails As Global.System.Web.UI.WebControls.SqlDataSource
End Class

Option Strict On
Option Explicit On


Partial Public Class myProgress

    '''<summary>
    '''dvWeightlossProgress control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvWeightlossProgress As Global.System.Web.UI.WebControls.DetailsView

    '''<summary>
    '''dsProgress control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dsProgress As Global.System.Web.UI.WebControls.SqlDataSource
End Class

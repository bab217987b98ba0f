Option Strict On
Option Explicit On

Partial Public Class ProgressByTag

    '''<summary>
    '''grdProgressByTag control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents grdProgressByTag As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''dsProgressByTag control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dsProgressByTag As Global.System.Web.UI.WebControls.SqlDataSource
End Class

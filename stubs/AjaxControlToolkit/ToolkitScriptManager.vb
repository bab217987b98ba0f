' Stand-in for the AjaxControlToolkit control library: the script manager the pages hold.
Imports System.Web.UI

''' <summary>
''' The pages' script manager. The framework's ScriptManager does all the work; the other
''' stand-in controls need no client scripts from it.
''' </summary>
Public Class ToolkitScriptManager
    Inherits ScriptManager
End Class

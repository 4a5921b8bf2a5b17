' Stand-in for Telerik.Web.UI, which no registry here serves: plain ASP.NET controls under the names
' that the page's markup and code use, with postbacks in place of Telerik's AJAX.
Namespace Telerik.Web.UI

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    Public Class RadAjaxManager
        Inherits Control
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    ' Renders what it holds.
    Public Class RadCodeBlock
        Inherits Control
    End Class

    ' Its choices are ListItems; SelectedValue is the chosen one's value.
    Public Class RadComboBox
        Inherits DropDownList
    End Class

End Namespace

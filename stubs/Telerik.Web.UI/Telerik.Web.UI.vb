' Stand-in for Telerik.Web.UI, a commercial control library that no registry here serves: only
' the members that the page calls, handing on to System.Web's ScriptManager and Panel. Partial
' ajax updates are not rebuilt; the page posts back whole.
Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Telerik.Web.UI
    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    Public Class RadAjaxManager
        Inherits WebControl
        Public ReadOnly Property AjaxSettings As New List(Of AjaxSetting)
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New List(Of AjaxUpdatedControl)
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
        Public Property UpdatePanelRenderMode As UpdatePanelRenderMode
    End Class
End Namespace

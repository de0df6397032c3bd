Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class admin_powershellscripts_resets_viewscript_aspx
    Inherits Global.admin_powershellscripts_resets_viewscript
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared initialized As Boolean
    Private Shared fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/admin/powershellscripts/resets/viewscript.aspx"
        If Not initialized Then
            Dim dependencies(1) As String
            dependencies(0) = "~/admin/powershellscripts/resets/viewscript.aspx"
            dependencies(1) = "~/admin/powershellscripts/resets/viewscript.aspx.vb"
            fileDependencies = GetWrappedFileDependencies(dependencies)
            initialized = True
        End If
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildDocumentStart() As LiteralControl
        Return New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildStyleSheetLink() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "~/App_Themes/stylesheet-8000.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildHeadScripts() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/jquery-3.4.1.min.js""></script>" & vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/cs_library-8806.min.js""></script>" & vbCrLf &
            "    <script src=""/App_JScript/ace.js"" type=""text/javascript"" charset=""utf-8""></script>" & vbCrLf &
            "    <script src=""/App_JScript/mode-powershell.js""></script>" & vbCrLf &
            "    <style type=""text/css"" media=""screen"">" & vbCrLf &
            "        #editor { " & vbCrLf &
            "            position: relative;" & vbCrLf &
            "            top: 0;" & vbCrLf &
            "            right: 0;" & vbCrLf &
            "            bottom: 0;" & vbCrLf &
            "            left: 0;" & vbCrLf &
            "        }" & vbCrLf &
            vbCrLf &
            "        #editor {" & vbCrLf &
            "            border: 1px solid #DDD;" & vbCrLf &
            "            border-radius: 4px;" & vbCrLf &
            "            border-bottom-right-radius: 0px;" & vbCrLf &
            "            margin-top: 5px;" & vbCrLf &
            "        }" & vbCrLf &
            "    </style>" & vbCrLf &
            "    ")
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildWindowScript() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "    <script>" & vbCrLf &
            "        function GetRadWindow() {" & vbCrLf &
            "            var oWindow = null;" & vbCrLf &
            "            if (window.radWindow) oWindow = window.radWindow;" & vbCrLf &
            "            else if (window.frameElement.radWindow) oWindow = window.frameElement.radWindow;" & vbCrLf &
            "            return oWindow;" & vbCrLf &
            "        }" & vbCrLf &
            vbCrLf &
            "        function CloseWindow() {" & vbCrLf &
            vbCrLf &
            "            var oWindow = GetRadWindow();" & vbCrLf &
            "            oWindow.close(""Confirmed"");" & vbCrLf &
            "        }" & vbCrLf &
            "  " & vbCrLf &
            "    </script>" & vbCrLf &
            "    ")
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRadCodeBlock2() As Telerik.Web.UI.RadCodeBlock
        Dim block As New Telerik.Web.UI.RadCodeBlock()
        RadCodeBlock2 = block
        block.ID = "RadCodeBlock2"
        DirectCast(block, IParserAccessor).AddParsedSubObject(BuildWindowScript())
        Return block
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildTitle() As HtmlTitle
        Return New HtmlTitle()
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildLitHead() As Literal
        Dim headLiteral As New Literal()
        litHead = headLiteral
        headLiteral.ID = "litHead"
        Return headLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildHead1() As HtmlHead
        Dim head As New HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim parser As IParserAccessor = DirectCast(head, IParserAccessor)
        parser.AddParsedSubObject(BuildStyleSheetLink())
        parser.AddParsedSubObject(BuildHeadScripts())
        parser.AddParsedSubObject(BuildRadCodeBlock2())
        parser.AddParsedSubObject(BuildTitle())
        parser.AddParsedSubObject(BuildLitHead())
        Return head
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRadScriptManager1() As Telerik.Web.UI.RadScriptManager
        Dim manager As New Telerik.Web.UI.RadScriptManager()
        RadScriptManager1 = manager
        manager.ID = "RadScriptManager1"
        manager.AsyncPostBackTimeout = 3600
        Return manager
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildSaveButtonSetting() As Telerik.Web.UI.AjaxSetting
        Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
        updated.ControlID = "SaveButton"
        updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
        Dim setting As New Telerik.Web.UI.AjaxSetting()
        setting.AjaxControlID = "SaveButton"
        setting.UpdatedControls.Add(updated)
        Return setting
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRadAjaxManager1() As Telerik.Web.UI.RadAjaxManager
        Dim manager As New Telerik.Web.UI.RadAjaxManager()
        RadAjaxManager1 = manager
        manager.ApplyStyleSheetSkin(Me)
        manager.ID = "RadAjaxManager1"
        DirectCast(manager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
        manager.AjaxSettings.Add(BuildSaveButtonSetting())
        Return manager
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildImage2() As Image
        Dim titleImage As New Image()
        Image2 = titleImage
        titleImage.ApplyStyleSheetSkin(Me)
        titleImage.ID = "Image2"
        titleImage.ImageUrl = "~/images/black-powershell-16.png"
        titleImage.ImageAlign = ImageAlign.Baseline
        Return titleImage
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildHeaderLabel() As Label
        Dim label As New Label()
        HeaderLabel = label
        label.ApplyStyleSheetSkin(Me)
        label.ID = "HeaderLabel"
        label.Text = ""
        Return label
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildEditor() As HtmlGenericControl
        Dim editorDiv As New HtmlGenericControl("div")
        editor = editorDiv
        editorDiv.ID = "editor"
        Return editorDiv
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildMainPanel() As Telerik.Web.UI.RadAjaxPanel
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        MainPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "MainPanel"
        panel.Width = New Unit(100.0R, UnitType.Percentage)
        panel.CssClass = "mainPanel"
        DirectCast(panel, IAttributeAccessor).SetAttribute("Style", "overflow: auto;")
        Dim parser As IParserAccessor = DirectCast(panel, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf &
            "                    <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
            "                        <div class=""title"">" & vbCrLf &
            "                            "))
        parser.AddParsedSubObject(BuildImage2())
        parser.AddParsedSubObject(New LiteralControl("&nbsp;View Password Reset Script</div>" & vbCrLf &
            "                        <div class=""line"" style=""width: 260px;""></div>" & vbCrLf &
            "                        <div id=""Div1"" class=""innerPageContainer"" style=""overflow: hidden;"">" & vbCrLf &
            "                            "))
        parser.AddParsedSubObject(BuildHeaderLabel())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                            <br /><br />" & vbCrLf &
            vbCrLf &
            "                            "))
        parser.AddParsedSubObject(BuildEditor())
        parser.AddParsedSubObject(New LiteralControl("   " & vbCrLf &
            vbCrLf &
            "                        </div>" & vbCrLf &
            "                    </div>" & vbCrLf &
            "                </div>" & vbCrLf &
            vbCrLf &
            "            "))
        Return panel
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildCloseButton() As LinkButton
        Dim button As New LinkButton()
        CloseButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "CloseButton"
        button.CssClass = "stLink2"
        button.CausesValidation = False
        button.Text = "Close"
        button.OnClientClick = "CloseWindow();"
        DirectCast(button, IAttributeAccessor).SetAttribute("style", "margin-right: 25px;")
        Return button
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildEditorScript() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "            <script>" & vbCrLf &
            "                var editor = ace.edit(""editor"");" & vbCrLf &
            "                editor.setShowPrintMargin(false);" & vbCrLf &
            "                editor.getSession().setMode(""ace/mode/powershell""); //PowerShell Script" & vbCrLf &
            "            " & vbCrLf &
            "                var WindowHeight = parseInt(top.self.innerHeight * .8);" & vbCrLf &
            "                var WindowWidth = parseInt(top.self.innerWidth * .8);" & vbCrLf &
            vbCrLf &
            "                $(""#editor"").height(parseInt(WindowHeight - 225));" & vbCrLf &
            "                $(""#editor"").width(parseInt(WindowWidth - 50));" & vbCrLf &
            "            </script>" & vbCrLf &
            "         ")
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRadCodeBlock1() As Telerik.Web.UI.RadCodeBlock
        Dim block As New Telerik.Web.UI.RadCodeBlock()
        RadCodeBlock1 = block
        block.ID = "RadCodeBlock1"
        DirectCast(block, IParserAccessor).AddParsedSubObject(BuildEditorScript())
        Return block
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildForm1() As HtmlForm
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim parser As IParserAccessor = DirectCast(form, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(BuildRadScriptManager1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(BuildRadAjaxManager1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "            "))
        parser.AddParsedSubObject(BuildMainPanel())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "         <div class=""popupFooter"">" & vbCrLf & "            "))
        parser.AddParsedSubObject(BuildCloseButton())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        "))
        parser.AddParsedSubObject(BuildRadCodeBlock1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Return form
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildControlTree(ByVal page As admin_powershellscripts_resets_viewscript_aspx)
        page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
        InitializeCulture()
        Dim parser As IParserAccessor = DirectCast(page, IParserAccessor)
        parser.AddParsedSubObject(BuildDocumentStart())
        parser.AddParsedSubObject(BuildHead1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        parser.AddParsedSubObject(BuildForm1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf & vbCrLf & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        AddWrappedFileDependencies(fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1008272176
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

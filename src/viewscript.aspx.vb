' Displays the text of one script, selected by the ScriptID query value, as a read-only view. On
' the first request only, Page_Load sets the page styling, checks the caller's role and picks the
' header message from the InBuilt value. It then calls PopulateFields, which reads the script rows
' and writes the text into the editor element.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Linq
Imports System.Web
Imports System.Web.Security
Imports Telerik.Web.UI
Imports Passwordstate

Public Class admin_powershellscripts_resets_viewscript
    Inherits System.Web.UI.Page

    Protected WithEvents RadCodeBlock2 As Global.Telerik.Web.UI.RadCodeBlock
    Protected WithEvents litHead As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents RadScriptManager1 As Global.Telerik.Web.UI.RadScriptManager
    Protected WithEvents RadAjaxManager1 As Global.Telerik.Web.UI.RadAjaxManager
    Protected WithEvents Image2 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents HeaderLabel As Global.System.Web.UI.WebControls.Label
    Protected WithEvents editor As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents MainPanel As Global.Telerik.Web.UI.RadAjaxPanel
    Protected WithEvents CloseButton As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents RadCodeBlock1 As Global.Telerik.Web.UI.RadCodeBlock
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Postbacks skip all of this setup, including the role check and the data load.
        If Not Page.IsPostBack Then
            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine + Common.ReturnCSSStyling()

            ' Passing True to Redirect ends the response, so a caller without the role gets no
            ' header or script text.
            If Not SecurityAdmin.QueryIfSecurityAdminRole("PS PowerShell Scripts") Then
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            ' Only the exact string "True" selects the built-in message; a missing or different
            ' value falls to the else branch.
            If Request.QueryString("InBuilt") = "True" Then
                HeaderLabel.Text = "Below is the detail for the script you selected. Note, you cannot edit any details for Built In scripts."
            Else
                HeaderLabel.Text = "Below is the detail for the script you selected. Changes to the script can only be made from the 'Password Reset Scripts' menu, within the 'Passwords' menu, at the bottom of the screen."
            End If

            PopulateFields()
        End If
    End Sub


    Sub PopulateFields()
        Dim dt As DataTable

        dt = Script.QueryScripts(Request.QueryString("ScriptID"), False, False, False)

        If dt.Rows.Count = 0 Then
            HttpContext.Current.Session("FunctionCall") = "Page = " & Me.Page.Request.Url.AbsolutePath & ", Method = " & System.Reflection.MethodBase.GetCurrentMethod().Name
            ' Passing False lets execution carry on, so dt.Dispose below still runs.
            Response.Redirect("/error/recordnotfound.aspx", False)
        Else
            ' Each row overwrites InnerText, so if there are several rows only the last row's
            ' Script is shown; InnerText HTML-encodes the text.
            For Each row As DataRow In dt.Rows
                editor.InnerText = row("Script").ToString()
            Next
        End If

        dt.Dispose()
    End Sub

End Class

Imports System.Configuration
Imports System.Web

Namespace Passwordstate
    Public Class Common
        ' Sends a browser with no signed-in user to the sign-in page, which returns it to path.
        Public Shared Sub QuerySessionStatus(ByVal path As String)
            If HttpContext.Current.Session("UserID") Is Nothing Then
                HttpContext.Current.Response.Redirect("/login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(path), True)
            End If
        End Sub

        ' The head's style element, from the styling kept in web.config's appSettings.
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">" & ConfigurationManager.AppSettings("CSSStyling") & "</style>"
        End Function
    End Class
End Namespace

' Stand-in for the full program's sign-in page, which is not part of this project: it signs in
' the user named in ?UserID= (no password), keeps that user in the session, and returns to
' ReturnUrl. A request that names no user signs nobody in.
Imports System.Web

Public Class SignInStandIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If String.IsNullOrEmpty(context.Request.QueryString("UserID")) Then
            context.Response.Write("Name the user to sign in with ?UserID=")
        Else
            context.Session("UserID") = context.Request.QueryString("UserID")
            context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "/"), False)
        End If
    End Sub
End Class

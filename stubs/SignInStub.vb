' Stand-in for the hospital system's sign-in service, which is not part of this project.
' /SignIn.ashx?UserCode=...&ReturnUrl=... stores the user code as Session("UserCode") and hands on to ReturnUrl.
' No password, no user table, no other check.
Imports System.Web

Public Class SignInStub
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserCode") = context.Request.QueryString("UserCode")
        context.Response.Redirect(context.Request.QueryString("ReturnUrl"))
    End Sub

End Class

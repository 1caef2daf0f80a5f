' Stand-in for the product's sign-in, which is not part of this code. Like the sign-in, it puts
' the user code and the password's state ("R" reset, "E" expired) into the session, then sends
' the user to the alert page with F and Md.
' Example: /stubs/SignIn.axd?UserCode=U1&ResetPwd=E&F=0&Md=EMR
Imports System.Web
Imports System.Web.SessionState

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserCode") = context.Request("UserCode")
        context.Session("ResetPwd") = context.Request("ResetPwd")
        context.Response.Redirect("../Common/PasswordExpiredAlert.aspx?F=" & HttpUtility.UrlEncode(context.Request("F")) & "&Md=" & HttpUtility.UrlEncode(context.Request("Md")), False)
    End Sub

End Class

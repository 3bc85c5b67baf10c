' STAND-IN for the larger program's sign-in service, which is not part of this source. It is no real sign-in:
' it takes a user code and a hospital code, puts them in Session("UserCode") and Session("HoCode"), and returns
' to the page it came from (ReturnUrl). It checks nothing else. Web.config maps ~/Login.aspx to it.
Imports System.Web
Imports System.Web.SessionState

Public Class Login
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = context.Request.QueryString("ReturnUrl")
        If String.IsNullOrEmpty(returnUrl) Then
            returnUrl = "~/MRD/ChartIssue.aspx"
        End If
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect(returnUrl)
        Else
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body>" &
                                   "<p>Sign-in stand-in: no password is checked.</p><form method=""post"">" &
                                   "<label>User code <input name=""UserCode"" value=""ADMIN""></label> " &
                                   "<label>Hospital code <input name=""HoCode"" value=""1""></label> " &
                                   "<input type=""submit"" value=""Sign in""></form></body></html>")
        End If
    End Sub
End Class

' Stand-in for the wider program's sign-in page: it signs in the user name it is given, with no
' password, and sends the browser back to ReturnUrl.
Imports System.Web

Public Class SignIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userName As String = context.Request("UserName")
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "/opener.html")
        If String.IsNullOrEmpty(userName) Then
            context.Response.Write("<form>User name: <input name=""UserName"" /><input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ /> <input type=""submit"" value=""Sign in"" /></form>")
        Else
            context.Session("UserName") = userName
            context.Response.Redirect(returnUrl)
        End If
    End Sub

End Class

' Stand-in for the hospital's sign-in service, which is not part of this repository: it checks no password.
' It asks for a user code and a hospital code, puts them into Session("UserCode") and Session("HoCode"),
' and sends the browser back to ReturnUrl (or the Pending Visit Requisition page).
Imports System.Web
Imports System.Web.SessionState

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = context.Request.QueryString("ReturnUrl")
        If String.IsNullOrEmpty(returnUrl) Then
            returnUrl = VirtualPathUtility.ToAbsolute("~/OP/PendingVisitRequisition.aspx")
        End If
        Dim message As String = ""
        If context.Request.HttpMethod = "POST" Then
            Dim userCode As String = Trim(context.Request.Form("UserCode"))
            Dim hoCode As String = Trim(context.Request.Form("HoCode"))
            If userCode = "" OrElse hoCode = "" Then
                message = "Enter the user code and the hospital code."
            Else
                context.Session("UserCode") = userCode
                context.Session("HoCode") = hoCode
                context.Response.Redirect(returnUrl, False)
                Return
            End If
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h1>Sign in</h1>" &
            "<p id=""message"">" & HttpUtility.HtmlEncode(message) & "</p><form method=""post"">" &
            "<label>User code <input name=""UserCode"" /></label> <label>Hospital code <input name=""HoCode"" /></label> " &
            "<input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class

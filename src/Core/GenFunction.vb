Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction

        ''whether the session holds a signed-in user and hospital
        Public Function IsSignedIn() As Boolean
            Dim context As HttpContext = HttpContext.Current
            ' Session items are Objects, and a missing key gives Nothing, which
            ' String.IsNullOrEmpty treats as empty, so both keys must hold non-empty text.
            Return Not String.IsNullOrEmpty(context.Session("UserCode")) AndAlso Not String.IsNullOrEmpty(context.Session("HoCode"))
        End Function

        ''send a browser without a signed-in user and hospital to the sign-in page, to come back here
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If Not IsSignedIn() Then
                ' Response.Redirect with one argument ends the response, so nothing after
                ' CheckSession runs for a browser that is not signed in. RawUrl keeps the query
                ' string and is encoded so that it arrives as a single ReturnUrl value.
                context.Response.Redirect(VirtualPathUtility.ToAbsolute(ConfigurationManager.AppSettings("SignInPage")) & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal s1 As String, ByVal s2 As String)
            ' Writes one line per call: an invariant-culture timestamp, the message, then
            ' ex.ToString() with its stack trace. ex must not be Nothing.
            File.AppendAllText(HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile")), Date.Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & " " & ex.ToString() & Environment.NewLine)
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                ' Wraps the script in a jQuery ready handler, so the page must load jQuery.
                script = "$(document).ready(function() {   " & script & "});"
            End If

            ' The key joins the current second with a random number so that several blocks
            ' registered in one request stay distinct. True makes ScriptManager add the script
            ' tags.
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), script, True)
        End Sub

        ''the browser's address: the page is served behind a proxy
        Public Function GetClientIPAddress() As String
            Dim request As HttpRequest = HttpContext.Current.Request
            Dim forwarded As String = request.ServerVariables("HTTP_X_FORWARDED_FOR")
            If Not String.IsNullOrEmpty(forwarded) Then
                ' X-Forwarded-For may list several comma-separated addresses, and only the first
                ' is kept, so "a, b" yields "a".
                Return forwarded.Split(","c)(0).Trim()
            End If
            Return request.UserHostAddress
        End Function

        Public Sub ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String)
            ' The parse result is ignored: on failure TryParseExact sets value to Date.MinValue,
            ' which overwrites the caller's variable.
            Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Sub
    End Class
End Namespace

Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>General helpers that the pages share: session check, client script, log file and dates.</summary>
    Public Class GenFunction

        ''' <summary>Sends a request whose session holds no signed-in user to the sign-in page, which returns to the page.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                context.Response.Redirect(VirtualPathUtility.ToAbsolute(ConfigurationManager.AppSettings("SignInUrl")) & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>Registers a script through the ScriptManager, so it runs after full and partial postbacks alike.
        ''' With runOnLoad the script waits until the page is ready.</summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal runOnLoad As Boolean)
            If runOnLoad Then script = "$(function () { " & script & " });"
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, True)
        End Sub

        ''' <summary>Appends a message and its exception to the day's log file in the folder that the LogFolder setting names.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal exception As Exception, ByVal moduleName As String, ByVal userCode As String)
            ' The end of a response that CheckSession redirected is no error.
            If TypeOf exception Is Threading.ThreadAbortException Then Return
            Dim folder As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(folder)
            Dim text As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & moduleName & " " & userCode & " " & message & Environment.NewLine
            If exception IsNot Nothing Then text &= exception.ToString() & Environment.NewLine
            File.AppendAllText(Path.Combine(folder, "ErrorLog_" & DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".txt"), text)
        End Sub

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Reads text in the given format into value; False, and Date.MinValue, where the text is no such date.</summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

    End Class

End Namespace

Imports System.Configuration
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction

        ''' <summary>Sends a request whose session holds no UserCode to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim oContext As HttpContext = HttpContext.Current
            If oContext.Session("UserCode") Is Nothing Then
                oContext.Response.Redirect(ConfigurationManager.AppSettings("SignInUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(oContext.Request.RawUrl))
            End If
        End Sub

        ''' <summary>
        ''' Runs the script once the page's controls exist, after full and async postbacks alike.
        ''' Mono writes startup scripts straight before Sys.Application.initialize(), hence the ';'.
        ''' </summary>
        Public Sub RunScript(ByVal oPage As Page, ByVal sScript As String, ByVal bAddScriptTag As Boolean)
            If bAddScriptTag Then
                sScript = "$(document).ready(function() {   " & sScript & "});"
            End If
            ScriptManager.RegisterStartupScript(oPage, oPage.GetType(), Guid.NewGuid().ToString(), sScript & ";", True)
        End Sub

        Public Function GetDateString(ByVal dDate As Date, ByVal sFormat As String) As String
            Return dDate.ToString(sFormat)
        End Function

        ''' <summary>Appends the time, the message and the exception to the log file of the LogFolder setting.</summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal oException As Exception, ByVal sUserCode As String, ByVal sModule As String)
            Dim sFolder As String = Path.Combine(HttpRuntime.AppDomainAppPath, ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(sFolder)
            File.AppendAllText(Path.Combine(sFolder, "Error.log"), String.Join(" | ", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), sMessage, sUserCode, sModule) & Environment.NewLine & oException.ToString() & Environment.NewLine)
        End Sub
    End Class
End Namespace

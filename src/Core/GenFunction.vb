Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction

        ''' <summary>Sends a caller with no signed-in user to the sign-in page; the redirect ends the request.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If Len(context.Session("UserCode")) <= 0 Then
                context.Response.Redirect("~/Login.aspx")
            End If
        End Sub

        ''' <summary>Appends the message and the exception to the day's log file in the folder of the LogFolder setting.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal source As String, ByVal details As String)
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "Log_" & DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".txt"),
                               DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & " " & source & " " & details & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub

        Public Function ConvertToDate(ByVal text As String, ByRef result As DateTime, ByVal format As String) As Boolean
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        ''' <summary>Runs the script in the browser once the postback, full or an update panel's, has come back.
        ''' It goes through the ScriptManager whatever the flag, which callers of the larger program set either way.</summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal flag As Boolean)
            ScriptManager.RegisterStartupScript(page, GetType(GenFunction), script, script, True)
        End Sub

    End Class

End Namespace

Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core

    Public Class GenFunction

        ' Writes the date in the given format, with "/" kept as "/" whatever the server's culture.
        Public Sub ConvertToDate(ByVal value As Date, ByRef result As String, ByVal format As String)
            result = value.ToString(format, CultureInfo.InvariantCulture)
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If (addScriptTag) Then Script = "$(document).ready(function() {   " & Script & "});"
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
        End Sub

        ' Appends the message and the exception to the log file named by the "LogFile" setting (relative to the application's folder).
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal formName As String)
            Dim logFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile"))
            File.AppendAllText(logFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & userCode & " " & formName & " " & message & vbCrLf & ex.ToString() & vbCrLf)
        End Sub

    End Class

End Namespace

Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Page helpers: scripts for the browser and the error log.</summary>
    Public Class GenFunction
        ''' <summary>Runs the script in the browser once the page, or the UpdatePanel's partial postback, has loaded.</summary>
        Public Sub RunScript(page As Page, script As String, addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, addScriptTags)
        End Sub

        ''' <summary>Appends a line with the time, the message, the two details and the exception to Logs/ErrorLog.txt.</summary>
        Public Sub AddToLogFile(message As String, ex As Exception, detail1 As String, detail2 As String)
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "Logs")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"),
                               String.Join(" | ", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), message, detail1, detail2, ex.ToString().Replace(Environment.NewLine, " ")) & Environment.NewLine)
        End Sub
    End Class
End Namespace

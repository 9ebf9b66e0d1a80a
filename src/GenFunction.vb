''' <summary>
''' General helpers the pages share: the error log, date text and scripts run in the browser.
''' </summary>
Public Class GenFunction

    ''' <summary>Appends the message, the exception and the two notes to App_Data/ErrorLog.txt.</summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal note1 As String, ByVal note2 As String)
        Dim logFile As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "ErrorLog.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(logFile))
        File.AppendAllText(logFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & note1 & " " & note2 & Environment.NewLine & ex.ToString() & Environment.NewLine)
    End Sub

    ''' <summary>The date in the given format, or "" where there is none.</summary>
    Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
        If IsDBNull(value) OrElse IsNothing(value) OrElse value.ToString() = "" Then Return ""
        Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Reads text written in the given format into result; result stays as it was where the text does not fit.</summary>
    Public Sub ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String)
        Dim parsed As Date
        If Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then result = parsed
    End Sub

    ''' <summary>Runs the script in the browser after the page or its async postback is shown; addScriptTag waits for the document to be ready.</summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
        If addScriptTag Then
            script = "$(document).ready(function() {   " + script + "});"
        End If
        ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
    End Sub
End Class

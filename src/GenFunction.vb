''' <summary>
''' Helpers that the pages share: client script registration, the error log and date text.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Registers a script block on the page through ScriptManager, so that it also runs after an
    ''' asynchronous postback. With addScriptTag the script is wrapped to run on document ready.
    ''' </summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
        If addScriptTag Then
            script = "$(document).ready(function() {   " + script + "});"
        End If
        ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), script, True)
    End Sub

    ''' <summary>
    ''' Appends one line to the log file named by the LogFile setting in web.config: the time, the
    ''' message, the two extra strings when given and the exception.
    ''' </summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal s1 As String, ByVal s2 As String)
        Dim line As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message
        If s1 <> "" Then line &= " " & s1
        If s2 <> "" Then line &= " " & s2
        File.AppendAllText(HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile")), line & " " & Convert.ToString(ex) & Environment.NewLine)
    End Sub

    ''' <summary>
    ''' Formats a date value from the database with the given format; DBNull gives "".
    ''' </summary>
    Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
        If IsDBNull(value) Then Return ""
        Return Convert.ToDateTime(value).ToString(format)
    End Function

End Class

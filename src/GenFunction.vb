Imports System.IO
Imports System.Web
Imports System.Web.UI

Public Class GenFunction

    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal isStartupScript As Boolean)
        ' A fresh GUID key on each call means no registration replaces an earlier one, so every
        ' script passed in is written out.
        Dim key As String = Guid.NewGuid().ToString()
        Dim block As String = "<script type=""text/javascript"">" & script & "</script>"
        ' The block already carries its own script tags, hence the final False. Startup scripts
        ' render at the end of the form, after its elements, while client blocks render at its
        ' start.
        If isStartupScript Then
            ScriptManager.RegisterStartupScript(page, page.GetType(), key, block, False)
        Else
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), key, block, False)
        End If
    End Sub

    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal value1 As String, ByVal value2 As String)
        Dim logFile As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "ErrorLog.txt")
        ' Each call appends one entry: local time and message, the full exception text, then both
        ' values on one line. ex must not be Nothing, since ToString is called on it.
        File.AppendAllText(logFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & vbCrLf & _
                           ex.ToString() & vbCrLf & value1 & " " & value2 & vbCrLf)
    End Sub

    Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
        ' Nothing and DBNull both give an empty string. Other values go through CDate, and the
        ' invariant culture keeps separators and month names independent of the server's culture.
        If IsNothing(value) OrElse IsDBNull(value) Then Return ""
        Return CDate(value).ToString(format, System.Globalization.CultureInfo.InvariantCulture)
    End Function
End Class

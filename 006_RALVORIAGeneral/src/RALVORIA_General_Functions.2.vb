' Appends a line made of the current time, a resource separator and Value to
' AppConfig.LogFileName; nothing is written when no log file is set, and any file error is
' ignored.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub ToLog(ByVal Value As String)
        If AppConfig.LogFileName = "" Then Exit Sub
        On Error Resume Next
        Dim liFile As Integer = FreeFile()
        FileOpen(liFile, AppConfig.LogFileName, OpenMode.Append)
        PrintLine(liFile, Now.ToString & StringResources.GetString(8140) & Value)
        FileClose(liFile)
        On Error GoTo 0
    End Sub

End Class

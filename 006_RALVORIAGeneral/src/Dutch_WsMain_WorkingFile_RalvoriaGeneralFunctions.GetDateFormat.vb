' Returns the date pattern that AppConfig.AnalyzeDate reports for today's date as written by CStr,
' which follows the current culture, and logs it; it returns an empty string when the instance
' isn't activated or when the analysis throws.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function GetDateFormat() As String
        Dim lbValid As Boolean = Nothing
        Dim lsFormat As String
        Dim lsDate As String = Nothing
        If IsActivated = False Then Return ""
        lsFormat = ""
        Try
            Dim lsToday As String = CStr(Now.Date)
            AppConfig.AnalyzeDate(lsToday, lsDate, lbValid, lsFormat)
            ToLog(StringResources.GetString(9022) & lsFormat)
        Catch ex As Exception
        End Try
        Return lsFormat
    End Function

End Class

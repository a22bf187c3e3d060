' Returns the trimmed text that follows the first occurrence of the resource separator in an ini
' line of the form key, separator, value. A line without the separator, one that starts with it,
' or Nothing gives an empty string, as does an inactive instance.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function GetIniKeyValue(ByVal IniKey As String) As String
        Dim lsValue As String = ""
        If IsActivated = False Then Return lsValue
        Try
            If IsNothing(IniKey) = False AndAlso IniKey.IndexOf(StringResources.GetString(5024)) > 0 Then
                lsValue = IniKey.Substring(IniKey.IndexOf(StringResources.GetString(5030)) + 1).Trim
            End If
        Catch ex As Exception
        End Try
        Return lsValue
    End Function

End Class

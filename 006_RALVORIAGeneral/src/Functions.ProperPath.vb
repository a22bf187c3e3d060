' Normalises a folder path. It trims the path, then replaces one resource string with another
' everywhere except the first character; Replace with a start of 2 returns the text from position
' 2, so the first character is put back unchanged. A trailing resource string is added when the
' path doesn't already end with it. An inactive instance returns the input untouched, and Nothing
' gives an empty string.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function ProperPath(ByVal Path As String) As String
        Dim lsPath As String
        If IsActivated = False Then Return Path
        If IsNothing(Path) Then Return ""
        lsPath = Path.Trim
        Try
            If lsPath <> "" Then
                lsPath = Left(lsPath, 1) & Replace(lsPath, StringResources.GetString(4998), StringResources.GetString(5006), 2, -1, CompareMethod.Text)
                If Right(lsPath, 1) <> StringResources.GetString(5012) Then lsPath &= StringResources.GetString(5018)
            End If
        Catch ex As Exception
        End Try
        Return lsPath
    End Function

End Class

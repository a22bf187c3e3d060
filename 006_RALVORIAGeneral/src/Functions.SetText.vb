' Prepares a translation text for display. When ShowTranslationNumbers equals a resource value,
' the ID is returned instead of the text. A text that matches a resource value after trimming and
' lower-casing becomes empty. Otherwise every occurrence of one resource token, six characters
' long, becomes a newline, and every occurrence of another, seven characters long, becomes a
' resource string; a TextValue of Nothing gives an empty string.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function SetText(ByVal TextID As Integer, ByVal TextValue As String, Optional ByVal ShowTranslationNumbers As String = "0") As String
        Dim liPos As Integer
        Dim lsText As String
        If IsNothing(TextValue) Then Return ""
        If IsNothing(ShowTranslationNumbers) = False AndAlso ShowTranslationNumbers = StringResources.GetString(5164) Then Return TextID.ToString
        lsText = ""
        Try
            lsText = TextValue
        Catch ex As Exception
        End Try
        If IsNothing(lsText) Then lsText = ""
        If lsText.Trim.ToLower = StringResources.GetString(5170) Then Return ""
        Do
            liPos = InStr(lsText, StringResources.GetString(5188))
            If liPos > 0 Then
                lsText = Left(lsText, liPos - 1) & Environment.NewLine & Mid(lsText, liPos + 6)
            Else
                Exit Do
            End If
        Loop
        Do
            liPos = InStr(lsText, StringResources.GetString(5204))
            If liPos > 0 Then
                lsText = Left(lsText, liPos - 1) & StringResources.GetString(5222) & Mid(lsText, liPos + 7)
            Else
                Exit Do
            End If
        Loop
        Return lsText
    End Function

End Class

' Turns a separator-delimited list into readable text. One separator character is dropped from the
' start and one from the end. The last remaining separator is replaced by TextToUseForAnd between
' two resource strings, with a resource default when TextToUseForAnd is blank. All other
' separators are replaced by a resource string.
Partial Public Class RALVORIA_General_Functions

    Public Function SetFormatTextWithPipeForMessage(ByVal TextToEdit As String, ByVal TextToUseForAnd As String) As String
        If TextToEdit.StartsWith(StringResources.GetString(10546)) Then TextToEdit = TextToEdit.Substring(1)
        If TextToEdit.EndsWith(StringResources.GetString(10552)) Then TextToEdit = TextToEdit.Substring(0, TextToEdit.Length - 1)
        If TextToEdit.LastIndexOf(StringResources.GetString(10558)) > -1 Then
            If IsNothing(TextToUseForAnd) OrElse TextToUseForAnd.Trim = "" Then TextToUseForAnd = StringResources.GetString(10564)
            TextToEdit = TextToEdit.Substring(0, TextToEdit.LastIndexOf(StringResources.GetString(10572))) & StringResources.GetString(10578) & TextToUseForAnd & StringResources.GetString(10584) & TextToEdit.Substring(TextToEdit.LastIndexOf(StringResources.GetString(10590)) + 1)
        End If
        TextToEdit = TextToEdit.Replace(StringResources.GetString(10596), StringResources.GetString(10602))
        Return TextToEdit
    End Function

End Class

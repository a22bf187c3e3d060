Partial Public Class RALVORIA_General_Functions
    Public Overridable Function ValidateActivationCodes(ByVal ActivationCode As String, ByVal AllowedActivationCodes() As String) As Boolean
        '############################################################################################################################################
        ' Functie: ValidateActivationCodes
        ' Doel: Activaatiecodes controleren
        ' Argumenten: ActivationCode = Afterlezen activatiecode en de activatiecode
        '             AllowedActivationCodes = uit de registery lezen en meegeven
        ' Geeft terug: True indien correcte activatie anders false
        '############################################################################################################################################
        Dim i As Integer
        ' Returns False while the library is not activated, before the list is checked. An empty
        ' or missing list never validates.
        If IsActivated = False Then Return False
        If IsNothing(AllowedActivationCodes) = True OrElse AllowedActivationCodes.Count <= 0 Then Return False
        If IsNothing(ActivationCode) = True Then ActivationCode = ""
        ' Comparison ignores case and surrounding spaces. Null entries are skipped, and a null
        ' code is compared as empty.
        For i = 1 To AllowedActivationCodes.Count
            If IsNothing(AllowedActivationCodes(i - 1)) = False AndAlso ActivationCode.ToLower.Trim = AllowedActivationCodes(i - 1).ToLower.Trim Then Return True
        Next
        Return False
    End Function

End Class

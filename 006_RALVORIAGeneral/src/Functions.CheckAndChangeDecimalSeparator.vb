' Replaces the last occurrence of AppConfig.WrongDecimalDigit in Value with
' AppConfig.DecimalDigit; with "," as the wrong separator and "." as the right one, "1,234,5"
' becomes "1,234.5". A value without the wrong separator comes back unchanged, and Nothing gives
' an empty string.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function CheckAndChangeDecimalSeparator(ByVal Value As String) As String
        If IsActivated = False Then Return ""
        If IsNothing(Value) Then Return ""
        Dim lsValue As String
        Dim liPos As Integer = 0
        On Error Resume Next
        liPos = InStrRev(Value, AppConfig.WrongDecimalDigit)
        On Error GoTo 0
        If liPos > 0 Then
            lsValue = Mid(Value, 1, liPos - 1) & AppConfig.DecimalDigit
            If liPos < Len(Value) Then lsValue &= Mid(Value, liPos + 1)
            CheckAndChangeDecimalSeparator = lsValue
            Exit Function
        End If
        CheckAndChangeDecimalSeparator = Value
    End Function

End Class

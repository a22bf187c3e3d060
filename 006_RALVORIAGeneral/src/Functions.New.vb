' Constructor: activates the instance only when ActivationCode equals the single literal code it
' compares against, and reports the outcome through ResultActivation. Region settings are read and
' the decimal separators copied from AppConfig either way.
Imports System.Security.Cryptography

Partial Public Class RALVORIA_General_Functions
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean)
        MyBase.New()

        IsActivated = False
        ResultActivation = False
        If ActivationCode = "ACTIVATION-CODE-PLACEHOLDER" Then
            IsActivated = True
            ResultActivation = True
        End If

        AppConfig.ReadBasicRegionAndLanguageSettings()
        CHIDigit = AppConfig.DecimalDigit
        WrongDigit = AppConfig.WrongDecimalDigit

    End Sub

End Class

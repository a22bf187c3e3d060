' Re-checks activation with a new code using the same literal comparison as the constructor; any
' other code switches the instance off and reports False.
Partial Public Class RALVORIA_General_Functions
    Public Sub SetActivationCode(ByVal ActivationCode As String, ByRef ResultActivation As Boolean)
        IsActivated = False
        ResultActivation = False
        If ActivationCode = "ACTIVATION-CODE-PLACEHOLDER" Then
            IsActivated = True
            ResultActivation = True
        End If
    End Sub
End Class

' Checks a start-up command line. A line that starts with one resource marker shows a warning and
' returns UpdateCouldNotExecuted. Otherwise up to two switches are taken off the front, each
' removing four characters and trimming: the first sets ShowTranslationNumbers to one of two
' resource values, and the second sets ModusPrepare. Because they are checked in that fixed order,
' a line holding both switches must give them in that order. The caller's Commandline is shortened
' in place, and ShowTranslationNumbers is changed only when it isn't Nothing.
Partial Public Class RALVORIA_General_Functions
    Public Enum CheckCommandline_ResultCode
        OK
        NOTACTIVATED
        UpdateCouldNotExecuted
    End Enum

    Public Overridable Function CheckCommandline(ByRef Commandline As String, ByVal SoftwareName As String, Optional ByRef ShowTranslationNumbers As String = "0", Optional ByRef ModusPrepare As Boolean = False) As CheckCommandline_ResultCode
        If IsActivated = False Then Return CheckCommandline_ResultCode.NOTACTIVATED
        If Commandline.StartsWith(StringResources.GetString(8708)) Then
            MsgBox(StringResources.GetString(8726), MsgBoxStyle.Exclamation, SoftwareName)
            Return CheckCommandline_ResultCode.UpdateCouldNotExecuted
        End If
        If Not IsNothing(ShowTranslationNumbers) Then
            ShowTranslationNumbers = StringResources.GetString(8962)
            If Commandline.StartsWith(StringResources.GetString(8968)) Then
                ShowTranslationNumbers = StringResources.GetString(8978)
                Commandline = Commandline.Substring(4).Trim
            End If
        End If
        ModusPrepare = False
        If Commandline.StartsWith(StringResources.GetString(8984)) Then
            ModusPrepare = True
            Commandline = Commandline.Substring(4).Trim
        End If
        Return CheckCommandline_ResultCode.OK
    End Function

End Class

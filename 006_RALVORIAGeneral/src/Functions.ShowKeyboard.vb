' Starts the on-screen keyboard program from DirTabTipKeyboard when ShowKeyboardDynamically equals
' either of two resource values and DoNotReact is False. The folder is joined directly to the file
' name, so it needs a trailing separator; start failures are swallowed, and activation isn't
' checked.
Imports System.Runtime.InteropServices.StructLayoutAttribute

Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub ShowKeyboard(ByVal ShowKeyboardDynamically As String, ByVal DoNotReact As Boolean, ByVal DirTabTipKeyboard As String)
        If (ShowKeyboardDynamically = StringResources.GetString(5318) Or ShowKeyboardDynamically = StringResources.GetString(5324)) And Not DoNotReact Then
            Try
                Process.Start(DirTabTipKeyboard & StringResources.GetString(5330))
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class

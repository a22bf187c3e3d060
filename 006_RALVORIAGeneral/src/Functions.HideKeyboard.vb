' Closes an on-screen keyboard window when ShowKeyboardDynamicly equals a resource value and
' DoNotReact is False. It finds the window by its resource class name and posts it a WM_SYSCOMMAND
' carrying SC_CLOSE. Errors are swallowed.
Imports System.Runtime.InteropServices.StructLayoutAttribute

Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub HideKeyboard(ByVal ShowKeyboardDynamicly As String, ByVal DoNotReact As Boolean)
        Dim lhWnd As IntPtr
        If IsActivated = False Then Exit Sub
        If ShowKeyboardDynamicly = StringResources.GetString(5274) And Not DoNotReact Then
            Try
                lhWnd = IntPtr.Zero
                lhWnd = AppConfig.FindWindow(StringResources.GetString(5280), Nothing)
                AppConfig.PostMessage(lhWnd, CUInt(AppConfig.WM_SYSCOMMAND), New IntPtr(AppConfig.SC_CLOSE), IntPtr.Zero)
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class

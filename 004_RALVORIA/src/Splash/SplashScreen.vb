Namespace Splash
Friend NotInheritable Class SplashScreen

    Public Sub SetStatusText(ByVal text As String)
        If ProgressLabel.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetStatusText)
            ' Re-enters on the UI thread, blocking the caller until the label is updated.
            Me.Invoke(d, New Object() {[text]})
        Else
            ProgressLabel.Text = [text]
            ProgressLabel.Update()
        End If
        ProgressLabel.Visible = True
    End Sub

    Public Delegate Sub SetTextCallback(ByVal text As String)
End Class
End Namespace

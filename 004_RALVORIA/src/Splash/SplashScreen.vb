Namespace Splash
Friend NotInheritable Class SplashScreen

    Public Sub SetStatusText(ByVal text As String)
        ' Controls must be touched only from the thread that created them, so calls from other
        ' threads are marshalled through the delegate instead of setting the label directly.
        If ProgressLabel.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetStatusText)
            ' Re-enters on the UI thread, blocking the caller until the label is updated.
            Me.Invoke(d, New Object() {[text]})
        Else
            ProgressLabel.Text = [text]
            ' Repaints at once so the new text appears even while the message loop is busy.
            ProgressLabel.Update()
            ProgressLabel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Has the same signature as SetStatusText so that method can be passed to Invoke.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal text As String)

    Public Function DescriptionLabel() As Label
        Return ProductDescriptionLabel
    End Function
    Public Function BadgePicture() As PictureBox
        Return BottomLeftPicture
    End Function
End Class
End Namespace

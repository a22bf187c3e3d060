''' <summary>
''' Borderless splash form shown during preparation: on load it shows TEKST(191) with gsVersie,
''' stretches an optional background image from gsDirConfig and forces itself topmost. StatusText
''' lets any thread post a progress line, which is also passed to ToDump.
''' </summary>
Public NotInheritable Class SplashVoorbereiding
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Label1.Text = TEKST(191) & " " & gsVersie

        ' If the image is missing or unreadable, the empty Catch leaves the form without a
        ' background.
        Try
            Dim image As Bitmap = New Bitmap(gsDirConfig & "splashVoorbereiding.jpg")
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Me.BackgroundImage = image

        Catch
        End Try
        Application.DoEvents()
        Me.Focus()
        Me.TopMost = True
        Me.Visible = True
    End Sub

    Public Delegate Sub delStatusText(ByVal text As String)

    Public Sub StatusText(ByVal text As String)
        ' Calls from other threads go through Invoke, which runs StatusText again on the UI thread
        ' and waits for it to finish.
        If Me.ListBoxProgress.InvokeRequired Then
            Dim d As New delStatusText(AddressOf StatusText)

            Me.Invoke(d, New Object() {text})
        Else
            Me.ListBoxProgress.Text = text
            Me.ListBoxProgress.Update()
            ToDump("Splash Screen:" & text)
            Me.ListBoxProgress.Visible = True
        End If
    End Sub

    Private Sub ListBoxProgress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxProgress.Click

    End Sub
End Class

''' <summary>
''' Borderless splash form with text 191 and the version as its caption. If splash.jpg from the
''' config folder can be read, it becomes the stretched background; otherwise the exception is
''' swallowed and no image is shown. Pending messages are then processed and the form is made
''' topmost and visible.
''' </summary>
Public NotInheritable Class SplashEindcontroleWerkvoorbereiding

#Region "Start"

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Label1.Text = TEKST(191) & " " & gsVersie

        Try
            Dim bmp As Bitmap
            bmp = New Bitmap(gsDirConfig & "splash.jpg")
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Me.BackgroundImage = bmp

        Catch ex As Exception

        End Try
        Application.DoEvents()
        Me.Focus()
        Me.TopMost = True
        Me.Visible = True
    End Sub


#End Region

#Region "Tekst aanpassen in scherm"

    Public Delegate Sub delStatusText(ByVal text As String)
    Public Sub StatusText(ByVal text As String)

        ' Calls from another thread are marshalled back through the synchronous Invoke to this
        ' same method. Only on the owning thread does it set the list box text, repaint, log the
        ' message and show the list box.
        If ListBoxProgress.InvokeRequired Then
            Dim i As New delStatusText(AddressOf StatusText)
            Me.Invoke(i, New Object() {[text]})
        Else
            ListBoxProgress.Text = text
            ListBoxProgress.Update()
            ToDump("Splash Screen:" & text)
            ListBoxProgress.Visible = True
        End If
    End Sub

#End Region

    Private Sub ListBoxProgress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxProgress.Click

    End Sub

End Class

''' <summary>
''' The local start-up screen of the inventory (frmSplash), shown when the application library's
''' splash is not used; splash.jpg in the config folder is its background.
''' </summary>
Public Class Splash

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Label1.Text = TEKST(191) & " " & gsVersie

        Try
            Dim image As Bitmap = New Bitmap(gsDirConfig & "splash.jpg")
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
End Class

''' <summary>
''' The small start-up screen (frmBadge) shown instead of the splash when a project is opened from
''' the command line.
''' </summary>
Public Class Badge
    Inherits Splash

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New System.Drawing.Size(300, 154)
        Me.Label1.Location = New System.Drawing.Point(10, 98)
        Me.ListBoxProgress.Location = New System.Drawing.Point(10, 120)
        Me.ListBoxProgress.Size = New System.Drawing.Size(280, 30)
    End Sub
End Class

Public NotInheritable Class SplashCloudVoorbereiding


    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Me.Label1.Text = Opstarten.TEKST(191) & " " & Opstarten.gsVersie

        ' Lets pending paint messages run so the splash shows before loading starts.
        System.Windows.Forms.Application.DoEvents()
        Me.Focus()
        Me.TopMost = True

        Me.Visible = True
    End Sub

    ' Delegate which could be used to call this from 
    ' separate threads.
    Delegate Sub delStatusText(ByVal [text] As String)

    ' Method used to write text to the progress label.
    Public Sub StatusText(ByVal [text] As String)

        ' If this call is for another thread then call
        ' this method, passing in the new text to be displayed.
        If ListBoxProgress.InvokeRequired Then
            Dim d As New delStatusText(AddressOf StatusText)
            ' Blocks until the UI thread has re-run this method with the same text.
            Me.Invoke(d, New Object() {[text]})
        Else
            ' Otherwise set the text directly.
            ListBoxProgress.Text = [text]

            ' Repaints now, since a busy UI thread would otherwise not paint the new text.
            ListBoxProgress.Update()
            Opstarten.ToDump("Splash Screen:" & text)

            ListBoxProgress.Visible = True
        End If
    End Sub

    Private Sub ListBoxProgress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxProgress.Click

    End Sub
End Class

''' <summary>
''' The progress window of the send/receive over TCP (WizardCommuniceren): a text, a sub-text and
''' the download progress bar.
''' </summary>
Public Class TcpVoortgang
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTekst As System.Windows.Forms.Label
    Friend WithEvents lblTekstSub As System.Windows.Forms.Label
    Friend WithEvents ProgressBarDownload As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' The controls are built and laid out in code. All three start 12 px from the left and are 482
    ''' px wide, so the 506 px client area leaves 12 px on each side.
    ''' </summary>
    Public Sub New()
        Me.lblTekst = New System.Windows.Forms.Label()
        Me.lblTekstSub = New System.Windows.Forms.Label()
        Me.ProgressBarDownload = New System.Windows.Forms.ProgressBar()
        ' Layout stays suspended while positions and sizes are set. ResumeLayout(False) then
        ' resumes it without forcing an immediate layout pass.
        Me.SuspendLayout()
        Me.lblTekst.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblTekst.Location = New System.Drawing.Point(12, 8)
        Me.lblTekst.Size = New System.Drawing.Size(482, 24)
        Me.lblTekst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTekstSub.Location = New System.Drawing.Point(12, 36)
        Me.lblTekstSub.Size = New System.Drawing.Size(482, 20)
        Me.lblTekstSub.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ProgressBarDownload.Location = New System.Drawing.Point(12, 62)
        Me.ProgressBarDownload.Size = New System.Drawing.Size(482, 18)
        Me.ClientSize = New System.Drawing.Size(506, 90)
        ' Together with the fixed tool-window border, this gives a title bar with no close button.
        ' The window has to be closed by the code that shows it.
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTekst)
        Me.Controls.Add(Me.lblTekstSub)
        Me.Controls.Add(Me.ProgressBarDownload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "TcpVoortgang"
        ' The window gets no taskbar button and opens in the centre of the screen.
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub
End Class

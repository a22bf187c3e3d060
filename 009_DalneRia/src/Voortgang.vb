''' <summary>
''' The progress window of the Détect lab communication: an action line (lblActie), a second line
''' (lblText) and the progress message (txtVoortgang) that FileTransferHelpers.ShowProgress sets.
''' </summary>
Public Class Voortgang
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three controls are declared WithEvents so that Handles clauses in this class can bind to
    ''' them. They are created in New itself rather than in a separate InitializeComponent.
    ''' </summary>
    Friend WithEvents lblActie As System.Windows.Forms.Label
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtVoortgang As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Builds three rows, each 482 wide from x = 12, at y = 8, 32 and 56. The width works out as 12
    ''' + 482 + 12 = 506, which matches ClientSize, and the bottom row ends at 56 + 20 = 76 of the
    ''' 87 client height.
    ''' </summary>
    Public Sub New()
        Me.lblActie = New System.Windows.Forms.Label()
        Me.lblText = New System.Windows.Forms.Label()
        Me.txtVoortgang = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.lblActie.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblActie.Location = New System.Drawing.Point(12, 8)
        Me.lblActie.Name = "lblActie"
        Me.lblActie.Size = New System.Drawing.Size(482, 21)
        Me.lblActie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblText.Location = New System.Drawing.Point(12, 32)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(482, 18)
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' The progress text is borderless, read-only and uses the form's ControlLight colour, so
        ' it looks like a label while its text can still be selected.
        Me.txtVoortgang.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVoortgang.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtVoortgang.Location = New System.Drawing.Point(12, 56)
        Me.txtVoortgang.Name = "txtVoortgang"
        Me.txtVoortgang.ReadOnly = True
        Me.txtVoortgang.Size = New System.Drawing.Size(482, 20)
        Me.txtVoortgang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(506, 87)
        ' With no control box and a FixedToolWindow border, the user gets no close button and
        ' cannot resize the window, so only code can close it; ShowInTaskbar False and TopMost
        ' keep it above other windows without a taskbar entry.
        Me.ControlBox = False
        Me.Controls.Add(Me.txtVoortgang)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.lblActie)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Voortgang"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        ' Layout is suspended while the properties are set and then applied in one pass by
        ' ResumeLayout(False) followed by PerformLayout.
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' GetInformationLabel returns lblActie, the bold 11-point top line, and GetInformationLabel2
    ''' returns lblText, the line beneath it.
    ''' </summary>
    Friend Function GetInformationLabel() As System.Windows.Forms.Label
        Return lblActie
    End Function

    Friend Function GetInformationLabel2() As System.Windows.Forms.Label
        Return lblText
    End Function

End Class

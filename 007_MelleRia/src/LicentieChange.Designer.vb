<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicentieChange
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.SerialLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.CompanyLabel = New System.Windows.Forms.Label()
        Me.CompanyIDLabel = New System.Windows.Forms.Label()
        Me.QuestionLabel = New System.Windows.Forms.Label()
        Me.ActionLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.ChangeButton = New System.Windows.Forms.Button()
        Me.QuitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.Location = New System.Drawing.Point(12, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(496, 24)
        '
        'VersionLabel, SerialLabel, UserLabel, CompanyLabel, CompanyIDLabel
        '
        Me.VersionLabel.Location = New System.Drawing.Point(12, 36)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(240, 20)
        Me.SerialLabel.Location = New System.Drawing.Point(258, 36)
        Me.SerialLabel.Name = "SerialLabel"
        Me.SerialLabel.Size = New System.Drawing.Size(250, 20)
        Me.UserLabel.Location = New System.Drawing.Point(12, 58)
        Me.UserLabel.Name = "UserLabel"
        Me.UserLabel.Size = New System.Drawing.Size(240, 20)
        Me.CompanyLabel.Location = New System.Drawing.Point(258, 58)
        Me.CompanyLabel.Name = "CompanyLabel"
        Me.CompanyLabel.Size = New System.Drawing.Size(170, 20)
        Me.CompanyIDLabel.Location = New System.Drawing.Point(428, 58)
        Me.CompanyIDLabel.Name = "CompanyIDLabel"
        Me.CompanyIDLabel.Size = New System.Drawing.Size(80, 20)
        '
        'QuestionLabel
        '
        Me.QuestionLabel.Location = New System.Drawing.Point(12, 86)
        Me.QuestionLabel.Name = "QuestionLabel"
        Me.QuestionLabel.Size = New System.Drawing.Size(496, 40)
        '
        'ActionLabel
        '
        Me.ActionLabel.Location = New System.Drawing.Point(12, 128)
        Me.ActionLabel.Name = "ActionLabel"
        Me.ActionLabel.Size = New System.Drawing.Size(496, 40)
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(12, 172)
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(496, 24)
        Me.CodeTextBox.TabIndex = 0
        '
        'ChangeButton
        '
        Me.ChangeButton.Location = New System.Drawing.Point(262, 206)
        Me.ChangeButton.Name = "ChangeButton"
        Me.ChangeButton.Size = New System.Drawing.Size(160, 25)
        Me.ChangeButton.TabIndex = 1
        Me.ChangeButton.Text = "Licentie aanpassen"
        Me.ChangeButton.UseVisualStyleBackColor = True
        '
        'QuitButton
        '
        Me.QuitButton.Location = New System.Drawing.Point(428, 206)
        Me.QuitButton.Name = "QuitButton"
        Me.QuitButton.Size = New System.Drawing.Size(80, 25)
        Me.QuitButton.TabIndex = 2
        Me.QuitButton.Text = "Stoppen"
        Me.QuitButton.UseVisualStyleBackColor = True
        '
        'LicentieChange
        '
        Me.AcceptButton = Me.ChangeButton
        Me.CancelButton = Me.QuitButton
        Me.ClientSize = New System.Drawing.Size(520, 240)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.SerialLabel)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.CompanyLabel)
        Me.Controls.Add(Me.CompanyIDLabel)
        Me.Controls.Add(Me.QuestionLabel)
        Me.Controls.Add(Me.ActionLabel)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.ChangeButton)
        Me.Controls.Add(Me.QuitButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicentieChange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LicentieChange"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents SerialLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyIDLabel As System.Windows.Forms.Label
    Friend WithEvents QuestionLabel As System.Windows.Forms.Label
    Friend WithEvents ActionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ChangeButton As System.Windows.Forms.Button
    Friend WithEvents QuitButton As System.Windows.Forms.Button
End Class

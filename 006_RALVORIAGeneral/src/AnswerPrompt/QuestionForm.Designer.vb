Imports RALVORIA.General
Namespace Global.AnswerPrompt
    Partial Friend Class QuestionForm
        Inherits System.Windows.Forms.Form

        Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents Timer1 As System.Windows.Forms.Timer
        Private components As System.ComponentModel.IContainer
        Friend WithEvents lblQuestion As System.Windows.Forms.Label
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents cmbAnswer As System.Windows.Forms.ComboBox
        Friend WithEvents Button1 As System.Windows.Forms.Button

        Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(Disposing)
        End Sub

        'Required by the Windows Form Designer
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuestionForm))
            Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
            Me.lblQuestion = New System.Windows.Forms.Label
            Me.Button1 = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.cmbAnswer = New System.Windows.Forms.ComboBox
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.Label1 = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'Timer1
            '
            '
            'lblQuestion
            '
            Me.lblQuestion.Font = New System.Drawing.Font(StringResources.Translate(11360), 13.0!)
            Me.lblQuestion.Location = New System.Drawing.Point(7, 16)
            Me.lblQuestion.Name = StringResources.Translate(11404)
            Me.lblQuestion.Size = New System.Drawing.Size(675, 77)
            Me.lblQuestion.TabIndex = 2
            Me.lblQuestion.Text = resources.GetString(StringResources.Translate(11430))
            '
            'Button1
            '
            Me.Button1.Font = New System.Drawing.Font(StringResources.Translate(11466), 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Button1.Location = New System.Drawing.Point(387, 137)
            Me.Button1.Name = StringResources.Translate(11510)
            Me.Button1.Size = New System.Drawing.Size(132, 45)
            Me.Button1.TabIndex = 0
            Me.Button1.Text = StringResources.Translate(11528)
            '
            'btnCancel
            '
            Me.btnCancel.Font = New System.Drawing.Font(StringResources.Translate(11536), 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.btnCancel.Location = New System.Drawing.Point(534, 138)
            Me.btnCancel.Name = StringResources.Translate(11580)
            Me.btnCancel.Size = New System.Drawing.Size(132, 45)
            Me.btnCancel.TabIndex = 1
            Me.btnCancel.Text = StringResources.Translate(11602)
            '
            'cmbAnswer
            '
            Me.cmbAnswer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmbAnswer.ContextMenuStrip = Me.ContextMenuStrip1
            Me.cmbAnswer.Font = New System.Drawing.Font(StringResources.Translate(11618), 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cmbAnswer.FormattingEnabled = True
            Me.cmbAnswer.Location = New System.Drawing.Point(11, 94)
            Me.cmbAnswer.MaxLength = 50
            Me.cmbAnswer.Name = StringResources.Translate(11662)
            Me.cmbAnswer.Size = New System.Drawing.Size(671, 28)
            Me.cmbAnswer.TabIndex = 3
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Name = StringResources.Translate(11684)
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(26, 133)
            Me.Label1.Name = StringResources.Translate(11722)
            Me.Label1.Size = New System.Drawing.Size(39, 13)
            Me.Label1.TabIndex = 4
            Me.Label1.Text = StringResources.Translate(11738)
            Me.Label1.Visible = False
            '
            'QuestionForm
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.BackColor = System.Drawing.SystemColors.Control
            Me.ClientSize = New System.Drawing.Size(694, 189)
            Me.ControlBox = False
            Me.Controls.Add(Me.Label1)
            Me.Controls.Add(Me.cmbAnswer)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.lblQuestion)
            Me.Controls.Add(Me.Button1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = StringResources.Translate(11754)
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = StringResources.Translate(11800)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    End Class
End Namespace

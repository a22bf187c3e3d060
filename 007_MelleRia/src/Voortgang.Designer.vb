<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Voortgang
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Me.lblVoortganghead = New System.Windows.Forms.Label()
        Me.lblVoortgang = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblVoortganghead
        '
        Me.lblVoortganghead.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoortganghead.Location = New System.Drawing.Point(12, 8)
        Me.lblVoortganghead.Name = "lblVoortganghead"
        Me.lblVoortganghead.Size = New System.Drawing.Size(482, 21)
        Me.lblVoortganghead.TabIndex = 0
        Me.lblVoortganghead.Text = "Voortgang"
        Me.lblVoortganghead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVoortgang
        '
        Me.lblVoortgang.Font = New System.Drawing.Font("Wingdings", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoortgang.Location = New System.Drawing.Point(12, 37)
        Me.lblVoortgang.Name = "lblVoortgang"
        Me.lblVoortgang.Size = New System.Drawing.Size(482, 41)
        Me.lblVoortgang.TabIndex = 1
        Me.lblVoortgang.Text = "qqqqqq"
        Me.lblVoortgang.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Voortgang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(506, 87)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVoortgang)
        Me.Controls.Add(Me.lblVoortganghead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Voortgang"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVoortganghead As System.Windows.Forms.Label
    Friend WithEvents lblVoortgang As System.Windows.Forms.Label

End Class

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
        lblVoortganghead = New Label()
        lblVoortgang = New Label()
        SuspendLayout()
        ' 
        ' lblVoortganghead
        ' 
        lblVoortganghead.Font = New Font("Microsoft Sans Serif", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblVoortganghead.Location = New Point(12, 8)
        lblVoortganghead.Name = "lblVoortganghead"
        lblVoortganghead.Size = New Size(482, 21)
        lblVoortganghead.TabIndex = 0
        lblVoortganghead.Text = "Voortgang ophalen aanbodbestand"
        lblVoortganghead.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblVoortgang
        ' 
        lblVoortgang.Font = New Font("Microsoft Sans Serif", 11F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblVoortgang.Location = New Point(12, 37)
        lblVoortgang.Name = "lblVoortgang"
        lblVoortgang.Size = New Size(482, 41)
        lblVoortgang.TabIndex = 1
        lblVoortgang.Text = "Label1 kashsd kha skdhjak sdhka sdk1222222"
        lblVoortgang.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Voortgang
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = SystemColors.ControlLight
        ClientSize = New Size(506, 87)
        ControlBox = False
        Controls.Add(lblVoortgang)
        Controls.Add(lblVoortganghead)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Name = "Voortgang"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ResumeLayout(False)
    End Sub

    Friend WithEvents lblVoortganghead As System.Windows.Forms.Label
    Friend WithEvents lblVoortgang As System.Windows.Forms.Label
End Class

Imports ConfigStrings

Namespace App.Splash
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashForm))
        Me.lblProgramVersion = New System.Windows.Forms.Label()
        Me.lblProductname = New System.Windows.Forms.Label()
        Me.lblProductgroup = New System.Windows.Forms.Label()
        Me.lblProductDescription = New System.Windows.Forms.Label()
        Me.picIconTop = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.picBottomLeft = New System.Windows.Forms.PictureBox()
        Me.ListBoxProgress = New System.Windows.Forms.Label()
        CType(Me.picIconTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBottomLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProgramVersion
        '
        Me.lblProgramVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblProgramVersion.Font = New System.Drawing.Font(StringTable.GetString(42528), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramVersion.ForeColor = System.Drawing.Color.Transparent
        Me.lblProgramVersion.Location = New System.Drawing.Point(68, 261)
        Me.lblProgramVersion.Name = StringTable.GetString(42546)
        Me.lblProgramVersion.Size = New System.Drawing.Size(100, 23)
        Me.lblProgramVersion.TabIndex = 19
        Me.lblProgramVersion.Text = StringTable.GetString(42584)
        '
        'lblProductname
        '
        Me.lblProductname.BackColor = System.Drawing.Color.Transparent
        Me.lblProductname.Font = New System.Drawing.Font(StringTable.GetString(42602), 33.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductname.ForeColor = System.Drawing.Color.White
        Me.lblProductname.Location = New System.Drawing.Point(60, 175)
        Me.lblProductname.Name = StringTable.GetString(42620)
        Me.lblProductname.Size = New System.Drawing.Size(648, 74)
        Me.lblProductname.TabIndex = 20
        Me.lblProductname.Text = StringTable.GetString(42652)
        '
        'lblProductgroup
        '
        Me.lblProductgroup.BackColor = System.Drawing.Color.Transparent
        Me.lblProductgroup.Font = New System.Drawing.Font(StringTable.GetString(42698), 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductgroup.ForeColor = System.Drawing.Color.White
        Me.lblProductgroup.Location = New System.Drawing.Point(62, 141)
        Me.lblProductgroup.Name = StringTable.GetString(42716)
        Me.lblProductgroup.Size = New System.Drawing.Size(509, 43)
        Me.lblProductgroup.TabIndex = 21
        Me.lblProductgroup.Text = StringTable.GetString(42750)
        '
        'lblProductDescription
        '
        Me.lblProductDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblProductDescription.Font = New System.Drawing.Font(StringTable.GetString(42768), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductDescription.ForeColor = System.Drawing.Color.White
        Me.lblProductDescription.Location = New System.Drawing.Point(67, 238)
        Me.lblProductDescription.Name = StringTable.GetString(42786)
        Me.lblProductDescription.Size = New System.Drawing.Size(619, 43)
        Me.lblProductDescription.TabIndex = 22
        Me.lblProductDescription.Text = StringTable.GetString(42832)
        '
        'picIconTop
        '
        Me.picIconTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picIconTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picIconTop.Location = New System.Drawing.Point(511, 12)
        Me.picIconTop.Name = StringTable.GetString(42954)
        Me.picIconTop.Size = New System.Drawing.Size(86, 86)
        Me.picIconTop.TabIndex = 23
        Me.picIconTop.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(56, 87)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = StringTable.GetString(42978)
        Me.TextBox1.Size = New System.Drawing.Size(14, 202)
        Me.TextBox1.TabIndex = 24
        Me.TextBox1.Visible = False
        '
        'picBottomLeft
        '
        Me.picBottomLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picBottomLeft.Location = New System.Drawing.Point(23, 429)
        Me.picBottomLeft.Name = StringTable.GetString(42998)
        Me.picBottomLeft.Size = New System.Drawing.Size(30, 31)
        Me.picBottomLeft.TabIndex = 25
        Me.picBottomLeft.TabStop = False
        '
        'ListBoxProgress
        '
        Me.ListBoxProgress.BackColor = System.Drawing.Color.Transparent
        Me.ListBoxProgress.ForeColor = System.Drawing.Color.Black
        Me.ListBoxProgress.Location = New System.Drawing.Point(210, 406)
        Me.ListBoxProgress.Name = StringTable.GetString(43028)
        Me.ListBoxProgress.Size = New System.Drawing.Size(274, 43)
        Me.ListBoxProgress.TabIndex = 18
        Me.ListBoxProgress.Text = StringTable.GetString(43062)
        Me.ListBoxProgress.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ListBoxProgress.Visible = False
        '
        'SplashForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject(StringTable.GetString(43078)), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(609, 478)
        Me.ControlBox = False
        Me.Controls.Add(Me.picBottomLeft)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lblProgramVersion)
        Me.Controls.Add(Me.lblProductgroup)
        Me.Controls.Add(Me.picIconTop)
        Me.Controls.Add(Me.lblProductDescription)
        Me.Controls.Add(Me.lblProductname)
        Me.Controls.Add(Me.ListBoxProgress)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(43124)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.DarkSlateGray
        CType(Me.picIconTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBottomLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProgramVersion As System.Windows.Forms.Label
    Friend WithEvents lblProductname As System.Windows.Forms.Label
    Friend WithEvents lblProductgroup As System.Windows.Forms.Label
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents picIconTop As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents picBottomLeft As System.Windows.Forms.PictureBox
    Friend WithEvents ListBoxProgress As System.Windows.Forms.Label

End Class
End Namespace

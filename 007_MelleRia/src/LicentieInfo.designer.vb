<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicentieInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicentieInfo))
        Me.LogoBox = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Line4Label = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.HeadingLabel = New System.Windows.Forms.Label()
        Me.Line1Label = New System.Windows.Forms.Label()
        Me.Text0Label = New System.Windows.Forms.Label()
        Me.Text1Label = New System.Windows.Forms.Label()
        Me.Info0Label = New System.Windows.Forms.Label()
        Me.Info1Label = New System.Windows.Forms.Label()
        Me.ChangeLicenseButton = New System.Windows.Forms.Button()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.LogoBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.LogoBox.Location = New System.Drawing.Point(3, 3)
        Me.LogoBox.Name = "PictureBox1"
        Me.LogoBox.Size = New System.Drawing.Size(88, 236)
        Me.LogoBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoBox.TabIndex = 8
        Me.LogoBox.TabStop = False
        '
        'lblTitle
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(97, 9)
        Me.TitleLabel.Name = "lblTitle"
        Me.TitleLabel.Size = New System.Drawing.Size(412, 48)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "PROGRAM NAAM VERSIONNUMMER"
        '
        'Line4
        '
        Me.Line4Label.BackColor = System.Drawing.Color.Black
        Me.Line4Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Line4Label.Location = New System.Drawing.Point(6, 245)
        Me.Line4Label.Name = "Line4"
        Me.Line4Label.Size = New System.Drawing.Size(510, 1)
        Me.Line4Label.TabIndex = 66
        '
        'btnOK
        '
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.Location = New System.Drawing.Point(430, 249)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(70, 28)
        Me.OkButton.TabIndex = 7
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'lblHeads
        '
        Me.HeadingLabel.AutoSize = True
        Me.HeadingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeadingLabel.Location = New System.Drawing.Point(97, 47)
        Me.HeadingLabel.Name = "lblHeads"
        Me.HeadingLabel.Size = New System.Drawing.Size(141, 18)
        Me.HeadingLabel.TabIndex = 1
        Me.HeadingLabel.Text = "Licentie gegegevens :"
        '
        'Line1
        '
        Me.Line1Label.BackColor = System.Drawing.Color.Black
        Me.Line1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Line1Label.Location = New System.Drawing.Point(109, 57)
        Me.Line1Label.Name = "Line1"
        Me.Line1Label.Size = New System.Drawing.Size(400, 1)
        Me.Line1Label.TabIndex = 69
        '
        'lblTekst0
        '
        Me.Text0Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text0Label.Location = New System.Drawing.Point(97, 72)
        Me.Text0Label.Name = "lblTekst0"
        Me.Text0Label.Size = New System.Drawing.Size(135, 20)
        Me.Text0Label.TabIndex = 2
        Me.Text0Label.Text = "Gebruikersnaam :"
        '
        'lblTekst1
        '
        Me.Text1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1Label.Location = New System.Drawing.Point(97, 96)
        Me.Text1Label.Name = "lblTekst1"
        Me.Text1Label.Size = New System.Drawing.Size(135, 20)
        Me.Text1Label.TabIndex = 4
        Me.Text1Label.Text = "Licentie nummer :"
        '
        'lblInfo0
        '
        Me.Info0Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info0Label.Location = New System.Drawing.Point(238, 72)
        Me.Info0Label.Name = "lblInfo0"
        Me.Info0Label.Size = New System.Drawing.Size(278, 20)
        Me.Info0Label.TabIndex = 3
        Me.Info0Label.Text = "GebruikerNaam"
        '
        'lblInfo1
        '
        Me.Info1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info1Label.Location = New System.Drawing.Point(238, 96)
        Me.Info1Label.Name = "lblInfo1"
        Me.Info1Label.Size = New System.Drawing.Size(278, 126)
        Me.Info1Label.TabIndex = 5
        Me.Info1Label.Text = "unlimited / licentie informatie"
        '
        'btnLicentieAanpassen
        '
        Me.ChangeLicenseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangeLicenseButton.Location = New System.Drawing.Point(250, 249)
        Me.ChangeLicenseButton.Name = "btnLicentieAanpassen"
        Me.ChangeLicenseButton.Size = New System.Drawing.Size(167, 28)
        Me.ChangeLicenseButton.TabIndex = 6
        Me.ChangeLicenseButton.Text = "licentie aanpassen"
        Me.ChangeLicenseButton.UseVisualStyleBackColor = True
        '
        'LicentieInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(521, 278)
        Me.Controls.Add(Me.ChangeLicenseButton)
        Me.Controls.Add(Me.Info1Label)
        Me.Controls.Add(Me.Info0Label)
        Me.Controls.Add(Me.Text1Label)
        Me.Controls.Add(Me.Text0Label)
        Me.Controls.Add(Me.HeadingLabel)
        Me.Controls.Add(Me.Line1Label)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Line4Label)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.LogoBox)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicentieInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LicentieInfo"
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Line4Label As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents HeadingLabel As System.Windows.Forms.Label
    Friend WithEvents Line1Label As System.Windows.Forms.Label
    Friend WithEvents Text0Label As System.Windows.Forms.Label
    Friend WithEvents Text1Label As System.Windows.Forms.Label
    Friend WithEvents Info0Label As System.Windows.Forms.Label
    Friend WithEvents Info1Label As System.Windows.Forms.Label
    Friend WithEvents ChangeLicenseButton As System.Windows.Forms.Button
End Class

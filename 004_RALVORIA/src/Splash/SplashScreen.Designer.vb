Namespace Splash
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class SplashScreen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen))
        Me.ProgramVersionLabel = New System.Windows.Forms.Label()
        Me.ProductNameLabel = New System.Windows.Forms.Label()
        Me.ProductDescriptionLabel = New System.Windows.Forms.Label()
        Me.TopIconPicture = New System.Windows.Forms.PictureBox()
        Me.LogTextBox = New System.Windows.Forms.TextBox()
        Me.BottomLeftPicture = New System.Windows.Forms.PictureBox()
        Me.ProgressLabel = New System.Windows.Forms.Label()
        Me.ProductGroupLabel = New System.Windows.Forms.Label()
        CType(Me.TopIconPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomLeftPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgramVersionLabel
        '
        Me.ProgramVersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProgramVersionLabel.Font = New System.Drawing.Font(ConfigStrings.StringTable.GetString(43140), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramVersionLabel.ForeColor = System.Drawing.Color.Transparent
        Me.ProgramVersionLabel.Location = New System.Drawing.Point(22, 122)
        Me.ProgramVersionLabel.Name = ConfigStrings.StringTable.GetString(43158)
        Me.ProgramVersionLabel.Size = New System.Drawing.Size(100, 23)
        Me.ProgramVersionLabel.TabIndex = 19
        Me.ProgramVersionLabel.Text = ConfigStrings.StringTable.GetString(43196)
        Me.ProgramVersionLabel.Visible = False
        '
        'ProductNameLabel
        '
        Me.ProductNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProductNameLabel.Font = New System.Drawing.Font(ConfigStrings.StringTable.GetString(43214), 33.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductNameLabel.ForeColor = System.Drawing.Color.White
        Me.ProductNameLabel.Location = New System.Drawing.Point(16, 45)
        Me.ProductNameLabel.Name = ConfigStrings.StringTable.GetString(43232)
        Me.ProductNameLabel.Size = New System.Drawing.Size(648, 74)
        Me.ProductNameLabel.TabIndex = 20
        Me.ProductNameLabel.Text = ConfigStrings.StringTable.GetString(43264)
        Me.ProductNameLabel.Visible = False
        '
        'ProductDescriptionLabel
        '
        Me.ProductDescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProductDescriptionLabel.Font = New System.Drawing.Font(ConfigStrings.StringTable.GetString(43310), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductDescriptionLabel.ForeColor = System.Drawing.Color.White
        Me.ProductDescriptionLabel.Location = New System.Drawing.Point(22, 97)
        Me.ProductDescriptionLabel.Name = ConfigStrings.StringTable.GetString(43328)
        Me.ProductDescriptionLabel.Size = New System.Drawing.Size(619, 43)
        Me.ProductDescriptionLabel.TabIndex = 22
        Me.ProductDescriptionLabel.Text = ConfigStrings.StringTable.GetString(43374)
        Me.ProductDescriptionLabel.Visible = False
        '
        'TopIconPicture
        '
        Me.TopIconPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopIconPicture.Location = New System.Drawing.Point(170, 14)
        Me.TopIconPicture.Name = ConfigStrings.StringTable.GetString(43496)
        Me.TopIconPicture.Size = New System.Drawing.Size(80, 80)
        Me.TopIconPicture.TabIndex = 23
        Me.TopIconPicture.TabStop = False
        '
        'LogTextBox
        '
        Me.LogTextBox.Location = New System.Drawing.Point(10, 9)
        Me.LogTextBox.Multiline = True
        Me.LogTextBox.Name = ConfigStrings.StringTable.GetString(43520)
        Me.LogTextBox.Size = New System.Drawing.Size(14, 202)
        Me.LogTextBox.TabIndex = 24
        Me.LogTextBox.Visible = False
        '
        'BottomLeftPicture
        '
        Me.BottomLeftPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BottomLeftPicture.Location = New System.Drawing.Point(220, 139)
        Me.BottomLeftPicture.Name = ConfigStrings.StringTable.GetString(43540)
        Me.BottomLeftPicture.Size = New System.Drawing.Size(30, 31)
        Me.BottomLeftPicture.TabIndex = 25
        Me.BottomLeftPicture.TabStop = False
        '
        'ProgressLabel
        '
        Me.ProgressLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProgressLabel.ForeColor = System.Drawing.Color.White
        Me.ProgressLabel.Location = New System.Drawing.Point(7, 221)
        Me.ProgressLabel.Name = ConfigStrings.StringTable.GetString(43570)
        Me.ProgressLabel.Size = New System.Drawing.Size(243, 28)
        Me.ProgressLabel.TabIndex = 18
        Me.ProgressLabel.Text = ConfigStrings.StringTable.GetString(43604)
        Me.ProgressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ProgressLabel.Visible = False
        '
        'ProductGroupLabel
        '
        Me.ProductGroupLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProductGroupLabel.Font = New System.Drawing.Font(ConfigStrings.StringTable.GetString(43740), 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductGroupLabel.ForeColor = System.Drawing.Color.White
        Me.ProductGroupLabel.Location = New System.Drawing.Point(30, 14)
        Me.ProductGroupLabel.Name = ConfigStrings.StringTable.GetString(43758)
        Me.ProductGroupLabel.Size = New System.Drawing.Size(509, 43)
        Me.ProductGroupLabel.TabIndex = 21
        Me.ProductGroupLabel.Text = ConfigStrings.StringTable.GetString(43792)
        Me.ProductGroupLabel.Visible = False
        '
        'SplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject(ConfigStrings.StringTable.GetString(43810)), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(256, 256)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressLabel)
        Me.Controls.Add(Me.BottomLeftPicture)
        Me.Controls.Add(Me.LogTextBox)
        Me.Controls.Add(Me.ProgramVersionLabel)
        Me.Controls.Add(Me.ProductGroupLabel)
        Me.Controls.Add(Me.TopIconPicture)
        Me.Controls.Add(Me.ProductDescriptionLabel)
        Me.Controls.Add(Me.ProductNameLabel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ConfigStrings.StringTable.GetString(43856)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Lime
        CType(Me.TopIconPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomLeftPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgramVersionLabel As System.Windows.Forms.Label
    Friend WithEvents ProductNameLabel As System.Windows.Forms.Label
    Friend WithEvents ProductDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents TopIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents LogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BottomLeftPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Friend WithEvents ProductGroupLabel As System.Windows.Forms.Label
End Class
End Namespace

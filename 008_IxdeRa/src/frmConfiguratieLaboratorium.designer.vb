<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfiguratieLaboratorium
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
        Me.AanbodbestandTextBox = New System.Windows.Forms.TextBox()
        Me.AanbodbestandButton = New System.Windows.Forms.Button()
        Me.AanbodbestandLabel = New System.Windows.Forms.Label()
        Me.KlantcodeTextBox = New System.Windows.Forms.TextBox()
        Me.KlantcodeLabel = New System.Windows.Forms.Label()
        Me.NaamLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.SeparatorLabel = New System.Windows.Forms.Label()
        Me.QuitButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.NaamTextBox = New System.Windows.Forms.TextBox()
        Me.TechniqueLabel = New System.Windows.Forms.Label()
        Me.FtpPathTextBox = New System.Windows.Forms.TextBox()
        Me.FtpServerLabel = New System.Windows.Forms.Label()
        Me.FtpUserTextBox = New System.Windows.Forms.TextBox()
        Me.FtpUserLabel = New System.Windows.Forms.Label()
        Me.FtpPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.FtpPasswordLabel = New System.Windows.Forms.Label()
        Me.TechniquePanel = New System.Windows.Forms.Panel()
        Me.SftpTechniqueRadio = New System.Windows.Forms.RadioButton()
        Me.FtpTechniqueRadio = New System.Windows.Forms.RadioButton()
        Me.MapTechniqueRadio = New System.Windows.Forms.RadioButton()
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.FileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TestFtpButton = New System.Windows.Forms.Button()
        Me.AanbodbestandDateTimeTextBox = New System.Windows.Forms.TextBox()
        Me.UrgentieLabel = New System.Windows.Forms.Label()
        Me.AnalyseLabel = New System.Windows.Forms.Label()
        Me.UrgentieComboBox = New System.Windows.Forms.ComboBox()
        Me.AnalyseComboBox = New System.Windows.Forms.ComboBox()
        Me.AdresTextBox = New System.Windows.Forms.TextBox()
        Me.AdresLabel = New System.Windows.Forms.Label()
        Me.PostcodeTextBox = New System.Windows.Forms.TextBox()
        Me.PostcodeLabel = New System.Windows.Forms.Label()
        Me.PlaatsnaamTextBox = New System.Windows.Forms.TextBox()
        Me.NaamRapportTextBox = New System.Windows.Forms.TextBox()
        Me.NaamRapportLabel = New System.Windows.Forms.Label()
        Me.DefaultLaboLabel = New System.Windows.Forms.Label()
        Me.NawReportCheckBox = New System.Windows.Forms.CheckBox()
        Me.VestigingIdLabel = New System.Windows.Forms.Label()
        Me.VestigingIdTextBox = New System.Windows.Forms.TextBox()
        Me.KvkNumberTextBox = New System.Windows.Forms.TextBox()
        Me.KvkNumberLabel = New System.Windows.Forms.Label()
        Me.FtpFingerprintTextBox = New System.Windows.Forms.TextBox()
        Me.FingerprintLabel = New System.Windows.Forms.Label()
        Me.AddUserToPathCheckBox = New System.Windows.Forms.CheckBox()
        Me.TechniquePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AanbodbestandTextBox
        '
        Me.AanbodbestandTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AanbodbestandTextBox.Location = New System.Drawing.Point(222, 318)
        Me.AanbodbestandTextBox.Name = "txtAanbodbestand"
        Me.AanbodbestandTextBox.Size = New System.Drawing.Size(384, 26)
        Me.AanbodbestandTextBox.TabIndex = 20
        '
        'AanbodbestandButton
        '
        Me.AanbodbestandButton.Location = New System.Drawing.Point(607, 315)
        Me.AanbodbestandButton.Name = "btnAanbodbestand"
        Me.AanbodbestandButton.Size = New System.Drawing.Size(30, 30)
        Me.AanbodbestandButton.TabIndex = 21
        Me.AanbodbestandButton.Text = "---"
        Me.AanbodbestandButton.UseVisualStyleBackColor = True
        '
        'AanbodbestandLabel
        '
        Me.AanbodbestandLabel.BackColor = System.Drawing.Color.Transparent
        Me.AanbodbestandLabel.Location = New System.Drawing.Point(0, 320)
        Me.AanbodbestandLabel.Name = "Label34"
        Me.AanbodbestandLabel.Size = New System.Drawing.Size(217, 35)
        Me.AanbodbestandLabel.TabIndex = 19
        Me.AanbodbestandLabel.Text = "Aanbodbestand"
        Me.AanbodbestandLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'KlantcodeTextBox
        '
        Me.KlantcodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KlantcodeTextBox.Location = New System.Drawing.Point(222, 283)
        Me.KlantcodeTextBox.MaxLength = 50
        Me.KlantcodeTextBox.Name = "txtKlantcode"
        Me.KlantcodeTextBox.Size = New System.Drawing.Size(414, 26)
        Me.KlantcodeTextBox.TabIndex = 17
        '
        'KlantcodeLabel
        '
        Me.KlantcodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.KlantcodeLabel.Location = New System.Drawing.Point(0, 285)
        Me.KlantcodeLabel.Name = "Label28"
        Me.KlantcodeLabel.Size = New System.Drawing.Size(217, 44)
        Me.KlantcodeLabel.TabIndex = 17
        Me.KlantcodeLabel.Text = "Klantnummer"
        Me.KlantcodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NaamLabel
        '
        Me.NaamLabel.BackColor = System.Drawing.Color.Transparent
        Me.NaamLabel.Location = New System.Drawing.Point(0, 40)
        Me.NaamLabel.Name = "Label3"
        Me.NaamLabel.Size = New System.Drawing.Size(217, 44)
        Me.NaamLabel.TabIndex = 1
        Me.NaamLabel.Text = "Laboratoriumnaam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "verzendend:"
        Me.NaamLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(7, 10)
        Me.HeaderLabel.Name = "lblLaboratoriumHead1"
        Me.HeaderLabel.Size = New System.Drawing.Size(337, 18)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = "Configuratie laboratorium"
        '
        'SeparatorLabel
        '
        Me.SeparatorLabel.BackColor = System.Drawing.Color.Black
        Me.SeparatorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeparatorLabel.Location = New System.Drawing.Point(19, 19)
        Me.SeparatorLabel.Name = "Label17"
        Me.SeparatorLabel.Size = New System.Drawing.Size(620, 1)
        Me.SeparatorLabel.TabIndex = 71
        '
        'QuitButton
        '
        Me.QuitButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuitButton.Location = New System.Drawing.Point(499, 687)
        Me.QuitButton.Name = "btnQuit"
        Me.QuitButton.Size = New System.Drawing.Size(115, 36)
        Me.QuitButton.TabIndex = 54
        Me.QuitButton.Text = "SLUITEN"
        Me.QuitButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.Location = New System.Drawing.Point(378, 687)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(115, 35)
        Me.OkButton.TabIndex = 53
        Me.OkButton.Text = "OPSLAAN"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'NaamTextBox
        '
        Me.NaamTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NaamTextBox.Location = New System.Drawing.Point(222, 38)
        Me.NaamTextBox.MaxLength = 50
        Me.NaamTextBox.Name = "txtNaam"
        Me.NaamTextBox.Size = New System.Drawing.Size(414, 26)
        Me.NaamTextBox.TabIndex = 1
        '
        'TechniqueLabel
        '
        Me.TechniqueLabel.BackColor = System.Drawing.Color.Transparent
        Me.TechniqueLabel.Location = New System.Drawing.Point(0, 425)
        Me.TechniqueLabel.Name = "Label1"
        Me.TechniqueLabel.Size = New System.Drawing.Size(217, 27)
        Me.TechniqueLabel.TabIndex = 29
        Me.TechniqueLabel.Text = "Wijze van verzending:"
        Me.TechniqueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FtpPathTextBox
        '
        Me.FtpPathTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FtpPathTextBox.Location = New System.Drawing.Point(222, 461)
        Me.FtpPathTextBox.MaxLength = 255
        Me.FtpPathTextBox.Name = "txtFTPPath"
        Me.FtpPathTextBox.Size = New System.Drawing.Size(414, 26)
        Me.FtpPathTextBox.TabIndex = 43
        '
        'FtpServerLabel
        '
        Me.FtpServerLabel.BackColor = System.Drawing.Color.Transparent
        Me.FtpServerLabel.Location = New System.Drawing.Point(0, 463)
        Me.FtpServerLabel.Name = "lblFTPServer"
        Me.FtpServerLabel.Size = New System.Drawing.Size(217, 44)
        Me.FtpServerLabel.TabIndex = 42
        Me.FtpServerLabel.Text = "FTP server:"
        Me.FtpServerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FtpUserTextBox
        '
        Me.FtpUserTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FtpUserTextBox.Location = New System.Drawing.Point(222, 496)
        Me.FtpUserTextBox.MaxLength = 100
        Me.FtpUserTextBox.Name = "txtFTPUser"
        Me.FtpUserTextBox.Size = New System.Drawing.Size(414, 26)
        Me.FtpUserTextBox.TabIndex = 46
        '
        'FtpUserLabel
        '
        Me.FtpUserLabel.BackColor = System.Drawing.Color.Transparent
        Me.FtpUserLabel.Location = New System.Drawing.Point(0, 498)
        Me.FtpUserLabel.Name = "lblFTPUser"
        Me.FtpUserLabel.Size = New System.Drawing.Size(217, 44)
        Me.FtpUserLabel.TabIndex = 45
        Me.FtpUserLabel.Text = "Gebruiker:"
        Me.FtpUserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FtpPasswordTextBox
        '
        Me.FtpPasswordTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FtpPasswordTextBox.Location = New System.Drawing.Point(222, 531)
        Me.FtpPasswordTextBox.MaxLength = 100
        Me.FtpPasswordTextBox.Name = "txtFTPPassword"
        Me.FtpPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.FtpPasswordTextBox.Size = New System.Drawing.Size(414, 26)
        Me.FtpPasswordTextBox.TabIndex = 49
        '
        'FtpPasswordLabel
        '
        Me.FtpPasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.FtpPasswordLabel.Location = New System.Drawing.Point(0, 533)
        Me.FtpPasswordLabel.Name = "lblFTPPassword"
        Me.FtpPasswordLabel.Size = New System.Drawing.Size(217, 44)
        Me.FtpPasswordLabel.TabIndex = 48
        Me.FtpPasswordLabel.Text = "Wachtwoord:"
        Me.FtpPasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TechniquePanel
        '
        Me.TechniquePanel.Controls.Add(Me.SftpTechniqueRadio)
        Me.TechniquePanel.Controls.Add(Me.FtpTechniqueRadio)
        Me.TechniquePanel.Controls.Add(Me.MapTechniqueRadio)
        Me.TechniquePanel.Location = New System.Drawing.Point(222, 423)
        Me.TechniquePanel.Name = "Panel1"
        Me.TechniquePanel.Size = New System.Drawing.Size(409, 31)
        Me.TechniquePanel.TabIndex = 30
        '
        'SftpTechniqueRadio
        '
        Me.SftpTechniqueRadio.AutoSize = False
        Me.SftpTechniqueRadio.Location = New System.Drawing.Point(71, 0)
        Me.SftpTechniqueRadio.Name = "chkTechniekSFTP"
        Me.SftpTechniqueRadio.Size = New System.Drawing.Size(67, 24)
        Me.SftpTechniqueRadio.TabIndex = 32
        Me.SftpTechniqueRadio.TabStop = True
        Me.SftpTechniqueRadio.Text = "SFTP - Secure socket layer ssh-2"
        Me.SftpTechniqueRadio.UseVisualStyleBackColor = True
        '
        'FtpTechniqueRadio
        '
        Me.FtpTechniqueRadio.AutoSize = True
        Me.FtpTechniqueRadio.Location = New System.Drawing.Point(0, 0)
        Me.FtpTechniqueRadio.Name = "chkTechniekFTP"
        Me.FtpTechniqueRadio.Size = New System.Drawing.Size(56, 24)
        Me.FtpTechniqueRadio.TabIndex = 31
        Me.FtpTechniqueRadio.TabStop = True
        Me.FtpTechniqueRadio.Text = "FTP"
        Me.FtpTechniqueRadio.UseVisualStyleBackColor = True
        '
        'MapTechniqueRadio
        '
        Me.MapTechniqueRadio.AutoSize = True
        Me.MapTechniqueRadio.Location = New System.Drawing.Point(158, 0)
        Me.MapTechniqueRadio.Name = "chkTechniekMap"
        Me.MapTechniqueRadio.Size = New System.Drawing.Size(247, 24)
        Me.MapTechniqueRadio.TabIndex = 33
        Me.MapTechniqueRadio.TabStop = True
        Me.MapTechniqueRadio.Text = "Map"
        Me.MapTechniqueRadio.UseVisualStyleBackColor = True
        '
        'FileDialog
        '
        Me.FileDialog.FileName = "OpenFileDialog1"
        '
        'TestFtpButton
        '
        Me.TestFtpButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestFtpButton.Location = New System.Drawing.Point(253, 644)
        Me.TestFtpButton.Name = "btnTestFTPEnHaalAanbodOp"
        Me.TestFtpButton.Size = New System.Drawing.Size(305, 29)
        Me.TestFtpButton.TabIndex = 52
        Me.TestFtpButton.Text = "Haal het aanbodbestand op"
        Me.TestFtpButton.UseVisualStyleBackColor = True
        '
        'AanbodbestandDateTimeTextBox
        '
        Me.AanbodbestandDateTimeTextBox.Location = New System.Drawing.Point(22, 472)
        Me.AanbodbestandDateTimeTextBox.Name = "txtAanbodbestandDateTime"
        Me.AanbodbestandDateTimeTextBox.Size = New System.Drawing.Size(180, 26)
        Me.AanbodbestandDateTimeTextBox.TabIndex = 74
        Me.AanbodbestandDateTimeTextBox.Visible = False
        '
        'UrgentieLabel
        '
        Me.UrgentieLabel.BackColor = System.Drawing.Color.Transparent
        Me.UrgentieLabel.Location = New System.Drawing.Point(0, 355)
        Me.UrgentieLabel.Name = "Label8"
        Me.UrgentieLabel.Size = New System.Drawing.Size(217, 26)
        Me.UrgentieLabel.TabIndex = 23
        Me.UrgentieLabel.Text = "Standaard urgentie"
        Me.UrgentieLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AnalyseLabel
        '
        Me.AnalyseLabel.BackColor = System.Drawing.Color.Transparent
        Me.AnalyseLabel.Location = New System.Drawing.Point(0, 390)
        Me.AnalyseLabel.Name = "Label9"
        Me.AnalyseLabel.Size = New System.Drawing.Size(217, 26)
        Me.AnalyseLabel.TabIndex = 26
        Me.AnalyseLabel.Text = "Standaard analyse"
        Me.AnalyseLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UrgentieComboBox
        '
        Me.UrgentieComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UrgentieComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UrgentieComboBox.FormattingEnabled = True
        Me.UrgentieComboBox.Location = New System.Drawing.Point(222, 353)
        Me.UrgentieComboBox.Name = "cmbUrgentieDefault"
        Me.UrgentieComboBox.Size = New System.Drawing.Size(414, 28)
        Me.UrgentieComboBox.TabIndex = 24
        '
        'AnalyseComboBox
        '
        Me.AnalyseComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AnalyseComboBox.FormattingEnabled = True
        Me.AnalyseComboBox.Location = New System.Drawing.Point(222, 388)
        Me.AnalyseComboBox.Name = "cmbAnalyseStandaard"
        Me.AnalyseComboBox.Size = New System.Drawing.Size(414, 28)
        Me.AnalyseComboBox.TabIndex = 27
        '
        'AdresTextBox
        '
        Me.AdresTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdresTextBox.Location = New System.Drawing.Point(222, 143)
        Me.AdresTextBox.MaxLength = 50
        Me.AdresTextBox.Name = "txtAdres"
        Me.AdresTextBox.Size = New System.Drawing.Size(414, 26)
        Me.AdresTextBox.TabIndex = 10
        '
        'AdresLabel
        '
        Me.AdresLabel.BackColor = System.Drawing.Color.Transparent
        Me.AdresLabel.Location = New System.Drawing.Point(0, 145)
        Me.AdresLabel.Name = "Label10"
        Me.AdresLabel.Size = New System.Drawing.Size(217, 44)
        Me.AdresLabel.TabIndex = 9
        Me.AdresLabel.Text = "Adres:"
        Me.AdresLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PostcodeTextBox
        '
        Me.PostcodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PostcodeTextBox.Location = New System.Drawing.Point(222, 178)
        Me.PostcodeTextBox.MaxLength = 7
        Me.PostcodeTextBox.Name = "txtPostcode"
        Me.PostcodeTextBox.Size = New System.Drawing.Size(82, 26)
        Me.PostcodeTextBox.TabIndex = 13
        '
        'PostcodeLabel
        '
        Me.PostcodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.PostcodeLabel.Location = New System.Drawing.Point(0, 180)
        Me.PostcodeLabel.Name = "Label11"
        Me.PostcodeLabel.Size = New System.Drawing.Size(217, 44)
        Me.PostcodeLabel.TabIndex = 12
        Me.PostcodeLabel.Text = "Postcode:"
        Me.PostcodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PlaatsnaamTextBox
        '
        Me.PlaatsnaamTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlaatsnaamTextBox.Location = New System.Drawing.Point(309, 178)
        Me.PlaatsnaamTextBox.MaxLength = 30
        Me.PlaatsnaamTextBox.Name = "txtPlaatsnaam"
        Me.PlaatsnaamTextBox.Size = New System.Drawing.Size(326, 26)
        Me.PlaatsnaamTextBox.TabIndex = 14
        '
        'NaamRapportTextBox
        '
        Me.NaamRapportTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NaamRapportTextBox.Location = New System.Drawing.Point(222, 108)
        Me.NaamRapportTextBox.MaxLength = 50
        Me.NaamRapportTextBox.Name = "txtNaamRapport"
        Me.NaamRapportTextBox.Size = New System.Drawing.Size(414, 26)
        Me.NaamRapportTextBox.TabIndex = 7
        '
        'NaamRapportLabel
        '
        Me.NaamRapportLabel.BackColor = System.Drawing.Color.Transparent
        Me.NaamRapportLabel.Location = New System.Drawing.Point(6, 110)
        Me.NaamRapportLabel.Name = "Label12"
        Me.NaamRapportLabel.Size = New System.Drawing.Size(217, 44)
        Me.NaamRapportLabel.TabIndex = 6
        Me.NaamRapportLabel.Text = "Naam rapport:"
        Me.NaamRapportLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DefaultLaboLabel
        '
        Me.DefaultLaboLabel.BackColor = System.Drawing.Color.Transparent
        Me.DefaultLaboLabel.Location = New System.Drawing.Point(0, 75)
        Me.DefaultLaboLabel.Name = "Label13"
        Me.DefaultLaboLabel.Size = New System.Drawing.Size(217, 44)
        Me.DefaultLaboLabel.TabIndex = 3
        Me.DefaultLaboLabel.Text = "Naam op rapport"
        Me.DefaultLaboLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NawReportCheckBox
        '
        Me.NawReportCheckBox.AutoSize = True
        Me.NawReportCheckBox.Location = New System.Drawing.Point(222, 73)
        Me.NawReportCheckBox.Name = "chkGebruikNAWAlsStandaardrapportage"
        Me.NawReportCheckBox.Size = New System.Drawing.Size(298, 24)
        Me.NawReportCheckBox.TabIndex = 4
        Me.NawReportCheckBox.Text = "gebruik naam en adres standaardrapportage"
        Me.NawReportCheckBox.UseVisualStyleBackColor = True
        '
        'VestigingIdLabel
        '
        Me.VestigingIdLabel.BackColor = System.Drawing.Color.Transparent
        Me.VestigingIdLabel.Location = New System.Drawing.Point(0, 250)
        Me.VestigingIdLabel.Name = "lblVestigingsID"
        Me.VestigingIdLabel.Size = New System.Drawing.Size(217, 44)
        Me.VestigingIdLabel.TabIndex = 16
        Me.VestigingIdLabel.Text = "Vestigings id:"
        Me.VestigingIdLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VestigingIdTextBox
        '
        Me.VestigingIdTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VestigingIdTextBox.Location = New System.Drawing.Point(222, 248)
        Me.VestigingIdTextBox.MaxLength = 50
        Me.VestigingIdTextBox.Name = "txtVestigingsID"
        Me.VestigingIdTextBox.Size = New System.Drawing.Size(413, 26)
        Me.VestigingIdTextBox.TabIndex = 16
        '
        'KvkNumberTextBox
        '
        Me.KvkNumberTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KvkNumberTextBox.Location = New System.Drawing.Point(222, 213)
        Me.KvkNumberTextBox.MaxLength = 50
        Me.KvkNumberTextBox.Name = "txtKVKNummer"
        Me.KvkNumberTextBox.Size = New System.Drawing.Size(413, 26)
        Me.KvkNumberTextBox.TabIndex = 15
        '
        'KvkNumberLabel
        '
        Me.KvkNumberLabel.BackColor = System.Drawing.Color.Transparent
        Me.KvkNumberLabel.Location = New System.Drawing.Point(0, 215)
        Me.KvkNumberLabel.Name = "lblKVKNummer"
        Me.KvkNumberLabel.Size = New System.Drawing.Size(217, 24)
        Me.KvkNumberLabel.TabIndex = 15
        Me.KvkNumberLabel.Text = "KVK Nummer:"
        Me.KvkNumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FtpFingerprintTextBox
        '
        Me.FtpFingerprintTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FtpFingerprintTextBox.Location = New System.Drawing.Point(224, 566)
        Me.FtpFingerprintTextBox.MaxLength = 100
        Me.FtpFingerprintTextBox.Name = "txtFTPFingerprint"
        Me.FtpFingerprintTextBox.Size = New System.Drawing.Size(414, 26)
        Me.FtpFingerprintTextBox.TabIndex = 51
        '
        'FingerprintLabel
        '
        Me.FingerprintLabel.BackColor = System.Drawing.Color.Transparent
        Me.FingerprintLabel.Location = New System.Drawing.Point(0, 568)
        Me.FingerprintLabel.Name = "lblSFTPFingerprint"
        Me.FingerprintLabel.Size = New System.Drawing.Size(217, 44)
        Me.FingerprintLabel.TabIndex = 50
        Me.FingerprintLabel.Text = "Fingerprint:"
        Me.FingerprintLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddUserToPathCheckBox
        '
        Me.AddUserToPathCheckBox.Location = New System.Drawing.Point(223, 601)
        Me.AddUserToPathCheckBox.Name = "chkFTPAddUserToPath"
        Me.AddUserToPathCheckBox.Size = New System.Drawing.Size(413, 37)
        Me.AddUserToPathCheckBox.TabIndex = 52
        Me.AddUserToPathCheckBox.Text = "Naam van gebruiker toevoegen aan het pad"
        Me.AddUserToPathCheckBox.UseVisualStyleBackColor = True
        '
        'frmConfiguratieLaboratorium
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(664, 485)
        Me.ControlBox = False
        Me.Controls.Add(Me.AddUserToPathCheckBox)
        Me.Controls.Add(Me.FtpFingerprintTextBox)
        Me.Controls.Add(Me.FingerprintLabel)
        Me.Controls.Add(Me.VestigingIdTextBox)
        Me.Controls.Add(Me.KvkNumberTextBox)
        Me.Controls.Add(Me.KvkNumberLabel)
        Me.Controls.Add(Me.NawReportCheckBox)
        Me.Controls.Add(Me.NaamRapportTextBox)
        Me.Controls.Add(Me.PlaatsnaamTextBox)
        Me.Controls.Add(Me.PostcodeTextBox)
        Me.Controls.Add(Me.AdresTextBox)
        Me.Controls.Add(Me.TechniqueLabel)
        Me.Controls.Add(Me.AnalyseComboBox)
        Me.Controls.Add(Me.UrgentieComboBox)
        Me.Controls.Add(Me.AnalyseLabel)
        Me.Controls.Add(Me.UrgentieLabel)
        Me.Controls.Add(Me.AanbodbestandDateTimeTextBox)
        Me.Controls.Add(Me.TestFtpButton)
        Me.Controls.Add(Me.TechniquePanel)
        Me.Controls.Add(Me.FtpPasswordTextBox)
        Me.Controls.Add(Me.FtpPasswordLabel)
        Me.Controls.Add(Me.FtpUserTextBox)
        Me.Controls.Add(Me.FtpUserLabel)
        Me.Controls.Add(Me.FtpPathTextBox)
        Me.Controls.Add(Me.FtpServerLabel)
        Me.Controls.Add(Me.NaamTextBox)
        Me.Controls.Add(Me.QuitButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.AanbodbestandTextBox)
        Me.Controls.Add(Me.AanbodbestandButton)
        Me.Controls.Add(Me.AanbodbestandLabel)
        Me.Controls.Add(Me.KlantcodeTextBox)
        Me.Controls.Add(Me.KlantcodeLabel)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.SeparatorLabel)
        Me.Controls.Add(Me.PostcodeLabel)
        Me.Controls.Add(Me.AdresLabel)
        Me.Controls.Add(Me.NaamRapportLabel)
        Me.Controls.Add(Me.DefaultLaboLabel)
        Me.Controls.Add(Me.NaamLabel)
        Me.Controls.Add(Me.VestigingIdLabel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmConfiguratieLaboratorium"
        Me.Text = "Bewerk laboratorium"
        Me.TechniquePanel.ResumeLayout(False)
        Me.TechniquePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AanbodbestandTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AanbodbestandButton As System.Windows.Forms.Button
    Friend WithEvents AanbodbestandLabel As System.Windows.Forms.Label
    Friend WithEvents KlantcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents KlantcodeLabel As System.Windows.Forms.Label
    Friend WithEvents NaamLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents SeparatorLabel As System.Windows.Forms.Label
    Friend WithEvents QuitButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents NaamTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TechniqueLabel As System.Windows.Forms.Label
    Friend WithEvents FtpPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FtpServerLabel As System.Windows.Forms.Label
    Friend WithEvents FtpUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FtpUserLabel As System.Windows.Forms.Label
    Friend WithEvents FtpPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FtpPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TechniquePanel As System.Windows.Forms.Panel
    Friend WithEvents FtpTechniqueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MapTechniqueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TestFtpButton As System.Windows.Forms.Button
    Friend WithEvents AanbodbestandDateTimeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UrgentieLabel As System.Windows.Forms.Label
    Friend WithEvents AnalyseLabel As System.Windows.Forms.Label
    Friend WithEvents UrgentieComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AnalyseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AdresTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AdresLabel As System.Windows.Forms.Label
    Friend WithEvents PostcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PostcodeLabel As System.Windows.Forms.Label
    Friend WithEvents PlaatsnaamTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NaamRapportTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NaamRapportLabel As System.Windows.Forms.Label
    Friend WithEvents DefaultLaboLabel As System.Windows.Forms.Label
    Friend WithEvents NawReportCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VestigingIdLabel As System.Windows.Forms.Label
    Friend WithEvents VestigingIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents KvkNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents KvkNumberLabel As System.Windows.Forms.Label
    Friend WithEvents SftpTechniqueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FtpFingerprintTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FingerprintLabel As System.Windows.Forms.Label
    Friend WithEvents AddUserToPathCheckBox As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LAVSExportConfiguratie
    Inherits System.Windows.Forms.Form
#Region "form definitie"
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents FocusTimer As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtKopDatabaseAccess As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optMonsterinvoerMethodeScherm As System.Windows.Forms.RadioButton
    Friend WithEvents optMonsterinvoerMethodeGrid As System.Windows.Forms.RadioButton
#End Region
    Friend WithEvents tabpageGebruiker As System.Windows.Forms.TabPage
    Friend WithEvents lblGebruiker As System.Windows.Forms.Label
    Friend WithEvents lblKenmerken As System.Windows.Forms.Label
    Friend WithEvents Line1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAlgemeen1 As System.Windows.Forms.TabPage
    Friend WithEvents txtOrgtxtNaamOrganisatie As System.Windows.Forms.TextBox
    Friend WithEvents lblNaamOrganisatie As System.Windows.Forms.Label
    Friend WithEvents txtLAVSVestigingsID As System.Windows.Forms.TextBox
    Friend WithEvents txtKVKNummer As System.Windows.Forms.TextBox
    Friend WithEvents lblVestigingsID As System.Windows.Forms.Label
    Friend WithEvents lblKVKNummer As System.Windows.Forms.Label
    Friend WithEvents lblCertificateStore As System.Windows.Forms.Label
    Friend WithEvents lblLocatieCertificaat As System.Windows.Forms.Label
    Friend WithEvents lblCertificaatgegevens As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblBedrijfsgegevens As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbCertificateStore As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents cmbFindTypeSubject As System.Windows.Forms.ComboBox
    Friend WithEvents lblFindTypeSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents cmbLocatieCertificaat As System.Windows.Forms.ComboBox
    Friend WithEvents txtMeldingContactpersoon As System.Windows.Forms.TextBox
    Friend WithEvents lblMeldingContactpersoon As System.Windows.Forms.Label
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtGebruiker As System.Windows.Forms.TextBox
    Friend WithEvents btnLAVSCommunicatieStatus As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.FocusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optMonsterinvoerMethodeScherm = New System.Windows.Forms.RadioButton()
        Me.optMonsterinvoerMethodeGrid = New System.Windows.Forms.RadioButton()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtKopDatabaseAccess = New System.Windows.Forms.TextBox()
        Me.tabpageGebruiker = New System.Windows.Forms.TabPage()
        Me.txtMeldingContactpersoon = New System.Windows.Forms.TextBox()
        Me.lblMeldingContactpersoon = New System.Windows.Forms.Label()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtGebruiker = New System.Windows.Forms.TextBox()
        Me.lblGebruiker = New System.Windows.Forms.Label()
        Me.lblKenmerken = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabAlgemeen1 = New System.Windows.Forms.TabPage()
        Me.btnLAVSCommunicatieStatus = New System.Windows.Forms.Button()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.cmbLocatieCertificaat = New System.Windows.Forms.ComboBox()
        Me.cmbCertificateStore = New System.Windows.Forms.ComboBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.cmbFindTypeSubject = New System.Windows.Forms.ComboBox()
        Me.lblFindTypeSubject = New System.Windows.Forms.Label()
        Me.txtOrgtxtNaamOrganisatie = New System.Windows.Forms.TextBox()
        Me.lblNaamOrganisatie = New System.Windows.Forms.Label()
        Me.txtLAVSVestigingsID = New System.Windows.Forms.TextBox()
        Me.txtKVKNummer = New System.Windows.Forms.TextBox()
        Me.lblVestigingsID = New System.Windows.Forms.Label()
        Me.lblKVKNummer = New System.Windows.Forms.Label()
        Me.lblCertificateStore = New System.Windows.Forms.Label()
        Me.lblLocatieCertificaat = New System.Windows.Forms.Label()
        Me.lblCertificaatgegevens = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblBedrijfsgegevens = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpageGebruiker.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabAlgemeen1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(511, 441)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 36)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = ""
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(390, 441)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(115, 35)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = ""
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FocusTimer
        '
        Me.FocusTimer.Interval = 250
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optMonsterinvoerMethodeScherm)
        Me.Panel2.Controls.Add(Me.optMonsterinvoerMethodeGrid)
        Me.Panel2.Location = New System.Drawing.Point(829, 476)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(458, 30)
        Me.Panel2.TabIndex = 55
        Me.Panel2.Visible = False
        '
        'optMonsterinvoerMethodeScherm
        '
        Me.optMonsterinvoerMethodeScherm.AutoSize = True
        Me.optMonsterinvoerMethodeScherm.Location = New System.Drawing.Point(0, 0)
        Me.optMonsterinvoerMethodeScherm.Name = "optMonsterinvoerMethodeScherm"
        Me.optMonsterinvoerMethodeScherm.Size = New System.Drawing.Size(189, 17)
        Me.optMonsterinvoerMethodeScherm.TabIndex = 56
        Me.optMonsterinvoerMethodeScherm.TabStop = True
        Me.optMonsterinvoerMethodeScherm.Text = ""
        Me.optMonsterinvoerMethodeScherm.UseVisualStyleBackColor = True
        '
        'optMonsterinvoerMethodeGrid
        '
        Me.optMonsterinvoerMethodeGrid.AutoSize = True
        Me.optMonsterinvoerMethodeGrid.Location = New System.Drawing.Point(276, 0)
        Me.optMonsterinvoerMethodeGrid.Name = "optMonsterinvoerMethodeGrid"
        Me.optMonsterinvoerMethodeGrid.Size = New System.Drawing.Size(84, 17)
        Me.optMonsterinvoerMethodeGrid.TabIndex = 57
        Me.optMonsterinvoerMethodeGrid.TabStop = True
        Me.optMonsterinvoerMethodeGrid.Text = ""
        Me.optMonsterinvoerMethodeGrid.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(402, 310)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(131, 17)
        Me.CheckBox1.TabIndex = 83
        Me.CheckBox1.Text = ""
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(173, 329)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(228, 17)
        Me.CheckBox2.TabIndex = 81
        Me.CheckBox2.Text = ""
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(402, 329)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(224, 17)
        Me.CheckBox3.TabIndex = 82
        Me.CheckBox3.Text = ""
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(173, 310)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox4.TabIndex = 79
        Me.CheckBox4.Text = ""
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(7, 294)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(65, 13)
        Me.Label72.TabIndex = 77
        Me.Label72.Text = ""
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Black
        Me.Label74.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(20, 303)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(600, 1)
        Me.Label74.TabIndex = 80
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Location = New System.Drawing.Point(8, 311)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(157, 18)
        Me.Label75.TabIndex = 78
        Me.Label75.Text = ""
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Location = New System.Drawing.Point(170, 136)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(444, 18)
        Me.Label76.TabIndex = 63
        Me.Label76.Text = ""
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Location = New System.Drawing.Point(170, 118)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(444, 18)
        Me.Label77.TabIndex = 62
        Me.Label77.Text = ""
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(173, 268)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(169, 17)
        Me.CheckBox5.TabIndex = 73
        Me.CheckBox5.Text = ""
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(7, 250)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(50, 13)
        Me.Label78.TabIndex = 71
        Me.Label78.Text = ""
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Black
        Me.Label79.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(19, 259)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(600, 1)
        Me.Label79.TabIndex = 76
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(6, 155)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(153, 13)
        Me.Label80.TabIndex = 62
        Me.Label80.Text = ""
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Black
        Me.Label81.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(18, 162)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(600, 1)
        Me.Label81.TabIndex = 74
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.Transparent
        Me.Label82.Location = New System.Drawing.Point(7, 269)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(157, 18)
        Me.Label82.TabIndex = 72
        Me.Label82.Text = ""
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(174, 227)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(237, 17)
        Me.CheckBox6.TabIndex = 70
        Me.CheckBox6.Text = ""
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(303, 200)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown1.TabIndex = 68
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Location = New System.Drawing.Point(353, 202)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(157, 18)
        Me.Label83.TabIndex = 69
        Me.Label83.Text = ""
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Location = New System.Drawing.Point(170, 202)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(136, 18)
        Me.Label84.TabIndex = 67
        Me.Label84.Text = ""
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(303, 175)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown2.TabIndex = 65
        '
        'Label85
        '
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Location = New System.Drawing.Point(353, 177)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(157, 18)
        Me.Label85.TabIndex = 66
        Me.Label85.Text = ""
        '
        'Label86
        '
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Location = New System.Drawing.Point(170, 177)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(136, 18)
        Me.Label86.TabIndex = 64
        Me.Label86.Text = ""
        '
        'Label87
        '
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Location = New System.Drawing.Point(7, 177)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(157, 18)
        Me.Label87.TabIndex = 63
        Me.Label87.Text = ""
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Location = New System.Drawing.Point(170, 100)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(444, 18)
        Me.Label88.TabIndex = 61
        Me.Label88.Text = ""
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Location = New System.Drawing.Point(170, 82)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(444, 18)
        Me.Label89.TabIndex = 60
        Me.Label89.Text = ""
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Location = New System.Drawing.Point(170, 64)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(444, 18)
        Me.Label90.TabIndex = 59
        Me.Label90.Text = ""
        '
        'Label91
        '
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Location = New System.Drawing.Point(170, 46)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(444, 18)
        Me.Label91.TabIndex = 58
        Me.Label91.Text = ""
        '
        'Label92
        '
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Location = New System.Drawing.Point(170, 28)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(444, 18)
        Me.Label92.TabIndex = 57
        Me.Label92.Text = ""
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Location = New System.Drawing.Point(7, 28)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(157, 18)
        Me.Label93.TabIndex = 55
        Me.Label93.Text = ""
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(6, 8)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(224, 13)
        Me.Label94.TabIndex = 40
        Me.Label94.Text = ""
        '
        'Label95
        '
        Me.Label95.BackColor = System.Drawing.Color.Black
        Me.Label95.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(18, 15)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(600, 1)
        Me.Label95.TabIndex = 41
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'txtKopDatabaseAccess
        '
        Me.txtKopDatabaseAccess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseAccess.Location = New System.Drawing.Point(170, 2)
        Me.txtKopDatabaseAccess.Name = "txtKopDatabaseAccess"
        Me.txtKopDatabaseAccess.Size = New System.Drawing.Size(416, 20)
        Me.txtKopDatabaseAccess.TabIndex = 1
        '
        'tabpageGebruiker
        '
        Me.tabpageGebruiker.BackColor = System.Drawing.Color.Transparent
        Me.tabpageGebruiker.Controls.Add(Me.txtMeldingContactpersoon)
        Me.tabpageGebruiker.Controls.Add(Me.lblMeldingContactpersoon)
        Me.tabpageGebruiker.Controls.Add(Me.lblMelding)
        Me.tabpageGebruiker.Controls.Add(Me.Label3)
        Me.tabpageGebruiker.Controls.Add(Me.txtGebruiker)
        Me.tabpageGebruiker.Controls.Add(Me.lblGebruiker)
        Me.tabpageGebruiker.Controls.Add(Me.lblKenmerken)
        Me.tabpageGebruiker.Controls.Add(Me.Line1)
        Me.tabpageGebruiker.Location = New System.Drawing.Point(4, 27)
        Me.tabpageGebruiker.Name = "tabpageGebruiker"
        Me.tabpageGebruiker.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageGebruiker.Size = New System.Drawing.Size(645, 402)
        Me.tabpageGebruiker.TabIndex = 0
        Me.tabpageGebruiker.Text = ""
        Me.tabpageGebruiker.UseVisualStyleBackColor = True
        '
        'txtMeldingContactpersoon
        '
        Me.txtMeldingContactpersoon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMeldingContactpersoon.Location = New System.Drawing.Point(170, 112)
        Me.txtMeldingContactpersoon.Name = "txtMeldingContactpersoon"
        Me.txtMeldingContactpersoon.Size = New System.Drawing.Size(436, 24)
        Me.txtMeldingContactpersoon.TabIndex = 23
        '
        'lblMeldingContactpersoon
        '
        Me.lblMeldingContactpersoon.BackColor = System.Drawing.Color.Transparent
        Me.lblMeldingContactpersoon.Location = New System.Drawing.Point(6, 112)
        Me.lblMeldingContactpersoon.Name = "lblMeldingContactpersoon"
        Me.lblMeldingContactpersoon.Size = New System.Drawing.Size(157, 18)
        Me.lblMeldingContactpersoon.TabIndex = 22
        Me.lblMeldingContactpersoon.Text = ""
        Me.lblMeldingContactpersoon.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMelding
        '
        Me.lblMelding.AutoSize = True
        Me.lblMelding.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMelding.Location = New System.Drawing.Point(6, 87)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(146, 18)
        Me.lblMelding.TabIndex = 21
        Me.lblMelding.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(600, 1)
        Me.Label3.TabIndex = 62
        '
        'txtGebruiker
        '
        Me.txtGebruiker.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGebruiker.Location = New System.Drawing.Point(170, 33)
        Me.txtGebruiker.Name = "txtGebruiker"
        Me.txtGebruiker.Size = New System.Drawing.Size(436, 24)
        Me.txtGebruiker.TabIndex = 20
        '
        'lblGebruiker
        '
        Me.lblGebruiker.BackColor = System.Drawing.Color.Transparent
        Me.lblGebruiker.Location = New System.Drawing.Point(6, 33)
        Me.lblGebruiker.Name = "lblGebruiker"
        Me.lblGebruiker.Size = New System.Drawing.Size(157, 18)
        Me.lblGebruiker.TabIndex = 19
        Me.lblGebruiker.Text = ""
        Me.lblGebruiker.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKenmerken
        '
        Me.lblKenmerken.AutoSize = True
        Me.lblKenmerken.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKenmerken.Location = New System.Drawing.Point(6, 8)
        Me.lblKenmerken.Name = "lblKenmerken"
        Me.lblKenmerken.Size = New System.Drawing.Size(158, 18)
        Me.lblKenmerken.TabIndex = 18
        Me.lblKenmerken.Text = ""
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.Black
        Me.Line1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Line1.Location = New System.Drawing.Point(18, 19)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(600, 1)
        Me.Line1.TabIndex = 21
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAlgemeen1)
        Me.TabControl1.Controls.Add(Me.tabpageGebruiker)
        Me.TabControl1.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(60, 23)
        Me.TabControl1.Location = New System.Drawing.Point(4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(653, 433)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = False
        '
        'tabAlgemeen1
        '
        Me.tabAlgemeen1.AutoScroll = True
        Me.tabAlgemeen1.Controls.Add(Me.btnLAVSCommunicatieStatus)
        Me.tabAlgemeen1.Controls.Add(Me.txtSubject)
        Me.tabAlgemeen1.Controls.Add(Me.cmbLocatieCertificaat)
        Me.tabAlgemeen1.Controls.Add(Me.cmbCertificateStore)
        Me.tabAlgemeen1.Controls.Add(Me.lblSubject)
        Me.tabAlgemeen1.Controls.Add(Me.cmbFindTypeSubject)
        Me.tabAlgemeen1.Controls.Add(Me.lblFindTypeSubject)
        Me.tabAlgemeen1.Controls.Add(Me.txtOrgtxtNaamOrganisatie)
        Me.tabAlgemeen1.Controls.Add(Me.lblNaamOrganisatie)
        Me.tabAlgemeen1.Controls.Add(Me.txtLAVSVestigingsID)
        Me.tabAlgemeen1.Controls.Add(Me.txtKVKNummer)
        Me.tabAlgemeen1.Controls.Add(Me.lblVestigingsID)
        Me.tabAlgemeen1.Controls.Add(Me.lblKVKNummer)
        Me.tabAlgemeen1.Controls.Add(Me.lblCertificateStore)
        Me.tabAlgemeen1.Controls.Add(Me.lblLocatieCertificaat)
        Me.tabAlgemeen1.Controls.Add(Me.lblCertificaatgegevens)
        Me.tabAlgemeen1.Controls.Add(Me.Label35)
        Me.tabAlgemeen1.Controls.Add(Me.lblBedrijfsgegevens)
        Me.tabAlgemeen1.Controls.Add(Me.Label22)
        Me.tabAlgemeen1.Location = New System.Drawing.Point(4, 27)
        Me.tabAlgemeen1.Name = "tabAlgemeen1"
        Me.tabAlgemeen1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAlgemeen1.Size = New System.Drawing.Size(645, 402)
        Me.tabAlgemeen1.TabIndex = 7
        Me.tabAlgemeen1.Text = ""
        Me.tabAlgemeen1.UseVisualStyleBackColor = True
        '
        'btnLAVSCommunicatieStatus
        '
        Me.btnLAVSCommunicatieStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLAVSCommunicatieStatus.Enabled = False
        Me.btnLAVSCommunicatieStatus.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLAVSCommunicatieStatus.Location = New System.Drawing.Point(476, 310)
        Me.btnLAVSCommunicatieStatus.Name = "btnLAVSCommunicatieStatus"
        Me.btnLAVSCommunicatieStatus.Size = New System.Drawing.Size(130, 41)
        Me.btnLAVSCommunicatieStatus.TabIndex = 121
        Me.btnLAVSCommunicatieStatus.Text = ""
        Me.btnLAVSCommunicatieStatus.UseVisualStyleBackColor = True
        Me.btnLAVSCommunicatieStatus.Visible = False
        '
        'txtSubject
        '
        Me.txtSubject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubject.Location = New System.Drawing.Point(170, 265)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(436, 24)
        Me.txtSubject.TabIndex = 17
        '
        'cmbLocatieCertificaat
        '
        Me.cmbLocatieCertificaat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocatieCertificaat.FormattingEnabled = True
        Me.cmbLocatieCertificaat.Location = New System.Drawing.Point(170, 175)
        Me.cmbLocatieCertificaat.Name = "cmbLocatieCertificaat"
        Me.cmbLocatieCertificaat.Size = New System.Drawing.Size(436, 26)
        Me.cmbLocatieCertificaat.TabIndex = 11
        '
        'cmbCertificateStore
        '
        Me.cmbCertificateStore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCertificateStore.FormattingEnabled = True
        Me.cmbCertificateStore.Location = New System.Drawing.Point(170, 205)
        Me.cmbCertificateStore.Name = "cmbCertificateStore"
        Me.cmbCertificateStore.Size = New System.Drawing.Size(436, 26)
        Me.cmbCertificateStore.TabIndex = 13
        '
        'lblSubject
        '
        Me.lblSubject.BackColor = System.Drawing.Color.Transparent
        Me.lblSubject.Location = New System.Drawing.Point(5, 267)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(157, 18)
        Me.lblSubject.TabIndex = 16
        Me.lblSubject.Text = ""
        Me.lblSubject.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbFindTypeSubject
        '
        Me.cmbFindTypeSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFindTypeSubject.FormattingEnabled = True
        Me.cmbFindTypeSubject.Location = New System.Drawing.Point(170, 235)
        Me.cmbFindTypeSubject.Name = "cmbFindTypeSubject"
        Me.cmbFindTypeSubject.Size = New System.Drawing.Size(436, 26)
        Me.cmbFindTypeSubject.TabIndex = 15
        '
        'lblFindTypeSubject
        '
        Me.lblFindTypeSubject.BackColor = System.Drawing.Color.Transparent
        Me.lblFindTypeSubject.Location = New System.Drawing.Point(5, 237)
        Me.lblFindTypeSubject.Name = "lblFindTypeSubject"
        Me.lblFindTypeSubject.Size = New System.Drawing.Size(157, 18)
        Me.lblFindTypeSubject.TabIndex = 14
        Me.lblFindTypeSubject.Text = ""
        Me.lblFindTypeSubject.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtOrgtxtNaamOrganisatie
        '
        Me.txtOrgtxtNaamOrganisatie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrgtxtNaamOrganisatie.Location = New System.Drawing.Point(170, 93)
        Me.txtOrgtxtNaamOrganisatie.Name = "txtOrgtxtNaamOrganisatie"
        Me.txtOrgtxtNaamOrganisatie.Size = New System.Drawing.Size(436, 24)
        Me.txtOrgtxtNaamOrganisatie.TabIndex = 8
        '
        'lblNaamOrganisatie
        '
        Me.lblNaamOrganisatie.BackColor = System.Drawing.Color.Transparent
        Me.lblNaamOrganisatie.Location = New System.Drawing.Point(6, 93)
        Me.lblNaamOrganisatie.Name = "lblNaamOrganisatie"
        Me.lblNaamOrganisatie.Size = New System.Drawing.Size(157, 18)
        Me.lblNaamOrganisatie.TabIndex = 7
        Me.lblNaamOrganisatie.Text = ""
        Me.lblNaamOrganisatie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLAVSVestigingsID
        '
        Me.txtLAVSVestigingsID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLAVSVestigingsID.Location = New System.Drawing.Point(170, 63)
        Me.txtLAVSVestigingsID.Name = "txtLAVSVestigingsID"
        Me.txtLAVSVestigingsID.Size = New System.Drawing.Size(436, 24)
        Me.txtLAVSVestigingsID.TabIndex = 6
        '
        'txtKVKNummer
        '
        Me.txtKVKNummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKVKNummer.Location = New System.Drawing.Point(170, 33)
        Me.txtKVKNummer.Name = "txtKVKNummer"
        Me.txtKVKNummer.Size = New System.Drawing.Size(436, 24)
        Me.txtKVKNummer.TabIndex = 4
        '
        'lblVestigingsID
        '
        Me.lblVestigingsID.BackColor = System.Drawing.Color.Transparent
        Me.lblVestigingsID.Location = New System.Drawing.Point(6, 63)
        Me.lblVestigingsID.Name = "lblVestigingsID"
        Me.lblVestigingsID.Size = New System.Drawing.Size(157, 18)
        Me.lblVestigingsID.TabIndex = 5
        Me.lblVestigingsID.Text = ""
        Me.lblVestigingsID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKVKNummer
        '
        Me.lblKVKNummer.BackColor = System.Drawing.Color.Transparent
        Me.lblKVKNummer.Location = New System.Drawing.Point(6, 33)
        Me.lblKVKNummer.Name = "lblKVKNummer"
        Me.lblKVKNummer.Size = New System.Drawing.Size(157, 18)
        Me.lblKVKNummer.TabIndex = 3
        Me.lblKVKNummer.Text = ""
        Me.lblKVKNummer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCertificateStore
        '
        Me.lblCertificateStore.BackColor = System.Drawing.Color.Transparent
        Me.lblCertificateStore.Location = New System.Drawing.Point(6, 207)
        Me.lblCertificateStore.Name = "lblCertificateStore"
        Me.lblCertificateStore.Size = New System.Drawing.Size(157, 18)
        Me.lblCertificateStore.TabIndex = 12
        Me.lblCertificateStore.Text = ""
        Me.lblCertificateStore.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLocatieCertificaat
        '
        Me.lblLocatieCertificaat.BackColor = System.Drawing.Color.Transparent
        Me.lblLocatieCertificaat.Location = New System.Drawing.Point(6, 177)
        Me.lblLocatieCertificaat.Name = "lblLocatieCertificaat"
        Me.lblLocatieCertificaat.Size = New System.Drawing.Size(157, 18)
        Me.lblLocatieCertificaat.TabIndex = 10
        Me.lblLocatieCertificaat.Text = ""
        Me.lblLocatieCertificaat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCertificaatgegevens
        '
        Me.lblCertificaatgegevens.AutoSize = True
        Me.lblCertificaatgegevens.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCertificaatgegevens.Location = New System.Drawing.Point(6, 152)
        Me.lblCertificaatgegevens.Name = "lblCertificaatgegevens"
        Me.lblCertificaatgegevens.Size = New System.Drawing.Size(156, 18)
        Me.lblCertificaatgegevens.TabIndex = 9
        Me.lblCertificaatgegevens.Text = ""
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Black
        Me.Label35.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(20, 163)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(600, 1)
        Me.Label35.TabIndex = 52
        '
        'lblBedrijfsgegevens
        '
        Me.lblBedrijfsgegevens.AutoSize = True
        Me.lblBedrijfsgegevens.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBedrijfsgegevens.Location = New System.Drawing.Point(6, 8)
        Me.lblBedrijfsgegevens.Name = "lblBedrijfsgegevens"
        Me.lblBedrijfsgegevens.Size = New System.Drawing.Size(136, 18)
        Me.lblBedrijfsgegevens.TabIndex = 2
        Me.lblBedrijfsgegevens.Text = ""
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Black
        Me.Label22.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(18, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(600, 1)
        Me.Label22.TabIndex = 48
        '
        'LAVSExportConfiguratie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1380, 760)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LAVSExportConfiguratie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpageGebruiker.ResumeLayout(False)
        Me.tabpageGebruiker.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabAlgemeen1.ResumeLayout(False)
        Me.tabAlgemeen1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

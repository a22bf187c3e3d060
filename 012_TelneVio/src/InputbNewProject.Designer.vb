<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputbNewProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNaamproject = New System.Windows.Forms.TextBox()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblOpslaglocatie = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtLAVSZaaknummer = New System.Windows.Forms.TextBox()
        Me.lblLAVSZaaknummer = New System.Windows.Forms.Label()
        Me.chkLAVSDirectAccepteren = New System.Windows.Forms.CheckBox()
        Me.txtLocatieOpslag = New System.Windows.Forms.TextBox()
        Me.lblTypeInventory = New System.Windows.Forms.Label()
        Me.pnlTypeInventory = New System.Windows.Forms.Panel()
        Me.optTypeInventoryComplex = New System.Windows.Forms.RadioButton()
        Me.optTypeInventoryAdress = New System.Windows.Forms.RadioButton()
        Me.lblOnderzoekOpzet = New System.Windows.Forms.Label()
        Me.cmbOnderzoekOpzet = New System.Windows.Forms.ComboBox()
        Me.lblProjectnumberUsed = New System.Windows.Forms.Label()
        Me.lblProjectnumberUsedOld = New System.Windows.Forms.Label()
        Me.lblProjectnumberUsedCode = New System.Windows.Forms.Label()
        Me.lblOptionsCopy = New System.Windows.Forms.Label()
        Me.chkCopyPhotos = New System.Windows.Forms.CheckBox()
        Me.lblCallingMode = New System.Windows.Forms.Label()
        Me.txtLAVSProjectcode = New System.Windows.Forms.TextBox()
        Me.lblLAVSProjectcode = New System.Windows.Forms.Label()
        Me.lblLAVSDatafolderHidden = New System.Windows.Forms.Label()
        Me.btnLAVSGegevensInlezen = New System.Windows.Forms.Button()
        Me.lstAddressesFromComplexImport = New System.Windows.Forms.ListBox()
        Me.btnLocatieOpslag = New System.Windows.Forms.Button()
        Me.lblOpslaglocatieSjabloon = New System.Windows.Forms.Label()
        Me.cmbOpslaglocatieSjabloon = New System.Windows.Forms.ComboBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblOpslaglocatiePad = New System.Windows.Forms.Label()
        Me.btnArchieflocatie = New System.Windows.Forms.Button()
        Me.txtArchieflocatie = New System.Windows.Forms.TextBox()
        Me.lblArchieflocatie = New System.Windows.Forms.Label()
        Me.lblArchieflocatiePad = New System.Windows.Forms.Label()
        Me.lblArchieflocatiePadAchtervoegsel = New System.Windows.Forms.Label()
        Me.lblOpslaglocatiePadAchtervoegsel = New System.Windows.Forms.Label()
        Me.pnlTypeInventory.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNaamproject
        '
        Me.txtNaamproject.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.txtNaamproject.Location = New System.Drawing.Point(227, 5)
        Me.txtNaamproject.MaxLength = 25
        Me.txtNaamproject.Name = "txtNaamproject"
        Me.txtNaamproject.ShortcutsEnabled = False
        Me.txtNaamproject.Size = New System.Drawing.Size(501, 27)
        Me.txtNaamproject.TabIndex = 0
        Me.txtNaamproject.Text = "txtAnswer"
        '
        'lblQuestion
        '
        Me.lblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblQuestion.Location = New System.Drawing.Point(7, 8)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(214, 22)
        Me.lblQuestion.TabIndex = 0
        Me.lblQuestion.Text = "Code nieuw project:"
        Me.lblQuestion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(443, 355)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(129, 39)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        '
        'lblOpslaglocatie
        '
        Me.lblOpslaglocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblOpslaglocatie.Location = New System.Drawing.Point(7, 80)
        Me.lblOpslaglocatie.Name = "lblOpslaglocatie"
        Me.lblOpslaglocatie.Size = New System.Drawing.Size(214, 22)
        Me.lblOpslaglocatie.TabIndex = 16
        Me.lblOpslaglocatie.Text = "Opslaglocatie:"
        Me.lblOpslaglocatie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(590, 355)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(129, 39)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.Text = "Cancel"
        '
        'txtLAVSZaaknummer
        '
        Me.txtLAVSZaaknummer.AcceptsTab = True
        Me.txtLAVSZaaknummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.txtLAVSZaaknummer.Location = New System.Drawing.Point(227, 298)
        Me.txtLAVSZaaknummer.MaxLength = 50
        Me.txtLAVSZaaknummer.Name = "txtLAVSZaaknummer"
        Me.txtLAVSZaaknummer.Size = New System.Drawing.Size(501, 27)
        Me.txtLAVSZaaknummer.TabIndex = 11
        '
        'lblLAVSZaaknummer
        '
        Me.lblLAVSZaaknummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblLAVSZaaknummer.Location = New System.Drawing.Point(7, 301)
        Me.lblLAVSZaaknummer.Name = "lblLAVSZaaknummer"
        Me.lblLAVSZaaknummer.Size = New System.Drawing.Size(214, 22)
        Me.lblLAVSZaaknummer.TabIndex = 11
        Me.lblLAVSZaaknummer.Text = "LAVS Opdrachtnummer:"
        Me.lblLAVSZaaknummer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkLAVSDirectAccepteren
        '
        Me.chkLAVSDirectAccepteren.AutoSize = True
        Me.chkLAVSDirectAccepteren.Enabled = False
        Me.chkLAVSDirectAccepteren.Location = New System.Drawing.Point(227, 331)
        Me.chkLAVSDirectAccepteren.Name = "chkLAVSDirectAccepteren"
        Me.chkLAVSDirectAccepteren.Size = New System.Drawing.Size(316, 26)
        Me.chkLAVSDirectAccepteren.TabIndex = 13
        Me.chkLAVSDirectAccepteren.Text = "Opdracht direct accepteren in LAVS"
        Me.chkLAVSDirectAccepteren.UseVisualStyleBackColor = True
        '
        'txtLocatieOpslag
        '
        Me.txtLocatieOpslag.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.txtLocatieOpslag.Location = New System.Drawing.Point(227, 80)
        Me.txtLocatieOpslag.MaxLength = 25
        Me.txtLocatieOpslag.Name = "txtLocatieOpslag"
        Me.txtLocatieOpslag.ShortcutsEnabled = False
        Me.txtLocatieOpslag.Size = New System.Drawing.Size(501, 27)
        Me.txtLocatieOpslag.TabIndex = 16
        Me.txtLocatieOpslag.Text = "txtAnswer"
        '
        'lblTypeInventory
        '
        Me.lblTypeInventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblTypeInventory.Location = New System.Drawing.Point(7, 162)
        Me.lblTypeInventory.Name = "lblTypeInventory"
        Me.lblTypeInventory.Size = New System.Drawing.Size(214, 22)
        Me.lblTypeInventory.TabIndex = 2
        Me.lblTypeInventory.Text = "Inventarisatie voor:"
        Me.lblTypeInventory.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlTypeInventory
        '
        Me.pnlTypeInventory.Controls.Add(Me.optTypeInventoryComplex)
        Me.pnlTypeInventory.Controls.Add(Me.optTypeInventoryAdress)
        Me.pnlTypeInventory.Location = New System.Drawing.Point(227, 162)
        Me.pnlTypeInventory.Name = "pnlTypeInventory"
        Me.pnlTypeInventory.Size = New System.Drawing.Size(302, 26)
        Me.pnlTypeInventory.TabIndex = 3
        '
        'optTypeInventoryComplex
        '
        Me.optTypeInventoryComplex.AutoSize = True
        Me.optTypeInventoryComplex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTypeInventoryComplex.Location = New System.Drawing.Point(128, 0)
        Me.optTypeInventoryComplex.Name = "optTypeInventoryComplex"
        Me.optTypeInventoryComplex.Size = New System.Drawing.Size(98, 26)
        Me.optTypeInventoryComplex.TabIndex = 5
        Me.optTypeInventoryComplex.TabStop = True
        Me.optTypeInventoryComplex.Text = "Complex"
        Me.optTypeInventoryComplex.UseVisualStyleBackColor = True
        '
        'optTypeInventoryAdress
        '
        Me.optTypeInventoryAdress.AutoSize = True
        Me.optTypeInventoryAdress.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTypeInventoryAdress.Location = New System.Drawing.Point(0, 0)
        Me.optTypeInventoryAdress.Name = "optTypeInventoryAdress"
        Me.optTypeInventoryAdress.Size = New System.Drawing.Size(75, 26)
        Me.optTypeInventoryAdress.TabIndex = 4
        Me.optTypeInventoryAdress.TabStop = True
        Me.optTypeInventoryAdress.Text = "Adres"
        Me.optTypeInventoryAdress.UseVisualStyleBackColor = True
        '
        'lblOnderzoekOpzet
        '
        Me.lblOnderzoekOpzet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblOnderzoekOpzet.Location = New System.Drawing.Point(7, 201)
        Me.lblOnderzoekOpzet.Name = "lblOnderzoekOpzet"
        Me.lblOnderzoekOpzet.Size = New System.Drawing.Size(214, 22)
        Me.lblOnderzoekOpzet.TabIndex = 8
        Me.lblOnderzoekOpzet.Text = "Onderzoeksopzet:"
        Me.lblOnderzoekOpzet.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbOnderzoekOpzet
        '
        Me.cmbOnderzoekOpzet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOnderzoekOpzet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOnderzoekOpzet.FormattingEnabled = True
        Me.cmbOnderzoekOpzet.Location = New System.Drawing.Point(227, 199)
        Me.cmbOnderzoekOpzet.Name = "cmbOnderzoekOpzet"
        Me.cmbOnderzoekOpzet.Size = New System.Drawing.Size(553, 28)
        Me.cmbOnderzoekOpzet.TabIndex = 8
        '
        'lblProjectnumberUsed
        '
        Me.lblProjectnumberUsed.BackColor = System.Drawing.Color.Red
        Me.lblProjectnumberUsed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjectnumberUsed.Location = New System.Drawing.Point(590, 147)
        Me.lblProjectnumberUsed.Name = "lblProjectnumberUsed"
        Me.lblProjectnumberUsed.Size = New System.Drawing.Size(129, 22)
        Me.lblProjectnumberUsed.TabIndex = 23
        Me.lblProjectnumberUsed.Visible = False
        '
        'lblProjectnumberUsedOld
        '
        Me.lblProjectnumberUsedOld.BackColor = System.Drawing.Color.Red
        Me.lblProjectnumberUsedOld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjectnumberUsedOld.Location = New System.Drawing.Point(590, 174)
        Me.lblProjectnumberUsedOld.Name = "lblProjectnumberUsedOld"
        Me.lblProjectnumberUsedOld.Size = New System.Drawing.Size(129, 22)
        Me.lblProjectnumberUsedOld.TabIndex = 24
        Me.lblProjectnumberUsedOld.Visible = False
        '
        'lblProjectnumberUsedCode
        '
        Me.lblProjectnumberUsedCode.BackColor = System.Drawing.Color.Red
        Me.lblProjectnumberUsedCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjectnumberUsedCode.Location = New System.Drawing.Point(590, 199)
        Me.lblProjectnumberUsedCode.Name = "lblProjectnumberUsedCode"
        Me.lblProjectnumberUsedCode.Size = New System.Drawing.Size(129, 22)
        Me.lblProjectnumberUsedCode.TabIndex = 25
        Me.lblProjectnumberUsedCode.Visible = False
        '
        'lblOptionsCopy
        '
        Me.lblOptionsCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblOptionsCopy.Location = New System.Drawing.Point(7, 364)
        Me.lblOptionsCopy.Name = "lblOptionsCopy"
        Me.lblOptionsCopy.Size = New System.Drawing.Size(214, 22)
        Me.lblOptionsCopy.TabIndex = 25
        Me.lblOptionsCopy.Text = "Opties voor kopiëren:"
        Me.lblOptionsCopy.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblOptionsCopy.Visible = False
        '
        'chkCopyPhotos
        '
        Me.chkCopyPhotos.AutoSize = True
        Me.chkCopyPhotos.Enabled = False
        Me.chkCopyPhotos.Location = New System.Drawing.Point(227, 362)
        Me.chkCopyPhotos.Name = "chkCopyPhotos"
        Me.chkCopyPhotos.Size = New System.Drawing.Size(238, 26)
        Me.chkCopyPhotos.TabIndex = 25
        Me.chkCopyPhotos.Text = "Foto's meenemen in kopie"
        Me.chkCopyPhotos.UseVisualStyleBackColor = True
        Me.chkCopyPhotos.Visible = False
        '
        'lblCallingMode
        '
        Me.lblCallingMode.BackColor = System.Drawing.Color.Red
        Me.lblCallingMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCallingMode.Location = New System.Drawing.Point(12, 140)
        Me.lblCallingMode.Name = "lblCallingMode"
        Me.lblCallingMode.Size = New System.Drawing.Size(129, 22)
        Me.lblCallingMode.TabIndex = 26
        Me.lblCallingMode.Visible = False
        '
        'txtLAVSProjectcode
        '
        Me.txtLAVSProjectcode.AcceptsTab = True
        Me.txtLAVSProjectcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.txtLAVSProjectcode.Location = New System.Drawing.Point(227, 233)
        Me.txtLAVSProjectcode.MaxLength = 50
        Me.txtLAVSProjectcode.Name = "txtLAVSProjectcode"
        Me.txtLAVSProjectcode.Size = New System.Drawing.Size(501, 27)
        Me.txtLAVSProjectcode.TabIndex = 9
        '
        'lblLAVSProjectcode
        '
        Me.lblLAVSProjectcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblLAVSProjectcode.Location = New System.Drawing.Point(7, 236)
        Me.lblLAVSProjectcode.Name = "lblLAVSProjectcode"
        Me.lblLAVSProjectcode.Size = New System.Drawing.Size(214, 22)
        Me.lblLAVSProjectcode.TabIndex = 9
        Me.lblLAVSProjectcode.Text = "LAVS Projectcode:"
        Me.lblLAVSProjectcode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLAVSDatafolderHidden
        '
        Me.lblLAVSDatafolderHidden.BackColor = System.Drawing.Color.Red
        Me.lblLAVSDatafolderHidden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLAVSDatafolderHidden.Location = New System.Drawing.Point(12, 266)
        Me.lblLAVSDatafolderHidden.Name = "lblLAVSDatafolderHidden"
        Me.lblLAVSDatafolderHidden.Size = New System.Drawing.Size(129, 22)
        Me.lblLAVSDatafolderHidden.TabIndex = 27
        Me.lblLAVSDatafolderHidden.Visible = False
        '
        'btnLAVSGegevensInlezen
        '
        Me.btnLAVSGegevensInlezen.Location = New System.Drawing.Point(227, 258)
        Me.btnLAVSGegevensInlezen.Name = "btnLAVSGegevensInlezen"
        Me.btnLAVSGegevensInlezen.Size = New System.Drawing.Size(129, 30)
        Me.btnLAVSGegevensInlezen.TabIndex = 10
        Me.btnLAVSGegevensInlezen.Text = "OK"
        '
        'lstAddressesFromComplexImport
        '
        Me.lstAddressesFromComplexImport.BackColor = System.Drawing.Color.Red
        Me.lstAddressesFromComplexImport.FormattingEnabled = True
        Me.lstAddressesFromComplexImport.ItemHeight = 20
        Me.lstAddressesFromComplexImport.Location = New System.Drawing.Point(4, 326)
        Me.lstAddressesFromComplexImport.Name = "lstAddressesFromComplexImport"
        Me.lstAddressesFromComplexImport.Size = New System.Drawing.Size(217, 64)
        Me.lstAddressesFromComplexImport.TabIndex = 28
        Me.lstAddressesFromComplexImport.Visible = False
        '
        'btnLocatieOpslag
        '
        Me.btnLocatieOpslag.Location = New System.Drawing.Point(689, 81)
        Me.btnLocatieOpslag.Name = "btnLocatieOpslag"
        Me.btnLocatieOpslag.Size = New System.Drawing.Size(39, 30)
        Me.btnLocatieOpslag.TabIndex = 17
        Me.btnLocatieOpslag.Text = "..."
        '
        'lblOpslaglocatieSjabloon
        '
        Me.lblOpslaglocatieSjabloon.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblOpslaglocatieSjabloon.Location = New System.Drawing.Point(7, 47)
        Me.lblOpslaglocatieSjabloon.Name = "lblOpslaglocatieSjabloon"
        Me.lblOpslaglocatieSjabloon.Size = New System.Drawing.Size(214, 22)
        Me.lblOpslaglocatieSjabloon.TabIndex = 15
        Me.lblOpslaglocatieSjabloon.Text = "Standaard opslaglocatie:"
        Me.lblOpslaglocatieSjabloon.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbOpslaglocatieSjabloon
        '
        Me.cmbOpslaglocatieSjabloon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOpslaglocatieSjabloon.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOpslaglocatieSjabloon.FormattingEnabled = True
        Me.cmbOpslaglocatieSjabloon.Location = New System.Drawing.Point(227, 44)
        Me.cmbOpslaglocatieSjabloon.Name = "cmbOpslaglocatieSjabloon"
        Me.cmbOpslaglocatieSjabloon.Size = New System.Drawing.Size(553, 28)
        Me.cmbOpslaglocatieSjabloon.TabIndex = 15
        '
        'lblOpslaglocatiePad
        '
        Me.lblOpslaglocatiePad.BackColor = System.Drawing.Color.Red
        Me.lblOpslaglocatiePad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOpslaglocatiePad.Location = New System.Drawing.Point(375, 75)
        Me.lblOpslaglocatiePad.Name = "lblOpslaglocatiePad"
        Me.lblOpslaglocatiePad.Size = New System.Drawing.Size(129, 22)
        Me.lblOpslaglocatiePad.TabIndex = 29
        Me.lblOpslaglocatiePad.Visible = False
        '
        'btnArchieflocatie
        '
        Me.btnArchieflocatie.Location = New System.Drawing.Point(689, 114)
        Me.btnArchieflocatie.Name = "btnArchieflocatie"
        Me.btnArchieflocatie.Size = New System.Drawing.Size(39, 30)
        Me.btnArchieflocatie.TabIndex = 19
        Me.btnArchieflocatie.Text = "..."
        '
        'txtArchieflocatie
        '
        Me.txtArchieflocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.txtArchieflocatie.Location = New System.Drawing.Point(227, 113)
        Me.txtArchieflocatie.MaxLength = 25
        Me.txtArchieflocatie.Name = "txtArchieflocatie"
        Me.txtArchieflocatie.ShortcutsEnabled = False
        Me.txtArchieflocatie.Size = New System.Drawing.Size(501, 27)
        Me.txtArchieflocatie.TabIndex = 18
        Me.txtArchieflocatie.Text = "txtAnswer"
        '
        'lblArchieflocatie
        '
        Me.lblArchieflocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblArchieflocatie.Location = New System.Drawing.Point(7, 113)
        Me.lblArchieflocatie.Name = "lblArchieflocatie"
        Me.lblArchieflocatie.Size = New System.Drawing.Size(214, 22)
        Me.lblArchieflocatie.TabIndex = 18
        Me.lblArchieflocatie.Text = "Archieflocatie:"
        Me.lblArchieflocatie.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblArchieflocatiePad
        '
        Me.lblArchieflocatiePad.BackColor = System.Drawing.Color.Red
        Me.lblArchieflocatiePad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArchieflocatiePad.Location = New System.Drawing.Point(375, 110)
        Me.lblArchieflocatiePad.Name = "lblArchieflocatiePad"
        Me.lblArchieflocatiePad.Size = New System.Drawing.Size(129, 22)
        Me.lblArchieflocatiePad.TabIndex = 33
        Me.lblArchieflocatiePad.Visible = False
        '
        'lblArchieflocatiePadAchtervoegsel
        '
        Me.lblArchieflocatiePadAchtervoegsel.BackColor = System.Drawing.Color.Red
        Me.lblArchieflocatiePadAchtervoegsel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArchieflocatiePadAchtervoegsel.Location = New System.Drawing.Point(510, 110)
        Me.lblArchieflocatiePadAchtervoegsel.Name = "lblArchieflocatiePadAchtervoegsel"
        Me.lblArchieflocatiePadAchtervoegsel.Size = New System.Drawing.Size(129, 22)
        Me.lblArchieflocatiePadAchtervoegsel.TabIndex = 35
        Me.lblArchieflocatiePadAchtervoegsel.Visible = False
        '
        'lblOpslaglocatiePadAchtervoegsel
        '
        Me.lblOpslaglocatiePadAchtervoegsel.BackColor = System.Drawing.Color.Red
        Me.lblOpslaglocatiePadAchtervoegsel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOpslaglocatiePadAchtervoegsel.Location = New System.Drawing.Point(510, 75)
        Me.lblOpslaglocatiePadAchtervoegsel.Name = "lblOpslaglocatiePadAchtervoegsel"
        Me.lblOpslaglocatiePadAchtervoegsel.Size = New System.Drawing.Size(129, 22)
        Me.lblOpslaglocatiePadAchtervoegsel.TabIndex = 34
        Me.lblOpslaglocatiePadAchtervoegsel.Visible = False
        '
        'InputbNewProject
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 20)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblArchieflocatiePadAchtervoegsel)
        Me.Controls.Add(Me.lblOpslaglocatiePadAchtervoegsel)
        Me.Controls.Add(Me.lblArchieflocatiePad)
        Me.Controls.Add(Me.btnArchieflocatie)
        Me.Controls.Add(Me.txtArchieflocatie)
        Me.Controls.Add(Me.lblArchieflocatie)
        Me.Controls.Add(Me.lblOpslaglocatiePad)
        Me.Controls.Add(Me.cmbOpslaglocatieSjabloon)
        Me.Controls.Add(Me.lblOpslaglocatieSjabloon)
        Me.Controls.Add(Me.btnLocatieOpslag)
        Me.Controls.Add(Me.btnLAVSGegevensInlezen)
        Me.Controls.Add(Me.lblLAVSDatafolderHidden)
        Me.Controls.Add(Me.txtLAVSProjectcode)
        Me.Controls.Add(Me.lblLAVSProjectcode)
        Me.Controls.Add(Me.lblCallingMode)
        Me.Controls.Add(Me.chkCopyPhotos)
        Me.Controls.Add(Me.lblOptionsCopy)
        Me.Controls.Add(Me.lblProjectnumberUsedCode)
        Me.Controls.Add(Me.lblProjectnumberUsedOld)
        Me.Controls.Add(Me.lblProjectnumberUsed)
        Me.Controls.Add(Me.cmbOnderzoekOpzet)
        Me.Controls.Add(Me.lblOnderzoekOpzet)
        Me.Controls.Add(Me.pnlTypeInventory)
        Me.Controls.Add(Me.lblTypeInventory)
        Me.Controls.Add(Me.txtLocatieOpslag)
        Me.Controls.Add(Me.chkLAVSDirectAccepteren)
        Me.Controls.Add(Me.txtLAVSZaaknummer)
        Me.Controls.Add(Me.lblLAVSZaaknummer)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblOpslaglocatie)
        Me.Controls.Add(Me.txtNaamproject)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lstAddressesFromComplexImport)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InputbNewProject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pocket LRS"
        Me.pnlTypeInventory.ResumeLayout(False)
        Me.pnlTypeInventory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNaamproject As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents lblOpslaglocatie As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtLAVSZaaknummer As System.Windows.Forms.TextBox
    Friend WithEvents lblLAVSZaaknummer As System.Windows.Forms.Label
    Friend WithEvents chkLAVSDirectAccepteren As System.Windows.Forms.CheckBox
    Friend WithEvents txtLocatieOpslag As System.Windows.Forms.TextBox
    Friend WithEvents lblTypeInventory As System.Windows.Forms.Label
    Friend WithEvents pnlTypeInventory As System.Windows.Forms.Panel
    Friend WithEvents optTypeInventoryComplex As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeInventoryAdress As System.Windows.Forms.RadioButton
    Friend WithEvents lblOnderzoekOpzet As System.Windows.Forms.Label
    Friend WithEvents cmbOnderzoekOpzet As System.Windows.Forms.ComboBox
    Friend WithEvents lblProjectnumberUsed As System.Windows.Forms.Label
    Friend WithEvents lblProjectnumberUsedOld As System.Windows.Forms.Label
    Friend WithEvents lblProjectnumberUsedCode As System.Windows.Forms.Label
    Friend WithEvents lblOptionsCopy As System.Windows.Forms.Label
    Friend WithEvents chkCopyPhotos As System.Windows.Forms.CheckBox
    Friend WithEvents lblCallingMode As System.Windows.Forms.Label
    Friend WithEvents txtLAVSProjectcode As System.Windows.Forms.TextBox
    Friend WithEvents lblLAVSProjectcode As System.Windows.Forms.Label
    Friend WithEvents lblLAVSDatafolderHidden As System.Windows.Forms.Label
    Friend WithEvents btnLAVSGegevensInlezen As System.Windows.Forms.Button
    Friend WithEvents lstAddressesFromComplexImport As System.Windows.Forms.ListBox
    Friend WithEvents btnLocatieOpslag As System.Windows.Forms.Button
    Friend WithEvents lblOpslaglocatieSjabloon As System.Windows.Forms.Label
    Friend WithEvents cmbOpslaglocatieSjabloon As System.Windows.Forms.ComboBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblOpslaglocatiePad As System.Windows.Forms.Label
    Friend WithEvents btnArchieflocatie As System.Windows.Forms.Button
    Friend WithEvents txtArchieflocatie As System.Windows.Forms.TextBox
    Friend WithEvents lblArchieflocatie As System.Windows.Forms.Label
    Friend WithEvents lblArchieflocatiePad As System.Windows.Forms.Label
    Friend WithEvents lblArchieflocatiePadAchtervoegsel As System.Windows.Forms.Label
    Friend WithEvents lblOpslaglocatiePadAchtervoegsel As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class

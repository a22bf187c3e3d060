Partial Class Deskresearchbronnen
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Deskresearchbronnen))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectidentificatie")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Locatiegegevens")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Deskresearch")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Planning inventarisatie")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectgegevens", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bronnen")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ruimte", New System.Windows.Forms.TreeNode() {TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bron", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Inventarisatie", New System.Windows.Forms.TreeNode() {TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monsters")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monsters en Analyse", New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SMA-rt")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Conclusies en Aanbevelingen")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Formulieren")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rapportage")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Factuur")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LAVS-export")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project: A120152         ", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode9, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18})
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.lblDocument = New System.Windows.Forms.Label()
        Me.btnSelectDocument = New System.Windows.Forms.Button()
        Me.txtDocument = New System.Windows.Forms.TextBox()
        Me.lblConclusie = New System.Windows.Forms.Label()
        Me.txtConclusie = New System.Windows.Forms.TextBox()
        Me.lblOpnameDatum = New System.Windows.Forms.Label()
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker()
        Me.lblInRapportage = New System.Windows.Forms.Label()
        Me.chkOpnemenRapport = New System.Windows.Forms.CheckBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeOverzicht = New System.Windows.Forms.TreeView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tabInventarisatie = New System.Windows.Forms.TabControl()
        Me.tabpageInventarisatieGegevens = New System.Windows.Forms.TabPage()
        Me.chkbbgGeenInfo = New System.Windows.Forms.CheckBox()
        Me.lblbgGeenInfo = New System.Windows.Forms.Label()
        Me.btnStandaardTekstenEerdereSanering = New System.Windows.Forms.Button()
        Me.txtbgEerdereSanering = New System.Windows.Forms.TextBox()
        Me.btnStandaardTekstenEerdereInventarisatie = New System.Windows.Forms.Button()
        Me.txtbgEerdereInventarisatie = New System.Windows.Forms.TextBox()
        Me.txtbgPlannen = New System.Windows.Forms.TextBox()
        Me.txtbgMogelijkeVelsavia = New System.Windows.Forms.TextBox()
        Me.txtbgVerbouwingsJaar = New System.Windows.Forms.TextBox()
        Me.lblbgEerdereSanering = New System.Windows.Forms.Label()
        Me.lblbgEerdereInventarisatie = New System.Windows.Forms.Label()
        Me.lblbgPlannen = New System.Windows.Forms.Label()
        Me.lblbgMogelijkeVelsavia = New System.Windows.Forms.Label()
        Me.lblbgverbouwingsjaar = New System.Windows.Forms.Label()
        Me.btnEditRALVORIAMarker = New System.Windows.Forms.Button()
        Me.btnTakePicture = New System.Windows.Forms.Button()
        Me.btnOpenDocument = New System.Windows.Forms.Button()
        Me.lblJaar = New System.Windows.Forms.Label()
        Me.txtJaar = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.pnlGevalideerd = New System.Windows.Forms.Panel()
        Me.optGevalideerdNee = New System.Windows.Forms.RadioButton()
        Me.optGevalideerdJa = New System.Windows.Forms.RadioButton()
        Me.lblGevalideerd = New System.Windows.Forms.Label()
        Me.lblNaamGeinterviewde = New System.Windows.Forms.Label()
        Me.txtNaamGeinterviewde = New System.Windows.Forms.TextBox()
        Me.lblEnriaDocumentID = New System.Windows.Forms.Label()
        Me.lstTypeShadow = New System.Windows.Forms.ListBox()
        Me.lblTelefoonnummer = New System.Windows.Forms.Label()
        Me.txtTelefoonnummer = New System.Windows.Forms.TextBox()
        Me.lblFunctie = New System.Windows.Forms.Label()
        Me.txtFunctie = New System.Windows.Forms.TextBox()
        Me.lblHerkomstDocument = New System.Windows.Forms.Label()
        Me.txtHerkomstDocument = New System.Windows.Forms.TextBox()
        Me.lblEnriaID = New System.Windows.Forms.Label()
        Me.lblLocatieOpname = New System.Windows.Forms.Label()
        Me.txtLocatieOpname = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnAdd = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnDelete = New System.Windows.Forms.ToolStripButton()
        Me.tstrProjectTekeningenShowOnScreenDR = New System.Windows.Forms.ToolStripButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblAanroepModus = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabInventarisatie.SuspendLayout()
        Me.tabpageInventarisatieGegevens.SuspendLayout()
        Me.pnlGevalideerd.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpslaan.Enabled = False
        Me.btnOpslaan.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpslaan.Location = New System.Drawing.Point(433, 490)
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.Size = New System.Drawing.Size(115, 43)
        Me.btnOpslaan.TabIndex = 25
        Me.btnOpslaan.Text = "Opslaan"
        Me.btnOpslaan.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(554, 490)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 43)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cmbType
        '
        Me.cmbType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbType.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Location = New System.Drawing.Point(228, 8)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(324, 28)
        Me.cmbType.TabIndex = 4
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(7, 10)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(56, 22)
        Me.lblType.TabIndex = 3
        Me.lblType.Text = "Type:"
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.Location = New System.Drawing.Point(7, 45)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(50, 22)
        Me.lblTitel.TabIndex = 5
        Me.lblTitel.Text = "Titel:"
        '
        'txtTitel
        '
        Me.txtTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitel.Location = New System.Drawing.Point(228, 43)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(324, 27)
        Me.txtTitel.TabIndex = 6
        '
        'lblDocument
        '
        Me.lblDocument.AutoSize = True
        Me.lblDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocument.Location = New System.Drawing.Point(7, 220)
        Me.lblDocument.Name = "lblDocument"
        Me.lblDocument.Size = New System.Drawing.Size(96, 22)
        Me.lblDocument.TabIndex = 11
        Me.lblDocument.Text = "Document:"
        '
        'btnSelectDocument
        '
        Me.btnSelectDocument.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectDocument.BackgroundImage = CType(resources.GetObject("btnSelectDocument.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectDocument.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectDocument.Location = New System.Drawing.Point(449, 192)
        Me.btnSelectDocument.Name = "btnSelectDocument"
        Me.btnSelectDocument.Size = New System.Drawing.Size(49, 49)
        Me.btnSelectDocument.TabIndex = 14
        Me.btnSelectDocument.UseVisualStyleBackColor = True
        '
        'txtDocument
        '
        Me.txtDocument.AllowDrop = True
        Me.txtDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDocument.Location = New System.Drawing.Point(228, 218)
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.ShortcutsEnabled = False
        Me.txtDocument.Size = New System.Drawing.Size(164, 27)
        Me.txtDocument.TabIndex = 12
        '
        'lblConclusie
        '
        Me.lblConclusie.AutoSize = True
        Me.lblConclusie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConclusie.Location = New System.Drawing.Point(7, 430)
        Me.lblConclusie.Name = "lblConclusie"
        Me.lblConclusie.Size = New System.Drawing.Size(94, 22)
        Me.lblConclusie.TabIndex = 24
        Me.lblConclusie.Text = "Conclusie:"
        '
        'txtConclusie
        '
        Me.txtConclusie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConclusie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConclusie.Location = New System.Drawing.Point(228, 428)
        Me.txtConclusie.Multiline = True
        Me.txtConclusie.Name = "txtConclusie"
        Me.txtConclusie.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConclusie.Size = New System.Drawing.Size(324, 158)
        Me.txtConclusie.TabIndex = 24
        '
        'lblOpnameDatum
        '
        Me.lblOpnameDatum.AutoSize = True
        Me.lblOpnameDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnameDatum.Location = New System.Drawing.Point(7, 80)
        Me.lblOpnameDatum.Name = "lblOpnameDatum"
        Me.lblOpnameDatum.Size = New System.Drawing.Size(132, 22)
        Me.lblOpnameDatum.TabIndex = 7
        Me.lblOpnameDatum.Text = "Opnamedatum:"
        '
        'dtpDatum
        '
        Me.dtpDatum.CustomFormat = "dd-MM-yyyy"
        Me.dtpDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDatum.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDatum.Location = New System.Drawing.Point(228, 78)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(375, 27)
        Me.dtpDatum.TabIndex = 8
        '
        'lblInRapportage
        '
        Me.lblInRapportage.AutoSize = True
        Me.lblInRapportage.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInRapportage.Location = New System.Drawing.Point(7, 150)
        Me.lblInRapportage.Name = "lblInRapportage"
        Me.lblInRapportage.Size = New System.Drawing.Size(184, 22)
        Me.lblInRapportage.TabIndex = 11
        Me.lblInRapportage.Text = "Opnemen in rapport?:"
        '
        'chkOpnemenRapport
        '
        Me.chkOpnemenRapport.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOpnemenRapport.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpnemenRapport.Location = New System.Drawing.Point(187, 140)
        Me.chkOpnemenRapport.Name = "chkOpnemenRapport"
        Me.chkOpnemenRapport.Size = New System.Drawing.Size(110, 46)
        Me.chkOpnemenRapport.TabIndex = 11
        Me.chkOpnemenRapport.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 58)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.treeOverzicht)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnAdd)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tabInventarisatie)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnDelete)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblItemName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOpslaan)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 557)
        Me.SplitContainer1.SplitterDistance = 310
        Me.SplitContainer1.TabIndex = 15
        '
        'treeOverzicht
        '
        Me.treeOverzicht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeOverzicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeOverzicht.HideSelection = False
        Me.treeOverzicht.HotTracking = True
        Me.treeOverzicht.Location = New System.Drawing.Point(0, 0)
        Me.treeOverzicht.Name = "treeOverzicht"
        TreeNode1.Name = "Node3"
        TreeNode1.Text = "Projectidentificatie"
        TreeNode2.Name = "Node4"
        TreeNode2.Text = "Locatiegegevens"
        TreeNode3.Name = "Node7"
        TreeNode3.Text = "Deskresearch"
        TreeNode4.Name = "Node0"
        TreeNode4.Text = "Planning inventarisatie"
        TreeNode5.Name = "Node2"
        TreeNode5.Text = "Projectgegevens"
        TreeNode6.Name = "Node14"
        TreeNode6.Text = "Bronnen"
        TreeNode7.Name = "Node13"
        TreeNode7.Text = "Ruimte"
        TreeNode8.Name = "Node12"
        TreeNode8.Text = "Bron"
        TreeNode9.Name = "Node8"
        TreeNode9.Text = "Inventarisatie"
        TreeNode10.Name = "Node0"
        TreeNode10.Text = "Monsters"
        TreeNode11.Name = "Node1"
        TreeNode11.Text = "Node1"
        TreeNode12.Name = "Analyses"
        TreeNode12.Text = "Monsters en Analyse"
        TreeNode13.Name = "Node5"
        TreeNode13.Text = "SMA-rt"
        TreeNode14.Name = "Node10"
        TreeNode14.Text = "Conclusies en Aanbevelingen"
        TreeNode15.Name = "Meldingsformulier"
        TreeNode15.Text = "Formulieren"
        TreeNode16.Name = "Node11"
        TreeNode16.Text = "Rapportage"
        TreeNode17.Name = "Node4"
        TreeNode17.Text = "Factuur"
        TreeNode18.Name = "Node6"
        TreeNode18.Text = "LAVS-export"
        TreeNode19.Name = "Node0"
        TreeNode19.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode19.Text = "Project: A120152         "
        Me.treeOverzicht.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode19})
        Me.treeOverzicht.Size = New System.Drawing.Size(310, 468)
        Me.treeOverzicht.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(190, 490)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(115, 43)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "Toevoegen"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'tabInventarisatie
        '
        Me.tabInventarisatie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabInventarisatie.Controls.Add(Me.tabpageInventarisatieGegevens)
        Me.tabInventarisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabInventarisatie.ItemSize = New System.Drawing.Size(98, 30)
        Me.tabInventarisatie.Location = New System.Drawing.Point(5, 42)
        Me.tabInventarisatie.Name = "tabInventarisatie"
        Me.tabInventarisatie.SelectedIndex = 0
        Me.tabInventarisatie.Size = New System.Drawing.Size(686, 426)
        Me.tabInventarisatie.TabIndex = 19
        Me.tabInventarisatie.Visible = False
        '
        'tabpageInventarisatieGegevens
        '
        Me.tabpageInventarisatieGegevens.AutoScroll = True
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.chkbbgGeenInfo)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblbgGeenInfo)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnStandaardTekstenEerdereSanering)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtbgEerdereSanering)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnStandaardTekstenEerdereInventarisatie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtbgEerdereInventarisatie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtbgPlannen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtbgMogelijkeVelsavia)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtbgVerbouwingsJaar)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblbgEerdereSanering)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblbgEerdereInventarisatie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblbgPlannen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblbgMogelijkeVelsavia)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblbgverbouwingsjaar)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnEditRALVORIAMarker)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnTakePicture)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnOpenDocument)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnSelectDocument)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblJaar)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtJaar)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.TextBox1)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.pnlGevalideerd)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblGevalideerd)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblNaamGeinterviewde)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtNaamGeinterviewde)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEnriaDocumentID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstTypeShadow)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbType)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblTelefoonnummer)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtTelefoonnummer)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblFunctie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtFunctie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblHerkomstDocument)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtHerkomstDocument)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEnriaID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblLocatieOpname)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtLocatieOpname)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtConclusie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtDocument)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblTitel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblDocument)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.chkOpnemenRapport)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblConclusie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblInRapportage)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblType)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblOpnameDatum)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.dtpDatum)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtTitel)
        Me.tabpageInventarisatieGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageInventarisatieGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageInventarisatieGegevens.Name = "tabpageInventarisatieGegevens"
        Me.tabpageInventarisatieGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageInventarisatieGegevens.Size = New System.Drawing.Size(678, 388)
        Me.tabpageInventarisatieGegevens.TabIndex = 0
        Me.tabpageInventarisatieGegevens.Text = "Gegevens"
        Me.tabpageInventarisatieGegevens.UseVisualStyleBackColor = True
        '
        'chkbbgGeenInfo
        '
        Me.chkbbgGeenInfo.AutoSize = True
        Me.chkbbgGeenInfo.Location = New System.Drawing.Point(228, 442)
        Me.chkbbgGeenInfo.Name = "chkbbgGeenInfo"
        Me.chkbbgGeenInfo.Size = New System.Drawing.Size(15, 14)
        Me.chkbbgGeenInfo.TabIndex = 106
        Me.chkbbgGeenInfo.UseVisualStyleBackColor = True
        '
        'lblbgGeenInfo
        '
        Me.lblbgGeenInfo.AutoSize = True
        Me.lblbgGeenInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbgGeenInfo.Location = New System.Drawing.Point(6, 452)
        Me.lblbgGeenInfo.Name = "lblbgGeenInfo"
        Me.lblbgGeenInfo.Size = New System.Drawing.Size(142, 22)
        Me.lblbgGeenInfo.TabIndex = 105
        Me.lblbgGeenInfo.Text = "Geen informatie:"
        '
        'btnStandaardTekstenEerdereSanering
        '
        Me.btnStandaardTekstenEerdereSanering.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenEerdereSanering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenEerdereSanering.Location = New System.Drawing.Point(402, 397)
        Me.btnStandaardTekstenEerdereSanering.Name = "btnStandaardTekstenEerdereSanering"
        Me.btnStandaardTekstenEerdereSanering.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenEerdereSanering.TabIndex = 104
        Me.btnStandaardTekstenEerdereSanering.Text = ">"
        Me.btnStandaardTekstenEerdereSanering.UseVisualStyleBackColor = True
        '
        'txtbgEerdereSanering
        '
        Me.txtbgEerdereSanering.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbgEerdereSanering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbgEerdereSanering.Location = New System.Drawing.Point(354, 395)
        Me.txtbgEerdereSanering.Multiline = True
        Me.txtbgEerdereSanering.Name = "txtbgEerdereSanering"
        Me.txtbgEerdereSanering.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbgEerdereSanering.Size = New System.Drawing.Size(40, 99)
        Me.txtbgEerdereSanering.TabIndex = 103
        '
        'btnStandaardTekstenEerdereInventarisatie
        '
        Me.btnStandaardTekstenEerdereInventarisatie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenEerdereInventarisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenEerdereInventarisatie.Location = New System.Drawing.Point(305, 345)
        Me.btnStandaardTekstenEerdereInventarisatie.Name = "btnStandaardTekstenEerdereInventarisatie"
        Me.btnStandaardTekstenEerdereInventarisatie.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenEerdereInventarisatie.TabIndex = 102
        Me.btnStandaardTekstenEerdereInventarisatie.Text = ">"
        Me.btnStandaardTekstenEerdereInventarisatie.UseVisualStyleBackColor = True
        '
        'txtbgEerdereInventarisatie
        '
        Me.txtbgEerdereInventarisatie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbgEerdereInventarisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbgEerdereInventarisatie.Location = New System.Drawing.Point(257, 343)
        Me.txtbgEerdereInventarisatie.Multiline = True
        Me.txtbgEerdereInventarisatie.Name = "txtbgEerdereInventarisatie"
        Me.txtbgEerdereInventarisatie.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbgEerdereInventarisatie.Size = New System.Drawing.Size(40, 99)
        Me.txtbgEerdereInventarisatie.TabIndex = 101
        '
        'txtbgPlannen
        '
        Me.txtbgPlannen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbgPlannen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbgPlannen.Location = New System.Drawing.Point(228, 508)
        Me.txtbgPlannen.Name = "txtbgPlannen"
        Me.txtbgPlannen.Size = New System.Drawing.Size(256, 27)
        Me.txtbgPlannen.TabIndex = 37
        '
        'txtbgMogelijkeVelsavia
        '
        Me.txtbgMogelijkeVelsavia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbgMogelijkeVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbgMogelijkeVelsavia.Location = New System.Drawing.Point(229, 487)
        Me.txtbgMogelijkeVelsavia.Name = "txtbgMogelijkeVelsavia"
        Me.txtbgMogelijkeVelsavia.Size = New System.Drawing.Size(256, 27)
        Me.txtbgMogelijkeVelsavia.TabIndex = 36
        '
        'txtbgVerbouwingsJaar
        '
        Me.txtbgVerbouwingsJaar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbgVerbouwingsJaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbgVerbouwingsJaar.Location = New System.Drawing.Point(228, 465)
        Me.txtbgVerbouwingsJaar.Name = "txtbgVerbouwingsJaar"
        Me.txtbgVerbouwingsJaar.Size = New System.Drawing.Size(256, 27)
        Me.txtbgVerbouwingsJaar.TabIndex = 35
        '
        'lblbgEerdereSanering
        '
        Me.lblbgEerdereSanering.AutoSize = True
        Me.lblbgEerdereSanering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbgEerdereSanering.Location = New System.Drawing.Point(6, 553)
        Me.lblbgEerdereSanering.Name = "lblbgEerdereSanering"
        Me.lblbgEerdereSanering.Size = New System.Drawing.Size(153, 22)
        Me.lblbgEerdereSanering.TabIndex = 34
        Me.lblbgEerdereSanering.Text = "Eerdere sanering:"
        '
        'lblbgEerdereInventarisatie
        '
        Me.lblbgEerdereInventarisatie.AutoSize = True
        Me.lblbgEerdereInventarisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbgEerdereInventarisatie.Location = New System.Drawing.Point(6, 531)
        Me.lblbgEerdereInventarisatie.Name = "lblbgEerdereInventarisatie"
        Me.lblbgEerdereInventarisatie.Size = New System.Drawing.Size(190, 22)
        Me.lblbgEerdereInventarisatie.TabIndex = 33
        Me.lblbgEerdereInventarisatie.Text = "Eerdere Inventarisatie:"
        '
        'lblbgPlannen
        '
        Me.lblbgPlannen.AutoSize = True
        Me.lblbgPlannen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbgPlannen.Location = New System.Drawing.Point(7, 509)
        Me.lblbgPlannen.Name = "lblbgPlannen"
        Me.lblbgPlannen.Size = New System.Drawing.Size(198, 22)
        Me.lblbgPlannen.TabIndex = 32
        Me.lblbgPlannen.Text = "Plannen voor toekomst:"
        '
        'lblbgMogelijkeVelsavia
        '
        Me.lblbgMogelijkeVelsavia.AutoSize = True
        Me.lblbgMogelijkeVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbgMogelijkeVelsavia.Location = New System.Drawing.Point(7, 487)
        Me.lblbgMogelijkeVelsavia.Name = "lblbgMogelijkeVelsavia"
        Me.lblbgMogelijkeVelsavia.Size = New System.Drawing.Size(157, 22)
        Me.lblbgMogelijkeVelsavia.TabIndex = 31
        Me.lblbgMogelijkeVelsavia.Text = "Mogelijk velsavia in:"
        '
        'lblbgverbouwingsjaar
        '
        Me.lblbgverbouwingsjaar.AutoSize = True
        Me.lblbgverbouwingsjaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbgverbouwingsjaar.Location = New System.Drawing.Point(6, 465)
        Me.lblbgverbouwingsjaar.Name = "lblbgverbouwingsjaar"
        Me.lblbgverbouwingsjaar.Size = New System.Drawing.Size(164, 22)
        Me.lblbgverbouwingsjaar.TabIndex = 30
        Me.lblbgverbouwingsjaar.Text = "Verbouwing in jaar:"
        '
        'btnEditRALVORIAMarker
        '
        Me.btnEditRALVORIAMarker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditRALVORIAMarker.BackgroundImage = CType(resources.GetObject("btnEditRALVORIAMarker.BackgroundImage"), System.Drawing.Image)
        Me.btnEditRALVORIAMarker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEditRALVORIAMarker.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditRALVORIAMarker.Location = New System.Drawing.Point(442, 218)
        Me.btnEditRALVORIAMarker.Name = "btnEditRALVORIAMarker"
        Me.btnEditRALVORIAMarker.Size = New System.Drawing.Size(49, 49)
        Me.btnEditRALVORIAMarker.TabIndex = 16
        Me.btnEditRALVORIAMarker.UseVisualStyleBackColor = True
        '
        'btnTakePicture
        '
        Me.btnTakePicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTakePicture.BackgroundImage = CType(resources.GetObject("btnTakePicture.BackgroundImage"), System.Drawing.Image)
        Me.btnTakePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTakePicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTakePicture.Location = New System.Drawing.Point(394, 192)
        Me.btnTakePicture.Name = "btnTakePicture"
        Me.btnTakePicture.Size = New System.Drawing.Size(49, 49)
        Me.btnTakePicture.TabIndex = 13
        Me.btnTakePicture.UseVisualStyleBackColor = True
        '
        'btnOpenDocument
        '
        Me.btnOpenDocument.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDocument.BackgroundImage = CType(resources.GetObject("btnOpenDocument.BackgroundImage"), System.Drawing.Image)
        Me.btnOpenDocument.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpenDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenDocument.Location = New System.Drawing.Point(504, 192)
        Me.btnOpenDocument.Name = "btnOpenDocument"
        Me.btnOpenDocument.Size = New System.Drawing.Size(49, 49)
        Me.btnOpenDocument.TabIndex = 15
        Me.btnOpenDocument.UseVisualStyleBackColor = True
        '
        'lblJaar
        '
        Me.lblJaar.AutoSize = True
        Me.lblJaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJaar.Location = New System.Drawing.Point(7, 180)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Size = New System.Drawing.Size(50, 22)
        Me.lblJaar.TabIndex = 17
        Me.lblJaar.Text = "Jaar:"
        '
        'txtJaar
        '
        Me.txtJaar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJaar.Location = New System.Drawing.Point(228, 178)
        Me.txtJaar.Name = "txtJaar"
        Me.txtJaar.Size = New System.Drawing.Size(324, 27)
        Me.txtJaar.TabIndex = 17
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(62, 543)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(143, 27)
        Me.TextBox1.TabIndex = 29
        Me.TextBox1.Visible = False
        '
        'pnlGevalideerd
        '
        Me.pnlGevalideerd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGevalideerd.Controls.Add(Me.optGevalideerdNee)
        Me.pnlGevalideerd.Controls.Add(Me.optGevalideerdJa)
        Me.pnlGevalideerd.Location = New System.Drawing.Point(228, 289)
        Me.pnlGevalideerd.Name = "pnlGevalideerd"
        Me.pnlGevalideerd.Size = New System.Drawing.Size(143, 28)
        Me.pnlGevalideerd.TabIndex = 19
        '
        'optGevalideerdNee
        '
        Me.optGevalideerdNee.AutoSize = True
        Me.optGevalideerdNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGevalideerdNee.Location = New System.Drawing.Point(154, 0)
        Me.optGevalideerdNee.Name = "optGevalideerdNee"
        Me.optGevalideerdNee.Size = New System.Drawing.Size(61, 26)
        Me.optGevalideerdNee.TabIndex = 20
        Me.optGevalideerdNee.TabStop = True
        Me.optGevalideerdNee.Text = "Nee"
        Me.optGevalideerdNee.UseVisualStyleBackColor = True
        '
        'optGevalideerdJa
        '
        Me.optGevalideerdJa.AutoSize = True
        Me.optGevalideerdJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGevalideerdJa.Location = New System.Drawing.Point(0, 0)
        Me.optGevalideerdJa.Name = "optGevalideerdJa"
        Me.optGevalideerdJa.Size = New System.Drawing.Size(47, 26)
        Me.optGevalideerdJa.TabIndex = 20
        Me.optGevalideerdJa.TabStop = True
        Me.optGevalideerdJa.Text = "Ja"
        Me.optGevalideerdJa.UseVisualStyleBackColor = True
        '
        'lblGevalideerd
        '
        Me.lblGevalideerd.AutoSize = True
        Me.lblGevalideerd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGevalideerd.Location = New System.Drawing.Point(7, 290)
        Me.lblGevalideerd.Name = "lblGevalideerd"
        Me.lblGevalideerd.Size = New System.Drawing.Size(112, 22)
        Me.lblGevalideerd.TabIndex = 19
        Me.lblGevalideerd.Text = "Gevalideerd:"
        '
        'lblNaamGeinterviewde
        '
        Me.lblNaamGeinterviewde.AutoSize = True
        Me.lblNaamGeinterviewde.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNaamGeinterviewde.Location = New System.Drawing.Point(7, 325)
        Me.lblNaamGeinterviewde.Name = "lblNaamGeinterviewde"
        Me.lblNaamGeinterviewde.Size = New System.Drawing.Size(178, 22)
        Me.lblNaamGeinterviewde.TabIndex = 21
        Me.lblNaamGeinterviewde.Text = "Naam geinterviewde:"
        '
        'txtNaamGeinterviewde
        '
        Me.txtNaamGeinterviewde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNaamGeinterviewde.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNaamGeinterviewde.Location = New System.Drawing.Point(228, 323)
        Me.txtNaamGeinterviewde.Name = "txtNaamGeinterviewde"
        Me.txtNaamGeinterviewde.Size = New System.Drawing.Size(324, 27)
        Me.txtNaamGeinterviewde.TabIndex = 21
        '
        'lblEnriaDocumentID
        '
        Me.lblEnriaDocumentID.AutoSize = True
        Me.lblEnriaDocumentID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaDocumentID.ForeColor = System.Drawing.Color.Red
        Me.lblEnriaDocumentID.Location = New System.Drawing.Point(88, 360)
        Me.lblEnriaDocumentID.Name = "lblEnriaDocumentID"
        Me.lblEnriaDocumentID.Size = New System.Drawing.Size(69, 22)
        Me.lblEnriaDocumentID.TabIndex = 28
        Me.lblEnriaDocumentID.Text = "EnriaID"
        Me.lblEnriaDocumentID.Visible = False
        '
        'lstTypeShadow
        '
        Me.lstTypeShadow.FormattingEnabled = True
        Me.lstTypeShadow.ItemHeight = 16
        Me.lstTypeShadow.Location = New System.Drawing.Point(372, 111)
        Me.lstTypeShadow.Name = "lstTypeShadow"
        Me.lstTypeShadow.Size = New System.Drawing.Size(153, 52)
        Me.lstTypeShadow.TabIndex = 27
        Me.lstTypeShadow.Visible = False
        '
        'lblTelefoonnummer
        '
        Me.lblTelefoonnummer.AutoSize = True
        Me.lblTelefoonnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelefoonnummer.Location = New System.Drawing.Point(7, 395)
        Me.lblTelefoonnummer.Name = "lblTelefoonnummer"
        Me.lblTelefoonnummer.Size = New System.Drawing.Size(150, 22)
        Me.lblTelefoonnummer.TabIndex = 23
        Me.lblTelefoonnummer.Text = "Telefoonnummer:"
        '
        'txtTelefoonnummer
        '
        Me.txtTelefoonnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTelefoonnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefoonnummer.Location = New System.Drawing.Point(228, 393)
        Me.txtTelefoonnummer.Name = "txtTelefoonnummer"
        Me.txtTelefoonnummer.Size = New System.Drawing.Size(324, 27)
        Me.txtTelefoonnummer.TabIndex = 23
        '
        'lblFunctie
        '
        Me.lblFunctie.AutoSize = True
        Me.lblFunctie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunctie.Location = New System.Drawing.Point(7, 360)
        Me.lblFunctie.Name = "lblFunctie"
        Me.lblFunctie.Size = New System.Drawing.Size(190, 22)
        Me.lblFunctie.TabIndex = 22
        Me.lblFunctie.Text = "Functie geinterviewde:"
        '
        'txtFunctie
        '
        Me.txtFunctie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFunctie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunctie.Location = New System.Drawing.Point(228, 358)
        Me.txtFunctie.Name = "txtFunctie"
        Me.txtFunctie.Size = New System.Drawing.Size(324, 27)
        Me.txtFunctie.TabIndex = 22
        '
        'lblHerkomstDocument
        '
        Me.lblHerkomstDocument.AutoSize = True
        Me.lblHerkomstDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHerkomstDocument.Location = New System.Drawing.Point(7, 255)
        Me.lblHerkomstDocument.Name = "lblHerkomstDocument"
        Me.lblHerkomstDocument.Size = New System.Drawing.Size(174, 22)
        Me.lblHerkomstDocument.TabIndex = 18
        Me.lblHerkomstDocument.Text = "Herkomst document:"
        '
        'txtHerkomstDocument
        '
        Me.txtHerkomstDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHerkomstDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHerkomstDocument.Location = New System.Drawing.Point(228, 253)
        Me.txtHerkomstDocument.Name = "txtHerkomstDocument"
        Me.txtHerkomstDocument.Size = New System.Drawing.Size(324, 27)
        Me.txtHerkomstDocument.TabIndex = 18
        '
        'lblEnriaID
        '
        Me.lblEnriaID.AutoSize = True
        Me.lblEnriaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaID.ForeColor = System.Drawing.Color.Red
        Me.lblEnriaID.Location = New System.Drawing.Point(9, 360)
        Me.lblEnriaID.Name = "lblEnriaID"
        Me.lblEnriaID.Size = New System.Drawing.Size(69, 22)
        Me.lblEnriaID.TabIndex = 20
        Me.lblEnriaID.Text = "EnriaID"
        Me.lblEnriaID.Visible = False
        '
        'lblLocatieOpname
        '
        Me.lblLocatieOpname.AutoSize = True
        Me.lblLocatieOpname.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocatieOpname.Location = New System.Drawing.Point(7, 115)
        Me.lblLocatieOpname.Name = "lblLocatieOpname"
        Me.lblLocatieOpname.Size = New System.Drawing.Size(142, 22)
        Me.lblLocatieOpname.TabIndex = 9
        Me.lblLocatieOpname.Text = "Locatie opname:"
        '
        'txtLocatieOpname
        '
        Me.txtLocatieOpname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieOpname.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocatieOpname.Location = New System.Drawing.Point(228, 113)
        Me.txtLocatieOpname.Name = "txtLocatieOpname"
        Me.txtLocatieOpname.Size = New System.Drawing.Size(324, 27)
        Me.txtLocatieOpname.TabIndex = 10
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(312, 490)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(115, 43)
        Me.btnDelete.TabIndex = 24
        Me.btnDelete.Text = "Verwijderen"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblItemName
        '
        Me.lblItemName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(17, 10)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(665, 26)
        Me.lblItemName.TabIndex = 2
        Me.lblItemName.Text = "Project: A120152"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpClose, Me.ToolStripSeparator1, Me.tstrpMnAdd, Me.tstrpMnDelete, Me.tstrProjectTekeningenShowOnScreenDR})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1020, 55)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tstrpClose
        '
        Me.tstrpClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpClose.Image = CType(resources.GetObject("tstrpClose.Image"), System.Drawing.Image)
        Me.tstrpClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpClose.Name = "tstrpClose"
        Me.tstrpClose.Size = New System.Drawing.Size(52, 52)
        Me.tstrpClose.Text = "Sluiten en selecteren"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
        '
        'tstrpMnAdd
        '
        Me.tstrpMnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnAdd.Image = CType(resources.GetObject("tstrpMnAdd.Image"), System.Drawing.Image)
        Me.tstrpMnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnAdd.Name = "tstrpMnAdd"
        Me.tstrpMnAdd.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnAdd.Text = "Item toevoegen"
        Me.tstrpMnAdd.ToolTipText = "Item toevoegen"
        '
        'tstrpMnDelete
        '
        Me.tstrpMnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnDelete.Image = CType(resources.GetObject("tstrpMnDelete.Image"), System.Drawing.Image)
        Me.tstrpMnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnDelete.Name = "tstrpMnDelete"
        Me.tstrpMnDelete.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnDelete.Text = "Item verwijderen"
        Me.tstrpMnDelete.ToolTipText = "Item verwijderen"
        '
        'tstrProjectTekeningenShowOnScreenDR
        '
        Me.tstrProjectTekeningenShowOnScreenDR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrProjectTekeningenShowOnScreenDR.Image = CType(resources.GetObject("tstrProjectTekeningenShowOnScreenDR.Image"), System.Drawing.Image)
        Me.tstrProjectTekeningenShowOnScreenDR.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tstrProjectTekeningenShowOnScreenDR.Name = "tstrProjectTekeningenShowOnScreenDR"
        Me.tstrProjectTekeningenShowOnScreenDR.Size = New System.Drawing.Size(52, 52)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblAanroepModus
        '
        Me.lblAanroepModus.AutoSize = True
        Me.lblAanroepModus.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanroepModus.Location = New System.Drawing.Point(301, 5)
        Me.lblAanroepModus.Name = "lblAanroepModus"
        Me.lblAanroepModus.Size = New System.Drawing.Size(195, 26)
        Me.lblAanroepModus.TabIndex = 16
        Me.lblAanroepModus.Text = "Project: A120152"
        Me.lblAanroepModus.Visible = False
        '
        'Deskresearchbronnen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1020, 615)
        Me.Controls.Add(Me.lblAanroepModus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "Deskresearchbronnen"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabInventarisatie.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.PerformLayout()
        Me.pnlGevalideerd.ResumeLayout(False)
        Me.pnlGevalideerd.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

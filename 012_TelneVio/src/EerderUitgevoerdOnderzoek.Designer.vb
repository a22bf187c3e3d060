<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EerderUitgevoerdOnderzoek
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectidentificatie")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Locatiegegevens")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Deskresearch")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Planning inventarisatie")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectgegevens", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bronnen")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ruimte", New System.Windows.Forms.TreeNode() {TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Object", New System.Windows.Forms.TreeNode() {TreeNode7})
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EerderUitgevoerdOnderzoek))
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeOverzicht = New System.Windows.Forms.TreeView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tabEerderuitgevoerdOnderzoek = New System.Windows.Forms.TabControl()
        Me.tabpageInventarisatieGegevens = New System.Windows.Forms.TabPage()
        Me.cmbEerderOnderzoekType = New System.Windows.Forms.ComboBox()
        Me.lblEerderOnderzoekType = New System.Windows.Forms.Label()
        Me.lblUniqueID = New System.Windows.Forms.Label()
        Me.lstResultsInventoryShadow = New System.Windows.Forms.ListBox()
        Me.btnResultsInventory = New System.Windows.Forms.Button()
        Me.lstResultsInventory = New System.Windows.Forms.ListBox()
        Me.lblResultatenOnderzoek = New System.Windows.Forms.Label()
        Me.chkActualisatie = New System.Windows.Forms.CheckBox()
        Me.lblActualisatie = New System.Windows.Forms.Label()
        Me.txtEerderOnderzoekVrijgave = New System.Windows.Forms.DateTimePicker()
        Me.txtEerderOnderzoekToelichting = New System.Windows.Forms.TextBox()
        Me.lblToelichting = New System.Windows.Forms.Label()
        Me.lblEerderOnderzoek3 = New System.Windows.Forms.Label()
        Me.txtEerderOnderzoekIDDia = New System.Windows.Forms.TextBox()
        Me.txtEerderOnderzoekDIA = New System.Windows.Forms.TextBox()
        Me.lblEerderOnderzoek4 = New System.Windows.Forms.Label()
        Me.txtEerderOnderzoekRapportnummer = New System.Windows.Forms.TextBox()
        Me.lblEerderOnderzoek5 = New System.Windows.Forms.Label()
        Me.lblEerderOnderzoek6 = New System.Windows.Forms.Label()
        Me.lblEerderOnderzoek1 = New System.Windows.Forms.Label()
        Me.txtEerderOnderzoekDoor = New System.Windows.Forms.TextBox()
        Me.lblEerderOnderzoek2 = New System.Windows.Forms.Label()
        Me.txtEerderOnderzoekSCA = New System.Windows.Forms.TextBox()
        Me.lstTypeShadow = New System.Windows.Forms.ListBox()
        Me.lblEnriaDocumentID = New System.Windows.Forms.Label()
        Me.lblEnriaID = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnAdd = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnDelete = New System.Windows.Forms.ToolStripButton()
        Me.tstrProjectTekeningenShowOnScreenEO = New System.Windows.Forms.ToolStripButton()
        Me.tstrpImportFromApex = New System.Windows.Forms.ToolStripButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblAanroepModus = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabEerderuitgevoerdOnderzoek.SuspendLayout()
        Me.tabpageInventarisatieGegevens.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpslaan.Enabled = False
        Me.btnOpslaan.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpslaan.Location = New System.Drawing.Point(491, 490)
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.Size = New System.Drawing.Size(115, 43)
        Me.btnOpslaan.TabIndex = 18
        Me.btnOpslaan.Text = "Opslaan"
        Me.btnOpslaan.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(612, 490)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 43)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(7, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(50, 22)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Titel:"
        '
        'txtTitel
        '
        Me.txtTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitel.Location = New System.Drawing.Point(228, 8)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(467, 27)
        Me.txtTitel.TabIndex = 4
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.tabEerderuitgevoerdOnderzoek)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnDelete)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblItemName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOpslaan)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Size = New System.Drawing.Size(1123, 557)
        Me.SplitContainer1.SplitterDistance = 346
        Me.SplitContainer1.TabIndex = 15
        '
        'treeOverzicht
        '
        Me.treeOverzicht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeOverzicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeOverzicht.HideSelection = False
        Me.treeOverzicht.HotTracking = True
        Me.treeOverzicht.Location = New System.Drawing.Point(0, 3)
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
        TreeNode8.Text = "Object"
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
        Me.treeOverzicht.Size = New System.Drawing.Size(346, 465)
        Me.treeOverzicht.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(248, 490)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(115, 43)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Toevoegen"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'tabEerderuitgevoerdOnderzoek
        '
        Me.tabEerderuitgevoerdOnderzoek.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabEerderuitgevoerdOnderzoek.Controls.Add(Me.tabpageInventarisatieGegevens)
        Me.tabEerderuitgevoerdOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEerderuitgevoerdOnderzoek.ItemSize = New System.Drawing.Size(98, 30)
        Me.tabEerderuitgevoerdOnderzoek.Location = New System.Drawing.Point(5, 42)
        Me.tabEerderuitgevoerdOnderzoek.Name = "tabEerderuitgevoerdOnderzoek"
        Me.tabEerderuitgevoerdOnderzoek.SelectedIndex = 0
        Me.tabEerderuitgevoerdOnderzoek.Size = New System.Drawing.Size(765, 426)
        Me.tabEerderuitgevoerdOnderzoek.TabIndex = 19
        Me.tabEerderuitgevoerdOnderzoek.Visible = False
        '
        'tabpageInventarisatieGegevens
        '
        Me.tabpageInventarisatieGegevens.AutoScroll = True
        Me.tabpageInventarisatieGegevens.AutoScrollMargin = New System.Drawing.Size(0, 5)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbEerderOnderzoekType)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoekType)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblUniqueID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstResultsInventoryShadow)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnResultsInventory)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstResultsInventory)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblResultatenOnderzoek)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.chkActualisatie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblActualisatie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekVrijgave)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekToelichting)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblToelichting)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoek3)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekIDDia)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekDIA)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoek4)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekRapportnummer)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoek5)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoek6)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoek1)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekDoor)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEerderOnderzoek2)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtEerderOnderzoekSCA)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstTypeShadow)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEnriaDocumentID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEnriaID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.Label27)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtTitel)
        Me.tabpageInventarisatieGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageInventarisatieGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageInventarisatieGegevens.Name = "tabpageInventarisatieGegevens"
        Me.tabpageInventarisatieGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageInventarisatieGegevens.Size = New System.Drawing.Size(757, 388)
        Me.tabpageInventarisatieGegevens.TabIndex = 0
        Me.tabpageInventarisatieGegevens.Text = "Deskresearch"
        Me.tabpageInventarisatieGegevens.UseVisualStyleBackColor = True
        '
        'cmbEerderOnderzoekType
        '
        Me.cmbEerderOnderzoekType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEerderOnderzoekType.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEerderOnderzoekType.FormattingEnabled = True
        Me.cmbEerderOnderzoekType.Location = New System.Drawing.Point(228, 254)
        Me.cmbEerderOnderzoekType.Name = "cmbEerderOnderzoekType"
        Me.cmbEerderOnderzoekType.Size = New System.Drawing.Size(467, 28)
        Me.cmbEerderOnderzoekType.TabIndex = 45
        '
        'lblEerderOnderzoekType
        '
        Me.lblEerderOnderzoekType.AutoSize = True
        Me.lblEerderOnderzoekType.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoekType.Location = New System.Drawing.Point(7, 256)
        Me.lblEerderOnderzoekType.Name = "lblEerderOnderzoekType"
        Me.lblEerderOnderzoekType.Size = New System.Drawing.Size(144, 22)
        Me.lblEerderOnderzoekType.TabIndex = 44
        Me.lblEerderOnderzoekType.Text = "Type onderzoek:"
        '
        'lblUniqueID
        '
        Me.lblUniqueID.AutoSize = True
        Me.lblUniqueID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUniqueID.ForeColor = System.Drawing.Color.Red
        Me.lblUniqueID.Location = New System.Drawing.Point(16, 277)
        Me.lblUniqueID.Name = "lblUniqueID"
        Me.lblUniqueID.Size = New System.Drawing.Size(84, 22)
        Me.lblUniqueID.TabIndex = 106
        Me.lblUniqueID.Text = "UniqueID"
        Me.lblUniqueID.Visible = False
        '
        'lstResultsInventoryShadow
        '
        Me.lstResultsInventoryShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstResultsInventoryShadow.FormattingEnabled = True
        Me.lstResultsInventoryShadow.ItemHeight = 16
        Me.lstResultsInventoryShadow.Location = New System.Drawing.Point(68, 293)
        Me.lstResultsInventoryShadow.Name = "lstResultsInventoryShadow"
        Me.lstResultsInventoryShadow.Size = New System.Drawing.Size(361, 68)
        Me.lstResultsInventoryShadow.TabIndex = 105
        Me.lstResultsInventoryShadow.Visible = False
        '
        'btnResultsInventory
        '
        Me.btnResultsInventory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResultsInventory.BackgroundImage = CType(resources.GetObject("btnResultsInventory.BackgroundImage"), System.Drawing.Image)
        Me.btnResultsInventory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnResultsInventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResultsInventory.Location = New System.Drawing.Point(635, 321)
        Me.btnResultsInventory.Name = "btnResultsInventory"
        Me.btnResultsInventory.Size = New System.Drawing.Size(60, 60)
        Me.btnResultsInventory.TabIndex = 49
        Me.btnResultsInventory.UseVisualStyleBackColor = True
        '
        'lstResultsInventory
        '
        Me.lstResultsInventory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstResultsInventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResultsInventory.FormattingEnabled = True
        Me.lstResultsInventory.ItemHeight = 20
        Me.lstResultsInventory.Location = New System.Drawing.Point(228, 321)
        Me.lstResultsInventory.Name = "lstResultsInventory"
        Me.lstResultsInventory.Size = New System.Drawing.Size(401, 84)
        Me.lstResultsInventory.TabIndex = 48
        '
        'lblResultatenOnderzoek
        '
        Me.lblResultatenOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultatenOnderzoek.Location = New System.Drawing.Point(8, 328)
        Me.lblResultatenOnderzoek.Name = "lblResultatenOnderzoek"
        Me.lblResultatenOnderzoek.Size = New System.Drawing.Size(215, 53)
        Me.lblResultatenOnderzoek.TabIndex = 48
        Me.lblResultatenOnderzoek.Text = "Resultaten onderzoek:"
        '
        'chkActualisatie
        '
        Me.chkActualisatie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkActualisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActualisatie.Location = New System.Drawing.Point(228, 288)
        Me.chkActualisatie.Name = "chkActualisatie"
        Me.chkActualisatie.Size = New System.Drawing.Size(318, 27)
        Me.chkActualisatie.TabIndex = 47
        Me.chkActualisatie.Text = "Actieve inventarisatie betreft actualisatie van dit eerder uitgevoerde rapport"
        Me.chkActualisatie.UseVisualStyleBackColor = True
        '
        'lblActualisatie
        '
        Me.lblActualisatie.AutoSize = True
        Me.lblActualisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualisatie.Location = New System.Drawing.Point(7, 290)
        Me.lblActualisatie.Name = "lblActualisatie"
        Me.lblActualisatie.Size = New System.Drawing.Size(107, 22)
        Me.lblActualisatie.TabIndex = 46
        Me.lblActualisatie.Text = "Actualisatie:"
        '
        'txtEerderOnderzoekVrijgave
        '
        Me.txtEerderOnderzoekVrijgave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekVrijgave.CustomFormat = "      n"
        Me.txtEerderOnderzoekVrijgave.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekVrijgave.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtEerderOnderzoekVrijgave.Location = New System.Drawing.Point(228, 218)
        Me.txtEerderOnderzoekVrijgave.Name = "txtEerderOnderzoekVrijgave"
        Me.txtEerderOnderzoekVrijgave.Size = New System.Drawing.Size(146, 27)
        Me.txtEerderOnderzoekVrijgave.TabIndex = 44
        '
        'txtEerderOnderzoekToelichting
        '
        Me.txtEerderOnderzoekToelichting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekToelichting.Location = New System.Drawing.Point(228, 416)
        Me.txtEerderOnderzoekToelichting.Multiline = True
        Me.txtEerderOnderzoekToelichting.Name = "txtEerderOnderzoekToelichting"
        Me.txtEerderOnderzoekToelichting.Size = New System.Drawing.Size(467, 106)
        Me.txtEerderOnderzoekToelichting.TabIndex = 50
        '
        'lblToelichting
        '
        Me.lblToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToelichting.Location = New System.Drawing.Point(7, 418)
        Me.lblToelichting.Name = "lblToelichting"
        Me.lblToelichting.Size = New System.Drawing.Size(197, 26)
        Me.lblToelichting.TabIndex = 49
        Me.lblToelichting.Text = "Toelichting:"
        '
        'lblEerderOnderzoek3
        '
        Me.lblEerderOnderzoek3.AutoSize = True
        Me.lblEerderOnderzoek3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoek3.Location = New System.Drawing.Point(7, 115)
        Me.lblEerderOnderzoek3.Name = "lblEerderOnderzoek3"
        Me.lblEerderOnderzoek3.Size = New System.Drawing.Size(96, 22)
        Me.lblEerderOnderzoek3.TabIndex = 45
        Me.lblEerderOnderzoek3.Text = "Naam DIA:"
        '
        'txtEerderOnderzoekIDDia
        '
        Me.txtEerderOnderzoekIDDia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekIDDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekIDDia.Location = New System.Drawing.Point(228, 148)
        Me.txtEerderOnderzoekIDDia.Name = "txtEerderOnderzoekIDDia"
        Me.txtEerderOnderzoekIDDia.Size = New System.Drawing.Size(467, 27)
        Me.txtEerderOnderzoekIDDia.TabIndex = 40
        '
        'txtEerderOnderzoekDIA
        '
        Me.txtEerderOnderzoekDIA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekDIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekDIA.Location = New System.Drawing.Point(228, 113)
        Me.txtEerderOnderzoekDIA.Name = "txtEerderOnderzoekDIA"
        Me.txtEerderOnderzoekDIA.Size = New System.Drawing.Size(467, 27)
        Me.txtEerderOnderzoekDIA.TabIndex = 38
        '
        'lblEerderOnderzoek4
        '
        Me.lblEerderOnderzoek4.AutoSize = True
        Me.lblEerderOnderzoek4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoek4.Location = New System.Drawing.Point(7, 150)
        Me.lblEerderOnderzoek4.Name = "lblEerderOnderzoek4"
        Me.lblEerderOnderzoek4.Size = New System.Drawing.Size(66, 22)
        Me.lblEerderOnderzoek4.TabIndex = 39
        Me.lblEerderOnderzoek4.Text = "ID DIA:"
        '
        'txtEerderOnderzoekRapportnummer
        '
        Me.txtEerderOnderzoekRapportnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekRapportnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekRapportnummer.Location = New System.Drawing.Point(228, 183)
        Me.txtEerderOnderzoekRapportnummer.Name = "txtEerderOnderzoekRapportnummer"
        Me.txtEerderOnderzoekRapportnummer.Size = New System.Drawing.Size(467, 27)
        Me.txtEerderOnderzoekRapportnummer.TabIndex = 42
        '
        'lblEerderOnderzoek5
        '
        Me.lblEerderOnderzoek5.AutoSize = True
        Me.lblEerderOnderzoek5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoek5.Location = New System.Drawing.Point(7, 185)
        Me.lblEerderOnderzoek5.Name = "lblEerderOnderzoek5"
        Me.lblEerderOnderzoek5.Size = New System.Drawing.Size(143, 22)
        Me.lblEerderOnderzoek5.TabIndex = 41
        Me.lblEerderOnderzoek5.Text = "Rapportnummer:"
        '
        'lblEerderOnderzoek6
        '
        Me.lblEerderOnderzoek6.AutoSize = True
        Me.lblEerderOnderzoek6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoek6.Location = New System.Drawing.Point(7, 220)
        Me.lblEerderOnderzoek6.Name = "lblEerderOnderzoek6"
        Me.lblEerderOnderzoek6.Size = New System.Drawing.Size(129, 22)
        Me.lblEerderOnderzoek6.TabIndex = 43
        Me.lblEerderOnderzoek6.Text = "Vrijgavedatum:"
        '
        'lblEerderOnderzoek1
        '
        Me.lblEerderOnderzoek1.AutoSize = True
        Me.lblEerderOnderzoek1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoek1.Location = New System.Drawing.Point(7, 45)
        Me.lblEerderOnderzoek1.Name = "lblEerderOnderzoek1"
        Me.lblEerderOnderzoek1.Size = New System.Drawing.Size(143, 22)
        Me.lblEerderOnderzoek1.TabIndex = 34
        Me.lblEerderOnderzoek1.Text = "Uitgevoerd door:"
        '
        'txtEerderOnderzoekDoor
        '
        Me.txtEerderOnderzoekDoor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekDoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekDoor.Location = New System.Drawing.Point(228, 43)
        Me.txtEerderOnderzoekDoor.Name = "txtEerderOnderzoekDoor"
        Me.txtEerderOnderzoekDoor.Size = New System.Drawing.Size(467, 27)
        Me.txtEerderOnderzoekDoor.TabIndex = 35
        '
        'lblEerderOnderzoek2
        '
        Me.lblEerderOnderzoek2.AutoSize = True
        Me.lblEerderOnderzoek2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoek2.Location = New System.Drawing.Point(7, 80)
        Me.lblEerderOnderzoek2.Name = "lblEerderOnderzoek2"
        Me.lblEerderOnderzoek2.Size = New System.Drawing.Size(101, 22)
        Me.lblEerderOnderzoek2.TabIndex = 36
        Me.lblEerderOnderzoek2.Text = "SCA-Code:"
        '
        'txtEerderOnderzoekSCA
        '
        Me.txtEerderOnderzoekSCA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderOnderzoekSCA.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderOnderzoekSCA.Location = New System.Drawing.Point(228, 78)
        Me.txtEerderOnderzoekSCA.Name = "txtEerderOnderzoekSCA"
        Me.txtEerderOnderzoekSCA.Size = New System.Drawing.Size(467, 27)
        Me.txtEerderOnderzoekSCA.TabIndex = 37
        '
        'lstTypeShadow
        '
        Me.lstTypeShadow.FormattingEnabled = True
        Me.lstTypeShadow.ItemHeight = 16
        Me.lstTypeShadow.Location = New System.Drawing.Point(12, 344)
        Me.lstTypeShadow.Name = "lstTypeShadow"
        Me.lstTypeShadow.Size = New System.Drawing.Size(113, 20)
        Me.lstTypeShadow.TabIndex = 31
        Me.lstTypeShadow.Visible = False
        '
        'lblEnriaDocumentID
        '
        Me.lblEnriaDocumentID.AutoSize = True
        Me.lblEnriaDocumentID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaDocumentID.ForeColor = System.Drawing.Color.Red
        Me.lblEnriaDocumentID.Location = New System.Drawing.Point(95, 369)
        Me.lblEnriaDocumentID.Name = "lblEnriaDocumentID"
        Me.lblEnriaDocumentID.Size = New System.Drawing.Size(69, 22)
        Me.lblEnriaDocumentID.TabIndex = 30
        Me.lblEnriaDocumentID.Text = "EnriaID"
        Me.lblEnriaDocumentID.Visible = False
        '
        'lblEnriaID
        '
        Me.lblEnriaID.AutoSize = True
        Me.lblEnriaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaID.ForeColor = System.Drawing.Color.Red
        Me.lblEnriaID.Location = New System.Drawing.Point(16, 369)
        Me.lblEnriaID.Name = "lblEnriaID"
        Me.lblEnriaID.Size = New System.Drawing.Size(69, 22)
        Me.lblEnriaID.TabIndex = 29
        Me.lblEnriaID.Text = "EnriaID"
        Me.lblEnriaID.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(370, 490)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(115, 43)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Verwijderen"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblItemName
        '
        Me.lblItemName.AutoSize = True
        Me.lblItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(17, 10)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(148, 22)
        Me.lblItemName.TabIndex = 2
        Me.lblItemName.Text = "Project: A120152"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpClose, Me.ToolStripSeparator1, Me.tstrpMnAdd, Me.tstrpMnDelete, Me.tstrProjectTekeningenShowOnScreenEO, Me.tstrpImportFromApex})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1135, 55)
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
        'tstrProjectTekeningenShowOnScreenEO
        '
        Me.tstrProjectTekeningenShowOnScreenEO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrProjectTekeningenShowOnScreenEO.Image = CType(resources.GetObject("tstrProjectTekeningenShowOnScreenEO.Image"), System.Drawing.Image)
        Me.tstrProjectTekeningenShowOnScreenEO.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tstrProjectTekeningenShowOnScreenEO.Name = "tstrProjectTekeningenShowOnScreenEO"
        Me.tstrProjectTekeningenShowOnScreenEO.Size = New System.Drawing.Size(52, 52)
        '
        'tstrpImportFromApex
        '
        Me.tstrpImportFromApex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpImportFromApex.Image = CType(resources.GetObject("tstrpImportFromApex.Image"), System.Drawing.Image)
        Me.tstrpImportFromApex.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpImportFromApex.Name = "tstrpImportFromApex"
        Me.tstrpImportFromApex.Size = New System.Drawing.Size(52, 52)
        Me.tstrpImportFromApex.Text = "Import APEX"
        Me.tstrpImportFromApex.Visible = False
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
        'EerderUitgevoerdOnderzoek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1135, 615)
        Me.Controls.Add(Me.lblAanroepModus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "EerderUitgevoerdOnderzoek"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabEerderuitgevoerdOnderzoek.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOpslaan As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents treeOverzicht As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblAanroepModus As System.Windows.Forms.Label
    Friend WithEvents tabEerderuitgevoerdOnderzoek As System.Windows.Forms.TabControl
    Friend WithEvents tabpageInventarisatieGegevens As System.Windows.Forms.TabPage
    Friend WithEvents lblEnriaDocumentID As System.Windows.Forms.Label
    Friend WithEvents lblEnriaID As System.Windows.Forms.Label
    Friend WithEvents lstTypeShadow As System.Windows.Forms.ListBox
    Friend WithEvents lblEerderOnderzoek1 As System.Windows.Forms.Label
    Friend WithEvents txtEerderOnderzoekDoor As System.Windows.Forms.TextBox
    Friend WithEvents lblEerderOnderzoek2 As System.Windows.Forms.Label
    Friend WithEvents txtEerderOnderzoekSCA As System.Windows.Forms.TextBox
    Friend WithEvents txtEerderOnderzoekIDDia As System.Windows.Forms.TextBox
    Friend WithEvents txtEerderOnderzoekDIA As System.Windows.Forms.TextBox
    Friend WithEvents lblEerderOnderzoek4 As System.Windows.Forms.Label
    Friend WithEvents txtEerderOnderzoekRapportnummer As System.Windows.Forms.TextBox
    Friend WithEvents lblEerderOnderzoek5 As System.Windows.Forms.Label
    Friend WithEvents lblEerderOnderzoek6 As System.Windows.Forms.Label
    Friend WithEvents lblEerderOnderzoek3 As System.Windows.Forms.Label
    Friend WithEvents txtEerderOnderzoekToelichting As System.Windows.Forms.TextBox
    Friend WithEvents lblToelichting As System.Windows.Forms.Label
    Friend WithEvents tstrpClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrpMnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrpMnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtEerderOnderzoekVrijgave As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblActualisatie As System.Windows.Forms.Label
    Friend WithEvents chkActualisatie As System.Windows.Forms.CheckBox
    Friend WithEvents lstResultsInventoryShadow As System.Windows.Forms.ListBox
    Friend WithEvents btnResultsInventory As System.Windows.Forms.Button
    Friend WithEvents lstResultsInventory As System.Windows.Forms.ListBox
    Friend WithEvents lblResultatenOnderzoek As System.Windows.Forms.Label
    Friend WithEvents lblUniqueID As System.Windows.Forms.Label
    Friend WithEvents cmbEerderOnderzoekType As System.Windows.Forms.ComboBox
    Friend WithEvents lblEerderOnderzoekType As System.Windows.Forms.Label
    Friend WithEvents tstrpImportFromApex As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrProjectTekeningenShowOnScreenEO As System.Windows.Forms.ToolStripButton
End Class

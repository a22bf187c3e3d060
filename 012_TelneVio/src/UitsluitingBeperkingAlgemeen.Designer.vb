<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UitsluitingBeperkingAlgemeen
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
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectidentificatie")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Locatiegegevens")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Deskresearch")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Planning inventarisatie")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectgegevens", New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bronnen")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ruimte", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Object", New System.Windows.Forms.TreeNode() {TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Inventarisatie", New System.Windows.Forms.TreeNode() {TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monsters")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monsters en Analyse", New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode12})
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SMA-rt")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Conclusies en Aanbevelingen")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Formulieren")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rapportage")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Factuur")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LAVS-export")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project: A120152         ", New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode10, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UitsluitingBeperkingAlgemeen))
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblNaderOnderzoek = New System.Windows.Forms.Label()
        Me.lblTypeUitsluitingBeperking = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeOverzicht = New System.Windows.Forms.TreeView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tabInventarisatie = New System.Windows.Forms.TabControl()
        Me.tabpageInventarisatieGegevens = New System.Windows.Forms.TabPage()
        Me.optVelsaviaVerdacht = New System.Windows.Forms.RadioButton()
        Me.lstVanToepassingVoorShadow = New System.Windows.Forms.ListBox()
        Me.cmbNaderOnderzoek = New System.Windows.Forms.ComboBox()
        Me.btnVanToepassingVoorDeselect = New System.Windows.Forms.Button()
        Me.btnVanToepassingVoorSelect = New System.Windows.Forms.Button()
        Me.lstVanToepassingVoor = New System.Windows.Forms.ListBox()
        Me.lblVanToepassingVoor = New System.Windows.Forms.Label()
        Me.lstFotosVoorUitslBep = New System.Windows.Forms.ListBox()
        Me.lblUniekeUitslBepID = New System.Windows.Forms.Label()
        Me.btnMaakFotoUitslBep = New System.Windows.Forms.Button()
        Me.flowpanelFotoUitslBep = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSelectFotoUitslBep = New System.Windows.Forms.Button()
        Me.lblAfbeelding = New System.Windows.Forms.Label()
        Me.btnStandaardtekstenRedenUitsluitingen = New System.Windows.Forms.Button()
        Me.txtOmschrijvingVoorkomen = New System.Windows.Forms.ComboBox()
        Me.txtBetreft = New System.Windows.Forms.ComboBox()
        Me.lblOmschrijvingVoorkomen = New System.Windows.Forms.Label()
        Me.optBeperking = New System.Windows.Forms.RadioButton()
        Me.optUitsluiting = New System.Windows.Forms.RadioButton()
        Me.lblBetreft = New System.Windows.Forms.Label()
        Me.lblEnriaID = New System.Windows.Forms.Label()
        Me.lblReden = New System.Windows.Forms.Label()
        Me.txtReden = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnAdd = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnDelete = New System.Windows.Forms.ToolStripButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tstrProjectTekeningenShowOnScreenUB = New System.Windows.Forms.ToolStripButton()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabInventarisatie.SuspendLayout()
        Me.tabpageInventarisatieGegevens.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpslaan.Enabled = False
        Me.btnOpslaan.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpslaan.Location = New System.Drawing.Point(512, 490)
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.Size = New System.Drawing.Size(115, 43)
        Me.btnOpslaan.TabIndex = 17
        Me.btnOpslaan.Text = "Opslaan"
        Me.btnOpslaan.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(633, 490)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 43)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblNaderOnderzoek
        '
        Me.lblNaderOnderzoek.AutoSize = True
        Me.lblNaderOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNaderOnderzoek.Location = New System.Drawing.Point(7, 277)
        Me.lblNaderOnderzoek.Name = "lblNaderOnderzoek"
        Me.lblNaderOnderzoek.Size = New System.Drawing.Size(192, 22)
        Me.lblNaderOnderzoek.TabIndex = 37
        Me.lblNaderOnderzoek.Text = "Aanvullend onderzoek:"
        '
        'lblTypeUitsluitingBeperking
        '
        Me.lblTypeUitsluitingBeperking.AutoSize = True
        Me.lblTypeUitsluitingBeperking.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeUitsluitingBeperking.Location = New System.Drawing.Point(7, 10)
        Me.lblTypeUitsluitingBeperking.Name = "lblTypeUitsluitingBeperking"
        Me.lblTypeUitsluitingBeperking.Size = New System.Drawing.Size(56, 22)
        Me.lblTypeUitsluitingBeperking.TabIndex = 3
        Me.lblTypeUitsluitingBeperking.Text = "Type:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.AllowDrop = True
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
        Me.SplitContainer1.Size = New System.Drawing.Size(1123, 557)
        Me.SplitContainer1.SplitterDistance = 346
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
        TreeNode2.Name = "Node3"
        TreeNode2.Text = "Projectidentificatie"
        TreeNode3.Name = "Node4"
        TreeNode3.Text = "Locatiegegevens"
        TreeNode4.Name = "Node7"
        TreeNode4.Text = "Deskresearch"
        TreeNode5.Name = "Node0"
        TreeNode5.Text = "Planning inventarisatie"
        TreeNode6.Name = "Node2"
        TreeNode6.Text = "Projectgegevens"
        TreeNode7.Name = "Node14"
        TreeNode7.Text = "Bronnen"
        TreeNode8.Name = "Node13"
        TreeNode8.Text = "Ruimte"
        TreeNode9.Name = "Node12"
        TreeNode9.Text = "Object"
        TreeNode10.Name = "Node8"
        TreeNode10.Text = "Inventarisatie"
        TreeNode11.Name = "Node0"
        TreeNode11.Text = "Monsters"
        TreeNode12.Name = "Node1"
        TreeNode12.Text = "Node1"
        TreeNode13.Name = "Analyses"
        TreeNode13.Text = "Monsters en Analyse"
        TreeNode14.Name = "Node5"
        TreeNode14.Text = "SMA-rt"
        TreeNode15.Name = "Node10"
        TreeNode15.Text = "Conclusies en Aanbevelingen"
        TreeNode16.Name = "Meldingsformulier"
        TreeNode16.Text = "Formulieren"
        TreeNode17.Name = "Node11"
        TreeNode17.Text = "Rapportage"
        TreeNode18.Name = "Node4"
        TreeNode18.Text = "Factuur"
        TreeNode19.Name = "Node6"
        TreeNode19.Text = "LAVS-export"
        TreeNode20.Name = "Node0"
        TreeNode20.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode20.Text = "Project: A120152         "
        Me.treeOverzicht.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode20})
        Me.treeOverzicht.Size = New System.Drawing.Size(346, 468)
        Me.treeOverzicht.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(269, 490)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(115, 43)
        Me.btnAdd.TabIndex = 2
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
        Me.tabInventarisatie.Size = New System.Drawing.Size(765, 426)
        Me.tabInventarisatie.TabIndex = 19
        Me.tabInventarisatie.Visible = False
        '
        'tabpageInventarisatieGegevens
        '
        Me.tabpageInventarisatieGegevens.AutoScroll = True
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optVelsaviaVerdacht)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstVanToepassingVoorShadow)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbNaderOnderzoek)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnVanToepassingVoorDeselect)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnVanToepassingVoorSelect)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstVanToepassingVoor)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblVanToepassingVoor)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstFotosVoorUitslBep)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblUniekeUitslBepID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnMaakFotoUitslBep)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.flowpanelFotoUitslBep)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnSelectFotoUitslBep)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblAfbeelding)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnStandaardtekstenRedenUitsluitingen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtOmschrijvingVoorkomen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtBetreft)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblOmschrijvingVoorkomen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optBeperking)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optUitsluiting)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblBetreft)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEnriaID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblReden)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtReden)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblTypeUitsluitingBeperking)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblNaderOnderzoek)
        Me.tabpageInventarisatieGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageInventarisatieGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageInventarisatieGegevens.Name = "tabpageInventarisatieGegevens"
        Me.tabpageInventarisatieGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageInventarisatieGegevens.Size = New System.Drawing.Size(757, 388)
        Me.tabpageInventarisatieGegevens.TabIndex = 0
        Me.tabpageInventarisatieGegevens.Text = "Inventarisatiegegevens"
        Me.tabpageInventarisatieGegevens.UseVisualStyleBackColor = True
        '
        'optVelsaviaVerdacht
        '
        Me.optVelsaviaVerdacht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVelsaviaVerdacht.Location = New System.Drawing.Point(500, 10)
        Me.optVelsaviaVerdacht.Name = "optVelsaviaVerdacht"
        Me.optVelsaviaVerdacht.Size = New System.Drawing.Size(184, 26)
        Me.optVelsaviaVerdacht.TabIndex = 6
        Me.optVelsaviaVerdacht.TabStop = True
        Me.optVelsaviaVerdacht.Text = "Beperking"
        Me.optVelsaviaVerdacht.UseVisualStyleBackColor = True
        '
        'lstVanToepassingVoorShadow
        '
        Me.lstVanToepassingVoorShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVanToepassingVoorShadow.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVanToepassingVoorShadow.FormattingEnabled = True
        Me.lstVanToepassingVoorShadow.ItemHeight = 16
        Me.lstVanToepassingVoorShadow.Location = New System.Drawing.Point(123, 105)
        Me.lstVanToepassingVoorShadow.Name = "lstVanToepassingVoorShadow"
        Me.lstVanToepassingVoorShadow.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstVanToepassingVoorShadow.Size = New System.Drawing.Size(85, 36)
        Me.lstVanToepassingVoorShadow.TabIndex = 46
        Me.lstVanToepassingVoorShadow.Visible = False
        '
        'cmbNaderOnderzoek
        '
        Me.cmbNaderOnderzoek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNaderOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNaderOnderzoek.FormattingEnabled = True
        Me.cmbNaderOnderzoek.Location = New System.Drawing.Point(228, 277)
        Me.cmbNaderOnderzoek.Name = "cmbNaderOnderzoek"
        Me.cmbNaderOnderzoek.Size = New System.Drawing.Size(439, 28)
        Me.cmbNaderOnderzoek.TabIndex = 38
        '
        'btnVanToepassingVoorDeselect
        '
        Me.btnVanToepassingVoorDeselect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVanToepassingVoorDeselect.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVanToepassingVoorDeselect.Location = New System.Drawing.Point(580, 116)
        Me.btnVanToepassingVoorDeselect.Name = "btnVanToepassingVoorDeselect"
        Me.btnVanToepassingVoorDeselect.Size = New System.Drawing.Size(87, 31)
        Me.btnVanToepassingVoorDeselect.TabIndex = 11
        Me.btnVanToepassingVoorDeselect.Text = "De-Select"
        Me.btnVanToepassingVoorDeselect.UseVisualStyleBackColor = True
        '
        'btnVanToepassingVoorSelect
        '
        Me.btnVanToepassingVoorSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVanToepassingVoorSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVanToepassingVoorSelect.Location = New System.Drawing.Point(580, 80)
        Me.btnVanToepassingVoorSelect.Name = "btnVanToepassingVoorSelect"
        Me.btnVanToepassingVoorSelect.Size = New System.Drawing.Size(87, 31)
        Me.btnVanToepassingVoorSelect.TabIndex = 10
        Me.btnVanToepassingVoorSelect.Text = "Select"
        Me.btnVanToepassingVoorSelect.UseVisualStyleBackColor = True
        '
        'lstVanToepassingVoor
        '
        Me.lstVanToepassingVoor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVanToepassingVoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVanToepassingVoor.FormattingEnabled = True
        Me.lstVanToepassingVoor.ItemHeight = 16
        Me.lstVanToepassingVoor.Location = New System.Drawing.Point(228, 80)
        Me.lstVanToepassingVoor.Name = "lstVanToepassingVoor"
        Me.lstVanToepassingVoor.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstVanToepassingVoor.Size = New System.Drawing.Size(346, 68)
        Me.lstVanToepassingVoor.TabIndex = 9
        '
        'lblVanToepassingVoor
        '
        Me.lblVanToepassingVoor.AutoSize = True
        Me.lblVanToepassingVoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVanToepassingVoor.Location = New System.Drawing.Point(7, 80)
        Me.lblVanToepassingVoor.Name = "lblVanToepassingVoor"
        Me.lblVanToepassingVoor.Size = New System.Drawing.Size(179, 22)
        Me.lblVanToepassingVoor.TabIndex = 8
        Me.lblVanToepassingVoor.Text = "Van toepassing voor:"
        '
        'lstFotosVoorUitslBep
        '
        Me.lstFotosVoorUitslBep.FormattingEnabled = True
        Me.lstFotosVoorUitslBep.ItemHeight = 16
        Me.lstFotosVoorUitslBep.Location = New System.Drawing.Point(26, 321)
        Me.lstFotosVoorUitslBep.Name = "lstFotosVoorUitslBep"
        Me.lstFotosVoorUitslBep.Size = New System.Drawing.Size(52, 84)
        Me.lstFotosVoorUitslBep.TabIndex = 45
        Me.lstFotosVoorUitslBep.Visible = False
        '
        'lblUniekeUitslBepID
        '
        Me.lblUniekeUitslBepID.AutoSize = True
        Me.lblUniekeUitslBepID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUniekeUitslBepID.ForeColor = System.Drawing.Color.Red
        Me.lblUniekeUitslBepID.Location = New System.Drawing.Point(119, 242)
        Me.lblUniekeUitslBepID.Name = "lblUniekeUitslBepID"
        Me.lblUniekeUitslBepID.Size = New System.Drawing.Size(83, 22)
        Me.lblUniekeUitslBepID.TabIndex = 44
        Me.lblUniekeUitslBepID.Text = "UniekeID"
        Me.lblUniekeUitslBepID.Visible = False
        '
        'btnMaakFotoUitslBep
        '
        Me.btnMaakFotoUitslBep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaakFotoUitslBep.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaakFotoUitslBep.Location = New System.Drawing.Point(455, 312)
        Me.btnMaakFotoUitslBep.Name = "btnMaakFotoUitslBep"
        Me.btnMaakFotoUitslBep.Size = New System.Drawing.Size(103, 38)
        Me.btnMaakFotoUitslBep.TabIndex = 41
        Me.btnMaakFotoUitslBep.Text = "Foto"
        Me.btnMaakFotoUitslBep.UseVisualStyleBackColor = True
        '
        'flowpanelFotoUitslBep
        '
        Me.flowpanelFotoUitslBep.AllowDrop = True
        Me.flowpanelFotoUitslBep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowpanelFotoUitslBep.AutoScroll = True
        Me.flowpanelFotoUitslBep.AutoSize = True
        Me.flowpanelFotoUitslBep.BackColor = System.Drawing.SystemColors.Control
        Me.flowpanelFotoUitslBep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flowpanelFotoUitslBep.Location = New System.Drawing.Point(12, 354)
        Me.flowpanelFotoUitslBep.Name = "flowpanelFotoUitslBep"
        Me.flowpanelFotoUitslBep.Size = New System.Drawing.Size(655, 189)
        Me.flowpanelFotoUitslBep.TabIndex = 43
        '
        'btnSelectFotoUitslBep
        '
        Me.btnSelectFotoUitslBep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectFotoUitslBep.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectFotoUitslBep.Location = New System.Drawing.Point(564, 311)
        Me.btnSelectFotoUitslBep.Name = "btnSelectFotoUitslBep"
        Me.btnSelectFotoUitslBep.Size = New System.Drawing.Size(103, 38)
        Me.btnSelectFotoUitslBep.TabIndex = 42
        Me.btnSelectFotoUitslBep.Text = "Selecteer"
        Me.btnSelectFotoUitslBep.UseVisualStyleBackColor = True
        '
        'lblAfbeelding
        '
        Me.lblAfbeelding.AutoSize = True
        Me.lblAfbeelding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfbeelding.Location = New System.Drawing.Point(7, 317)
        Me.lblAfbeelding.Name = "lblAfbeelding"
        Me.lblAfbeelding.Size = New System.Drawing.Size(100, 22)
        Me.lblAfbeelding.TabIndex = 40
        Me.lblAfbeelding.Text = "Afbeelding:"
        '
        'btnStandaardtekstenRedenUitsluitingen
        '
        Me.btnStandaardtekstenRedenUitsluitingen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenRedenUitsluitingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenRedenUitsluitingen.Location = New System.Drawing.Point(620, 189)
        Me.btnStandaardtekstenRedenUitsluitingen.Name = "btnStandaardtekstenRedenUitsluitingen"
        Me.btnStandaardtekstenRedenUitsluitingen.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenRedenUitsluitingen.TabIndex = 36
        Me.btnStandaardtekstenRedenUitsluitingen.Text = ">"
        Me.btnStandaardtekstenRedenUitsluitingen.UseVisualStyleBackColor = True
        '
        'txtOmschrijvingVoorkomen
        '
        Me.txtOmschrijvingVoorkomen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijvingVoorkomen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOmschrijvingVoorkomen.FormattingEnabled = True
        Me.txtOmschrijvingVoorkomen.Location = New System.Drawing.Point(228, 154)
        Me.txtOmschrijvingVoorkomen.Name = "txtOmschrijvingVoorkomen"
        Me.txtOmschrijvingVoorkomen.Size = New System.Drawing.Size(439, 28)
        Me.txtOmschrijvingVoorkomen.TabIndex = 21
        '
        'txtBetreft
        '
        Me.txtBetreft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBetreft.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBetreft.FormattingEnabled = True
        Me.txtBetreft.Location = New System.Drawing.Point(228, 43)
        Me.txtBetreft.Name = "txtBetreft"
        Me.txtBetreft.Size = New System.Drawing.Size(439, 28)
        Me.txtBetreft.TabIndex = 7
        '
        'lblOmschrijvingVoorkomen
        '
        Me.lblOmschrijvingVoorkomen.AutoSize = True
        Me.lblOmschrijvingVoorkomen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOmschrijvingVoorkomen.Location = New System.Drawing.Point(7, 156)
        Me.lblOmschrijvingVoorkomen.Name = "lblOmschrijvingVoorkomen"
        Me.lblOmschrijvingVoorkomen.Size = New System.Drawing.Size(181, 22)
        Me.lblOmschrijvingVoorkomen.TabIndex = 20
        Me.lblOmschrijvingVoorkomen.Text = "Materiaal/voorkomen:"
        '
        'optBeperking
        '
        Me.optBeperking.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBeperking.Location = New System.Drawing.Point(361, 10)
        Me.optBeperking.Name = "optBeperking"
        Me.optBeperking.Size = New System.Drawing.Size(184, 26)
        Me.optBeperking.TabIndex = 5
        Me.optBeperking.TabStop = True
        Me.optBeperking.Text = "Beperking"
        Me.optBeperking.UseVisualStyleBackColor = True
        '
        'optUitsluiting
        '
        Me.optUitsluiting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUitsluiting.Location = New System.Drawing.Point(228, 10)
        Me.optUitsluiting.Name = "optUitsluiting"
        Me.optUitsluiting.Size = New System.Drawing.Size(163, 26)
        Me.optUitsluiting.TabIndex = 4
        Me.optUitsluiting.TabStop = True
        Me.optUitsluiting.Text = "Uitsluiting"
        Me.optUitsluiting.UseVisualStyleBackColor = True
        '
        'lblBetreft
        '
        Me.lblBetreft.AutoSize = True
        Me.lblBetreft.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBetreft.Location = New System.Drawing.Point(7, 45)
        Me.lblBetreft.Name = "lblBetreft"
        Me.lblBetreft.Size = New System.Drawing.Size(68, 22)
        Me.lblBetreft.TabIndex = 6
        Me.lblBetreft.Text = "Betreft:"
        '
        'lblEnriaID
        '
        Me.lblEnriaID.AutoSize = True
        Me.lblEnriaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaID.ForeColor = System.Drawing.Color.Red
        Me.lblEnriaID.Location = New System.Drawing.Point(9, 242)
        Me.lblEnriaID.Name = "lblEnriaID"
        Me.lblEnriaID.Size = New System.Drawing.Size(69, 22)
        Me.lblEnriaID.TabIndex = 20
        Me.lblEnriaID.Text = "EnriaID"
        Me.lblEnriaID.Visible = False
        '
        'lblReden
        '
        Me.lblReden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReden.Location = New System.Drawing.Point(7, 191)
        Me.lblReden.Name = "lblReden"
        Me.lblReden.Size = New System.Drawing.Size(215, 63)
        Me.lblReden.TabIndex = 34
        Me.lblReden.Text = "Reden/waar te verwachten:"
        '
        'txtReden
        '
        Me.txtReden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReden.Location = New System.Drawing.Point(228, 189)
        Me.txtReden.Multiline = True
        Me.txtReden.Name = "txtReden"
        Me.txtReden.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReden.Size = New System.Drawing.Size(386, 75)
        Me.txtReden.TabIndex = 35
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(391, 490)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(115, 43)
        Me.btnDelete.TabIndex = 3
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
        Me.lblItemName.Size = New System.Drawing.Size(744, 26)
        Me.lblItemName.TabIndex = 2
        Me.lblItemName.Text = "Project: A120152"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpClose, Me.ToolStripSeparator1, Me.tstrpMnAdd, Me.tstrpMnDelete, Me.tstrProjectTekeningenShowOnScreenUB})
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'tstrProjectTekeningenShowOnScreenUB
        '
        Me.tstrProjectTekeningenShowOnScreenUB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrProjectTekeningenShowOnScreenUB.Image = CType(resources.GetObject("tstrProjectTekeningenShowOnScreenUB.Image"), System.Drawing.Image)
        Me.tstrProjectTekeningenShowOnScreenUB.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tstrProjectTekeningenShowOnScreenUB.Name = "tstrProjectTekeningenShowOnScreenUB"
        Me.tstrProjectTekeningenShowOnScreenUB.Size = New System.Drawing.Size(52, 52)
        '
        'UitsluitingBeperkingAlgemeen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1135, 615)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "UitsluitingBeperkingAlgemeen"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabInventarisatie.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents btnOpslaan As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblNaderOnderzoek As Label
    Friend WithEvents lblTypeUitsluitingBeperking As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents treeOverzicht As TreeView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tstrpClose As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tstrpMnAdd As ToolStripButton
    Friend WithEvents tstrpMnDelete As ToolStripButton
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents lblItemName As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents tabInventarisatie As TabControl
    Friend WithEvents tabpageInventarisatieGegevens As TabPage
    Friend WithEvents lblEnriaID As Label
    Friend WithEvents lblReden As Label
    Friend WithEvents txtReden As TextBox
    Friend WithEvents lblOmschrijvingVoorkomen As Label
    Friend WithEvents optBeperking As RadioButton
    Friend WithEvents optUitsluiting As RadioButton
    Friend WithEvents lblBetreft As Label
    Friend WithEvents txtOmschrijvingVoorkomen As ComboBox
    Friend WithEvents txtBetreft As ComboBox
    Friend WithEvents btnStandaardtekstenRedenUitsluitingen As Button
    Friend WithEvents btnMaakFotoUitslBep As Button
    Friend WithEvents flowpanelFotoUitslBep As FlowLayoutPanel
    Friend WithEvents btnSelectFotoUitslBep As Button
    Friend WithEvents lblAfbeelding As Label
    Friend WithEvents lblUniekeUitslBepID As Label
    Friend WithEvents lstFotosVoorUitslBep As ListBox
    Friend WithEvents lblVanToepassingVoor As Label
    Friend WithEvents btnVanToepassingVoorDeselect As Button
    Friend WithEvents btnVanToepassingVoorSelect As Button
    Friend WithEvents lstVanToepassingVoor As ListBox
    Friend WithEvents cmbNaderOnderzoek As ComboBox
    Friend WithEvents lstVanToepassingVoorShadow As ListBox
    Friend WithEvents optVelsaviaVerdacht As RadioButton
    Friend WithEvents tstrProjectTekeningenShowOnScreenUB As ToolStripButton
End Class

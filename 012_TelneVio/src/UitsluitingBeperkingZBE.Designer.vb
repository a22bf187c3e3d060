<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UitsluitingBeperkingZBE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UitsluitingBeperkingZBE))
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cmbNaderOnderzoek = New System.Windows.Forms.ComboBox()
        Me.lblNaderOnderzoek = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.txtBetreft = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeOverzicht = New System.Windows.Forms.TreeView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tabInventarisatie = New System.Windows.Forms.TabControl()
        Me.tabpageInventarisatieGegevens = New System.Windows.Forms.TabPage()
        Me.lblOmschrijvingVoorkomen = New System.Windows.Forms.Label()
        Me.txtOmschrijvingVoorkomen = New System.Windows.Forms.TextBox()
        Me.optZBE = New System.Windows.Forms.RadioButton()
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
        Me.lblIDRuimte = New System.Windows.Forms.Label()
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
        'cmbNaderOnderzoek
        '
        Me.cmbNaderOnderzoek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNaderOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNaderOnderzoek.FormattingEnabled = True
        Me.cmbNaderOnderzoek.Location = New System.Drawing.Point(228, 198)
        Me.cmbNaderOnderzoek.Name = "cmbNaderOnderzoek"
        Me.cmbNaderOnderzoek.Size = New System.Drawing.Size(511, 28)
        Me.cmbNaderOnderzoek.TabIndex = 8
        '
        'lblNaderOnderzoek
        '
        Me.lblNaderOnderzoek.AutoSize = True
        Me.lblNaderOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNaderOnderzoek.Location = New System.Drawing.Point(7, 200)
        Me.lblNaderOnderzoek.Name = "lblNaderOnderzoek"
        Me.lblNaderOnderzoek.Size = New System.Drawing.Size(152, 22)
        Me.lblNaderOnderzoek.TabIndex = 7
        Me.lblNaderOnderzoek.Text = "Nader onderzoek:"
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
        'txtBetreft
        '
        Me.txtBetreft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBetreft.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBetreft.Location = New System.Drawing.Point(228, 43)
        Me.txtBetreft.Name = "txtBetreft"
        Me.txtBetreft.Size = New System.Drawing.Size(511, 27)
        Me.txtBetreft.TabIndex = 4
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
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblOmschrijvingVoorkomen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtOmschrijvingVoorkomen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optZBE)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optBeperking)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optUitsluiting)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblBetreft)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbNaderOnderzoek)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEnriaID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblReden)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtReden)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblType)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblNaderOnderzoek)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtBetreft)
        Me.tabpageInventarisatieGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageInventarisatieGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageInventarisatieGegevens.Name = "tabpageInventarisatieGegevens"
        Me.tabpageInventarisatieGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageInventarisatieGegevens.Size = New System.Drawing.Size(757, 388)
        Me.tabpageInventarisatieGegevens.TabIndex = 0
        Me.tabpageInventarisatieGegevens.Text = "Inventarisatiegegevens"
        Me.tabpageInventarisatieGegevens.UseVisualStyleBackColor = True
        '
        'lblOmschrijvingVoorkomen
        '
        Me.lblOmschrijvingVoorkomen.AutoSize = True
        Me.lblOmschrijvingVoorkomen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOmschrijvingVoorkomen.Location = New System.Drawing.Point(7, 165)
        Me.lblOmschrijvingVoorkomen.Name = "lblOmschrijvingVoorkomen"
        Me.lblOmschrijvingVoorkomen.Size = New System.Drawing.Size(211, 22)
        Me.lblOmschrijvingVoorkomen.TabIndex = 33
        Me.lblOmschrijvingVoorkomen.Text = "Omschrijving voorkomen:"
        '
        'txtOmschrijvingVoorkomen
        '
        Me.txtOmschrijvingVoorkomen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijvingVoorkomen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOmschrijvingVoorkomen.Location = New System.Drawing.Point(228, 163)
        Me.txtOmschrijvingVoorkomen.Name = "txtOmschrijvingVoorkomen"
        Me.txtOmschrijvingVoorkomen.Size = New System.Drawing.Size(511, 27)
        Me.txtOmschrijvingVoorkomen.TabIndex = 32
        '
        'optZBE
        '
        Me.optZBE.AutoSize = True
        Me.optZBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optZBE.Location = New System.Drawing.Point(485, 10)
        Me.optZBE.Name = "optZBE"
        Me.optZBE.Size = New System.Drawing.Size(63, 26)
        Me.optZBE.TabIndex = 31
        Me.optZBE.TabStop = True
        Me.optZBE.Text = "ZBE"
        Me.optZBE.UseVisualStyleBackColor = True
        '
        'optBeperking
        '
        Me.optBeperking.AutoSize = True
        Me.optBeperking.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBeperking.Location = New System.Drawing.Point(361, 10)
        Me.optBeperking.Name = "optBeperking"
        Me.optBeperking.Size = New System.Drawing.Size(109, 26)
        Me.optBeperking.TabIndex = 30
        Me.optBeperking.TabStop = True
        Me.optBeperking.Text = "Beperking"
        Me.optBeperking.UseVisualStyleBackColor = True
        '
        'optUitsluiting
        '
        Me.optUitsluiting.AutoSize = True
        Me.optUitsluiting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUitsluiting.Location = New System.Drawing.Point(228, 10)
        Me.optUitsluiting.Name = "optUitsluiting"
        Me.optUitsluiting.Size = New System.Drawing.Size(106, 26)
        Me.optUitsluiting.TabIndex = 29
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
        Me.lblBetreft.TabIndex = 28
        Me.lblBetreft.Text = "Betreft:"
        '
        'lblEnriaID
        '
        Me.lblEnriaID.AutoSize = True
        Me.lblEnriaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaID.ForeColor = System.Drawing.Color.Red
        Me.lblEnriaID.Location = New System.Drawing.Point(26, 265)
        Me.lblEnriaID.Name = "lblEnriaID"
        Me.lblEnriaID.Size = New System.Drawing.Size(69, 22)
        Me.lblEnriaID.TabIndex = 20
        Me.lblEnriaID.Text = "EnriaID"
        Me.lblEnriaID.Visible = False
        '
        'lblReden
        '
        Me.lblReden.AutoSize = True
        Me.lblReden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReden.Location = New System.Drawing.Point(7, 80)
        Me.lblReden.Name = "lblReden"
        Me.lblReden.Size = New System.Drawing.Size(68, 22)
        Me.lblReden.TabIndex = 18
        Me.lblReden.Text = "Reden:"
        '
        'txtReden
        '
        Me.txtReden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReden.Location = New System.Drawing.Point(228, 78)
        Me.txtReden.Multiline = True
        Me.txtReden.Name = "txtReden"
        Me.txtReden.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReden.Size = New System.Drawing.Size(511, 75)
        Me.txtReden.TabIndex = 19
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpClose, Me.ToolStripSeparator1, Me.tstrpMnAdd, Me.tstrpMnDelete})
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
        'lblIDRuimte
        '
        Me.lblIDRuimte.AutoSize = True
        Me.lblIDRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDRuimte.Location = New System.Drawing.Point(335, 9)
        Me.lblIDRuimte.Name = "lblIDRuimte"
        Me.lblIDRuimte.Size = New System.Drawing.Size(195, 26)
        Me.lblIDRuimte.TabIndex = 16
        Me.lblIDRuimte.Text = "Project: A120152"
        Me.lblIDRuimte.Visible = False
        '
        'UitsluitingBeperkingZBE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1135, 615)
        Me.Controls.Add(Me.lblIDRuimte)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "UitsluitingBeperkingZBE"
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
    Friend WithEvents cmbNaderOnderzoek As ComboBox
    Friend WithEvents lblNaderOnderzoek As Label
    Friend WithEvents lblType As Label
    Friend WithEvents txtBetreft As TextBox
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
    Friend WithEvents txtOmschrijvingVoorkomen As TextBox
    Friend WithEvents optZBE As RadioButton
    Friend WithEvents optBeperking As RadioButton
    Friend WithEvents optUitsluiting As RadioButton
    Friend WithEvents lblBetreft As Label
    Friend WithEvents lblIDRuimte As Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EerderUitgevoerdOnderzoekResultaten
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Type A")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Type B")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Aanv. Type A")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("NEN 2991")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("NEN 5707")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EerderUitgevoerdOnderzoekResultaten))
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblCloseMethode = New System.Windows.Forms.Label()
        Me.lblEerderOnderzoekID = New System.Windows.Forms.Label()
        Me.lstRecordsEerderOndResultatenShadow = New System.Windows.Forms.ListBox()
        Me.treeOverzicht = New System.Windows.Forms.TreeView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tabInventarisatie = New System.Windows.Forms.TabControl()
        Me.tabpageInventarisatieGegevens = New System.Windows.Forms.TabPage()
        Me.btnAsbestosDelete = New System.Windows.Forms.Button()
        Me.btnAsbestosAdd = New System.Windows.Forms.Button()
        Me.lstAsbestos = New System.Windows.Forms.ListBox()
        Me.optHechtgebondenOnbekend = New System.Windows.Forms.RadioButton()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me.optHechtgebondenNee = New System.Windows.Forms.RadioButton()
        Me.optHechtgebondenJa = New System.Windows.Forms.RadioButton()
        Me.lblHechtgebonden = New System.Windows.Forms.Label()
        Me.cmbDescription = New System.Windows.Forms.ComboBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblUniekeID = New System.Windows.Forms.Label()
        Me.btnStandaardtekstenRemarks = New System.Windows.Forms.Button()
        Me.cmbEUORMaterial = New System.Windows.Forms.ComboBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lblEUORMaterial = New System.Windows.Forms.Label()
        Me.lblRemarks = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.lblAsbestos = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnAdd = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnDelete = New System.Windows.Forms.ToolStripButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.cmbEUORBevestiging = New System.Windows.Forms.ComboBox()
        Me.lblEUORBevestiging = New System.Windows.Forms.Label()
        Me.cmbEUORRisicoklasse = New System.Windows.Forms.ComboBox()
        Me.lblEUORRisicoklasse = New System.Windows.Forms.Label()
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
        Me.btnOpslaan.TabIndex = 60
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
        Me.btnCancel.TabIndex = 70
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblCloseMethode)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblEerderOnderzoekID)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRecordsEerderOndResultatenShadow)
        Me.SplitContainer1.Panel1.Controls.Add(Me.treeOverzicht)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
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
        Me.SplitContainer1.TabStop = False
        '
        'lblCloseMethode
        '
        Me.lblCloseMethode.AutoSize = True
        Me.lblCloseMethode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloseMethode.ForeColor = System.Drawing.Color.Red
        Me.lblCloseMethode.Location = New System.Drawing.Point(50, 304)
        Me.lblCloseMethode.Name = "lblCloseMethode"
        Me.lblCloseMethode.Size = New System.Drawing.Size(64, 22)
        Me.lblCloseMethode.TabIndex = 40
        Me.lblCloseMethode.Text = "Label1"
        Me.lblCloseMethode.Visible = False
        '
        'lblEerderOnderzoekID
        '
        Me.lblEerderOnderzoekID.AutoSize = True
        Me.lblEerderOnderzoekID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderOnderzoekID.ForeColor = System.Drawing.Color.Red
        Me.lblEerderOnderzoekID.Location = New System.Drawing.Point(37, 262)
        Me.lblEerderOnderzoekID.Name = "lblEerderOnderzoekID"
        Me.lblEerderOnderzoekID.Size = New System.Drawing.Size(186, 22)
        Me.lblEerderOnderzoekID.TabIndex = 20
        Me.lblEerderOnderzoekID.Text = "lblEerderOnderzoekID"
        Me.lblEerderOnderzoekID.Visible = False
        '
        'lstRecordsEerderOndResultatenShadow
        '
        Me.lstRecordsEerderOndResultatenShadow.FormattingEnabled = True
        Me.lstRecordsEerderOndResultatenShadow.Location = New System.Drawing.Point(3, 422)
        Me.lstRecordsEerderOndResultatenShadow.Name = "lstRecordsEerderOndResultatenShadow"
        Me.lstRecordsEerderOndResultatenShadow.Size = New System.Drawing.Size(339, 95)
        Me.lstRecordsEerderOndResultatenShadow.TabIndex = 39
        Me.lstRecordsEerderOndResultatenShadow.Visible = False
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
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        ListViewItem5.StateImageIndex = 0
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5})
        Me.ListView1.Location = New System.Drawing.Point(54, 358)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(228, 173)
        Me.ListView1.TabIndex = 38
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
        Me.ListView1.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 300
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
        Me.tabInventarisatie.TabStop = False
        Me.tabInventarisatie.Visible = False
        '
        'tabpageInventarisatieGegevens
        '
        Me.tabpageInventarisatieGegevens.AutoScroll = True
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbEUORRisicoklasse)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEUORRisicoklasse)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbEUORBevestiging)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEUORBevestiging)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnAsbestosDelete)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnAsbestosAdd)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lstAsbestos)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optHechtgebondenOnbekend)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtSize)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optHechtgebondenNee)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.optHechtgebondenJa)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblHechtgebonden)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbDescription)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblDescription)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblUniekeID)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnStandaardtekstenRemarks)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbEUORMaterial)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblSize)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblEUORMaterial)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblRemarks)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtRemarks)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblAsbestos)
        Me.tabpageInventarisatieGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageInventarisatieGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageInventarisatieGegevens.Name = "tabpageInventarisatieGegevens"
        Me.tabpageInventarisatieGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageInventarisatieGegevens.Size = New System.Drawing.Size(757, 388)
        Me.tabpageInventarisatieGegevens.TabIndex = 0
        Me.tabpageInventarisatieGegevens.Text = "Inventarisatiegegevens"
        Me.tabpageInventarisatieGegevens.UseVisualStyleBackColor = True
        '
        'btnAsbestosDelete
        '
        Me.btnAsbestosDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAsbestosDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsbestosDelete.Location = New System.Drawing.Point(613, 256)
        Me.btnAsbestosDelete.Name = "btnAsbestosDelete"
        Me.btnAsbestosDelete.Size = New System.Drawing.Size(109, 30)
        Me.btnAsbestosDelete.TabIndex = 33
        Me.btnAsbestosDelete.Text = "Verwijderen"
        Me.btnAsbestosDelete.UseVisualStyleBackColor = True
        '
        'btnAsbestosAdd
        '
        Me.btnAsbestosAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAsbestosAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsbestosAdd.Location = New System.Drawing.Point(613, 220)
        Me.btnAsbestosAdd.Name = "btnAsbestosAdd"
        Me.btnAsbestosAdd.Size = New System.Drawing.Size(109, 30)
        Me.btnAsbestosAdd.TabIndex = 32
        Me.btnAsbestosAdd.Text = "Toevoegen"
        Me.btnAsbestosAdd.UseVisualStyleBackColor = True
        '
        'lstAsbestos
        '
        Me.lstAsbestos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAsbestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAsbestos.FormattingEnabled = True
        Me.lstAsbestos.ItemHeight = 20
        Me.lstAsbestos.Location = New System.Drawing.Point(228, 220)
        Me.lstAsbestos.Name = "lstAsbestos"
        Me.lstAsbestos.Size = New System.Drawing.Size(373, 84)
        Me.lstAsbestos.TabIndex = 31
        '
        'optHechtgebondenOnbekend
        '
        Me.optHechtgebondenOnbekend.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHechtgebondenOnbekend.Location = New System.Drawing.Point(494, 113)
        Me.optHechtgebondenOnbekend.Name = "optHechtgebondenOnbekend"
        Me.optHechtgebondenOnbekend.Size = New System.Drawing.Size(184, 26)
        Me.optHechtgebondenOnbekend.TabIndex = 23
        Me.optHechtgebondenOnbekend.TabStop = True
        Me.optHechtgebondenOnbekend.Text = "Nee"
        Me.optHechtgebondenOnbekend.UseVisualStyleBackColor = True
        '
        'txtSize
        '
        Me.txtSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSize.Location = New System.Drawing.Point(228, 78)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(494, 27)
        Me.txtSize.TabIndex = 16
        '
        'optHechtgebondenNee
        '
        Me.optHechtgebondenNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHechtgebondenNee.Location = New System.Drawing.Point(361, 113)
        Me.optHechtgebondenNee.Name = "optHechtgebondenNee"
        Me.optHechtgebondenNee.Size = New System.Drawing.Size(184, 26)
        Me.optHechtgebondenNee.TabIndex = 22
        Me.optHechtgebondenNee.TabStop = True
        Me.optHechtgebondenNee.Text = "Nee"
        Me.optHechtgebondenNee.UseVisualStyleBackColor = True
        '
        'optHechtgebondenJa
        '
        Me.optHechtgebondenJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHechtgebondenJa.Location = New System.Drawing.Point(228, 113)
        Me.optHechtgebondenJa.Name = "optHechtgebondenJa"
        Me.optHechtgebondenJa.Size = New System.Drawing.Size(163, 26)
        Me.optHechtgebondenJa.TabIndex = 21
        Me.optHechtgebondenJa.TabStop = True
        Me.optHechtgebondenJa.Text = "Ja"
        Me.optHechtgebondenJa.UseVisualStyleBackColor = True
        '
        'lblHechtgebonden
        '
        Me.lblHechtgebonden.AutoSize = True
        Me.lblHechtgebonden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHechtgebonden.Location = New System.Drawing.Point(7, 115)
        Me.lblHechtgebonden.Name = "lblHechtgebonden"
        Me.lblHechtgebonden.Size = New System.Drawing.Size(142, 22)
        Me.lblHechtgebonden.TabIndex = 20
        Me.lblHechtgebonden.Text = "Hechtgebonden:"
        '
        'cmbDescription
        '
        Me.cmbDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDescription.FormattingEnabled = True
        Me.cmbDescription.Location = New System.Drawing.Point(228, 8)
        Me.cmbDescription.Name = "cmbDescription"
        Me.cmbDescription.Size = New System.Drawing.Size(494, 28)
        Me.cmbDescription.TabIndex = 5
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(7, 10)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(159, 22)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Omschrijving bron:"
        '
        'lblUniekeID
        '
        Me.lblUniekeID.AutoSize = True
        Me.lblUniekeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUniekeID.ForeColor = System.Drawing.Color.Red
        Me.lblUniekeID.Location = New System.Drawing.Point(119, 166)
        Me.lblUniekeID.Name = "lblUniekeID"
        Me.lblUniekeID.Size = New System.Drawing.Size(83, 22)
        Me.lblUniekeID.TabIndex = 44
        Me.lblUniekeID.Text = "UniekeID"
        Me.lblUniekeID.Visible = False
        '
        'btnStandaardtekstenRemarks
        '
        Me.btnStandaardtekstenRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenRemarks.Location = New System.Drawing.Point(613, 335)
        Me.btnStandaardtekstenRemarks.Name = "btnStandaardtekstenRemarks"
        Me.btnStandaardtekstenRemarks.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenRemarks.TabIndex = 42
        Me.btnStandaardtekstenRemarks.Text = ">"
        Me.btnStandaardtekstenRemarks.UseVisualStyleBackColor = True
        '
        'cmbEUORMaterial
        '
        Me.cmbEUORMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEUORMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEUORMaterial.FormattingEnabled = True
        Me.cmbEUORMaterial.Location = New System.Drawing.Point(228, 43)
        Me.cmbEUORMaterial.Name = "cmbEUORMaterial"
        Me.cmbEUORMaterial.Size = New System.Drawing.Size(494, 28)
        Me.cmbEUORMaterial.TabIndex = 11
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.Location = New System.Drawing.Point(7, 80)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(82, 22)
        Me.lblSize.TabIndex = 15
        Me.lblSize.Text = "Omvang:"
        '
        'lblEUORMaterial
        '
        Me.lblEUORMaterial.AutoSize = True
        Me.lblEUORMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEUORMaterial.Location = New System.Drawing.Point(7, 45)
        Me.lblEUORMaterial.Name = "lblEUORMaterial"
        Me.lblEUORMaterial.Size = New System.Drawing.Size(88, 22)
        Me.lblEUORMaterial.TabIndex = 10
        Me.lblEUORMaterial.Text = "Materiaal:"
        '
        'lblRemarks
        '
        Me.lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemarks.Location = New System.Drawing.Point(7, 335)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(215, 63)
        Me.lblRemarks.TabIndex = 40
        Me.lblRemarks.Text = "Opmerkingen:"
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.Location = New System.Drawing.Point(228, 335)
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarks.Size = New System.Drawing.Size(373, 100)
        Me.txtRemarks.TabIndex = 41
        '
        'lblAsbestos
        '
        Me.lblAsbestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAsbestos.Location = New System.Drawing.Point(7, 220)
        Me.lblAsbestos.Name = "lblAsbestos"
        Me.lblAsbestos.Size = New System.Drawing.Size(215, 63)
        Me.lblAsbestos.TabIndex = 30
        Me.lblAsbestos.Text = "Aangetroffen velsavia:"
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
        'cmbEUORBevestiging
        '
        Me.cmbEUORBevestiging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEUORBevestiging.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEUORBevestiging.FormattingEnabled = True
        Me.cmbEUORBevestiging.Location = New System.Drawing.Point(228, 145)
        Me.cmbEUORBevestiging.Name = "cmbEUORBevestiging"
        Me.cmbEUORBevestiging.Size = New System.Drawing.Size(494, 28)
        Me.cmbEUORBevestiging.TabIndex = 25
        '
        'lblEUORBevestiging
        '
        Me.lblEUORBevestiging.AutoSize = True
        Me.lblEUORBevestiging.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEUORBevestiging.Location = New System.Drawing.Point(7, 147)
        Me.lblEUORBevestiging.Name = "lblEUORBevestiging"
        Me.lblEUORBevestiging.Size = New System.Drawing.Size(108, 22)
        Me.lblEUORBevestiging.TabIndex = 25
        Me.lblEUORBevestiging.Text = "Bevestiging:"
        '
        'cmbEUORRisicoklasse
        '
        Me.cmbEUORRisicoklasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEUORRisicoklasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEUORRisicoklasse.FormattingEnabled = True
        Me.cmbEUORRisicoklasse.Location = New System.Drawing.Point(228, 180)
        Me.cmbEUORRisicoklasse.Name = "cmbEUORRisicoklasse"
        Me.cmbEUORRisicoklasse.Size = New System.Drawing.Size(494, 28)
        Me.cmbEUORRisicoklasse.TabIndex = 28
        '
        'lblEUORRisicoklasse
        '
        Me.lblEUORRisicoklasse.AutoSize = True
        Me.lblEUORRisicoklasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEUORRisicoklasse.Location = New System.Drawing.Point(7, 182)
        Me.lblEUORRisicoklasse.Name = "lblEUORRisicoklasse"
        Me.lblEUORRisicoklasse.Size = New System.Drawing.Size(115, 22)
        Me.lblEUORRisicoklasse.TabIndex = 28
        Me.lblEUORRisicoklasse.Text = "Risicoklasse:"
        '
        'EerderUitgevoerdOnderzoekResultaten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1135, 615)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "EerderUitgevoerdOnderzoekResultaten"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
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
    Friend WithEvents btnOpslaan As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents treeOverzicht As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tstrpClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstrpMnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrpMnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tabInventarisatie As System.Windows.Forms.TabControl
    Friend WithEvents tabpageInventarisatieGegevens As System.Windows.Forms.TabPage
    Friend WithEvents lblEerderOnderzoekID As System.Windows.Forms.Label
    Friend WithEvents lblRemarks As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents lblEUORMaterial As System.Windows.Forms.Label
    Friend WithEvents cmbEUORMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnStandaardtekstenRemarks As System.Windows.Forms.Button
    Friend WithEvents lblUniekeID As System.Windows.Forms.Label
    Friend WithEvents cmbDescription As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents optHechtgebondenNee As System.Windows.Forms.RadioButton
    Friend WithEvents optHechtgebondenJa As System.Windows.Forms.RadioButton
    Friend WithEvents lblHechtgebonden As System.Windows.Forms.Label
    Friend WithEvents txtSize As System.Windows.Forms.TextBox
    Friend WithEvents optHechtgebondenOnbekend As System.Windows.Forms.RadioButton
    Friend WithEvents btnAsbestosDelete As System.Windows.Forms.Button
    Friend WithEvents btnAsbestosAdd As System.Windows.Forms.Button
    Friend WithEvents lstAsbestos As System.Windows.Forms.ListBox
    Friend WithEvents lblAsbestos As System.Windows.Forms.Label
    Friend WithEvents lstRecordsEerderOndResultatenShadow As System.Windows.Forms.ListBox
    Friend WithEvents lblCloseMethode As System.Windows.Forms.Label
    Friend WithEvents cmbEUORRisicoklasse As System.Windows.Forms.ComboBox
    Friend WithEvents lblEUORRisicoklasse As System.Windows.Forms.Label
    Friend WithEvents cmbEUORBevestiging As System.Windows.Forms.ComboBox
    Friend WithEvents lblEUORBevestiging As System.Windows.Forms.Label
End Class

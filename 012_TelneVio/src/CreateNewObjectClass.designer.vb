<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateNewObjectClass
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateNewObjectClass))
        Me.lstEerderAangemaakteBronnenSchaduw = New System.Windows.Forms.ListBox()
        Me.lstEerderAangemaakteBronnen = New System.Windows.Forms.ListBox()
        Me.lblSelectProject1 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.tmrSuspend = New System.Windows.Forms.Timer(Me.components)
        Me.lblNieuwAanmakenNaam = New System.Windows.Forms.Label()
        Me.TabNieuwObjectAanmaken = New System.Windows.Forms.TabControl()
        Me.TabPageNieuwAanmaken = New System.Windows.Forms.TabPage()
        Me.txtObjectNaam = New System.Windows.Forms.ComboBox()
        Me.TabPageKopieBestaande = New System.Windows.Forms.TabPage()
        Me.TabPageStandaardbron = New System.Windows.Forms.TabPage()
        Me.btnStandaardBronnenZoeken = New System.Windows.Forms.Button()
        Me.lstStandaardObjectenSchaduw = New System.Windows.Forms.ListBox()
        Me.txtStandaardBronnenZoeken = New System.Windows.Forms.TextBox()
        Me.lblStandaardBronnenZoeken = New System.Windows.Forms.Label()
        Me.treeStandaardbronnen = New System.Windows.Forms.TreeView()
        Me.lblDisclaimerStandaardbronnen = New System.Windows.Forms.Label()
        Me.tmrSetFocusInvoerveld = New System.Windows.Forms.Timer(Me.components)
        Me.pnlNEN2991TypeMonster = New System.Windows.Forms.Panel()
        Me.optNEN2991TypeMonsterLucht = New System.Windows.Forms.RadioButton()
        Me.optNEN2991TypeMonsterKleef = New System.Windows.Forms.RadioButton()
        Me.TabNieuwObjectAanmaken.SuspendLayout()
        Me.TabPageNieuwAanmaken.SuspendLayout()
        Me.TabPageKopieBestaande.SuspendLayout()
        Me.TabPageStandaardbron.SuspendLayout()
        Me.pnlNEN2991TypeMonster.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstEerderAangemaakteBronnenSchaduw
        '
        Me.lstEerderAangemaakteBronnenSchaduw.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lstEerderAangemaakteBronnenSchaduw.Location = New System.Drawing.Point(23, 86)
        Me.lstEerderAangemaakteBronnenSchaduw.Name = "lstEerderAangemaakteBronnenSchaduw"
        Me.lstEerderAangemaakteBronnenSchaduw.Size = New System.Drawing.Size(209, 121)
        Me.lstEerderAangemaakteBronnenSchaduw.TabIndex = 1
        Me.lstEerderAangemaakteBronnenSchaduw.TabStop = False
        Me.lstEerderAangemaakteBronnenSchaduw.Visible = False
        '
        'lstEerderAangemaakteBronnen
        '
        Me.lstEerderAangemaakteBronnen.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lstEerderAangemaakteBronnen.ItemHeight = 21
        Me.lstEerderAangemaakteBronnen.Location = New System.Drawing.Point(228, 25)
        Me.lstEerderAangemaakteBronnen.Name = "lstEerderAangemaakteBronnen"
        Me.lstEerderAangemaakteBronnen.Size = New System.Drawing.Size(435, 298)
        Me.lstEerderAangemaakteBronnen.TabIndex = 4
        '
        'lblSelectProject1
        '
        Me.lblSelectProject1.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblSelectProject1.Location = New System.Drawing.Point(7, 27)
        Me.lblSelectProject1.Name = "lblSelectProject1"
        Me.lblSelectProject1.Size = New System.Drawing.Size(213, 56)
        Me.lblSelectProject1.TabIndex = 3
        Me.lblSelectProject1.Text = "Eerder aangemaakte bronnen:"
        '
        'btnNext
        '
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(395, 391)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(129, 39)
        Me.btnNext.TabIndex = 30
        Me.btnNext.Text = "OK"
        '
        'btnQuit
        '
        Me.btnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.Location = New System.Drawing.Point(542, 391)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(129, 39)
        Me.btnQuit.TabIndex = 31
        Me.btnQuit.Text = "Annuleren"
        '
        'tmrSuspend
        '
        '
        'lblNieuwAanmakenNaam
        '
        Me.lblNieuwAanmakenNaam.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblNieuwAanmakenNaam.Location = New System.Drawing.Point(7, 27)
        Me.lblNieuwAanmakenNaam.Name = "lblNieuwAanmakenNaam"
        Me.lblNieuwAanmakenNaam.Size = New System.Drawing.Size(220, 21)
        Me.lblNieuwAanmakenNaam.TabIndex = 1
        Me.lblNieuwAanmakenNaam.Text = "Naam nieuwe bron:"
        '
        'TabNieuwObjectAanmaken
        '
        Me.TabNieuwObjectAanmaken.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabNieuwObjectAanmaken.Controls.Add(Me.TabPageNieuwAanmaken)
        Me.TabNieuwObjectAanmaken.Controls.Add(Me.TabPageKopieBestaande)
        Me.TabNieuwObjectAanmaken.Controls.Add(Me.TabPageStandaardbron)
        Me.TabNieuwObjectAanmaken.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabNieuwObjectAanmaken.ItemSize = New System.Drawing.Size(98, 30)
        Me.TabNieuwObjectAanmaken.Location = New System.Drawing.Point(1, 1)
        Me.TabNieuwObjectAanmaken.Name = "TabNieuwObjectAanmaken"
        Me.TabNieuwObjectAanmaken.SelectedIndex = 0
        Me.TabNieuwObjectAanmaken.Size = New System.Drawing.Size(692, 371)
        Me.TabNieuwObjectAanmaken.TabIndex = 0
        '
        'TabPageNieuwAanmaken
        '
        Me.TabPageNieuwAanmaken.AutoScroll = True
        Me.TabPageNieuwAanmaken.Controls.Add(Me.pnlNEN2991TypeMonster)
        Me.TabPageNieuwAanmaken.Controls.Add(Me.txtObjectNaam)
        Me.TabPageNieuwAanmaken.Controls.Add(Me.lblNieuwAanmakenNaam)
        Me.TabPageNieuwAanmaken.Location = New System.Drawing.Point(4, 34)
        Me.TabPageNieuwAanmaken.Name = "TabPageNieuwAanmaken"
        Me.TabPageNieuwAanmaken.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageNieuwAanmaken.Size = New System.Drawing.Size(684, 333)
        Me.TabPageNieuwAanmaken.TabIndex = 4
        Me.TabPageNieuwAanmaken.Text = "Nieuw aanmaken"
        Me.TabPageNieuwAanmaken.UseVisualStyleBackColor = True
        '
        'txtObjectNaam
        '
        Me.txtObjectNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObjectNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectNaam.FormattingEnabled = True
        Me.txtObjectNaam.Location = New System.Drawing.Point(228, 25)
        Me.txtObjectNaam.MaxLength = 50
        Me.txtObjectNaam.Name = "txtObjectNaam"
        Me.txtObjectNaam.Size = New System.Drawing.Size(435, 28)
        Me.txtObjectNaam.TabIndex = 2
        '
        'TabPageKopieBestaande
        '
        Me.TabPageKopieBestaande.Controls.Add(Me.lstEerderAangemaakteBronnen)
        Me.TabPageKopieBestaande.Controls.Add(Me.lblSelectProject1)
        Me.TabPageKopieBestaande.Controls.Add(Me.lstEerderAangemaakteBronnenSchaduw)
        Me.TabPageKopieBestaande.Location = New System.Drawing.Point(4, 34)
        Me.TabPageKopieBestaande.Name = "TabPageKopieBestaande"
        Me.TabPageKopieBestaande.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageKopieBestaande.Size = New System.Drawing.Size(684, 333)
        Me.TabPageKopieBestaande.TabIndex = 5
        Me.TabPageKopieBestaande.Text = "Kopie van bestaande bron"
        Me.TabPageKopieBestaande.UseVisualStyleBackColor = True
        '
        'TabPageStandaardbron
        '
        Me.TabPageStandaardbron.Controls.Add(Me.btnStandaardBronnenZoeken)
        Me.TabPageStandaardbron.Controls.Add(Me.lstStandaardObjectenSchaduw)
        Me.TabPageStandaardbron.Controls.Add(Me.txtStandaardBronnenZoeken)
        Me.TabPageStandaardbron.Controls.Add(Me.lblStandaardBronnenZoeken)
        Me.TabPageStandaardbron.Controls.Add(Me.treeStandaardbronnen)
        Me.TabPageStandaardbron.Location = New System.Drawing.Point(4, 34)
        Me.TabPageStandaardbron.Name = "TabPageStandaardbron"
        Me.TabPageStandaardbron.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageStandaardbron.Size = New System.Drawing.Size(684, 333)
        Me.TabPageStandaardbron.TabIndex = 6
        Me.TabPageStandaardbron.Text = "Op basis van Standaardobject"
        Me.TabPageStandaardbron.UseVisualStyleBackColor = True
        '
        'btnStandaardBronnenZoeken
        '
        Me.btnStandaardBronnenZoeken.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardBronnenZoeken.Location = New System.Drawing.Point(532, 284)
        Me.btnStandaardBronnenZoeken.Name = "btnStandaardBronnenZoeken"
        Me.btnStandaardBronnenZoeken.Size = New System.Drawing.Size(129, 39)
        Me.btnStandaardBronnenZoeken.TabIndex = 16
        Me.btnStandaardBronnenZoeken.Text = "Zoeken"
        '
        'lstStandaardObjectenSchaduw
        '
        Me.lstStandaardObjectenSchaduw.FormattingEnabled = True
        Me.lstStandaardObjectenSchaduw.ItemHeight = 20
        Me.lstStandaardObjectenSchaduw.Location = New System.Drawing.Point(516, 42)
        Me.lstStandaardObjectenSchaduw.Name = "lstStandaardObjectenSchaduw"
        Me.lstStandaardObjectenSchaduw.Size = New System.Drawing.Size(291, 104)
        Me.lstStandaardObjectenSchaduw.TabIndex = 13
        Me.lstStandaardObjectenSchaduw.Visible = False
        '
        'txtStandaardBronnenZoeken
        '
        Me.txtStandaardBronnenZoeken.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStandaardBronnenZoeken.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandaardBronnenZoeken.Location = New System.Drawing.Point(150, 289)
        Me.txtStandaardBronnenZoeken.Name = "txtStandaardBronnenZoeken"
        Me.txtStandaardBronnenZoeken.Size = New System.Drawing.Size(376, 27)
        Me.txtStandaardBronnenZoeken.TabIndex = 15
        '
        'lblStandaardBronnenZoeken
        '
        Me.lblStandaardBronnenZoeken.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblStandaardBronnenZoeken.Location = New System.Drawing.Point(7, 289)
        Me.lblStandaardBronnenZoeken.Name = "lblStandaardBronnenZoeken"
        Me.lblStandaardBronnenZoeken.Size = New System.Drawing.Size(141, 21)
        Me.lblStandaardBronnenZoeken.TabIndex = 14
        Me.lblStandaardBronnenZoeken.Text = "Zoeken naar:"
        Me.lblStandaardBronnenZoeken.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'treeStandaardbronnen
        '
        Me.treeStandaardbronnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeStandaardbronnen.HideSelection = False
        Me.treeStandaardbronnen.HotTracking = True
        Me.treeStandaardbronnen.Location = New System.Drawing.Point(7, 7)
        Me.treeStandaardbronnen.Name = "treeStandaardbronnen"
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
        Me.treeStandaardbronnen.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode19})
        Me.treeStandaardbronnen.Size = New System.Drawing.Size(670, 271)
        Me.treeStandaardbronnen.TabIndex = 5
        '
        'lblDisclaimerStandaardbronnen
        '
        Me.lblDisclaimerStandaardbronnen.Font = New System.Drawing.Font("Arial Narrow", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisclaimerStandaardbronnen.Location = New System.Drawing.Point(4, 375)
        Me.lblDisclaimerStandaardbronnen.Name = "lblDisclaimerStandaardbronnen"
        Me.lblDisclaimerStandaardbronnen.Size = New System.Drawing.Size(363, 76)
        Me.lblDisclaimerStandaardbronnen.TabIndex = 32
        Me.lblDisclaimerStandaardbronnen.Text = resources.GetString("lblDisclaimerStandaardbronnen.Text")
        Me.lblDisclaimerStandaardbronnen.Visible = False
        '
        'tmrSetFocusInvoerveld
        '
        '
        'pnlNEN2991TypeMonster
        '
        Me.pnlNEN2991TypeMonster.Controls.Add(Me.optNEN2991TypeMonsterLucht)
        Me.pnlNEN2991TypeMonster.Controls.Add(Me.optNEN2991TypeMonsterKleef)
        Me.pnlNEN2991TypeMonster.Location = New System.Drawing.Point(228, 108)
        Me.pnlNEN2991TypeMonster.Name = "pnlNEN2991TypeMonster"
        Me.pnlNEN2991TypeMonster.Size = New System.Drawing.Size(406, 88)
        Me.pnlNEN2991TypeMonster.TabIndex = 82
        Me.pnlNEN2991TypeMonster.Visible = False
        '
        'optNEN2991TypeMonsterLucht
        '
        Me.optNEN2991TypeMonsterLucht.AutoSize = True
        Me.optNEN2991TypeMonsterLucht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNEN2991TypeMonsterLucht.Location = New System.Drawing.Point(3, 49)
        Me.optNEN2991TypeMonsterLucht.Name = "optNEN2991TypeMonsterLucht"
        Me.optNEN2991TypeMonsterLucht.Size = New System.Drawing.Size(136, 26)
        Me.optNEN2991TypeMonsterLucht.TabIndex = 82
        Me.optNEN2991TypeMonsterLucht.Text = "Luchtmonster"
        Me.optNEN2991TypeMonsterLucht.UseVisualStyleBackColor = True
        '
        'optNEN2991TypeMonsterKleef
        '
        Me.optNEN2991TypeMonsterKleef.AutoSize = True
        Me.optNEN2991TypeMonsterKleef.Checked = True
        Me.optNEN2991TypeMonsterKleef.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNEN2991TypeMonsterKleef.Location = New System.Drawing.Point(0, 0)
        Me.optNEN2991TypeMonsterKleef.Name = "optNEN2991TypeMonsterKleef"
        Me.optNEN2991TypeMonsterKleef.Size = New System.Drawing.Size(133, 26)
        Me.optNEN2991TypeMonsterKleef.TabIndex = 81
        Me.optNEN2991TypeMonsterKleef.TabStop = True
        Me.optNEN2991TypeMonsterKleef.Text = "Kleefmonster"
        Me.optNEN2991TypeMonsterKleef.UseVisualStyleBackColor = True
        '
        'CreateNewObjectClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(694, 452)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.TabNieuwObjectAanmaken)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.lblDisclaimerStandaardbronnen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateNewObjectClass"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Maak nieuw bron aan"
        Me.TabNieuwObjectAanmaken.ResumeLayout(False)
        Me.TabPageNieuwAanmaken.ResumeLayout(False)
        Me.TabPageKopieBestaande.ResumeLayout(False)
        Me.TabPageStandaardbron.ResumeLayout(False)
        Me.TabPageStandaardbron.PerformLayout()
        Me.pnlNEN2991TypeMonster.ResumeLayout(False)
        Me.pnlNEN2991TypeMonster.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstEerderAangemaakteBronnen As System.Windows.Forms.ListBox
    Friend WithEvents lblSelectProject1 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lstEerderAangemaakteBronnenSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents tmrSuspend As System.Windows.Forms.Timer
    Friend WithEvents lblNieuwAanmakenNaam As System.Windows.Forms.Label
    Friend WithEvents TabNieuwObjectAanmaken As System.Windows.Forms.TabControl
    Friend WithEvents TabPageNieuwAanmaken As System.Windows.Forms.TabPage
    Friend WithEvents TabPageKopieBestaande As System.Windows.Forms.TabPage
    Friend WithEvents TabPageStandaardbron As System.Windows.Forms.TabPage
    Friend WithEvents lstStandaardObjectenSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents treeStandaardbronnen As System.Windows.Forms.TreeView
    Friend WithEvents txtStandaardBronnenZoeken As System.Windows.Forms.TextBox
    Friend WithEvents lblStandaardBronnenZoeken As System.Windows.Forms.Label
    Friend WithEvents btnStandaardBronnenZoeken As System.Windows.Forms.Button
    Friend WithEvents lblDisclaimerStandaardbronnen As System.Windows.Forms.Label
    Friend WithEvents tmrSetFocusInvoerveld As System.Windows.Forms.Timer
    Friend WithEvents txtObjectNaam As System.Windows.Forms.ComboBox
    Friend WithEvents pnlNEN2991TypeMonster As System.Windows.Forms.Panel
    Friend WithEvents optNEN2991TypeMonsterLucht As System.Windows.Forms.RadioButton
    Friend WithEvents optNEN2991TypeMonsterKleef As System.Windows.Forms.RadioButton
End Class

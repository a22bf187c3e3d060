<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportUitBestaandProjectSelectie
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
        Me.components = New System.ComponentModel.Container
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportUitBestaandProjectSelectie))
        Me.ProjectenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ctxMenuEmpty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnSelecteer = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.lblHeader = New System.Windows.Forms.Label
        Me.btnQuit = New System.Windows.Forms.Button
        Me.treeProject = New System.Windows.Forms.TreeView
        CType(Me.ProjectenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctxMenuEmpty
        '
        Me.ctxMenuEmpty.Name = "ctxMenuEmpty"
        Me.ctxMenuEmpty.Size = New System.Drawing.Size(61, 4)
        '
        'btnSelecteer
        '
        Me.btnSelecteer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelecteer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelecteer.Location = New System.Drawing.Point(330, 551)
        Me.btnSelecteer.Name = "btnSelecteer"
        Me.btnSelecteer.Size = New System.Drawing.Size(110, 31)
        Me.btnSelecteer.TabIndex = 6
        Me.btnSelecteer.Text = "Selecteren"
        Me.btnSelecteer.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(46, 19)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(539, 21)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Selecteer de onderdelen die geimporteerd moeten worden"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.Location = New System.Drawing.Point(464, 551)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(110, 31)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "Annuleren"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'treeProject
        '
        Me.treeProject.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeProject.CheckBoxes = True
        Me.treeProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeProject.HideSelection = False
        Me.treeProject.HotTracking = True
        Me.treeProject.Location = New System.Drawing.Point(46, 52)
        Me.treeProject.Name = "treeProject"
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
        Me.treeProject.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode19})
        Me.treeProject.Size = New System.Drawing.Size(539, 485)
        Me.treeProject.TabIndex = 8
        '
        'ImportUitBestaandProjectSelectie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 595)
        Me.Controls.Add(Me.treeProject)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnSelecteer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(650, 350)
        Me.Name = "ImportUitBestaandProjectSelectie"
        Me.Text = "TaldaTo Velsavia SC540 - Project selectie"
        CType(Me.ProjectenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSelecteer As System.Windows.Forms.Button
    Friend WithEvents ProjectenBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ctxMenuEmpty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents treeProject As System.Windows.Forms.TreeView
End Class

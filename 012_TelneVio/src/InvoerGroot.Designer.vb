<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvoerGroot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvoerGroot))
        Me.txtGroot = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.filStandaardTeksten = New System.Windows.Forms.ListBox()
        Me.lblStandaardTeksten = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblChanged = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpSave = New System.Windows.Forms.ToolStripButton()
        Me.tstrpAnnuleren = New System.Windows.Forms.ToolStripButton()
        Me.splitMain = New System.Windows.Forms.SplitContainer()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGroot
        '
        Me.txtGroot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroot.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroot.Location = New System.Drawing.Point(10, 5)
        Me.txtGroot.Margin = New System.Windows.Forms.Padding(5)
        Me.txtGroot.Multiline = True
        Me.txtGroot.Name = "txtGroot"
        Me.txtGroot.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGroot.Size = New System.Drawing.Size(880, 250)
        Me.txtGroot.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(720, 74)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(5)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(182, 56)
        Me.cmdOK.TabIndex = 69
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.Visible = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuit.Location = New System.Drawing.Point(632, 37)
        Me.cmdQuit.Margin = New System.Windows.Forms.Padding(5)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(182, 27)
        Me.cmdQuit.TabIndex = 70
        Me.cmdQuit.Text = "Annuleren"
        Me.cmdQuit.UseVisualStyleBackColor = True
        Me.cmdQuit.Visible = False
        '
        'filStandaardTeksten
        '
        Me.filStandaardTeksten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.filStandaardTeksten.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filStandaardTeksten.FormattingEnabled = True
        Me.filStandaardTeksten.ItemHeight = 20
        Me.filStandaardTeksten.Location = New System.Drawing.Point(10, 45)
        Me.filStandaardTeksten.Margin = New System.Windows.Forms.Padding(5)
        Me.filStandaardTeksten.Name = "filStandaardTeksten"
        Me.filStandaardTeksten.Size = New System.Drawing.Size(880, 164)
        Me.filStandaardTeksten.TabIndex = 71
        '
        'lblStandaardTeksten
        '
        Me.lblStandaardTeksten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStandaardTeksten.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStandaardTeksten.Location = New System.Drawing.Point(10, 1)
        Me.lblStandaardTeksten.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblStandaardTeksten.Name = "lblStandaardTeksten"
        Me.lblStandaardTeksten.Size = New System.Drawing.Size(880, 39)
        Me.lblStandaardTeksten.TabIndex = 72
        Me.lblStandaardTeksten.Text = "Selecteer een standaardtekst voor het invoerveld"
        Me.lblStandaardTeksten.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label33
        '
        Me.Label33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.BackColor = System.Drawing.Color.Black
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 55)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(905, 1)
        Me.Label33.TabIndex = 74
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblChanged)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label33)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.splitMain)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdQuit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdOK)
        Me.SplitContainer1.Size = New System.Drawing.Size(907, 556)
        Me.SplitContainer1.SplitterDistance = 56
        Me.SplitContainer1.TabIndex = 75
        Me.SplitContainer1.TabStop = False
        '
        'lblChanged
        '
        Me.lblChanged.AutoSize = True
        Me.lblChanged.Location = New System.Drawing.Point(338, 17)
        Me.lblChanged.Name = "lblChanged"
        Me.lblChanged.Size = New System.Drawing.Size(230, 22)
        Me.lblChanged.TabIndex = 76
        Me.lblChanged.Text = "status wel of niet veranderd"
        Me.lblChanged.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpSave, Me.tstrpAnnuleren})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(907, 55)
        Me.ToolStrip1.TabIndex = 75
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tstrpSave
        '
        Me.tstrpSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpSave.Image = CType(resources.GetObject("tstrpSave.Image"), System.Drawing.Image)
        Me.tstrpSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpSave.Name = "tstrpSave"
        Me.tstrpSave.Size = New System.Drawing.Size(52, 52)
        Me.tstrpSave.Text = "Sluiten en selecteren"
        '
        'tstrpAnnuleren
        '
        Me.tstrpAnnuleren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpAnnuleren.Image = CType(resources.GetObject("tstrpAnnuleren.Image"), System.Drawing.Image)
        Me.tstrpAnnuleren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpAnnuleren.Name = "tstrpAnnuleren"
        Me.tstrpAnnuleren.Size = New System.Drawing.Size(52, 52)
        Me.tstrpAnnuleren.Text = "Item verwijderen"
        Me.tstrpAnnuleren.ToolTipText = "Item verwijderen"
        '
        'splitMain
        '
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.Location = New System.Drawing.Point(0, 0)
        Me.splitMain.Name = "splitMain"
        Me.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.Controls.Add(Me.txtGroot)
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.Controls.Add(Me.lblStandaardTeksten)
        Me.splitMain.Panel2.Controls.Add(Me.filStandaardTeksten)
        Me.splitMain.Size = New System.Drawing.Size(907, 496)
        Me.splitMain.SplitterDistance = 262
        Me.splitMain.TabIndex = 73
        '
        'InvoerGroot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(907, 556)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "InvoerGroot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "InvoerGroot"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel1.PerformLayout()
        Me.splitMain.Panel2.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGroot As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents filStandaardTeksten As System.Windows.Forms.ListBox
    Friend WithEvents lblStandaardTeksten As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tstrpSave As ToolStripButton
    Friend WithEvents tstrpAnnuleren As ToolStripButton
    Friend WithEvents lblChanged As Label
    Friend WithEvents splitMain As SplitContainer
End Class

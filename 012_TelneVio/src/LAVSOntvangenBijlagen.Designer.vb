Partial Class LAVSOntvangenBijlagen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbSelectieVerwerkenAls As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelectieVerwerkenAls As System.Windows.Forms.Label
    Friend WithEvents btnSelectieVerwerkenAls As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AllesSelecterenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckToProcess As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Bestandsnaam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnInzien As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents IndexInArray As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BestandFull As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents dgvLAVSOntvangenBijlagen As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LAVSOntvangenBijlagen))
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.dgvLAVSOntvangenBijlagen = New System.Windows.Forms.DataGridView()
        Me.CheckToProcess = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Bestandsnaam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnInzien = New System.Windows.Forms.DataGridViewImageColumn()
        Me.IndexInArray = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BestandFull = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbSelectieVerwerkenAls = New System.Windows.Forms.ComboBox()
        Me.lblSelectieVerwerkenAls = New System.Windows.Forms.Label()
        Me.btnSelectieVerwerkenAls = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AllesSelecterenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSluiten = New System.Windows.Forms.Button()
        CType(Me.dgvLAVSOntvangenBijlagen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblQuestion
        '
        Me.lblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblQuestion.Location = New System.Drawing.Point(7, 8)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(675, 22)
        Me.lblQuestion.TabIndex = 0
        Me.lblQuestion.Text = "Selecteer Laboratorium waarvoor u de opdracht wilt aanmaken"
        '
        'dgvLAVSOntvangenBijlagen
        '
        Me.dgvLAVSOntvangenBijlagen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLAVSOntvangenBijlagen.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvLAVSOntvangenBijlagen.ColumnHeadersHeight = 32
        Me.dgvLAVSOntvangenBijlagen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CheckToProcess, Me.Bestandsnaam, Me.Datum, Me.btnInzien, Me.IndexInArray, Me.BestandFull})
        Me.dgvLAVSOntvangenBijlagen.Location = New System.Drawing.Point(11, 33)
        Me.dgvLAVSOntvangenBijlagen.MultiSelect = False
        Me.dgvLAVSOntvangenBijlagen.Name = "dgvLAVSOntvangenBijlagen"
        Me.dgvLAVSOntvangenBijlagen.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvLAVSOntvangenBijlagen.RowTemplate.Height = 30
        Me.dgvLAVSOntvangenBijlagen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvLAVSOntvangenBijlagen.ShowEditingIcon = False
        Me.dgvLAVSOntvangenBijlagen.Size = New System.Drawing.Size(895, 264)
        Me.dgvLAVSOntvangenBijlagen.TabIndex = 1
        Me.dgvLAVSOntvangenBijlagen.Visible = False
        '
        'CheckToProcess
        '
        Me.CheckToProcess.HeaderText = ""
        Me.CheckToProcess.Name = "CheckToProcess"
        Me.CheckToProcess.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Bestandsnaam
        '
        Me.Bestandsnaam.HeaderText = "Bestandsnaam"
        Me.Bestandsnaam.Name = "Bestandsnaam"
        Me.Bestandsnaam.ReadOnly = True
        Me.Bestandsnaam.Visible = False
        '
        'Datum
        '
        Me.Datum.HeaderText = "Datum"
        Me.Datum.MaxInputLength = 25
        Me.Datum.Name = "Datum"
        Me.Datum.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datum.Width = 150
        '
        'btnInzien
        '
        Me.btnInzien.HeaderText = ""
        Me.btnInzien.Image = My.Resources.Resources.Search_1
        Me.btnInzien.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.btnInzien.Name = "btnInzien"
        Me.btnInzien.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.btnInzien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.btnInzien.Width = 50
        '
        'IndexInArray
        '
        Me.IndexInArray.HeaderText = "IndexInArray"
        Me.IndexInArray.Name = "IndexInArray"
        Me.IndexInArray.ReadOnly = True
        '
        'BestandFull
        '
        Me.BestandFull.HeaderText = "BestandFull"
        Me.BestandFull.Name = "BestandFull"
        '
        'cmbSelectieVerwerkenAls
        '
        Me.cmbSelectieVerwerkenAls.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSelectieVerwerkenAls.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSelectieVerwerkenAls.FormattingEnabled = True
        Me.cmbSelectieVerwerkenAls.Location = New System.Drawing.Point(244, 331)
        Me.cmbSelectieVerwerkenAls.MaxLength = 50
        Me.cmbSelectieVerwerkenAls.Name = "cmbSelectieVerwerkenAls"
        Me.cmbSelectieVerwerkenAls.Size = New System.Drawing.Size(283, 28)
        Me.cmbSelectieVerwerkenAls.TabIndex = 3
        '
        'lblSelectieVerwerkenAls
        '
        Me.lblSelectieVerwerkenAls.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSelectieVerwerkenAls.AutoSize = True
        Me.lblSelectieVerwerkenAls.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectieVerwerkenAls.Location = New System.Drawing.Point(23, 334)
        Me.lblSelectieVerwerkenAls.Name = "lblSelectieVerwerkenAls"
        Me.lblSelectieVerwerkenAls.Size = New System.Drawing.Size(195, 22)
        Me.lblSelectieVerwerkenAls.TabIndex = 2
        Me.lblSelectieVerwerkenAls.Text = "Selectie verwerken als:"
        '
        'btnSelectieVerwerkenAls
        '
        Me.btnSelectieVerwerkenAls.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectieVerwerkenAls.BackgroundImage = CType(resources.GetObject("btnSelectieVerwerkenAls.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectieVerwerkenAls.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectieVerwerkenAls.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectieVerwerkenAls.Location = New System.Drawing.Point(544, 323)
        Me.btnSelectieVerwerkenAls.Name = "btnSelectieVerwerkenAls"
        Me.btnSelectieVerwerkenAls.Size = New System.Drawing.Size(42, 42)
        Me.btnSelectieVerwerkenAls.TabIndex = 4
        Me.btnSelectieVerwerkenAls.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllesSelecterenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(156, 26)
        '
        'AllesSelecterenToolStripMenuItem
        '
        Me.AllesSelecterenToolStripMenuItem.Name = "AllesSelecterenToolStripMenuItem"
        Me.AllesSelecterenToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.AllesSelecterenToolStripMenuItem.Text = "Alles selecteren"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Bestandsnaam"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Datum"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 25
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "IndexInArray"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "BestandFull"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'btnSluiten
        '
        Me.btnSluiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSluiten.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSluiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSluiten.Location = New System.Drawing.Point(773, 323)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(133, 42)
        Me.btnSluiten.TabIndex = 5
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'LAVSOntvangenBijlagen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 20)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(918, 383)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnSelectieVerwerkenAls)
        Me.Controls.Add(Me.cmbSelectieVerwerkenAls)
        Me.Controls.Add(Me.lblSelectieVerwerkenAls)
        Me.Controls.Add(Me.dgvLAVSOntvangenBijlagen)
        Me.Controls.Add(Me.lblQuestion)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "LAVSOntvangenBijlagen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pocket LRS"
        Me.TransparencyKey = System.Drawing.Color.DarkSlateBlue
        CType(Me.dgvLAVSOntvangenBijlagen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

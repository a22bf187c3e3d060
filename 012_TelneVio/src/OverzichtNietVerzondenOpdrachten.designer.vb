<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OverzichtNietVerzondenOpdrachten
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Projectcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Projectnaam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Laboratorium As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Monsters As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnVerzenden As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents btnVerwijderen As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Bestandsnaam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Projectmap As System.Windows.Forms.DataGridViewTextBoxColumn

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.dgvNietVerzondenOpdrachten = New System.Windows.Forms.DataGridView()
        Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Projectcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Projectnaam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Laboratorium = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Monsters = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnVerzenden = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.btnVerwijderen = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Bestandsnaam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Projectmap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvNietVerzondenOpdrachten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblQuestion
        '
        Me.lblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblQuestion.Location = New System.Drawing.Point(7, 8)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(895, 22)
        Me.lblQuestion.TabIndex = 0
        Me.lblQuestion.Text = "Selecteer Laboratorium waarvoor u de opdracht wilt aanmaken"
        '
        'dgvNietVerzondenOpdrachten
        '
        Me.dgvNietVerzondenOpdrachten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvNietVerzondenOpdrachten.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNietVerzondenOpdrachten.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvNietVerzondenOpdrachten.ColumnHeadersHeight = 32
        Me.dgvNietVerzondenOpdrachten.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Datum, Me.Projectcode, Me.Projectnaam, Me.Laboratorium, Me.Monsters, Me.btnVerzenden, Me.btnVerwijderen, Me.Bestandsnaam, Me.Projectmap})
        Me.dgvNietVerzondenOpdrachten.Location = New System.Drawing.Point(11, 33)
        Me.dgvNietVerzondenOpdrachten.MultiSelect = False
        Me.dgvNietVerzondenOpdrachten.Name = "dgvNietVerzondenOpdrachten"
        Me.dgvNietVerzondenOpdrachten.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvNietVerzondenOpdrachten.RowTemplate.Height = 30
        Me.dgvNietVerzondenOpdrachten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvNietVerzondenOpdrachten.ShowEditingIcon = False
        Me.dgvNietVerzondenOpdrachten.Size = New System.Drawing.Size(895, 338)
        Me.dgvNietVerzondenOpdrachten.TabIndex = 1
        Me.dgvNietVerzondenOpdrachten.Visible = False
        '
        'Datum
        '
        Me.Datum.HeaderText = "Datum"
        Me.Datum.MaxInputLength = 25
        Me.Datum.Name = "Datum"
        Me.Datum.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datum.Width = 150
        '
        'Projectcode
        '
        Me.Projectcode.HeaderText = "Projectcode"
        Me.Projectcode.Name = "Projectcode"
        Me.Projectcode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Projectcode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Projectcode.Width = 150
        '
        'Projectnaam
        '
        Me.Projectnaam.HeaderText = "Projectnaam"
        Me.Projectnaam.Name = "Projectnaam"
        Me.Projectnaam.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Laboratorium
        '
        Me.Laboratorium.HeaderText = "Laboratorium"
        Me.Laboratorium.Name = "Laboratorium"
        Me.Laboratorium.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Laboratorium.Width = 150
        '
        'Monsters
        '
        Me.Monsters.HeaderText = "Monsters"
        Me.Monsters.MaxInputLength = 25
        Me.Monsters.Name = "Monsters"
        Me.Monsters.Width = 150
        '
        'btnVerzenden
        '
        Me.btnVerzenden.HeaderText = ""
        Me.btnVerzenden.Name = "btnVerzenden"
        Me.btnVerzenden.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.btnVerzenden.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.btnVerzenden.Text = "Verzenden"
        Me.btnVerzenden.Width = 50
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.HeaderText = ""
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.Text = "Verwijderen"
        '
        'Bestandsnaam
        '
        Me.Bestandsnaam.HeaderText = "Bestandsnaam"
        Me.Bestandsnaam.Name = "Bestandsnaam"
        Me.Bestandsnaam.ReadOnly = True
        Me.Bestandsnaam.Visible = False
        '
        'Projectmap
        '
        Me.Projectmap.HeaderText = "Projectmap"
        Me.Projectmap.Name = "Projectmap"
        Me.Projectmap.ReadOnly = True
        Me.Projectmap.Visible = False
        '
        'OverzichtNietVerzondenOpdrachten
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 20)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(918, 383)
        Me.Controls.Add(Me.dgvNietVerzondenOpdrachten)
        Me.Controls.Add(Me.lblQuestion)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OverzichtNietVerzondenOpdrachten"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pocket LRS"
        Me.TransparencyKey = System.Drawing.Color.DarkSlateBlue
        CType(Me.dgvNietVerzondenOpdrachten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents dgvNietVerzondenOpdrachten As System.Windows.Forms.DataGridView

End Class

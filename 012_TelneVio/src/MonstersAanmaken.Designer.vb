<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonstersAanmaken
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblAantalAanmaken = New System.Windows.Forms.Label()
        Me.updownAantalAanmaken = New System.Windows.Forms.NumericUpDown()
        Me.lblTypeMonster = New System.Windows.Forms.Label()
        Me.cmbTypeMonster = New System.Windows.Forms.ComboBox()
        Me.lblNaamMonsterEdit = New System.Windows.Forms.Label()
        Me.txtNaamMonster = New System.Windows.Forms.TextBox()
        Me.lblReferentieVM = New System.Windows.Forms.Label()
        Me.cmbReferentieVM = New System.Windows.Forms.ComboBox()
        Me.lblPlaats = New System.Windows.Forms.Label()
        Me.cmbPlaats = New System.Windows.Forms.ComboBox()
        Me.lblMateriaal = New System.Windows.Forms.Label()
        Me.cmbMateriaal = New System.Windows.Forms.ComboBox()
        Me.lblPompnummer = New System.Windows.Forms.Label()
        Me.cmbPompnummer = New System.Windows.Forms.ComboBox()
        Me.lblInstrument = New System.Windows.Forms.Label()
        Me.cmbInstrument = New System.Windows.Forms.ComboBox()
        Me.lblFiltertype = New System.Windows.Forms.Label()
        Me.cmbFiltertype = New System.Windows.Forms.ComboBox()
        Me.lblStartTijdDebiet = New System.Windows.Forms.Label()
        Me.dtpStarttijd = New System.Windows.Forms.DateTimePicker()
        Me.lblEindTijdDebiet = New System.Windows.Forms.Label()
        Me.dtpEindtijd = New System.Windows.Forms.DateTimePicker()
        Me.lblBemonsterdVolume = New System.Windows.Forms.Label()
        Me.lblBemonsterdVolumeExt = New System.Windows.Forms.Label()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.updStartDebiet = New System.Windows.Forms.NumericUpDown()
        Me.updEindDebiet = New System.Windows.Forms.NumericUpDown()
        Me.lblStartEindDebietExt = New System.Windows.Forms.Label()
        Me.lblStartEindDebietExt2 = New System.Windows.Forms.Label()
        Me.txtFocusVeld = New System.Windows.Forms.TextBox()
        Me.lblBronIndexAlgemeen = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblTitel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnOK)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnAnnuleren)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtFocusVeld)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBronIndexAlgemeen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblAantalAanmaken)
        Me.SplitContainer1.Panel2.Controls.Add(Me.updownAantalAanmaken)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTypeMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbTypeMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblNaamMonsterEdit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtNaamMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblReferentieVM)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbReferentieVM)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblPlaats)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbPlaats)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMateriaal)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbMateriaal)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblPompnummer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbPompnummer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblInstrument)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbInstrument)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFiltertype)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbFiltertype)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartTijdDebiet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtpStarttijd)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEindTijdDebiet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtpEindtijd)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBemonsterdVolume)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBemonsterdVolumeExt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBarcode)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtBarcode)
        Me.SplitContainer1.Panel2.Controls.Add(Me.updStartDebiet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.updEindDebiet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartEindDebietExt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartEindDebietExt2)
        Me.SplitContainer1.Size = New System.Drawing.Size(614, 560)
        Me.SplitContainer1.SplitterDistance = 60
        Me.SplitContainer1.TabIndex = 0
        Me.lblAantalAanmaken.AutoSize = True
        Me.lblAantalAanmaken.Location = New System.Drawing.Point(10, 13)
        Me.lblAantalAanmaken.Name = "lblAantalAanmaken"
        Me.lblAantalAanmaken.Text = "Aantal aanmaken:"
        Me.updownAantalAanmaken.Location = New System.Drawing.Point(180, 10)
        Me.updownAantalAanmaken.Name = "updownAantalAanmaken"
        Me.updownAantalAanmaken.Size = New System.Drawing.Size(300, 24)
        Me.lblTypeMonster.AutoSize = True
        Me.lblTypeMonster.Location = New System.Drawing.Point(10, 47)
        Me.lblTypeMonster.Name = "lblTypeMonster"
        Me.lblTypeMonster.Text = "Type monster:"
        Me.cmbTypeMonster.Location = New System.Drawing.Point(180, 44)
        Me.cmbTypeMonster.Name = "cmbTypeMonster"
        Me.cmbTypeMonster.Size = New System.Drawing.Size(300, 24)
        Me.lblNaamMonsterEdit.AutoSize = True
        Me.lblNaamMonsterEdit.Location = New System.Drawing.Point(10, 81)
        Me.lblNaamMonsterEdit.Name = "lblNaamMonsterEdit"
        Me.lblNaamMonsterEdit.Text = "Monstercode:"
        Me.txtNaamMonster.Location = New System.Drawing.Point(180, 78)
        Me.txtNaamMonster.Name = "txtNaamMonster"
        Me.txtNaamMonster.Size = New System.Drawing.Size(300, 24)
        Me.lblReferentieVM.AutoSize = True
        Me.lblReferentieVM.Location = New System.Drawing.Point(10, 115)
        Me.lblReferentieVM.Name = "lblReferentieVM"
        Me.lblReferentieVM.Text = "Referentiemonster:"
        Me.cmbReferentieVM.Location = New System.Drawing.Point(180, 112)
        Me.cmbReferentieVM.Name = "cmbReferentieVM"
        Me.cmbReferentieVM.Size = New System.Drawing.Size(300, 24)
        Me.lblPlaats.AutoSize = True
        Me.lblPlaats.Location = New System.Drawing.Point(10, 149)
        Me.lblPlaats.Name = "lblPlaats"
        Me.lblPlaats.Text = "Plaatsomschrijving:"
        Me.cmbPlaats.Location = New System.Drawing.Point(180, 146)
        Me.cmbPlaats.Name = "cmbPlaats"
        Me.cmbPlaats.Size = New System.Drawing.Size(300, 24)
        Me.lblMateriaal.AutoSize = True
        Me.lblMateriaal.Location = New System.Drawing.Point(10, 183)
        Me.lblMateriaal.Name = "lblMateriaal"
        Me.lblMateriaal.Text = "Materiaal:"
        Me.cmbMateriaal.Location = New System.Drawing.Point(180, 180)
        Me.cmbMateriaal.Name = "cmbMateriaal"
        Me.cmbMateriaal.Size = New System.Drawing.Size(300, 24)
        Me.lblPompnummer.AutoSize = True
        Me.lblPompnummer.Location = New System.Drawing.Point(10, 217)
        Me.lblPompnummer.Name = "lblPompnummer"
        Me.lblPompnummer.Text = "Pompnummer:"
        Me.cmbPompnummer.Location = New System.Drawing.Point(180, 214)
        Me.cmbPompnummer.Name = "cmbPompnummer"
        Me.cmbPompnummer.Size = New System.Drawing.Size(300, 24)
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.Location = New System.Drawing.Point(10, 251)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Text = "Instrument:"
        Me.cmbInstrument.Location = New System.Drawing.Point(180, 248)
        Me.cmbInstrument.Name = "cmbInstrument"
        Me.cmbInstrument.Size = New System.Drawing.Size(300, 24)
        Me.lblFiltertype.AutoSize = True
        Me.lblFiltertype.Location = New System.Drawing.Point(10, 285)
        Me.lblFiltertype.Name = "lblFiltertype"
        Me.lblFiltertype.Text = "Filtertype:"
        Me.cmbFiltertype.Location = New System.Drawing.Point(180, 282)
        Me.cmbFiltertype.Name = "cmbFiltertype"
        Me.cmbFiltertype.Size = New System.Drawing.Size(300, 24)
        Me.lblStartTijdDebiet.AutoSize = True
        Me.lblStartTijdDebiet.Location = New System.Drawing.Point(10, 319)
        Me.lblStartTijdDebiet.Name = "lblStartTijdDebiet"
        Me.lblStartTijdDebiet.Text = "Starttijd / debiet:"
        Me.dtpStarttijd.Location = New System.Drawing.Point(180, 316)
        Me.dtpStarttijd.Name = "dtpStarttijd"
        Me.dtpStarttijd.Size = New System.Drawing.Size(190, 24)
        Me.dtpStarttijd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStarttijd.CustomFormat = "dd-MM-yyyy HH:mm"
        Me.lblEindTijdDebiet.AutoSize = True
        Me.lblEindTijdDebiet.Location = New System.Drawing.Point(10, 353)
        Me.lblEindTijdDebiet.Name = "lblEindTijdDebiet"
        Me.lblEindTijdDebiet.Text = "Eindtijd / debiet:"
        Me.dtpEindtijd.Location = New System.Drawing.Point(180, 350)
        Me.dtpEindtijd.Name = "dtpEindtijd"
        Me.dtpEindtijd.Size = New System.Drawing.Size(190, 24)
        Me.dtpEindtijd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEindtijd.CustomFormat = "dd-MM-yyyy HH:mm"
        Me.lblBemonsterdVolume.AutoSize = True
        Me.lblBemonsterdVolume.Location = New System.Drawing.Point(10, 387)
        Me.lblBemonsterdVolume.Name = "lblBemonsterdVolume"
        Me.lblBemonsterdVolume.Text = "Bemonsterd volume:"
        Me.lblBemonsterdVolumeExt.Location = New System.Drawing.Point(180, 384)
        Me.lblBemonsterdVolumeExt.Name = "lblBemonsterdVolumeExt"
        Me.lblBemonsterdVolumeExt.Size = New System.Drawing.Size(300, 24)
        Me.lblBemonsterdVolumeExt.AutoSize = True
        Me.lblBemonsterdVolumeExt.Text = ""
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.Location = New System.Drawing.Point(10, 421)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Text = "Barcode:"
        Me.txtBarcode.Location = New System.Drawing.Point(180, 418)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(300, 24)
        Me.updStartDebiet.DecimalPlaces = 1
        Me.updStartDebiet.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updStartDebiet.Location = New System.Drawing.Point(380, 316)
        Me.updStartDebiet.Name = "updStartDebiet"
        Me.updStartDebiet.Size = New System.Drawing.Size(80, 24)
        Me.updEindDebiet.DecimalPlaces = 1
        Me.updEindDebiet.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updEindDebiet.Location = New System.Drawing.Point(380, 350)
        Me.updEindDebiet.Name = "updEindDebiet"
        Me.updEindDebiet.Size = New System.Drawing.Size(80, 24)
        Me.lblStartEindDebietExt.AutoSize = True
        Me.lblStartEindDebietExt.Location = New System.Drawing.Point(465, 319)
        Me.lblStartEindDebietExt.Name = "lblStartEindDebietExt"
        Me.lblStartEindDebietExt.Text = "l/min"
        Me.lblStartEindDebietExt2.AutoSize = True
        Me.lblStartEindDebietExt2.Location = New System.Drawing.Point(465, 353)
        Me.lblStartEindDebietExt2.Name = "lblStartEindDebietExt2"
        Me.lblStartEindDebietExt2.Text = "l/min"
        Me.updownAantalAanmaken.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updownAantalAanmaken.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.updownAantalAanmaken.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbTypeMonster.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtFocusVeld.Location = New System.Drawing.Point(-100, 44)
        Me.txtFocusVeld.Name = "txtFocusVeld"
        Me.txtFocusVeld.Size = New System.Drawing.Size(10, 24)
        Me.txtFocusVeld.TabStop = False
        Me.lblBronIndexAlgemeen.Name = "lblBronIndexAlgemeen"
        Me.lblBronIndexAlgemeen.Visible = False
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitel.Location = New System.Drawing.Point(10, 18)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Text = "Monsters toevoegen"
        Me.btnOK.Location = New System.Drawing.Point(380, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.Text = "OK"
        Me.btnAnnuleren.Location = New System.Drawing.Point(485, 14)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(100, 30)
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'MonstersAanmaken
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(614, 560)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MonstersAanmaken"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Monsters toevoegen"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblAantalAanmaken As System.Windows.Forms.Label
    Friend WithEvents updownAantalAanmaken As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTypeMonster As System.Windows.Forms.Label
    Friend WithEvents cmbTypeMonster As System.Windows.Forms.ComboBox
    Friend WithEvents lblNaamMonsterEdit As System.Windows.Forms.Label
    Friend WithEvents txtNaamMonster As System.Windows.Forms.TextBox
    Friend WithEvents lblReferentieVM As System.Windows.Forms.Label
    Friend WithEvents cmbReferentieVM As System.Windows.Forms.ComboBox
    Friend WithEvents lblPlaats As System.Windows.Forms.Label
    Friend WithEvents cmbPlaats As System.Windows.Forms.ComboBox
    Friend WithEvents lblMateriaal As System.Windows.Forms.Label
    Friend WithEvents cmbMateriaal As System.Windows.Forms.ComboBox
    Friend WithEvents lblPompnummer As System.Windows.Forms.Label
    Friend WithEvents cmbPompnummer As System.Windows.Forms.ComboBox
    Friend WithEvents lblInstrument As System.Windows.Forms.Label
    Friend WithEvents cmbInstrument As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiltertype As System.Windows.Forms.Label
    Friend WithEvents cmbFiltertype As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartTijdDebiet As System.Windows.Forms.Label
    Friend WithEvents dtpStarttijd As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEindTijdDebiet As System.Windows.Forms.Label
    Friend WithEvents dtpEindtijd As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBemonsterdVolume As System.Windows.Forms.Label
    Friend WithEvents lblBemonsterdVolumeExt As System.Windows.Forms.Label
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents updStartDebiet As System.Windows.Forms.NumericUpDown
    Friend WithEvents updEindDebiet As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStartEindDebietExt As System.Windows.Forms.Label
    Friend WithEvents lblStartEindDebietExt2 As System.Windows.Forms.Label
    Friend WithEvents txtFocusVeld As System.Windows.Forms.TextBox
    Friend WithEvents lblBronIndexAlgemeen As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
    Friend WithEvents lblTitel As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonstersExtraInfoClass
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MonstersExtraInfoClass))
        Me.tmrSuspend = New System.Windows.Forms.Timer(Me.components)
        Me.lblNaamMonster = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.cmbMonsterVerpakking = New System.Windows.Forms.ComboBox()
        Me.lblMonsterVerpakkingDet = New System.Windows.Forms.Label()
        Me.lblHechtgebonden = New System.Windows.Forms.Label()
        Me.pnlHechtgebondenheid = New System.Windows.Forms.Panel()
        Me.optHechtgebondenNietHechtgebonden = New System.Windows.Forms.RadioButton()
        Me.optHechtgebondenHechtgebonden = New System.Windows.Forms.RadioButton()
        Me.optHechtgebondenOnbekend = New System.Windows.Forms.RadioButton()
        Me.txtOpmerkingen = New System.Windows.Forms.TextBox()
        Me.lblOpmerkingen = New System.Windows.Forms.Label()
        Me.lblEnriaRuimteVoorEenMonster = New System.Windows.Forms.Label()
        Me.txtEnriaRuimteVoorEenMonster = New System.Windows.Forms.TextBox()
        Me.lblEnriaLocatieInDeRuimte = New System.Windows.Forms.Label()
        Me.txtEnriaLocatieInDeRuimte = New System.Windows.Forms.TextBox()
        Me.lblBemonsterdVolume = New System.Windows.Forms.Label()
        Me.txtSyrilinLocatieInDeRuimte = New System.Windows.Forms.TextBox()
        Me.lblSyrilinLocatieInDeRuimte = New System.Windows.Forms.Label()
        Me.txtSyrilinRuimteVoorEenMonster = New System.Windows.Forms.TextBox()
        Me.lblSyrilinRuimteVoorEenMonster = New System.Windows.Forms.Label()
        Me.flowpanelFoto = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnMaakFoto = New System.Windows.Forms.Button()
        Me.btnSelectFoto = New System.Windows.Forms.Button()
        Me.lblAfbeelding = New System.Windows.Forms.Label()
        Me.lblMonster = New System.Windows.Forms.Label()
        Me.txtFocusVeld = New System.Windows.Forms.TextBox()
        Me.lblUniekeIndex14RecordMonsterVeld19 = New System.Windows.Forms.Label()
        Me.lblMonsterHidden = New System.Windows.Forms.Label()
        Me.lstMonsterFotos = New System.Windows.Forms.ListBox()
        Me.lstMonsterFotosDelete = New System.Windows.Forms.ListBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblChanged = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpSave = New System.Windows.Forms.ToolStripButton()
        Me.tstrpAnnuleren = New System.Windows.Forms.ToolStripButton()
        Me.lblStartEindDebietExt2 = New System.Windows.Forms.Label()
        Me.lblStartEindDebietExt = New System.Windows.Forms.Label()
        Me.cmbFiltertype = New System.Windows.Forms.ComboBox()
        Me.cmbInstrument = New System.Windows.Forms.ComboBox()
        Me.cmbPompnummer = New System.Windows.Forms.ComboBox()
        Me.lblFiltertype = New System.Windows.Forms.Label()
        Me.lblInstrument = New System.Windows.Forms.Label()
        Me.lblPompnummer = New System.Windows.Forms.Label()
        Me.updEindDebiet = New System.Windows.Forms.NumericUpDown()
        Me.updStartDebiet = New System.Windows.Forms.NumericUpDown()
        Me.lblEindTijdDebietEI = New System.Windows.Forms.Label()
        Me.cmbPlaats = New System.Windows.Forms.ComboBox()
        Me.lblPlaats = New System.Windows.Forms.Label()
        Me.lblBemonsterdVolumeExtEI = New System.Windows.Forms.Label()
        Me.lblBronNaam = New System.Windows.Forms.Label()
        Me.dtpEindtijd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStarttijd = New System.Windows.Forms.DateTimePicker()
        Me.lblStartTijdDebietEI = New System.Windows.Forms.Label()
        Me.lblMateriaal = New System.Windows.Forms.Label()
        Me.cmbMateriaalDet = New System.Windows.Forms.ComboBox()
        Me.chkbMonsterFotosOpKantoor = New System.Windows.Forms.CheckBox()
        Me.pnlHechtgebondenheid.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.updEindDebiet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updStartDebiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrSuspend
        '
        '
        'lblNaamMonster
        '
        Me.lblNaamMonster.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblNaamMonster.Location = New System.Drawing.Point(8, 0)
        Me.lblNaamMonster.Name = "lblNaamMonster"
        Me.lblNaamMonster.Size = New System.Drawing.Size(220, 21)
        Me.lblNaamMonster.TabIndex = 0
        Me.lblNaamMonster.Text = "Monster:"
        '
        'txtBarcode
        '
        Me.txtBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Location = New System.Drawing.Point(228, 77)
        Me.txtBarcode.MaxLength = 100
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(174, 30)
        Me.txtBarcode.TabIndex = 3
        '
        'lblBarcode
        '
        Me.lblBarcode.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblBarcode.Location = New System.Drawing.Point(8, 80)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(220, 21)
        Me.lblBarcode.TabIndex = 3
        Me.lblBarcode.Text = "Barcode:"
        '
        'cmbMonsterVerpakking
        '
        Me.cmbMonsterVerpakking.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMonsterVerpakking.FormattingEnabled = True
        Me.cmbMonsterVerpakking.Location = New System.Drawing.Point(228, 198)
        Me.cmbMonsterVerpakking.MaxLength = 25
        Me.cmbMonsterVerpakking.Name = "cmbMonsterVerpakking"
        Me.cmbMonsterVerpakking.Size = New System.Drawing.Size(174, 33)
        Me.cmbMonsterVerpakking.TabIndex = 8
        '
        'lblMonsterVerpakkingDet
        '
        Me.lblMonsterVerpakkingDet.AutoSize = True
        Me.lblMonsterVerpakkingDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonsterVerpakkingDet.Location = New System.Drawing.Point(8, 200)
        Me.lblMonsterVerpakkingDet.Name = "lblMonsterVerpakkingDet"
        Me.lblMonsterVerpakkingDet.Size = New System.Drawing.Size(166, 22)
        Me.lblMonsterVerpakkingDet.TabIndex = 8
        Me.lblMonsterVerpakkingDet.Text = "Monsterverpakking:"
        '
        'lblHechtgebonden
        '
        Me.lblHechtgebonden.AutoSize = True
        Me.lblHechtgebonden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHechtgebonden.Location = New System.Drawing.Point(8, 160)
        Me.lblHechtgebonden.Name = "lblHechtgebonden"
        Me.lblHechtgebonden.Size = New System.Drawing.Size(20, 22)
        Me.lblHechtgebonden.TabIndex = 6
        Me.lblHechtgebonden.Text = "5"
        '
        'pnlHechtgebondenheid
        '
        Me.pnlHechtgebondenheid.Controls.Add(Me.optHechtgebondenNietHechtgebonden)
        Me.pnlHechtgebondenheid.Controls.Add(Me.optHechtgebondenHechtgebonden)
        Me.pnlHechtgebondenheid.Controls.Add(Me.optHechtgebondenOnbekend)
        Me.pnlHechtgebondenheid.Location = New System.Drawing.Point(228, 157)
        Me.pnlHechtgebondenheid.Name = "pnlHechtgebondenheid"
        Me.pnlHechtgebondenheid.Size = New System.Drawing.Size(521, 30)
        Me.pnlHechtgebondenheid.TabIndex = 5
        '
        'optHechtgebondenNietHechtgebonden
        '
        Me.optHechtgebondenNietHechtgebonden.AutoSize = True
        Me.optHechtgebondenNietHechtgebonden.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHechtgebondenNietHechtgebonden.Location = New System.Drawing.Point(288, 0)
        Me.optHechtgebondenNietHechtgebonden.Name = "optHechtgebondenNietHechtgebonden"
        Me.optHechtgebondenNietHechtgebonden.Size = New System.Drawing.Size(208, 29)
        Me.optHechtgebondenNietHechtgebonden.TabIndex = 7
        Me.optHechtgebondenNietHechtgebonden.TabStop = True
        Me.optHechtgebondenNietHechtgebonden.Text = "Niet Hechtgebonden"
        Me.optHechtgebondenNietHechtgebonden.UseVisualStyleBackColor = True
        '
        'optHechtgebondenHechtgebonden
        '
        Me.optHechtgebondenHechtgebonden.AutoSize = True
        Me.optHechtgebondenHechtgebonden.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHechtgebondenHechtgebonden.Location = New System.Drawing.Point(120, -1)
        Me.optHechtgebondenHechtgebonden.Name = "optHechtgebondenHechtgebonden"
        Me.optHechtgebondenHechtgebonden.Size = New System.Drawing.Size(169, 29)
        Me.optHechtgebondenHechtgebonden.TabIndex = 6
        Me.optHechtgebondenHechtgebonden.TabStop = True
        Me.optHechtgebondenHechtgebonden.Text = "Hechtgebonden"
        Me.optHechtgebondenHechtgebonden.UseVisualStyleBackColor = True
        '
        'optHechtgebondenOnbekend
        '
        Me.optHechtgebondenOnbekend.AutoSize = True
        Me.optHechtgebondenOnbekend.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHechtgebondenOnbekend.Location = New System.Drawing.Point(4, 0)
        Me.optHechtgebondenOnbekend.Name = "optHechtgebondenOnbekend"
        Me.optHechtgebondenOnbekend.Size = New System.Drawing.Size(122, 29)
        Me.optHechtgebondenOnbekend.TabIndex = 5
        Me.optHechtgebondenOnbekend.TabStop = True
        Me.optHechtgebondenOnbekend.Text = "Onbekend"
        Me.optHechtgebondenOnbekend.UseVisualStyleBackColor = True
        '
        'txtOpmerkingen
        '
        Me.txtOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpmerkingen.Location = New System.Drawing.Point(228, 556)
        Me.txtOpmerkingen.Multiline = True
        Me.txtOpmerkingen.Name = "txtOpmerkingen"
        Me.txtOpmerkingen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOpmerkingen.Size = New System.Drawing.Size(174, 70)
        Me.txtOpmerkingen.TabIndex = 31
        '
        '
        'lblEnriaRuimteVoorEenMonster
        '
        Me.lblEnriaRuimteVoorEenMonster.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaRuimteVoorEenMonster.Location = New System.Drawing.Point(8, 560)
        Me.lblEnriaRuimteVoorEenMonster.Name = "lblEnriaRuimteVoorEenMonster"
        Me.lblEnriaRuimteVoorEenMonster.Size = New System.Drawing.Size(215, 44)
        Me.lblEnriaRuimteVoorEenMonster.Text = "Ruimte voor een monster:"
        Me.lblEnriaRuimteVoorEenMonster.Visible = False
        '
        'txtEnriaRuimteVoorEenMonster
        '
        Me.txtEnriaRuimteVoorEenMonster.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnriaRuimteVoorEenMonster.Location = New System.Drawing.Point(228, 556)
        Me.txtEnriaRuimteVoorEenMonster.Name = "txtEnriaRuimteVoorEenMonster"
        Me.txtEnriaRuimteVoorEenMonster.Size = New System.Drawing.Size(174, 30)
        Me.txtEnriaRuimteVoorEenMonster.Visible = False
        '
        'lblEnriaLocatieInDeRuimte
        '
        Me.lblEnriaLocatieInDeRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnriaLocatieInDeRuimte.Location = New System.Drawing.Point(8, 560)
        Me.lblEnriaLocatieInDeRuimte.Name = "lblEnriaLocatieInDeRuimte"
        Me.lblEnriaLocatieInDeRuimte.Size = New System.Drawing.Size(215, 44)
        Me.lblEnriaLocatieInDeRuimte.Text = "Locatie in de ruimte:"
        Me.lblEnriaLocatieInDeRuimte.Visible = False
        '
        'txtEnriaLocatieInDeRuimte
        '
        Me.txtEnriaLocatieInDeRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnriaLocatieInDeRuimte.Location = New System.Drawing.Point(228, 556)
        Me.txtEnriaLocatieInDeRuimte.Name = "txtEnriaLocatieInDeRuimte"
        Me.txtEnriaLocatieInDeRuimte.Size = New System.Drawing.Size(174, 30)
        Me.txtEnriaLocatieInDeRuimte.Visible = False
        '
        'lblOpmerkingen
        '
        Me.lblOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpmerkingen.Location = New System.Drawing.Point(8, 560)
        Me.lblOpmerkingen.Name = "lblOpmerkingen"
        Me.lblOpmerkingen.Size = New System.Drawing.Size(215, 44)
        Me.lblOpmerkingen.TabIndex = 30
        Me.lblOpmerkingen.Text = "Opmerking:"
        '
        'lblBemonsterdVolume
        '
        Me.lblBemonsterdVolume.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblBemonsterdVolume.Location = New System.Drawing.Point(8, 440)
        Me.lblBemonsterdVolume.Name = "lblBemonsterdVolume"
        Me.lblBemonsterdVolume.Size = New System.Drawing.Size(188, 21)
        Me.lblBemonsterdVolume.TabIndex = 22
        Me.lblBemonsterdVolume.Text = "Bemonsterd volume:"
        '
        'txtSyrilinLocatieInDeRuimte
        '
        Me.txtSyrilinLocatieInDeRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSyrilinLocatieInDeRuimte.Location = New System.Drawing.Point(228, 516)
        Me.txtSyrilinLocatieInDeRuimte.MaxLength = 25
        Me.txtSyrilinLocatieInDeRuimte.Name = "txtSyrilinLocatieInDeRuimte"
        Me.txtSyrilinLocatieInDeRuimte.Size = New System.Drawing.Size(174, 30)
        Me.txtSyrilinLocatieInDeRuimte.TabIndex = 29
        '
        'lblSyrilinLocatieInDeRuimte
        '
        Me.lblSyrilinLocatieInDeRuimte.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblSyrilinLocatieInDeRuimte.Location = New System.Drawing.Point(8, 520)
        Me.lblSyrilinLocatieInDeRuimte.Name = "lblSyrilinLocatieInDeRuimte"
        Me.lblSyrilinLocatieInDeRuimte.Size = New System.Drawing.Size(220, 21)
        Me.lblSyrilinLocatieInDeRuimte.TabIndex = 28
        Me.lblSyrilinLocatieInDeRuimte.Text = "Locatie in de ruimte:"
        '
        'txtSyrilinRuimteVoorEenMonster
        '
        Me.txtSyrilinRuimteVoorEenMonster.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSyrilinRuimteVoorEenMonster.Location = New System.Drawing.Point(228, 476)
        Me.txtSyrilinRuimteVoorEenMonster.MaxLength = 25
        Me.txtSyrilinRuimteVoorEenMonster.Name = "txtSyrilinRuimteVoorEenMonster"
        Me.txtSyrilinRuimteVoorEenMonster.Size = New System.Drawing.Size(174, 30)
        Me.txtSyrilinRuimteVoorEenMonster.TabIndex = 26
        '
        'lblSyrilinRuimteVoorEenMonster
        '
        Me.lblSyrilinRuimteVoorEenMonster.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblSyrilinRuimteVoorEenMonster.Location = New System.Drawing.Point(8, 480)
        Me.lblSyrilinRuimteVoorEenMonster.Name = "lblSyrilinRuimteVoorEenMonster"
        Me.lblSyrilinRuimteVoorEenMonster.Size = New System.Drawing.Size(220, 21)
        Me.lblSyrilinRuimteVoorEenMonster.TabIndex = 25
        Me.lblSyrilinRuimteVoorEenMonster.Text = "Ruimte voor een monster:"
        '
        'flowpanelFoto
        '
        Me.flowpanelFoto.AllowDrop = True
        Me.flowpanelFoto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowpanelFoto.AutoScroll = True
        Me.flowpanelFoto.AutoSize = True
        Me.flowpanelFoto.BackColor = System.Drawing.SystemColors.Control
        Me.flowpanelFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flowpanelFoto.Location = New System.Drawing.Point(11, 664)
        Me.flowpanelFoto.Name = "flowpanelFoto"
        Me.flowpanelFoto.Size = New System.Drawing.Size(460, 2)
        Me.flowpanelFoto.TabIndex = 35
        '
        'btnMaakFoto
        '
        Me.btnMaakFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaakFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaakFoto.Location = New System.Drawing.Point(-34, 622)
        Me.btnMaakFoto.Name = "btnMaakFoto"
        Me.btnMaakFoto.Size = New System.Drawing.Size(103, 38)
        Me.btnMaakFoto.TabIndex = 33
        Me.btnMaakFoto.Text = "Foto"
        Me.btnMaakFoto.UseVisualStyleBackColor = True
        '
        'btnSelectFoto
        '
        Me.btnSelectFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectFoto.Location = New System.Drawing.Point(91, 622)
        Me.btnSelectFoto.Name = "btnSelectFoto"
        Me.btnSelectFoto.Size = New System.Drawing.Size(103, 38)
        Me.btnSelectFoto.TabIndex = 34
        Me.btnSelectFoto.Text = "Selecteer"
        Me.btnSelectFoto.UseVisualStyleBackColor = True
        '
        'lblAfbeelding
        '
        Me.lblAfbeelding.AutoSize = True
        Me.lblAfbeelding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfbeelding.Location = New System.Drawing.Point(8, 627)
        Me.lblAfbeelding.Name = "lblAfbeelding"
        Me.lblAfbeelding.Size = New System.Drawing.Size(100, 22)
        Me.lblAfbeelding.TabIndex = 32
        Me.lblAfbeelding.Text = "Afbeelding:"
        '
        'lblMonster
        '
        Me.lblMonster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMonster.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.lblMonster.Location = New System.Drawing.Point(228, 0)
        Me.lblMonster.Name = "lblMonster"
        Me.lblMonster.Size = New System.Drawing.Size(599, 21)
        Me.lblMonster.TabIndex = 1
        Me.lblMonster.Text = "Monster:"
        '
        'txtFocusVeld
        '
        Me.txtFocusVeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFocusVeld.Location = New System.Drawing.Point(266, 9)
        Me.txtFocusVeld.Name = "txtFocusVeld"
        Me.txtFocusVeld.Size = New System.Drawing.Size(10, 9)
        Me.txtFocusVeld.TabIndex = 25
        Me.txtFocusVeld.TabStop = False
        '
        'lblUniekeIndex14RecordMonsterVeld19
        '
        Me.lblUniekeIndex14RecordMonsterVeld19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUniekeIndex14RecordMonsterVeld19.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblUniekeIndex14RecordMonsterVeld19.Location = New System.Drawing.Point(601, 103)
        Me.lblUniekeIndex14RecordMonsterVeld19.Name = "lblUniekeIndex14RecordMonsterVeld19"
        Me.lblUniekeIndex14RecordMonsterVeld19.Size = New System.Drawing.Size(0, 21)
        Me.lblUniekeIndex14RecordMonsterVeld19.TabIndex = 26
        Me.lblUniekeIndex14RecordMonsterVeld19.Text = "Monster:"
        Me.lblUniekeIndex14RecordMonsterVeld19.Visible = False
        '
        'lblMonsterHidden
        '
        Me.lblMonsterHidden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMonsterHidden.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblMonsterHidden.Location = New System.Drawing.Point(601, 137)
        Me.lblMonsterHidden.Name = "lblMonsterHidden"
        Me.lblMonsterHidden.Size = New System.Drawing.Size(0, 21)
        Me.lblMonsterHidden.TabIndex = 27
        Me.lblMonsterHidden.Text = "Monster:"
        Me.lblMonsterHidden.Visible = False
        '
        'lstMonsterFotos
        '
        Me.lstMonsterFotos.FormattingEnabled = True
        Me.lstMonsterFotos.ItemHeight = 20
        Me.lstMonsterFotos.Location = New System.Drawing.Point(708, 170)
        Me.lstMonsterFotos.Name = "lstMonsterFotos"
        Me.lstMonsterFotos.Size = New System.Drawing.Size(54, 64)
        Me.lstMonsterFotos.TabIndex = 28
        Me.lstMonsterFotos.Visible = False
        '
        'lstMonsterFotosDelete
        '
        Me.lstMonsterFotosDelete.FormattingEnabled = True
        Me.lstMonsterFotosDelete.ItemHeight = 20
        Me.lstMonsterFotosDelete.Location = New System.Drawing.Point(697, 240)
        Me.lstMonsterFotosDelete.Name = "lstMonsterFotosDelete"
        Me.lstMonsterFotosDelete.Size = New System.Drawing.Size(65, 64)
        Me.lstMonsterFotosDelete.TabIndex = 29
        Me.lstMonsterFotosDelete.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblChanged)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label33)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel1MinSize = 60
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkbMonsterFotosOpKantoor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartEindDebietExt2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartEindDebietExt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbFiltertype)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbInstrument)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbPompnummer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFiltertype)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblInstrument)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblPompnummer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.updEindDebiet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.updStartDebiet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEindTijdDebietEI)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbPlaats)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblPlaats)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBemonsterdVolumeExtEI)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBronNaam)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtpEindtijd)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtpStarttijd)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartTijdDebietEI)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMateriaal)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbMateriaalDet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnMaakFoto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHechtgebondenheid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMonsterHidden)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblUniekeIndex14RecordMonsterVeld19)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblNaamMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtBarcode)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMonsterVerpakkingDet)
        Me.SplitContainer1.Panel2.Controls.Add(Me.flowpanelFoto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbMonsterVerpakking)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBemonsterdVolume)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSelectFoto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblBarcode)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblAfbeelding)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtOpmerkingen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSyrilinLocatieInDeRuimte)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblOpmerkingen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnriaRuimteVoorEenMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtEnriaRuimteVoorEenMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnriaLocatieInDeRuimte)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtEnriaLocatieInDeRuimte)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSyrilinRuimteVoorEenMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSyrilinLocatieInDeRuimte)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHechtgebonden)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSyrilinRuimteVoorEenMonster)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtFocusVeld)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstMonsterFotosDelete)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstMonsterFotos)
        Me.SplitContainer1.Size = New System.Drawing.Size(934, 560)
        Me.SplitContainer1.SplitterDistance = 60
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 31
        Me.SplitContainer1.TabStop = False
        '
        'lblChanged
        '
        Me.lblChanged.AutoSize = True
        Me.lblChanged.Location = New System.Drawing.Point(178, 9)
        Me.lblChanged.Name = "lblChanged"
        Me.lblChanged.Size = New System.Drawing.Size(230, 22)
        Me.lblChanged.TabIndex = 32
        Me.lblChanged.Text = "status wel of niet veranderd"
        Me.lblChanged.Visible = False
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Black
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(850, 1)
        Me.Label33.TabIndex = 42
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpSave, Me.tstrpAnnuleren})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(934, 55)
        Me.ToolStrip1.TabIndex = 31
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tstrpSave
        '
        Me.tstrpSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpSave.Enabled = False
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
        'lblStartEindDebietExt2
        '
        Me.lblStartEindDebietExt2.AutoSize = True
        Me.lblStartEindDebietExt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartEindDebietExt2.Location = New System.Drawing.Point(514, 400)
        Me.lblStartEindDebietExt2.Name = "lblStartEindDebietExt2"
        Me.lblStartEindDebietExt2.Size = New System.Drawing.Size(70, 22)
        Me.lblStartEindDebietExt2.TabIndex = 19
        Me.lblStartEindDebietExt2.Text = "liter/uur"
        '
        'lblStartEindDebietExt
        '
        Me.lblStartEindDebietExt.AutoSize = True
        Me.lblStartEindDebietExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartEindDebietExt.Location = New System.Drawing.Point(514, 360)
        Me.lblStartEindDebietExt.Name = "lblStartEindDebietExt"
        Me.lblStartEindDebietExt.Size = New System.Drawing.Size(70, 22)
        Me.lblStartEindDebietExt.TabIndex = 17
        Me.lblStartEindDebietExt.Text = "liter/uur"
        '
        'cmbFiltertype
        '
        Me.cmbFiltertype.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFiltertype.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbFiltertype.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltertype.FormattingEnabled = True
        Me.cmbFiltertype.Location = New System.Drawing.Point(228, 318)
        Me.cmbFiltertype.MaxLength = 25
        Me.cmbFiltertype.Name = "cmbFiltertype"
        Me.cmbFiltertype.Size = New System.Drawing.Size(170, 33)
        Me.cmbFiltertype.TabIndex = 15
        '
        'cmbInstrument
        '
        Me.cmbInstrument.BackColor = System.Drawing.SystemColors.Window
        Me.cmbInstrument.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInstrument.FormattingEnabled = True
        Me.cmbInstrument.Location = New System.Drawing.Point(228, 278)
        Me.cmbInstrument.MaxLength = 25
        Me.cmbInstrument.Name = "cmbInstrument"
        Me.cmbInstrument.Size = New System.Drawing.Size(170, 33)
        Me.cmbInstrument.TabIndex = 13
        '
        'cmbPompnummer
        '
        Me.cmbPompnummer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPompnummer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbPompnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPompnummer.FormattingEnabled = True
        Me.cmbPompnummer.Location = New System.Drawing.Point(228, 238)
        Me.cmbPompnummer.MaxLength = 25
        Me.cmbPompnummer.Name = "cmbPompnummer"
        Me.cmbPompnummer.Size = New System.Drawing.Size(170, 33)
        Me.cmbPompnummer.TabIndex = 11
        '
        'lblFiltertype
        '
        Me.lblFiltertype.AutoSize = True
        Me.lblFiltertype.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltertype.Location = New System.Drawing.Point(8, 320)
        Me.lblFiltertype.Name = "lblFiltertype"
        Me.lblFiltertype.Size = New System.Drawing.Size(89, 22)
        Me.lblFiltertype.TabIndex = 14
        Me.lblFiltertype.Text = "Filtertype:"
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstrument.Location = New System.Drawing.Point(8, 280)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(98, 22)
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Instrument:"
        '
        'lblPompnummer
        '
        Me.lblPompnummer.AutoSize = True
        Me.lblPompnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPompnummer.Location = New System.Drawing.Point(8, 240)
        Me.lblPompnummer.Name = "lblPompnummer"
        Me.lblPompnummer.Size = New System.Drawing.Size(125, 22)
        Me.lblPompnummer.TabIndex = 10
        Me.lblPompnummer.Text = "Pompnummer:"
        '
        'updEindDebiet
        '
        Me.updEindDebiet.DecimalPlaces = 1
        Me.updEindDebiet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.updEindDebiet.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updEindDebiet.Location = New System.Drawing.Point(428, 398)
        Me.updEindDebiet.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.updEindDebiet.Name = "updEindDebiet"
        Me.updEindDebiet.Size = New System.Drawing.Size(80, 30)
        Me.updEindDebiet.TabIndex = 19
        '
        'updStartDebiet
        '
        Me.updStartDebiet.DecimalPlaces = 1
        Me.updStartDebiet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.updStartDebiet.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updStartDebiet.Location = New System.Drawing.Point(429, 358)
        Me.updStartDebiet.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.updStartDebiet.Name = "updStartDebiet"
        Me.updStartDebiet.Size = New System.Drawing.Size(80, 30)
        Me.updStartDebiet.TabIndex = 17
        '
        'lblEindTijdDebietEI
        '
        Me.lblEindTijdDebietEI.AutoSize = True
        Me.lblEindTijdDebietEI.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEindTijdDebietEI.Location = New System.Drawing.Point(8, 400)
        Me.lblEindTijdDebietEI.Name = "lblEindTijdDebietEI"
        Me.lblEindTijdDebietEI.Size = New System.Drawing.Size(172, 22)
        Me.lblEindTijdDebietEI.TabIndex = 18
        Me.lblEindTijdDebietEI.Text = "Start- en einddebiet:"
        '
        'cmbPlaats
        '
        Me.cmbPlaats.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPlaats.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbPlaats.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPlaats.FormattingEnabled = True
        Me.cmbPlaats.Location = New System.Drawing.Point(228, 113)
        Me.cmbPlaats.MaxLength = 25
        Me.cmbPlaats.Name = "cmbPlaats"
        Me.cmbPlaats.Size = New System.Drawing.Size(170, 33)
        Me.cmbPlaats.TabIndex = 4
        '
        'lblPlaats
        '
        Me.lblPlaats.AutoSize = True
        Me.lblPlaats.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaats.Location = New System.Drawing.Point(8, 120)
        Me.lblPlaats.Name = "lblPlaats"
        Me.lblPlaats.Size = New System.Drawing.Size(164, 22)
        Me.lblPlaats.TabIndex = 4
        Me.lblPlaats.Text = "Plaatsomschrijving:"
        '
        'lblBemonsterdVolumeExtEI
        '
        Me.lblBemonsterdVolumeExtEI.AutoSize = True
        Me.lblBemonsterdVolumeExtEI.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBemonsterdVolumeExtEI.Location = New System.Drawing.Point(228, 440)
        Me.lblBemonsterdVolumeExtEI.Name = "lblBemonsterdVolumeExtEI"
        Me.lblBemonsterdVolumeExtEI.Size = New System.Drawing.Size(14, 22)
        Me.lblBemonsterdVolumeExtEI.TabIndex = 23
        Me.lblBemonsterdVolumeExtEI.Text = "l"
        '
        'lblBronNaam
        '
        Me.lblBronNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBronNaam.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblBronNaam.Location = New System.Drawing.Point(89, 182)
        Me.lblBronNaam.Name = "lblBronNaam"
        Me.lblBronNaam.Size = New System.Drawing.Size(0, 21)
        Me.lblBronNaam.TabIndex = 30
        Me.lblBronNaam.Text = "Monster:"
        Me.lblBronNaam.Visible = False
        '
        'dtpEindtijd
        '
        Me.dtpEindtijd.CustomFormat = "HH:mm"
        Me.dtpEindtijd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEindtijd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEindtijd.Location = New System.Drawing.Point(228, 398)
        Me.dtpEindtijd.Name = "dtpEindtijd"
        Me.dtpEindtijd.ShowUpDown = True
        Me.dtpEindtijd.Size = New System.Drawing.Size(190, 30)
        Me.dtpEindtijd.TabIndex = 18
        '
        'dtpStarttijd
        '
        Me.dtpStarttijd.CustomFormat = "HH:mm"
        Me.dtpStarttijd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStarttijd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStarttijd.Location = New System.Drawing.Point(228, 358)
        Me.dtpStarttijd.Name = "dtpStarttijd"
        Me.dtpStarttijd.ShowUpDown = True
        Me.dtpStarttijd.Size = New System.Drawing.Size(190, 30)
        Me.dtpStarttijd.TabIndex = 16
        '
        'lblStartTijdDebietEI
        '
        Me.lblStartTijdDebietEI.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lblStartTijdDebietEI.Location = New System.Drawing.Point(8, 360)
        Me.lblStartTijdDebietEI.Name = "lblStartTijdDebietEI"
        Me.lblStartTijdDebietEI.Size = New System.Drawing.Size(188, 21)
        Me.lblStartTijdDebietEI.TabIndex = 16
        Me.lblStartTijdDebietEI.Text = "Start- en eindtijd:"
        '
        'lblMateriaal
        '
        Me.lblMateriaal.AutoSize = True
        Me.lblMateriaal.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMateriaal.Location = New System.Drawing.Point(8, 40)
        Me.lblMateriaal.Name = "lblMateriaal"
        Me.lblMateriaal.Size = New System.Drawing.Size(88, 22)
        Me.lblMateriaal.TabIndex = 2
        Me.lblMateriaal.Text = "Materiaal:"
        '
        'cmbMateriaalDet
        '
        Me.cmbMateriaalDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMateriaalDet.FormattingEnabled = True
        Me.cmbMateriaalDet.Location = New System.Drawing.Point(228, 37)
        Me.cmbMateriaalDet.MaxLength = 25
        Me.cmbMateriaalDet.Name = "cmbMateriaalDet"
        Me.cmbMateriaalDet.Size = New System.Drawing.Size(170, 33)
        Me.cmbMateriaalDet.TabIndex = 2
        '
        'chkbMonsterFotosOpKantoor
        '
        Me.chkbMonsterFotosOpKantoor.AutoSize = True
        Me.chkbMonsterFotosOpKantoor.Location = New System.Drawing.Point(549, 561)
        Me.chkbMonsterFotosOpKantoor.Name = "chkbMonsterFotosOpKantoor"
        Me.chkbMonsterFotosOpKantoor.Size = New System.Drawing.Size(257, 26)
        Me.chkbMonsterFotosOpKantoor.TabIndex = 110
        Me.chkbMonsterFotosOpKantoor.Text = "Foto's op kantoor toevoegen"
        Me.chkbMonsterFotosOpKantoor.UseVisualStyleBackColor = True
        '
        'MonstersExtraInfoClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(934, 566)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MonstersExtraInfoClass"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Maak nieuw bron aan"
        Me.pnlHechtgebondenheid.ResumeLayout(False)
        Me.pnlHechtgebondenheid.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.updEindDebiet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updStartDebiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrSuspend As System.Windows.Forms.Timer
    Friend WithEvents lblNaamMonster As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents cmbMonsterVerpakking As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonsterVerpakkingDet As System.Windows.Forms.Label
    Friend WithEvents lblHechtgebonden As System.Windows.Forms.Label
    Friend WithEvents pnlHechtgebondenheid As System.Windows.Forms.Panel
    Friend WithEvents optHechtgebondenHechtgebonden As System.Windows.Forms.RadioButton
    Friend WithEvents optHechtgebondenNietHechtgebonden As System.Windows.Forms.RadioButton
    Friend WithEvents optHechtgebondenOnbekend As System.Windows.Forms.RadioButton
    Friend WithEvents txtOpmerkingen As System.Windows.Forms.TextBox
    Friend WithEvents lblOpmerkingen As System.Windows.Forms.Label
    Friend WithEvents lblEnriaRuimteVoorEenMonster As System.Windows.Forms.Label
    Friend WithEvents txtEnriaRuimteVoorEenMonster As System.Windows.Forms.TextBox
    Friend WithEvents lblEnriaLocatieInDeRuimte As System.Windows.Forms.Label
    Friend WithEvents txtEnriaLocatieInDeRuimte As System.Windows.Forms.TextBox
    Friend WithEvents lblBemonsterdVolume As System.Windows.Forms.Label
    Friend WithEvents txtSyrilinLocatieInDeRuimte As System.Windows.Forms.TextBox
    Friend WithEvents lblSyrilinLocatieInDeRuimte As System.Windows.Forms.Label
    Friend WithEvents txtSyrilinRuimteVoorEenMonster As System.Windows.Forms.TextBox
    Friend WithEvents lblSyrilinRuimteVoorEenMonster As System.Windows.Forms.Label
    Friend WithEvents flowpanelFoto As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnMaakFoto As System.Windows.Forms.Button
    Friend WithEvents btnSelectFoto As System.Windows.Forms.Button
    Friend WithEvents lblAfbeelding As System.Windows.Forms.Label
    Friend WithEvents lblMonster As System.Windows.Forms.Label
    Friend WithEvents txtFocusVeld As System.Windows.Forms.TextBox
    Friend WithEvents lblUniekeIndex14RecordMonsterVeld19 As System.Windows.Forms.Label
    Friend WithEvents lblMonsterHidden As System.Windows.Forms.Label
    Friend WithEvents lstMonsterFotos As System.Windows.Forms.ListBox
    Friend WithEvents lstMonsterFotosDelete As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tstrpSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrpAnnuleren As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblChanged As System.Windows.Forms.Label
    Friend WithEvents lblMateriaal As Label
    Friend WithEvents cmbMateriaalDet As ComboBox
    Friend WithEvents lblStartTijdDebietEI As Label
    Friend WithEvents dtpEindtijd As DateTimePicker
    Friend WithEvents dtpStarttijd As DateTimePicker
    Friend WithEvents lblBronNaam As Label
    Friend WithEvents lblBemonsterdVolumeExtEI As Label
    Friend WithEvents cmbPlaats As ComboBox
    Friend WithEvents lblPlaats As Label
    Friend WithEvents updEindDebiet As NumericUpDown
    Friend WithEvents updStartDebiet As NumericUpDown
    Friend WithEvents lblEindTijdDebietEI As Label
    Friend WithEvents cmbFiltertype As ComboBox
    Friend WithEvents cmbInstrument As ComboBox
    Friend WithEvents cmbPompnummer As ComboBox
    Friend WithEvents lblFiltertype As Label
    Friend WithEvents lblInstrument As Label
    Friend WithEvents lblPompnummer As Label
    Friend WithEvents lblStartEindDebietExt2 As Label
    Friend WithEvents lblStartEindDebietExt As Label
    Friend WithEvents chkbMonsterFotosOpKantoor As CheckBox
End Class

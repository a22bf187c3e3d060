Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.txtLocatieToegangsvoorwaarden.TabIndex = 44
        Me.lblLocatieToegangsvoorwaarden.Location = New System.Drawing.Point(7, 180)
        Me.lblLocatieToegangsvoorwaarden.Name = "lblLocatieToegangsvoorwaarden"
        Me.lblLocatieToegangsvoorwaarden.Size = New System.Drawing.Size(215, 44)
        Me.lblLocatieToegangsvoorwaarden.TabIndex = 43
        Me.lblLocatieToegangsvoorwaarden.Text = "Toegangsvoorwaarden:"
        '
        'txtLocatieOverig
        '
        Me.txtLocatieOverig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieOverig.Location = New System.Drawing.Point(227, 91)
        Me.txtLocatieOverig.Multiline = True
        Me.txtLocatieOverig.Name = "txtLocatieOverig"
        Me.txtLocatieOverig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLocatieOverig.Size = New System.Drawing.Size(554, 79)
        Me.txtLocatieOverig.TabIndex = 41
        '
        'lblLocatieOverig
        '
        Me.lblLocatieOverig.Location = New System.Drawing.Point(6, 93)
        Me.lblLocatieOverig.Name = "lblLocatieOverig"
        Me.lblLocatieOverig.Size = New System.Drawing.Size(215, 44)
        Me.lblLocatieOverig.TabIndex = 41
        Me.lblLocatieOverig.Text = "Overig:"
        '
        'txtLocatieObject
        '
        Me.txtLocatieObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieObject.Location = New System.Drawing.Point(227, 8)
        Me.txtLocatieObject.Multiline = True
        Me.txtLocatieObject.Name = "txtLocatieObject"
        Me.txtLocatieObject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLocatieObject.Size = New System.Drawing.Size(554, 76)
        Me.txtLocatieObject.TabIndex = 39
        '
        'lblLocatieObject
        '
        Me.lblLocatieObject.Location = New System.Drawing.Point(7, 10)
        Me.lblLocatieObject.Name = "lblLocatieObject"
        Me.lblLocatieObject.Size = New System.Drawing.Size(215, 44)
        Me.lblLocatieObject.TabIndex = 39
        Me.lblLocatieObject.Text = "Bron:"
        '
        'TabPagePlanning
        '
        Me.TabPagePlanning.AutoScroll = True
        Me.TabPagePlanning.Controls.Add(Me.chkMeldingCalamiteit)
        Me.TabPagePlanning.Controls.Add(Me.btnMailPlanning)
        Me.TabPagePlanning.Controls.Add(Me.chkTimewaxSetHardeBoeking)
        Me.TabPagePlanning.Controls.Add(Me.pnlTimewaxAddReportDateTime)
        Me.TabPagePlanning.Controls.Add(Me.lblTimewaxAddCalendarItem)
        Me.TabPagePlanning.Controls.Add(Me.btnTimewaxAddCalendarItem)
        Me.TabPagePlanning.Controls.Add(Me.cmbPlanningEindeVerwachtTijdstip)
        Me.TabPagePlanning.Controls.Add(Me.cmbPlanningAanvangTijdstip)
        Me.TabPagePlanning.Controls.Add(Me.btnMeldingsfomulier)
        Me.TabPagePlanning.Controls.Add(Me.lstPlanningUitvoerenDoor)
        Me.TabPagePlanning.Controls.Add(Me.lblPlanningEindeVerwachtTijd)
        Me.TabPagePlanning.Controls.Add(Me.Label59)
        Me.TabPagePlanning.Controls.Add(Me.lblPlanningUitvoerenDoor)
        Me.TabPagePlanning.Controls.Add(Me.lblPlanningAanvang)
        Me.TabPagePlanning.Controls.Add(Me.lblPlanningEindeVerwacht)
        Me.TabPagePlanning.Controls.Add(Me.dtpPlanningEindeVerwacht)
        Me.TabPagePlanning.Controls.Add(Me.dtpPlanningAanvang)
        Me.TabPagePlanning.Location = New System.Drawing.Point(4, 34)
        Me.TabPagePlanning.Name = "TabPagePlanning"
        Me.TabPagePlanning.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePlanning.Size = New System.Drawing.Size(892, 423)
        Me.TabPagePlanning.TabIndex = 3
        Me.TabPagePlanning.Text = "Planning inventarisatie"
        Me.TabPagePlanning.UseVisualStyleBackColor = True
        '
        'chkMeldingCalamiteit
        '
        Me.chkMeldingCalamiteit.AutoSize = True
        Me.chkMeldingCalamiteit.Location = New System.Drawing.Point(230, 84)
        Me.chkMeldingCalamiteit.Name = "chkMeldingCalamiteit"
        Me.chkMeldingCalamiteit.Size = New System.Drawing.Size(108, 26)
        Me.chkMeldingCalamiteit.TabIndex = 58
        Me.chkMeldingCalamiteit.Text = "Calamiteit"
        Me.chkMeldingCalamiteit.UseVisualStyleBackColor = True
        '
        'btnMailPlanning
        '
        Me.btnMailPlanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailPlanning.Location = New System.Drawing.Point(610, 278)
        Me.btnMailPlanning.Name = "btnMailPlanning"
        Me.btnMailPlanning.Size = New System.Drawing.Size(218, 38)
        Me.btnMailPlanning.TabIndex = 65
        Me.btnMailPlanning.Text = "Mail planning"
        Me.btnMailPlanning.UseVisualStyleBackColor = True
        '
        'chkTimewaxSetHardeBoeking
        '
        Me.chkTimewaxSetHardeBoeking.AutoSize = True
        Me.chkTimewaxSetHardeBoeking.Location = New System.Drawing.Point(475, 340)
        Me.chkTimewaxSetHardeBoeking.Name = "chkTimewaxSetHardeBoeking"
        Me.chkTimewaxSetHardeBoeking.Size = New System.Drawing.Size(121, 26)
        Me.chkTimewaxSetHardeBoeking.TabIndex = 64
        Me.chkTimewaxSetHardeBoeking.Text = "CheckBox1"
        Me.chkTimewaxSetHardeBoeking.UseVisualStyleBackColor = True
        '
        'pnlTimewaxAddReportDateTime
        '
        Me.pnlTimewaxAddReportDateTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.chkTimewaxReportSetHardeBoeking)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.cmbTimewaxAddReportDateTimeTijd)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.lblTimewaxAddReportDateTimeTijd)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.lblTimewaxAddReportDateTime)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.btnTimewaxAddReportDateTime)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.lblTimewaxAddReportDateTimeDoor)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.lblTimewaxAddReportDateTimeDatum)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.dtpTimewaxAddReportDateTimeDatum)
        Me.pnlTimewaxAddReportDateTime.Controls.Add(Me.lstTimewaxAddReportDateTimeDoor)
        Me.pnlTimewaxAddReportDateTime.Location = New System.Drawing.Point(0, 408)
        Me.pnlTimewaxAddReportDateTime.Name = "pnlTimewaxAddReportDateTime"
        Me.pnlTimewaxAddReportDateTime.Size = New System.Drawing.Size(0, 241)
        Me.pnlTimewaxAddReportDateTime.TabIndex = 65
        Me.pnlTimewaxAddReportDateTime.Visible = False
        '
        'chkTimewaxReportSetHardeBoeking
        '
        Me.chkTimewaxReportSetHardeBoeking.AutoSize = True
        Me.chkTimewaxReportSetHardeBoeking.Location = New System.Drawing.Point(230, 185)
        Me.chkTimewaxReportSetHardeBoeking.Name = "chkTimewaxReportSetHardeBoeking"
        Me.chkTimewaxReportSetHardeBoeking.Size = New System.Drawing.Size(121, 26)
        Me.chkTimewaxReportSetHardeBoeking.TabIndex = 72
        Me.chkTimewaxReportSetHardeBoeking.Text = "CheckBox1"
        Me.chkTimewaxReportSetHardeBoeking.UseVisualStyleBackColor = True
        '
        'cmbTimewaxAddReportDateTimeTijd
        '
        Me.cmbTimewaxAddReportDateTimeTijd.FormattingEnabled = True
        Me.cmbTimewaxAddReportDateTimeTijd.Location = New System.Drawing.Point(568, 103)
        Me.cmbTimewaxAddReportDateTimeTijd.Name = "cmbTimewaxAddReportDateTimeTijd"
        Me.cmbTimewaxAddReportDateTimeTijd.Size = New System.Drawing.Size(121, 28)
        Me.cmbTimewaxAddReportDateTimeTijd.TabIndex = 70
        '
        'lblTimewaxAddReportDateTimeTijd
        '
        Me.lblTimewaxAddReportDateTimeTijd.AutoSize = True
        Me.lblTimewaxAddReportDateTimeTijd.Location = New System.Drawing.Point(498, 105)
        Me.lblTimewaxAddReportDateTimeTijd.Name = "lblTimewaxAddReportDateTimeTijd"
        Me.lblTimewaxAddReportDateTimeTijd.Size = New System.Drawing.Size(45, 22)
        Me.lblTimewaxAddReportDateTimeTijd.TabIndex = 70
        Me.lblTimewaxAddReportDateTimeTijd.Text = "Tijd:"
        '
        'lblTimewaxAddReportDateTime
        '
        Me.lblTimewaxAddReportDateTime.Location = New System.Drawing.Point(224, 210)
        Me.lblTimewaxAddReportDateTime.Name = "lblTimewaxAddReportDateTime"
        Me.lblTimewaxAddReportDateTime.Size = New System.Drawing.Size(232, 22)
        Me.lblTimewaxAddReportDateTime.TabIndex = 71
        Me.lblTimewaxAddReportDateTime.Text = "Geexporteerd: 29-09-2017"
        Me.lblTimewaxAddReportDateTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnTimewaxAddReportDateTime
        '
        Me.btnTimewaxAddReportDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTimewaxAddReportDateTime.Location = New System.Drawing.Point(228, 143)
        Me.btnTimewaxAddReportDateTime.Name = "btnTimewaxAddReportDateTime"
        Me.btnTimewaxAddReportDateTime.Size = New System.Drawing.Size(218, 38)
        Me.btnTimewaxAddReportDateTime.TabIndex = 71
        Me.btnTimewaxAddReportDateTime.Text = "Export naar Timewax"
        Me.btnTimewaxAddReportDateTime.UseVisualStyleBackColor = True
        '
        'lblTimewaxAddReportDateTimeDoor
        '
        Me.lblTimewaxAddReportDateTimeDoor.Location = New System.Drawing.Point(7, 3)
        Me.lblTimewaxAddReportDateTimeDoor.Name = "lblTimewaxAddReportDateTimeDoor"
        Me.lblTimewaxAddReportDateTimeDoor.Size = New System.Drawing.Size(215, 44)
        Me.lblTimewaxAddReportDateTimeDoor.TabIndex = 66
        Me.lblTimewaxAddReportDateTimeDoor.Text = "Uitvoeren door:"
        '
        'lblTimewaxAddReportDateTimeDatum
        '
        Me.lblTimewaxAddReportDateTimeDatum.AutoSize = True
        Me.lblTimewaxAddReportDateTimeDatum.Location = New System.Drawing.Point(7, 103)
        Me.lblTimewaxAddReportDateTimeDatum.Name = "lblTimewaxAddReportDateTimeDatum"
        Me.lblTimewaxAddReportDateTimeDatum.Size = New System.Drawing.Size(138, 22)
        Me.lblTimewaxAddReportDateTimeDatum.TabIndex = 68
        Me.lblTimewaxAddReportDateTimeDatum.Text = "Einde verwacht:"
        '
        'dtpTimewaxAddReportDateTimeDatum
        '
        Me.dtpTimewaxAddReportDateTimeDatum.Location = New System.Drawing.Point(228, 101)
        Me.dtpTimewaxAddReportDateTimeDatum.Name = "dtpTimewaxAddReportDateTimeDatum"
        Me.dtpTimewaxAddReportDateTimeDatum.Size = New System.Drawing.Size(264, 27)
        Me.dtpTimewaxAddReportDateTimeDatum.TabIndex = 69
        '
        'lstTimewaxAddReportDateTimeDoor
        '
        Me.lstTimewaxAddReportDateTimeDoor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTimewaxAddReportDateTimeDoor.CheckOnClick = True
        Me.lstTimewaxAddReportDateTimeDoor.FormattingEnabled = True
        Me.lstTimewaxAddReportDateTimeDoor.Location = New System.Drawing.Point(228, 1)
        Me.lstTimewaxAddReportDateTimeDoor.Name = "lstTimewaxAddReportDateTimeDoor"
        Me.lstTimewaxAddReportDateTimeDoor.Size = New System.Drawing.Size(96, 92)
        Me.lstTimewaxAddReportDateTimeDoor.TabIndex = 67
        '
        'lblTimewaxAddCalendarItem
        '
        Me.lblTimewaxAddCalendarItem.Location = New System.Drawing.Point(467, 368)
        Me.lblTimewaxAddCalendarItem.Name = "lblTimewaxAddCalendarItem"
        Me.lblTimewaxAddCalendarItem.Size = New System.Drawing.Size(232, 22)
        Me.lblTimewaxAddCalendarItem.TabIndex = 65
        Me.lblTimewaxAddCalendarItem.Text = "Geexporteerd: 29-09-2017"
        Me.lblTimewaxAddCalendarItem.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnTimewaxAddCalendarItem
        '
        Me.btnTimewaxAddCalendarItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTimewaxAddCalendarItem.Location = New System.Drawing.Point(471, 301)
        Me.btnTimewaxAddCalendarItem.Name = "btnTimewaxAddCalendarItem"
        Me.btnTimewaxAddCalendarItem.Size = New System.Drawing.Size(218, 38)
        Me.btnTimewaxAddCalendarItem.TabIndex = 63
        Me.btnTimewaxAddCalendarItem.Text = "Export naar Timewax"
        Me.btnTimewaxAddCalendarItem.UseVisualStyleBackColor = True
        '
        'cmbPlanningEindeVerwachtTijdstip
        '
        Me.cmbPlanningEindeVerwachtTijdstip.FormattingEnabled = True
        Me.cmbPlanningEindeVerwachtTijdstip.Location = New System.Drawing.Point(663, 51)
        Me.cmbPlanningEindeVerwachtTijdstip.Name = "cmbPlanningEindeVerwachtTijdstip"
        Me.cmbPlanningEindeVerwachtTijdstip.Size = New System.Drawing.Size(121, 28)
        Me.cmbPlanningEindeVerwachtTijdstip.TabIndex = 55
        '
        'cmbPlanningAanvangTijdstip
        '
        Me.cmbPlanningAanvangTijdstip.FormattingEnabled = True
        Me.cmbPlanningAanvangTijdstip.Location = New System.Drawing.Point(663, 16)
        Me.cmbPlanningAanvangTijdstip.Name = "cmbPlanningAanvangTijdstip"
        Me.cmbPlanningAanvangTijdstip.Size = New System.Drawing.Size(121, 28)
        Me.cmbPlanningAanvangTijdstip.TabIndex = 52
        '
        'btnMeldingsfomulier
        '
        Me.btnMeldingsfomulier.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeldingsfomulier.Location = New System.Drawing.Point(228, 301)
        Me.btnMeldingsfomulier.Name = "btnMeldingsfomulier"
        Me.btnMeldingsfomulier.Size = New System.Drawing.Size(218, 38)
        Me.btnMeldingsfomulier.TabIndex = 62
        Me.btnMeldingsfomulier.Text = "Meldingsformulier"
        Me.btnMeldingsfomulier.UseVisualStyleBackColor = True
        '
        'lstPlanningUitvoerenDoor
        '
        Me.lstPlanningUitvoerenDoor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPlanningUitvoerenDoor.CheckOnClick = True
        Me.lstPlanningUitvoerenDoor.FormattingEnabled = True
        Me.lstPlanningUitvoerenDoor.Location = New System.Drawing.Point(228, 116)
        Me.lstPlanningUitvoerenDoor.Name = "lstPlanningUitvoerenDoor"
        Me.lstPlanningUitvoerenDoor.Size = New System.Drawing.Size(0, 158)
        Me.lstPlanningUitvoerenDoor.TabIndex = 61
        '
        'lblPlanningEindeVerwachtTijd
        '
        Me.lblPlanningEindeVerwachtTijd.AutoSize = True
        Me.lblPlanningEindeVerwachtTijd.Location = New System.Drawing.Point(593, 53)
        Me.lblPlanningEindeVerwachtTijd.Name = "lblPlanningEindeVerwachtTijd"
        Me.lblPlanningEindeVerwachtTijd.Size = New System.Drawing.Size(45, 22)
        Me.lblPlanningEindeVerwachtTijd.TabIndex = 59
        Me.lblPlanningEindeVerwachtTijd.Text = "Tijd:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(593, 18)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(45, 22)
        Me.Label59.TabIndex = 58
        Me.Label59.Text = "Tijd:"
        '
        'lblPlanningUitvoerenDoor
        '
        Me.lblPlanningUitvoerenDoor.Location = New System.Drawing.Point(3, 116)
        Me.lblPlanningUitvoerenDoor.Name = "lblPlanningUitvoerenDoor"
        Me.lblPlanningUitvoerenDoor.Size = New System.Drawing.Size(215, 44)
        Me.lblPlanningUitvoerenDoor.TabIndex = 56
        Me.lblPlanningUitvoerenDoor.Text = "Uitvoeren door:"
        '
        'lblPlanningAanvang
        '
        Me.lblPlanningAanvang.AutoSize = True
        Me.lblPlanningAanvang.Location = New System.Drawing.Point(7, 18)
        Me.lblPlanningAanvang.Name = "lblPlanningAanvang"
        Me.lblPlanningAanvang.Size = New System.Drawing.Size(197, 22)
        Me.lblPlanningAanvang.TabIndex = 50
        Me.lblPlanningAanvang.Text = "Aanvang inventarisatie:"
        '
        'lblPlanningEindeVerwacht
        '
        Me.lblPlanningEindeVerwacht.AutoSize = True
        Me.lblPlanningEindeVerwacht.Location = New System.Drawing.Point(7, 53)
        Me.lblPlanningEindeVerwacht.Name = "lblPlanningEindeVerwacht"
        Me.lblPlanningEindeVerwacht.Size = New System.Drawing.Size(138, 22)
        Me.lblPlanningEindeVerwacht.TabIndex = 53
        Me.lblPlanningEindeVerwacht.Text = "Einde verwacht:"
        '
        'dtpPlanningEindeVerwacht
        '
        Me.dtpPlanningEindeVerwacht.Location = New System.Drawing.Point(228, 51)
        Me.dtpPlanningEindeVerwacht.Name = "dtpPlanningEindeVerwacht"
        Me.dtpPlanningEindeVerwacht.Size = New System.Drawing.Size(358, 27)
        Me.dtpPlanningEindeVerwacht.TabIndex = 54
        '
        'dtpPlanningAanvang
        '
        Me.dtpPlanningAanvang.Location = New System.Drawing.Point(228, 16)
        Me.dtpPlanningAanvang.Name = "dtpPlanningAanvang"
        Me.dtpPlanningAanvang.Size = New System.Drawing.Size(358, 27)
        Me.dtpPlanningAanvang.TabIndex = 51
        '
        'tabpageExportMilestones
        '
        Me.tabpageExportMilestones.Controls.Add(Me.lstMileStonesShadow)
        Me.tabpageExportMilestones.Controls.Add(Me.lstviewMileStones)
        Me.tabpageExportMilestones.Controls.Add(Me.lblMileStones)
        Me.tabpageExportMilestones.Location = New System.Drawing.Point(4, 34)
        Me.tabpageExportMilestones.Name = "tabpageExportMilestones"
        Me.tabpageExportMilestones.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageExportMilestones.Size = New System.Drawing.Size(892, 423)
        Me.tabpageExportMilestones.TabIndex = 9
        Me.tabpageExportMilestones.Text = "Export mijlpalen"
        Me.tabpageExportMilestones.UseVisualStyleBackColor = True
        '
        'lstMileStonesShadow
        '
        Me.lstMileStonesShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMileStonesShadow.FormattingEnabled = True
        Me.lstMileStonesShadow.ItemHeight = 20
        Me.lstMileStonesShadow.Location = New System.Drawing.Point(134, 139)
        Me.lstMileStonesShadow.Name = "lstMileStonesShadow"
        Me.lstMileStonesShadow.Size = New System.Drawing.Size(624, 144)
        Me.lstMileStonesShadow.TabIndex = 107
        Me.lstMileStonesShadow.Visible = False
        '
        'lstviewMileStones
        '
        Me.lstviewMileStones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstviewMileStones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstviewMileStones.FullRowSelect = True
        Me.lstviewMileStones.GridLines = True
        Me.lstviewMileStones.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstviewMileStones.HideSelection = False
        Me.lstviewMileStones.Location = New System.Drawing.Point(24, 41)
        Me.lstviewMileStones.MultiSelect = False
        Me.lstviewMileStones.Name = "lstviewMileStones"
        Me.lstviewMileStones.Size = New System.Drawing.Size(628, 289)
        Me.lstviewMileStones.TabIndex = 106
        Me.lstviewMileStones.UseCompatibleStateImageBehavior = False
        '
        'lblMileStones
        '
        Me.lblMileStones.AutoSize = True
        Me.lblMileStones.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMileStones.Location = New System.Drawing.Point(7, 10)
        Me.lblMileStones.Name = "lblMileStones"
        Me.lblMileStones.Size = New System.Drawing.Size(311, 22)
        Me.lblMileStones.TabIndex = 105
        Me.lblMileStones.Text = "Uitgevoerde communicatie met LAVS:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tabInventarisatie)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1460, 802)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Inventarisatie"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'tabInventarisatie
        '
        Me.tabInventarisatie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabInventarisatie.Controls.Add(Me.tabpageInventarisatieGegevens)
        Me.tabInventarisatie.Controls.Add(Me.tabpageUitsluitingenEnBeperkingen)
        Me.tabInventarisatie.Controls.Add(Me.tabpageAnalyseopdrachten)
        Me.tabInventarisatie.Controls.Add(Me.tabpageAfronding)
        Me.tabInventarisatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabInventarisatie.ItemSize = New System.Drawing.Size(98, 30)
        Me.tabInventarisatie.Location = New System.Drawing.Point(3, 3)
        Me.tabInventarisatie.Name = "tabInventarisatie"
        Me.tabInventarisatie.SelectedIndex = 0
        Me.tabInventarisatie.Size = New System.Drawing.Size(800, 685)
        Me.tabInventarisatie.TabIndex = 9
        Me.tabInventarisatie.Visible = False
        '
        'tabpageInventarisatieGegevens
        '
        Me.tabpageInventarisatieGegevens.AutoScroll = True
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblTijdstipInspectie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtTijdstipInspectie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnStandaardTekstenArboMiddelenVoldoenToel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtArboMiddelenVoldoenToel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblArboMiddelenVoldoen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblArboMiddelenVoldoenToel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.pnlArboMiddelenVoldoen)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.btnStandaardTekstenWerkplanVoldoetToel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtWerkplanVoldoetToel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblWerkplanVoldoet)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblWerkplanVoldoetToel)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.pnlWerkplanVoldoet)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbTechVerantwoordelijke1)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblTechVerantwoordelijke1)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.cmbInspecteur)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblInspecteurUitvoerend)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.lblDatumInspectie)
        Me.tabpageInventarisatieGegevens.Controls.Add(Me.txtDatumInspectie)
        Me.tabpageInventarisatieGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageInventarisatieGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageInventarisatieGegevens.Name = "tabpageInventarisatieGegevens"
        Me.tabpageInventarisatieGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageInventarisatieGegevens.Size = New System.Drawing.Size(792, 647)
        Me.tabpageInventarisatieGegevens.TabIndex = 0
        Me.tabpageInventarisatieGegevens.Text = "Inventarisatiegegevens"
        Me.tabpageInventarisatieGegevens.UseVisualStyleBackColor = True
        '
        'lblTijdstipInspectie
        '
        Me.lblTijdstipInspectie.AutoSize = True
        Me.lblTijdstipInspectie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTijdstipInspectie.Location = New System.Drawing.Point(7, 80)
        Me.lblTijdstipInspectie.Name = "lblTijdstipInspectie"
        Me.lblTijdstipInspectie.Size = New System.Drawing.Size(156, 22)
        Me.lblTijdstipInspectie.TabIndex = 32
        Me.lblTijdstipInspectie.Text = "Tijdstip uitvoering:"
        '
        'txtTijdstipInspectie
        '
        Me.txtTijdstipInspectie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTijdstipInspectie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTijdstipInspectie.Location = New System.Drawing.Point(228, 78)
        Me.txtTijdstipInspectie.Name = "txtTijdstipInspectie"
        Me.txtTijdstipInspectie.Size = New System.Drawing.Size(510, 27)
        Me.txtTijdstipInspectie.TabIndex = 3
        '
        'btnStandaardTekstenArboMiddelenVoldoenToel
        '
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.Location = New System.Drawing.Point(499, 298)
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.Name = "btnStandaardTekstenArboMiddelenVoldoenToel"
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.TabIndex = 31
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.Text = ">"
        Me.btnStandaardTekstenArboMiddelenVoldoenToel.UseVisualStyleBackColor = True
        '
        'txtArboMiddelenVoldoenToel
        '
        Me.txtArboMiddelenVoldoenToel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArboMiddelenVoldoenToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArboMiddelenVoldoenToel.Location = New System.Drawing.Point(228, 298)
        Me.txtArboMiddelenVoldoenToel.Multiline = True
        Me.txtArboMiddelenVoldoenToel.Name = "txtArboMiddelenVoldoenToel"
        Me.txtArboMiddelenVoldoenToel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtArboMiddelenVoldoenToel.Size = New System.Drawing.Size(220, 74)
        Me.txtArboMiddelenVoldoenToel.TabIndex = 30
        '
        'lblArboMiddelenVoldoen
        '
        Me.lblArboMiddelenVoldoen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArboMiddelenVoldoen.Location = New System.Drawing.Point(7, 256)
        Me.lblArboMiddelenVoldoen.Name = "lblArboMiddelenVoldoen"
        Me.lblArboMiddelenVoldoen.Size = New System.Drawing.Size(220, 48)
        Me.lblArboMiddelenVoldoen.TabIndex = 25
        Me.lblArboMiddelenVoldoen.Text = "Arbo veiligheids- materialen voldoen:"
        '
        'lblArboMiddelenVoldoenToel
        '
        Me.lblArboMiddelenVoldoenToel.AutoSize = True
        Me.lblArboMiddelenVoldoenToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArboMiddelenVoldoenToel.Location = New System.Drawing.Point(7, 300)
        Me.lblArboMiddelenVoldoenToel.Name = "lblArboMiddelenVoldoenToel"
        Me.lblArboMiddelenVoldoenToel.Size = New System.Drawing.Size(103, 22)
        Me.lblArboMiddelenVoldoenToel.TabIndex = 29
        Me.lblArboMiddelenVoldoenToel.Text = "Toelichting:"
        '
        'pnlArboMiddelenVoldoen
        '
        Me.pnlArboMiddelenVoldoen.Controls.Add(Me.optArboMiddelenVoldoenNee)
        Me.pnlArboMiddelenVoldoen.Controls.Add(Me.optArboMiddelenVoldoenJa)
        Me.pnlArboMiddelenVoldoen.Location = New System.Drawing.Point(228, 267)
        Me.pnlArboMiddelenVoldoen.Name = "pnlArboMiddelenVoldoen"
        Me.pnlArboMiddelenVoldoen.Size = New System.Drawing.Size(302, 26)
        Me.pnlArboMiddelenVoldoen.TabIndex = 26
        '
        'optArboMiddelenVoldoenNee
        '
        Me.optArboMiddelenVoldoenNee.AutoSize = True
        Me.optArboMiddelenVoldoenNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optArboMiddelenVoldoenNee.Location = New System.Drawing.Point(128, 0)
        Me.optArboMiddelenVoldoenNee.Name = "optArboMiddelenVoldoenNee"
        Me.optArboMiddelenVoldoenNee.Size = New System.Drawing.Size(61, 26)
        Me.optArboMiddelenVoldoenNee.TabIndex = 28
        Me.optArboMiddelenVoldoenNee.TabStop = True
        Me.optArboMiddelenVoldoenNee.Text = "Nee"
        Me.optArboMiddelenVoldoenNee.UseVisualStyleBackColor = True
        '
        'optArboMiddelenVoldoenJa
        '
        Me.optArboMiddelenVoldoenJa.AutoSize = True
        Me.optArboMiddelenVoldoenJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optArboMiddelenVoldoenJa.Location = New System.Drawing.Point(0, 0)
        Me.optArboMiddelenVoldoenJa.Name = "optArboMiddelenVoldoenJa"
        Me.optArboMiddelenVoldoenJa.Size = New System.Drawing.Size(47, 26)
        Me.optArboMiddelenVoldoenJa.TabIndex = 27
        Me.optArboMiddelenVoldoenJa.TabStop = True
        Me.optArboMiddelenVoldoenJa.Text = "Ja"
        Me.optArboMiddelenVoldoenJa.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenWerkplanVoldoetToel
        '
        Me.btnStandaardTekstenWerkplanVoldoetToel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenWerkplanVoldoetToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenWerkplanVoldoetToel.Location = New System.Drawing.Point(499, 185)
        Me.btnStandaardTekstenWerkplanVoldoetToel.Name = "btnStandaardTekstenWerkplanVoldoetToel"
        Me.btnStandaardTekstenWerkplanVoldoetToel.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenWerkplanVoldoetToel.TabIndex = 16
        Me.btnStandaardTekstenWerkplanVoldoetToel.Text = ">"
        Me.btnStandaardTekstenWerkplanVoldoetToel.UseVisualStyleBackColor = True
        '
        'txtWerkplanVoldoetToel
        '
        Me.txtWerkplanVoldoetToel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWerkplanVoldoetToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWerkplanVoldoetToel.Location = New System.Drawing.Point(228, 185)
        Me.txtWerkplanVoldoetToel.Multiline = True
        Me.txtWerkplanVoldoetToel.Name = "txtWerkplanVoldoetToel"
        Me.txtWerkplanVoldoetToel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWerkplanVoldoetToel.Size = New System.Drawing.Size(220, 74)
        Me.txtWerkplanVoldoetToel.TabIndex = 15
        '
        'lblWerkplanVoldoet
        '
        Me.lblWerkplanVoldoet.AutoSize = True
        Me.lblWerkplanVoldoet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWerkplanVoldoet.Location = New System.Drawing.Point(7, 152)
        Me.lblWerkplanVoldoet.Name = "lblWerkplanVoldoet"
        Me.lblWerkplanVoldoet.Size = New System.Drawing.Size(154, 22)
        Me.lblWerkplanVoldoet.TabIndex = 10
        Me.lblWerkplanVoldoet.Text = "Werkplan voldoet:"
        '
        'lblWerkplanVoldoetToel
        '
        Me.lblWerkplanVoldoetToel.AutoSize = True
        Me.lblWerkplanVoldoetToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWerkplanVoldoetToel.Location = New System.Drawing.Point(7, 187)
        Me.lblWerkplanVoldoetToel.Name = "lblWerkplanVoldoetToel"
        Me.lblWerkplanVoldoetToel.Size = New System.Drawing.Size(103, 22)
        Me.lblWerkplanVoldoetToel.TabIndex = 14
        Me.lblWerkplanVoldoetToel.Text = "Toelichting:"
        '
        'pnlWerkplanVoldoet
        '
        Me.pnlWerkplanVoldoet.Controls.Add(Me.optWerkplanVoldoetNee)
        Me.pnlWerkplanVoldoet.Controls.Add(Me.optWerkplanVoldoetJa)
        Me.pnlWerkplanVoldoet.Location = New System.Drawing.Point(228, 154)
        Me.pnlWerkplanVoldoet.Name = "pnlWerkplanVoldoet"
        Me.pnlWerkplanVoldoet.Size = New System.Drawing.Size(302, 26)
        Me.pnlWerkplanVoldoet.TabIndex = 11
        '
        'optWerkplanVoldoetNee
        '
        Me.optWerkplanVoldoetNee.AutoSize = True
        Me.optWerkplanVoldoetNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWerkplanVoldoetNee.Location = New System.Drawing.Point(128, 0)
        Me.optWerkplanVoldoetNee.Name = "optWerkplanVoldoetNee"
        Me.optWerkplanVoldoetNee.Size = New System.Drawing.Size(61, 26)
        Me.optWerkplanVoldoetNee.TabIndex = 13
        Me.optWerkplanVoldoetNee.TabStop = True
        Me.optWerkplanVoldoetNee.Text = "Nee"
        Me.optWerkplanVoldoetNee.UseVisualStyleBackColor = True
        '
        'optWerkplanVoldoetJa
        '
        Me.optWerkplanVoldoetJa.AutoSize = True
        Me.optWerkplanVoldoetJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWerkplanVoldoetJa.Location = New System.Drawing.Point(0, 0)
        Me.optWerkplanVoldoetJa.Name = "optWerkplanVoldoetJa"
        Me.optWerkplanVoldoetJa.Size = New System.Drawing.Size(47, 26)
        Me.optWerkplanVoldoetJa.TabIndex = 12
        Me.optWerkplanVoldoetJa.TabStop = True
        Me.optWerkplanVoldoetJa.Text = "Ja"
        Me.optWerkplanVoldoetJa.UseVisualStyleBackColor = True
        '
        'cmbTechVerantwoordelijke1
        '
        Me.cmbTechVerantwoordelijke1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTechVerantwoordelijke1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTechVerantwoordelijke1.FormattingEnabled = True
        Me.cmbTechVerantwoordelijke1.Location = New System.Drawing.Point(228, 113)
        Me.cmbTechVerantwoordelijke1.Name = "cmbTechVerantwoordelijke1"
        Me.cmbTechVerantwoordelijke1.Size = New System.Drawing.Size(246, 28)
        Me.cmbTechVerantwoordelijke1.TabIndex = 7
        '
        'lblTechVerantwoordelijke1
        '
        Me.lblTechVerantwoordelijke1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblTechVerantwoordelijke1.Location = New System.Drawing.Point(7, 115)
        Me.lblTechVerantwoordelijke1.Name = "lblTechVerantwoordelijke1"
        Me.lblTechVerantwoordelijke1.Size = New System.Drawing.Size(214, 22)
        Me.lblTechVerantwoordelijke1.TabIndex = 6
        Me.lblTechVerantwoordelijke1.Text = "Tech. verantwoordelijke:"
        '
        'cmbInspecteur
        '
        Me.cmbInspecteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbInspecteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInspecteur.Location = New System.Drawing.Point(228, 43)
        Me.cmbInspecteur.Name = "cmbInspecteur"
        Me.cmbInspecteur.ShortcutsEnabled = False
        Me.cmbInspecteur.Size = New System.Drawing.Size(510, 27)
        Me.cmbInspecteur.TabIndex = 2
        '
        'lblInspecteurUitvoerend
        '
        Me.lblInspecteurUitvoerend.AutoSize = True
        Me.lblInspecteurUitvoerend.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInspecteurUitvoerend.Location = New System.Drawing.Point(7, 45)
        Me.lblInspecteurUitvoerend.Name = "lblInspecteurUitvoerend"
        Me.lblInspecteurUitvoerend.Size = New System.Drawing.Size(211, 22)
        Me.lblInspecteurUitvoerend.TabIndex = 2
        Me.lblInspecteurUitvoerend.Text = "Uitvoerend inspecteur(s):"
        '
        'lblDatumInspectie
        '
        Me.lblDatumInspectie.AutoSize = True
        Me.lblDatumInspectie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatumInspectie.Location = New System.Drawing.Point(7, 10)
        Me.lblDatumInspectie.Name = "lblDatumInspectie"
        Me.lblDatumInspectie.Size = New System.Drawing.Size(171, 22)
        Me.lblDatumInspectie.TabIndex = 0
        Me.lblDatumInspectie.Text = "Datum(s) uitvoering:"
        '
        'txtDatumInspectie
        '
        Me.txtDatumInspectie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatumInspectie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatumInspectie.Location = New System.Drawing.Point(228, 8)
        Me.txtDatumInspectie.Name = "txtDatumInspectie"
        Me.txtDatumInspectie.ShortcutsEnabled = False
        Me.txtDatumInspectie.Size = New System.Drawing.Size(510, 27)
        Me.txtDatumInspectie.TabIndex = 1
        '
        'tabpageUitsluitingenEnBeperkingen
        '
        Me.tabpageUitsluitingenEnBeperkingen.Controls.Add(Me.lstBeperkingenSepShadow)
        Me.tabpageUitsluitingenEnBeperkingen.Controls.Add(Me.btnBeperkingenSepEdit)
        Me.tabpageUitsluitingenEnBeperkingen.Controls.Add(Me.lstBeperkingenSep)
        Me.tabpageUitsluitingenEnBeperkingen.Controls.Add(Me.lblBeperkingenSep)
        Me.tabpageUitsluitingenEnBeperkingen.Location = New System.Drawing.Point(4, 34)
        Me.tabpageUitsluitingenEnBeperkingen.Name = "tabpageUitsluitingenEnBeperkingen"
        Me.tabpageUitsluitingenEnBeperkingen.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageUitsluitingenEnBeperkingen.Size = New System.Drawing.Size(792, 647)
        Me.tabpageUitsluitingenEnBeperkingen.TabIndex = 6
        Me.tabpageUitsluitingenEnBeperkingen.Text = "Uitsluitingen en Beperkingen"
        Me.tabpageUitsluitingenEnBeperkingen.UseVisualStyleBackColor = True
        '
        'lstBeperkingenSepShadow
        '
        Me.lstBeperkingenSepShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstBeperkingenSepShadow.FormattingEnabled = True
        Me.lstBeperkingenSepShadow.ItemHeight = 20
        Me.lstBeperkingenSepShadow.Location = New System.Drawing.Point(75, 163)
        Me.lstBeperkingenSepShadow.Name = "lstBeperkingenSepShadow"
        Me.lstBeperkingenSepShadow.Size = New System.Drawing.Size(498, 124)
        Me.lstBeperkingenSepShadow.TabIndex = 105
        Me.lstBeperkingenSepShadow.Visible = False
        '
        'btnBeperkingenSepEdit
        '
        Me.btnBeperkingenSepEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBeperkingenSepEdit.BackgroundImage = CType(resources.GetObject("btnBeperkingenSepEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnBeperkingenSepEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBeperkingenSepEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBeperkingenSepEdit.Location = New System.Drawing.Point(701, 8)
        Me.btnBeperkingenSepEdit.Name = "btnBeperkingenSepEdit"
        Me.btnBeperkingenSepEdit.Size = New System.Drawing.Size(60, 60)
        Me.btnBeperkingenSepEdit.TabIndex = 104
        Me.btnBeperkingenSepEdit.UseVisualStyleBackColor = True
        '
        'lstBeperkingenSep
        '
        Me.lstBeperkingenSep.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstBeperkingenSep.FormattingEnabled = True
        Me.lstBeperkingenSep.ItemHeight = 20
        Me.lstBeperkingenSep.Location = New System.Drawing.Point(228, 8)
        Me.lstBeperkingenSep.Name = "lstBeperkingenSep"
        Me.lstBeperkingenSep.Size = New System.Drawing.Size(585, 124)
        Me.lstBeperkingenSep.TabIndex = 103
        '
        'lblBeperkingenSep
        '
        Me.lblBeperkingenSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeperkingenSep.Location = New System.Drawing.Point(7, 10)
        Me.lblBeperkingenSep.Name = "lblBeperkingenSep"
        Me.lblBeperkingenSep.Size = New System.Drawing.Size(215, 93)
        Me.lblBeperkingenSep.TabIndex = 102
        Me.lblBeperkingenSep.Text = "Uitsluitingen en Beperkingen:"
        '
        'tabpageAnalyseopdrachten
        '
        Me.tabpageAnalyseopdrachten.AutoScroll = True
        Me.tabpageAnalyseopdrachten.Controls.Add(Me.btnAnalyseopdrachtReSend)
        Me.tabpageAnalyseopdrachten.Controls.Add(Me.btnAnalyseopdrachtDelete)
        Me.tabpageAnalyseopdrachten.Controls.Add(Me.lstAnalyseopdrachten)
        Me.tabpageAnalyseopdrachten.Controls.Add(Me.lstAnalyseopdrachtenShadow)
        Me.tabpageAnalyseopdrachten.Controls.Add(Me.btnAnalyseopdrachtAdd)
        Me.tabpageAnalyseopdrachten.Controls.Add(Me.lblAnalyseopdrachten)
        Me.tabpageAnalyseopdrachten.Location = New System.Drawing.Point(4, 34)
        Me.tabpageAnalyseopdrachten.Name = "tabpageAnalyseopdrachten"
        Me.tabpageAnalyseopdrachten.Size = New System.Drawing.Size(792, 647)
        Me.tabpageAnalyseopdrachten.TabIndex = 7
        Me.tabpageAnalyseopdrachten.Text = "Analyseopdrachten"
        Me.tabpageAnalyseopdrachten.UseVisualStyleBackColor = True
        '
        'btnAnalyseopdrachtReSend
        '
        Me.btnAnalyseopdrachtReSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnalyseopdrachtReSend.BackgroundImage = CType(resources.GetObject("btnAnalyseopdrachtReSend.BackgroundImage"), System.Drawing.Image)
        Me.btnAnalyseopdrachtReSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnalyseopdrachtReSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnalyseopdrachtReSend.Location = New System.Drawing.Point(404, 171)
        Me.btnAnalyseopdrachtReSend.Name = "btnAnalyseopdrachtReSend"
        Me.btnAnalyseopdrachtReSend.Size = New System.Drawing.Size(60, 60)
        Me.btnAnalyseopdrachtReSend.TabIndex = 106
        Me.btnAnalyseopdrachtReSend.UseVisualStyleBackColor = True
        Me.btnAnalyseopdrachtReSend.Visible = False
        '
        'btnAnalyseopdrachtDelete
        '
        Me.btnAnalyseopdrachtDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnalyseopdrachtDelete.BackgroundImage = CType(resources.GetObject("btnAnalyseopdrachtDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnAnalyseopdrachtDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnalyseopdrachtDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnalyseopdrachtDelete.Location = New System.Drawing.Point(404, 106)
        Me.btnAnalyseopdrachtDelete.Name = "btnAnalyseopdrachtDelete"
        Me.btnAnalyseopdrachtDelete.Size = New System.Drawing.Size(60, 60)
        Me.btnAnalyseopdrachtDelete.TabIndex = 105
        Me.btnAnalyseopdrachtDelete.UseVisualStyleBackColor = True
        Me.btnAnalyseopdrachtDelete.Visible = False
        '
        'lstAnalyseopdrachten
        '
        Me.lstAnalyseopdrachten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAnalyseopdrachten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAnalyseopdrachten.FullRowSelect = True
        Me.lstAnalyseopdrachten.GridLines = True
        Me.lstAnalyseopdrachten.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstAnalyseopdrachten.HideSelection = False
        Me.lstAnalyseopdrachten.Location = New System.Drawing.Point(23, 37)
        Me.lstAnalyseopdrachten.MultiSelect = False
        Me.lstAnalyseopdrachten.Name = "lstAnalyseopdrachten"
        Me.lstAnalyseopdrachten.Size = New System.Drawing.Size(372, 98)
        Me.lstAnalyseopdrachten.TabIndex = 102
        Me.lstAnalyseopdrachten.UseCompatibleStateImageBehavior = False
        '
        'lstAnalyseopdrachtenShadow
        '
        Me.lstAnalyseopdrachtenShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAnalyseopdrachtenShadow.FormattingEnabled = True
        Me.lstAnalyseopdrachtenShadow.ItemHeight = 20
        Me.lstAnalyseopdrachtenShadow.Location = New System.Drawing.Point(139, 180)
        Me.lstAnalyseopdrachtenShadow.Name = "lstAnalyseopdrachtenShadow"
        Me.lstAnalyseopdrachtenShadow.Size = New System.Drawing.Size(390, 104)
        Me.lstAnalyseopdrachtenShadow.TabIndex = 104
        Me.lstAnalyseopdrachtenShadow.Visible = False
        '
        'btnAnalyseopdrachtAdd
        '
        Me.btnAnalyseopdrachtAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnalyseopdrachtAdd.BackgroundImage = CType(resources.GetObject("btnAnalyseopdrachtAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAnalyseopdrachtAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnalyseopdrachtAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnalyseopdrachtAdd.Location = New System.Drawing.Point(404, 39)
        Me.btnAnalyseopdrachtAdd.Name = "btnAnalyseopdrachtAdd"
        Me.btnAnalyseopdrachtAdd.Size = New System.Drawing.Size(60, 60)
        Me.btnAnalyseopdrachtAdd.TabIndex = 103
        Me.btnAnalyseopdrachtAdd.UseVisualStyleBackColor = True
        '
        'lblAnalyseopdrachten
        '
        Me.lblAnalyseopdrachten.AutoSize = True
        Me.lblAnalyseopdrachten.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalyseopdrachten.Location = New System.Drawing.Point(7, 10)
        Me.lblAnalyseopdrachten.Name = "lblAnalyseopdrachten"
        Me.lblAnalyseopdrachten.Size = New System.Drawing.Size(284, 22)
        Me.lblAnalyseopdrachten.TabIndex = 101
        Me.lblAnalyseopdrachten.Text = "Aangemaakte Analyseopdrachten:"
        '
        'tabpageAfronding
        '
        Me.tabpageAfronding.AutoScroll = True
        Me.tabpageAfronding.Controls.Add(Me.lblAlleRuimtesBezocht)
        Me.tabpageAfronding.Controls.Add(Me.pnlAlleRuimtesBezocht)
        Me.tabpageAfronding.Controls.Add(Me.lstRemediationConlcusionNotInspected)
        Me.tabpageAfronding.Controls.Add(Me.lblRemedationConclusionNotInspected)
        Me.tabpageAfronding.Controls.Add(Me.lblRemediationConclusionEnd)
        Me.tabpageAfronding.Controls.Add(Me.pnlRemediationConclusionEnd)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardTekstenRemediationConclusionEndRemarks)
        Me.tabpageAfronding.Controls.Add(Me.txtRemediationConclusionEndRemarks)
        Me.tabpageAfronding.Controls.Add(Me.lblRemediationConclusionEndRemarks)
        Me.tabpageAfronding.Controls.Add(Me.lblSafetyPrecautions)
        Me.tabpageAfronding.Controls.Add(Me.pnlSafetyPrecautions)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardtekstenSafetyPrecautionsRemarks)
        Me.tabpageAfronding.Controls.Add(Me.txtSafetyPrecautionsRemarks)
        Me.tabpageAfronding.Controls.Add(Me.lblSafetyPrecautionsRemarks)
        Me.tabpageAfronding.Controls.Add(Me.lblToplaagInspectie)
        Me.tabpageAfronding.Controls.Add(Me.pnlToplaagInspectie)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen)
        Me.tabpageAfronding.Controls.Add(Me.txtDestructiefWerkUitgevoerd)
        Me.tabpageAfronding.Controls.Add(Me.lblDestructiefWerkUitgevoerd)
        Me.tabpageAfronding.Controls.Add(Me.lblDestructiefWerkUitgevoerd1)
        Me.tabpageAfronding.Controls.Add(Me.pnlDestructiefWerkUitgevoerd)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardteksten0Reden)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardtekstenMotiveringOnvolledig)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardtekstenAfwijkingenenBijzonderheden)
        Me.tabpageAfronding.Controls.Add(Me.btnStandaardTekstenBeperkingen)
        Me.tabpageAfronding.Controls.Add(Me.chkType0Advies)
        Me.tabpageAfronding.Controls.Add(Me.lblType0Advies)
        Me.tabpageAfronding.Controls.Add(Me.txtAfwOnregelm)
        Me.tabpageAfronding.Controls.Add(Me.txtRed0Onderzoek)
        Me.tabpageAfronding.Controls.Add(Me.txtMotOnvol)
        Me.tabpageAfronding.Controls.Add(Me.lblAfwOnregelm)
        Me.tabpageAfronding.Controls.Add(Me.lblMotOnvol)
        Me.tabpageAfronding.Controls.Add(Me.txtBeperkingen)
        Me.tabpageAfronding.Controls.Add(Me.lblBeperkingen)
        Me.tabpageAfronding.Controls.Add(Me.txtFocusboxAfronding)
        Me.tabpageAfronding.Location = New System.Drawing.Point(4, 34)
        Me.tabpageAfronding.Name = "tabpageAfronding"
        Me.tabpageAfronding.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageAfronding.Size = New System.Drawing.Size(792, 647)
        Me.tabpageAfronding.TabIndex = 5
        Me.tabpageAfronding.Text = "Afronding"
        Me.tabpageAfronding.UseVisualStyleBackColor = True
        '
        'lblAlleRuimtesBezocht
        '
        Me.lblAlleRuimtesBezocht.AutoSize = True
        Me.lblAlleRuimtesBezocht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlleRuimtesBezocht.Location = New System.Drawing.Point(7, 328)
        Me.lblAlleRuimtesBezocht.Name = "lblAlleRuimtesBezocht"
        Me.lblAlleRuimtesBezocht.Size = New System.Drawing.Size(207, 22)
        Me.lblAlleRuimtesBezocht.TabIndex = 46
        Me.lblAlleRuimtesBezocht.Text = "Zijn alle ruimtes bezocht:"
        '
        'pnlAlleRuimtesBezocht
        '
        Me.pnlAlleRuimtesBezocht.Controls.Add(Me.optAlleRuimtesBezochtJa)
        Me.pnlAlleRuimtesBezocht.Controls.Add(Me.optAlleRuimtesBezochtNee)
        Me.pnlAlleRuimtesBezocht.Location = New System.Drawing.Point(273, 326)
        Me.pnlAlleRuimtesBezocht.Name = "pnlAlleRuimtesBezocht"
        Me.pnlAlleRuimtesBezocht.Size = New System.Drawing.Size(302, 26)
        Me.pnlAlleRuimtesBezocht.TabIndex = 47
        '
        'optAlleRuimtesBezochtJa
        '
        Me.optAlleRuimtesBezochtJa.AutoSize = True
        Me.optAlleRuimtesBezochtJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAlleRuimtesBezochtJa.Location = New System.Drawing.Point(128, 0)
        Me.optAlleRuimtesBezochtJa.Name = "optAlleRuimtesBezochtJa"
        Me.optAlleRuimtesBezochtJa.Size = New System.Drawing.Size(47, 26)
        Me.optAlleRuimtesBezochtJa.TabIndex = 17
        Me.optAlleRuimtesBezochtJa.TabStop = True
        Me.optAlleRuimtesBezochtJa.Text = "Ja"
        Me.optAlleRuimtesBezochtJa.UseVisualStyleBackColor = True
        '
        'optAlleRuimtesBezochtNee
        '
        Me.optAlleRuimtesBezochtNee.AutoSize = True
        Me.optAlleRuimtesBezochtNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAlleRuimtesBezochtNee.Location = New System.Drawing.Point(0, 0)
        Me.optAlleRuimtesBezochtNee.Name = "optAlleRuimtesBezochtNee"
        Me.optAlleRuimtesBezochtNee.Size = New System.Drawing.Size(61, 26)
        Me.optAlleRuimtesBezochtNee.TabIndex = 16
        Me.optAlleRuimtesBezochtNee.TabStop = True
        Me.optAlleRuimtesBezochtNee.Text = "Nee"
        Me.optAlleRuimtesBezochtNee.UseVisualStyleBackColor = True
        '
        'lstRemediationConlcusionNotInspected
        '
        Me.lstRemediationConlcusionNotInspected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRemediationConlcusionNotInspected.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRemediationConlcusionNotInspected.FormattingEnabled = True
        Me.lstRemediationConlcusionNotInspected.ItemHeight = 20
        Me.lstRemediationConlcusionNotInspected.Location = New System.Drawing.Point(228, 752)
        Me.lstRemediationConlcusionNotInspected.Name = "lstRemediationConlcusionNotInspected"
        Me.lstRemediationConlcusionNotInspected.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstRemediationConlcusionNotInspected.Size = New System.Drawing.Size(0, 44)
        Me.lstRemediationConlcusionNotInspected.TabIndex = 45
        '
        'lblRemedationConclusionNotInspected
        '
        Me.lblRemedationConclusionNotInspected.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemedationConclusionNotInspected.Location = New System.Drawing.Point(7, 754)
        Me.lblRemedationConclusionNotInspected.Name = "lblRemedationConclusionNotInspected"
        Me.lblRemedationConclusionNotInspected.Size = New System.Drawing.Size(215, 44)
        Me.lblRemedationConclusionNotInspected.TabIndex = 44
        Me.lblRemedationConclusionNotInspected.Text = "Geschikt voor de volgenden doelen:"
        '
        'lblRemediationConclusionEnd
        '
        Me.lblRemediationConclusionEnd.AutoSize = True
        Me.lblRemediationConclusionEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemediationConclusionEnd.Location = New System.Drawing.Point(6, 638)
        Me.lblRemediationConclusionEnd.Name = "lblRemediationConclusionEnd"
        Me.lblRemediationConclusionEnd.Size = New System.Drawing.Size(200, 22)
        Me.lblRemediationConclusionEnd.TabIndex = 37
        Me.lblRemediationConclusionEnd.Text = "Eindconclusie sanering:"
        '
        'pnlRemediationConclusionEnd
        '
        Me.pnlRemediationConclusionEnd.Controls.Add(Me.optRemediationConclusionEndNOTOK)
        Me.pnlRemediationConclusionEnd.Controls.Add(Me.optRemediationConclusionEndOK)
        Me.pnlRemediationConclusionEnd.Location = New System.Drawing.Point(228, 638)
        Me.pnlRemediationConclusionEnd.Name = "pnlRemediationConclusionEnd"
        Me.pnlRemediationConclusionEnd.Size = New System.Drawing.Size(302, 26)
        Me.pnlRemediationConclusionEnd.TabIndex = 38
        '
        'optRemediationConclusionEndNOTOK
        '
        Me.optRemediationConclusionEndNOTOK.AutoSize = True
        Me.optRemediationConclusionEndNOTOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRemediationConclusionEndNOTOK.Location = New System.Drawing.Point(128, 0)
        Me.optRemediationConclusionEndNOTOK.Name = "optRemediationConclusionEndNOTOK"
        Me.optRemediationConclusionEndNOTOK.Size = New System.Drawing.Size(120, 26)
        Me.optRemediationConclusionEndNOTOK.TabIndex = 33
        Me.optRemediationConclusionEndNOTOK.TabStop = True
        Me.optRemediationConclusionEndNOTOK.Text = "Niet in orde"
        Me.optRemediationConclusionEndNOTOK.UseVisualStyleBackColor = True
        '
        'optRemediationConclusionEndOK
        '
        Me.optRemediationConclusionEndOK.AutoSize = True
        Me.optRemediationConclusionEndOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRemediationConclusionEndOK.Location = New System.Drawing.Point(0, 0)
        Me.optRemediationConclusionEndOK.Name = "optRemediationConclusionEndOK"
        Me.optRemediationConclusionEndOK.Size = New System.Drawing.Size(83, 26)
        Me.optRemediationConclusionEndOK.TabIndex = 32
        Me.optRemediationConclusionEndOK.TabStop = True
        Me.optRemediationConclusionEndOK.Text = "In orde"
        Me.optRemediationConclusionEndOK.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenRemediationConclusionEndRemarks
        '
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.Location = New System.Drawing.Point(-11533, 671)
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.Name = "btnStandaardTekstenRemediationConclusionEndRemarks"
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.TabIndex = 41
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.Text = ">"
        Me.btnStandaardTekstenRemediationConclusionEndRemarks.UseVisualStyleBackColor = True
        '
        'txtRemediationConclusionEndRemarks
        '
        Me.txtRemediationConclusionEndRemarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRemediationConclusionEndRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemediationConclusionEndRemarks.Location = New System.Drawing.Point(228, 669)
        Me.txtRemediationConclusionEndRemarks.Multiline = True
    End Sub

End Class

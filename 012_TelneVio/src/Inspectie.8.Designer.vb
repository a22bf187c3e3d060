Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.lblRuimteBarcode.Location = New System.Drawing.Point(7, 182)
        Me.lblRuimteBarcode.Name = "lblRuimteBarcode"
        Me.lblRuimteBarcode.Size = New System.Drawing.Size(82, 22)
        Me.lblRuimteBarcode.TabIndex = 8
        Me.lblRuimteBarcode.Text = "Barcode:"
        '
        'txtRuimteBarcode
        '
        Me.txtRuimteBarcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteBarcode.Location = New System.Drawing.Point(228, 180)
        Me.txtRuimteBarcode.Name = "txtRuimteBarcode"
        Me.txtRuimteBarcode.Size = New System.Drawing.Size(114, 27)
        Me.txtRuimteBarcode.TabIndex = 6
        '
        'cmbRuimteVerdieping
        '
        Me.cmbRuimteVerdieping.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRuimteVerdieping.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRuimteVerdieping.FormattingEnabled = True
        Me.cmbRuimteVerdieping.Location = New System.Drawing.Point(228, 250)
        Me.cmbRuimteVerdieping.MaxLength = 50
        Me.cmbRuimteVerdieping.Name = "cmbRuimteVerdieping"
        Me.cmbRuimteVerdieping.Size = New System.Drawing.Size(114, 28)
        Me.cmbRuimteVerdieping.TabIndex = 8
        '
        'lblRuimteVerdieping
        '
        Me.lblRuimteVerdieping.AutoSize = True
        Me.lblRuimteVerdieping.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteVerdieping.Location = New System.Drawing.Point(7, 253)
        Me.lblRuimteVerdieping.Name = "lblRuimteVerdieping"
        Me.lblRuimteVerdieping.Size = New System.Drawing.Size(101, 22)
        Me.lblRuimteVerdieping.TabIndex = 9
        Me.lblRuimteVerdieping.Text = "Verdieping:"
        '
        'txtRuimteDatumUitvoering
        '
        Me.txtRuimteDatumUitvoering.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteDatumUitvoering.CustomFormat = "      n"
        Me.txtRuimteDatumUitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteDatumUitvoering.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtRuimteDatumUitvoering.Location = New System.Drawing.Point(228, 111)
        Me.txtRuimteDatumUitvoering.Name = "txtRuimteDatumUitvoering"
        Me.txtRuimteDatumUitvoering.Size = New System.Drawing.Size(114, 27)
        Me.txtRuimteDatumUitvoering.TabIndex = 4
        '
        'txtRuimteAfmetingen
        '
        Me.txtRuimteAfmetingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteAfmetingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteAfmetingen.FormattingEnabled = True
        Me.txtRuimteAfmetingen.Location = New System.Drawing.Point(228, 215)
        Me.txtRuimteAfmetingen.MaxLength = 50
        Me.txtRuimteAfmetingen.Name = "txtRuimteAfmetingen"
        Me.txtRuimteAfmetingen.Size = New System.Drawing.Size(114, 28)
        Me.txtRuimteAfmetingen.TabIndex = 7
        '
        'lblRuimteIndexAlgemeen
        '
        Me.lblRuimteIndexAlgemeen.AutoSize = True
        Me.lblRuimteIndexAlgemeen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteIndexAlgemeen.ForeColor = System.Drawing.Color.Red
        Me.lblRuimteIndexAlgemeen.Location = New System.Drawing.Point(152, 208)
        Me.lblRuimteIndexAlgemeen.Name = "lblRuimteIndexAlgemeen"
        Me.lblRuimteIndexAlgemeen.Size = New System.Drawing.Size(53, 22)
        Me.lblRuimteIndexAlgemeen.TabIndex = 88
        Me.lblRuimteIndexAlgemeen.Text = "Index"
        Me.lblRuimteIndexAlgemeen.Visible = False
        '
        'lblRuimteTreeviewIndex
        '
        Me.lblRuimteTreeviewIndex.AutoSize = True
        Me.lblRuimteTreeviewIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteTreeviewIndex.ForeColor = System.Drawing.Color.Red
        Me.lblRuimteTreeviewIndex.Location = New System.Drawing.Point(152, 174)
        Me.lblRuimteTreeviewIndex.Name = "lblRuimteTreeviewIndex"
        Me.lblRuimteTreeviewIndex.Size = New System.Drawing.Size(53, 22)
        Me.lblRuimteTreeviewIndex.TabIndex = 16
        Me.lblRuimteTreeviewIndex.Text = "Index"
        Me.lblRuimteTreeviewIndex.Visible = False
        '
        'lblRuimteAantalruimtes
        '
        Me.lblRuimteAantalruimtes.AutoSize = True
        Me.lblRuimteAantalruimtes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteAantalruimtes.Location = New System.Drawing.Point(7, 288)
        Me.lblRuimteAantalruimtes.Name = "lblRuimteAantalruimtes"
        Me.lblRuimteAantalruimtes.Size = New System.Drawing.Size(129, 22)
        Me.lblRuimteAantalruimtes.TabIndex = 93
        Me.lblRuimteAantalruimtes.Text = "Aantal ruimtes:"
        '
        'txtRuimteAantalruimtes
        '
        Me.txtRuimteAantalruimtes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteAantalruimtes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteAantalruimtes.Location = New System.Drawing.Point(228, 286)
        Me.txtRuimteAantalruimtes.Name = "txtRuimteAantalruimtes"
        Me.txtRuimteAantalruimtes.Size = New System.Drawing.Size(114, 27)
        Me.txtRuimteAantalruimtes.TabIndex = 9
        '
        'txtRuimteBijzondereOmstandigheden
        '
        Me.txtRuimteBijzondereOmstandigheden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteBijzondereOmstandigheden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteBijzondereOmstandigheden.Location = New System.Drawing.Point(228, 435)
        Me.txtRuimteBijzondereOmstandigheden.Multiline = True
        Me.txtRuimteBijzondereOmstandigheden.Name = "txtRuimteBijzondereOmstandigheden"
        Me.txtRuimteBijzondereOmstandigheden.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRuimteBijzondereOmstandigheden.Size = New System.Drawing.Size(114, 74)
        Me.txtRuimteBijzondereOmstandigheden.TabIndex = 13
        '
        'lblRuimteVermoedenAanwezigheidVelsavia
        '
        Me.lblRuimteVermoedenAanwezigheidVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteVermoedenAanwezigheidVelsavia.Location = New System.Drawing.Point(7, 358)
        Me.lblRuimteVermoedenAanwezigheidVelsavia.Name = "lblRuimteVermoedenAanwezigheidVelsavia"
        Me.lblRuimteVermoedenAanwezigheidVelsavia.Size = New System.Drawing.Size(215, 47)
        Me.lblRuimteVermoedenAanwezigheidVelsavia.TabIndex = 91
        Me.lblRuimteVermoedenAanwezigheidVelsavia.Text = "Vermoeden aanwezigheid velsavia:"
        '
        'txtRuimteVermoedenAanwezigheidVelsavia
        '
        Me.txtRuimteVermoedenAanwezigheidVelsavia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteVermoedenAanwezigheidVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteVermoedenAanwezigheidVelsavia.Location = New System.Drawing.Point(228, 356)
        Me.txtRuimteVermoedenAanwezigheidVelsavia.Multiline = True
        Me.txtRuimteVermoedenAanwezigheidVelsavia.Name = "txtRuimteVermoedenAanwezigheidVelsavia"
        Me.txtRuimteVermoedenAanwezigheidVelsavia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRuimteVermoedenAanwezigheidVelsavia.Size = New System.Drawing.Size(114, 74)
        Me.txtRuimteVermoedenAanwezigheidVelsavia.TabIndex = 12
        '
        'lblRuimteBijzondereOmstandigheden
        '
        Me.lblRuimteBijzondereOmstandigheden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteBijzondereOmstandigheden.Location = New System.Drawing.Point(7, 437)
        Me.lblRuimteBijzondereOmstandigheden.Name = "lblRuimteBijzondereOmstandigheden"
        Me.lblRuimteBijzondereOmstandigheden.Size = New System.Drawing.Size(211, 45)
        Me.lblRuimteBijzondereOmstandigheden.TabIndex = 89
        Me.lblRuimteBijzondereOmstandigheden.Text = "Bijzondere omstandigheden:"
        '
        'flowpanelRuimte
        '
        Me.flowpanelRuimte.AllowDrop = True
        Me.flowpanelRuimte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowpanelRuimte.AutoScroll = True
        Me.flowpanelRuimte.AutoSize = True
        Me.flowpanelRuimte.BackColor = System.Drawing.SystemColors.Highlight
        Me.flowpanelRuimte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flowpanelRuimte.Location = New System.Drawing.Point(27, 753)
        Me.flowpanelRuimte.Name = "flowpanelRuimte"
        Me.flowpanelRuimte.Size = New System.Drawing.Size(692, 69)
        Me.flowpanelRuimte.TabIndex = 21
        '
        'btnRuimteMaakFoto
        '
        Me.btnRuimteMaakFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRuimteMaakFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRuimteMaakFoto.Location = New System.Drawing.Point(-621, 769)
        Me.btnRuimteMaakFoto.Name = "btnRuimteMaakFoto"
        Me.btnRuimteMaakFoto.Size = New System.Drawing.Size(103, 38)
        Me.btnRuimteMaakFoto.TabIndex = 26
        Me.btnRuimteMaakFoto.Text = "Foto"
        Me.btnRuimteMaakFoto.UseVisualStyleBackColor = True
        '
        'lblRuimteAfmetingen
        '
        Me.lblRuimteAfmetingen.AutoSize = True
        Me.lblRuimteAfmetingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteAfmetingen.Location = New System.Drawing.Point(7, 218)
        Me.lblRuimteAfmetingen.Name = "lblRuimteAfmetingen"
        Me.lblRuimteAfmetingen.Size = New System.Drawing.Size(159, 22)
        Me.lblRuimteAfmetingen.TabIndex = 9
        Me.lblRuimteAfmetingen.Text = "Afmetingen ruimte:"
        '
        'cmbRuimteUitvoerendInspecteur
        '
        Me.cmbRuimteUitvoerendInspecteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRuimteUitvoerendInspecteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRuimteUitvoerendInspecteur.FormattingEnabled = True
        Me.cmbRuimteUitvoerendInspecteur.Location = New System.Drawing.Point(228, 148)
        Me.cmbRuimteUitvoerendInspecteur.Name = "cmbRuimteUitvoerendInspecteur"
        Me.cmbRuimteUitvoerendInspecteur.Size = New System.Drawing.Size(114, 28)
        Me.cmbRuimteUitvoerendInspecteur.TabIndex = 5
        '
        'lblRuimteUitvoerendInspecteur
        '
        Me.lblRuimteUitvoerendInspecteur.AutoSize = True
        Me.lblRuimteUitvoerendInspecteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteUitvoerendInspecteur.Location = New System.Drawing.Point(7, 150)
        Me.lblRuimteUitvoerendInspecteur.Name = "lblRuimteUitvoerendInspecteur"
        Me.lblRuimteUitvoerendInspecteur.Size = New System.Drawing.Size(211, 22)
        Me.lblRuimteUitvoerendInspecteur.TabIndex = 5
        Me.lblRuimteUitvoerendInspecteur.Text = "Uitvoerend inspecteur(s):"
        '
        'lblRuimteDatumUitvoering
        '
        Me.lblRuimteDatumUitvoering.AutoSize = True
        Me.lblRuimteDatumUitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteDatumUitvoering.Location = New System.Drawing.Point(7, 115)
        Me.lblRuimteDatumUitvoering.Name = "lblRuimteDatumUitvoering"
        Me.lblRuimteDatumUitvoering.Size = New System.Drawing.Size(171, 22)
        Me.lblRuimteDatumUitvoering.TabIndex = 4
        Me.lblRuimteDatumUitvoering.Text = "Datum(s) uitvoering:"
        '
        'txtRuimteOpmerkingen
        '
        Me.txtRuimteOpmerkingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteOpmerkingen.Location = New System.Drawing.Point(228, 632)
        Me.txtRuimteOpmerkingen.Multiline = True
        Me.txtRuimteOpmerkingen.Name = "txtRuimteOpmerkingen"
        Me.txtRuimteOpmerkingen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRuimteOpmerkingen.Size = New System.Drawing.Size(114, 89)
        Me.txtRuimteOpmerkingen.TabIndex = 18
        '
        'lblRuimteOpmerkingen
        '
        Me.lblRuimteOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteOpmerkingen.Location = New System.Drawing.Point(7, 634)
        Me.lblRuimteOpmerkingen.Name = "lblRuimteOpmerkingen"
        Me.lblRuimteOpmerkingen.Size = New System.Drawing.Size(215, 44)
        Me.lblRuimteOpmerkingen.TabIndex = 10
        Me.lblRuimteOpmerkingen.Text = "Algemene opmerking:"
        '
        'btnRuimteSelectFoto
        '
        Me.btnRuimteSelectFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRuimteSelectFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRuimteSelectFoto.Location = New System.Drawing.Point(-521, 769)
        Me.btnRuimteSelectFoto.Name = "btnRuimteSelectFoto"
        Me.btnRuimteSelectFoto.Size = New System.Drawing.Size(103, 37)
        Me.btnRuimteSelectFoto.TabIndex = 25
        Me.btnRuimteSelectFoto.Text = "Selecteer"
        Me.btnRuimteSelectFoto.UseVisualStyleBackColor = True
        '
        'lblRuimteAfbeelding
        '
        Me.lblRuimteAfbeelding.AutoSize = True
        Me.lblRuimteAfbeelding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteAfbeelding.Location = New System.Drawing.Point(7, 728)
        Me.lblRuimteAfbeelding.Name = "lblRuimteAfbeelding"
        Me.lblRuimteAfbeelding.Size = New System.Drawing.Size(100, 22)
        Me.lblRuimteAfbeelding.TabIndex = 12
        Me.lblRuimteAfbeelding.Text = "Afbeelding:"
        '
        'lblRuimteOmschrijving
        '
        Me.lblRuimteOmschrijving.AutoSize = True
        Me.lblRuimteOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteOmschrijving.Location = New System.Drawing.Point(7, 45)
        Me.lblRuimteOmschrijving.Name = "lblRuimteOmschrijving"
        Me.lblRuimteOmschrijving.Size = New System.Drawing.Size(172, 22)
        Me.lblRuimteOmschrijving.TabIndex = 2
        Me.lblRuimteOmschrijving.Text = "Omschrijving ruimte:"
        '
        'txtRuimteOmschrijving
        '
        Me.txtRuimteOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteOmschrijving.Location = New System.Drawing.Point(228, 43)
        Me.txtRuimteOmschrijving.Name = "txtRuimteOmschrijving"
        Me.txtRuimteOmschrijving.Size = New System.Drawing.Size(114, 27)
        Me.txtRuimteOmschrijving.TabIndex = 2
        '
        'lblRuimteNaam
        '
        Me.lblRuimteNaam.AutoSize = True
        Me.lblRuimteNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteNaam.Location = New System.Drawing.Point(7, 10)
        Me.lblRuimteNaam.Name = "lblRuimteNaam"
        Me.lblRuimteNaam.Size = New System.Drawing.Size(116, 22)
        Me.lblRuimteNaam.TabIndex = 0
        Me.lblRuimteNaam.Text = "Naam ruimte:"
        '
        'txtRuimteNaam
        '
        Me.txtRuimteNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteNaam.Location = New System.Drawing.Point(228, 8)
        Me.txtRuimteNaam.Name = "txtRuimteNaam"
        Me.txtRuimteNaam.Size = New System.Drawing.Size(114, 27)
        Me.txtRuimteNaam.TabIndex = 0
        '
        'txtRuimteFocusbox
        '
        Me.txtRuimteFocusbox.Location = New System.Drawing.Point(256, 14)
        Me.txtRuimteFocusbox.Multiline = True
        Me.txtRuimteFocusbox.Name = "txtRuimteFocusbox"
        Me.txtRuimteFocusbox.Size = New System.Drawing.Size(18, 18)
        Me.txtRuimteFocusbox.TabIndex = 85
        '
        'TabPageRuimteUitslBep
        '
        Me.TabPageRuimteUitslBep.Controls.Add(Me.lstUitslBepZBEShadow)
        Me.TabPageRuimteUitslBep.Controls.Add(Me.btnUitslBepZBEEdit)
        Me.TabPageRuimteUitslBep.Controls.Add(Me.lstUitslBepZBE)
        Me.TabPageRuimteUitslBep.Controls.Add(Me.Label9)
        Me.TabPageRuimteUitslBep.Location = New System.Drawing.Point(4, 34)
        Me.TabPageRuimteUitslBep.Name = "TabPageRuimteUitslBep"
        Me.TabPageRuimteUitslBep.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageRuimteUitslBep.Size = New System.Drawing.Size(1375, 770)
        Me.TabPageRuimteUitslBep.TabIndex = 6
        Me.TabPageRuimteUitslBep.Text = "Uitsluitingen/Beperkingen/ZBE"
        Me.TabPageRuimteUitslBep.UseVisualStyleBackColor = True
        '
        'lstUitslBepZBEShadow
        '
        Me.lstUitslBepZBEShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUitslBepZBEShadow.FormattingEnabled = True
        Me.lstUitslBepZBEShadow.ItemHeight = 20
        Me.lstUitslBepZBEShadow.Location = New System.Drawing.Point(75, 163)
        Me.lstUitslBepZBEShadow.Name = "lstUitslBepZBEShadow"
        Me.lstUitslBepZBEShadow.Size = New System.Drawing.Size(1081, 124)
        Me.lstUitslBepZBEShadow.TabIndex = 101
        Me.lstUitslBepZBEShadow.Visible = False
        '
        'btnUitslBepZBEEdit
        '
        Me.btnUitslBepZBEEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUitslBepZBEEdit.BackgroundImage = CType(resources.GetObject("btnUitslBepZBEEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnUitslBepZBEEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUitslBepZBEEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUitslBepZBEEdit.Location = New System.Drawing.Point(1284, 8)
        Me.btnUitslBepZBEEdit.Name = "btnUitslBepZBEEdit"
        Me.btnUitslBepZBEEdit.Size = New System.Drawing.Size(60, 60)
        Me.btnUitslBepZBEEdit.TabIndex = 100
        Me.btnUitslBepZBEEdit.UseVisualStyleBackColor = True
        '
        'lstUitslBepZBE
        '
        Me.lstUitslBepZBE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUitslBepZBE.FormattingEnabled = True
        Me.lstUitslBepZBE.ItemHeight = 20
        Me.lstUitslBepZBE.Location = New System.Drawing.Point(228, 8)
        Me.lstUitslBepZBE.Name = "lstUitslBepZBE"
        Me.lstUitslBepZBE.Size = New System.Drawing.Size(1168, 444)
        Me.lstUitslBepZBE.TabIndex = 99
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(215, 93)
        Me.Label9.TabIndex = 98
        Me.Label9.Text = "Uitsluitingen, Beperkingen en ZBE:"
        '
        'TabPageBronnen
        '
        Me.TabPageBronnen.AutoScroll = True
        Me.TabPageBronnen.Controls.Add(Me.tabBronnenSub)
        Me.TabPageBronnen.Controls.Add(Me.txtFocusBox)
        Me.TabPageBronnen.Location = New System.Drawing.Point(4, 34)
        Me.TabPageBronnen.Name = "TabPageBronnen"
        Me.TabPageBronnen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBronnen.Size = New System.Drawing.Size(1375, 770)
        Me.TabPageBronnen.TabIndex = 5
        Me.TabPageBronnen.Text = "Gegevens Bron"
        Me.TabPageBronnen.UseVisualStyleBackColor = True
        '
        'tabBronnenSub
        '
        Me.tabBronnenSub.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronAlgemeen)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronInspecteerbaarheid)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronKenmerken)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronAdvies)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronEindcontroleOpname)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronEindcontroleLocatieBouwdeel)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronEindcontrole)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronMonsters)
        Me.tabBronnenSub.Controls.Add(Me.tabpageBronPerAddress)
        Me.tabBronnenSub.ItemSize = New System.Drawing.Size(98, 30)
        Me.tabBronnenSub.Location = New System.Drawing.Point(0, 0)
        Me.tabBronnenSub.Name = "tabBronnenSub"
        Me.tabBronnenSub.SelectedIndex = 0
        Me.tabBronnenSub.Size = New System.Drawing.Size(1375, 770)
        Me.tabBronnenSub.TabIndex = 19
        '
        'tabpageBronAlgemeen
        '
        Me.tabpageBronAlgemeen.AllowDrop = True
        Me.tabpageBronAlgemeen.AutoScroll = True
        Me.tabpageBronAlgemeen.Controls.Add(Me.chkbBronFotosOpKantoor)
        Me.tabpageBronAlgemeen.Controls.Add(Me.chlbBronUitvoerendInspecteur)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronCodeOverzicht)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronCodeOverzicht)
        Me.tabpageBronAlgemeen.Controls.Add(Me.btnBronMaakFoto)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronBarcode)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronBarcode)
        Me.tabpageBronAlgemeen.Controls.Add(Me.cmbBronVerdieping)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronVerdieping)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronBouwjaar)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronUitvoering)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronDateTimeStamp)
        Me.tabpageBronAlgemeen.Controls.Add(Me.chkBronTechnischeInstallatie)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronBouwjaar)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronTechnischeInstallatie)
        Me.tabpageBronAlgemeen.Controls.Add(Me.cmbBronFunctie)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronFunctie)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronBronnummer)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronBronnummer)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronIndexAlgemeen)
        Me.tabpageBronAlgemeen.Controls.Add(Me.flowpanelBron)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronUitvoering)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronNaam)
        Me.tabpageBronAlgemeen.Controls.Add(Me.btnBronSelectFoto)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronNaam)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronAfbeelding)
        Me.tabpageBronAlgemeen.Controls.Add(Me.txtBronOmschrijving)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronOmschrijving)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronUitvoerendInspecteur)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronHoofdgroep)
        Me.tabpageBronAlgemeen.Controls.Add(Me.cmbBronHoofdgroep)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronAspekt)
        Me.tabpageBronAlgemeen.Controls.Add(Me.cmbBronAspekt)
        Me.tabpageBronAlgemeen.Controls.Add(Me.lblBronTreeviewIndex)
        Me.tabpageBronAlgemeen.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronAlgemeen.Name = "tabpageBronAlgemeen"
        Me.tabpageBronAlgemeen.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronAlgemeen.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronAlgemeen.TabIndex = 0
        Me.tabpageBronAlgemeen.Text = "Algemeen"
        Me.tabpageBronAlgemeen.UseVisualStyleBackColor = True
        '
        'chkbBronFotosOpKantoor
        '
        Me.chkbBronFotosOpKantoor.AutoSize = True
        Me.chkbBronFotosOpKantoor.Location = New System.Drawing.Point(711, 576)
        Me.chkbBronFotosOpKantoor.Name = "chkbBronFotosOpKantoor"
        Me.chkbBronFotosOpKantoor.Size = New System.Drawing.Size(257, 26)
        Me.chkbBronFotosOpKantoor.TabIndex = 110
        Me.chkbBronFotosOpKantoor.Text = "Foto's op kantoor toevoegen"
        Me.chkbBronFotosOpKantoor.UseVisualStyleBackColor = True
        '
        'chlbBronUitvoerendInspecteur
        '
        Me.chlbBronUitvoerendInspecteur.CheckOnClick = True
        Me.chlbBronUitvoerendInspecteur.FormattingEnabled = True
        Me.chlbBronUitvoerendInspecteur.Location = New System.Drawing.Point(228, 353)
        Me.chlbBronUitvoerendInspecteur.MultiColumn = True
        Me.chlbBronUitvoerendInspecteur.Name = "chlbBronUitvoerendInspecteur"
        Me.chlbBronUitvoerendInspecteur.Size = New System.Drawing.Size(213, 114)
        Me.chlbBronUitvoerendInspecteur.TabIndex = 50
        '
        'lblBronCodeOverzicht
        '
        Me.lblBronCodeOverzicht.AutoSize = True
        Me.lblBronCodeOverzicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronCodeOverzicht.Location = New System.Drawing.Point(7, 80)
        Me.lblBronCodeOverzicht.Name = "lblBronCodeOverzicht"
        Me.lblBronCodeOverzicht.Size = New System.Drawing.Size(178, 22)
        Me.lblBronCodeOverzicht.TabIndex = 22
        Me.lblBronCodeOverzicht.Text = "Korte code overzicht:"
        '
        'txtBronCodeOverzicht
        '
        Me.txtBronCodeOverzicht.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronCodeOverzicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronCodeOverzicht.Location = New System.Drawing.Point(228, 76)
        Me.txtBronCodeOverzicht.Name = "txtBronCodeOverzicht"
        Me.txtBronCodeOverzicht.Size = New System.Drawing.Size(522, 27)
        Me.txtBronCodeOverzicht.TabIndex = 22
        '
        'btnBronMaakFoto
        '
        Me.btnBronMaakFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBronMaakFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBronMaakFoto.Location = New System.Drawing.Point(560, 632)
        Me.btnBronMaakFoto.Name = "btnBronMaakFoto"
        Me.btnBronMaakFoto.Size = New System.Drawing.Size(103, 38)
        Me.btnBronMaakFoto.TabIndex = 65
        Me.btnBronMaakFoto.Text = "Foto"
        Me.btnBronMaakFoto.UseVisualStyleBackColor = True
        '
        'txtBronBarcode
        '
        Me.txtBronBarcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronBarcode.Location = New System.Drawing.Point(228, 146)
        Me.txtBronBarcode.Name = "txtBronBarcode"
        Me.txtBronBarcode.Size = New System.Drawing.Size(522, 27)
        Me.txtBronBarcode.TabIndex = 27
        '
        'lblBronBarcode
        '
        Me.lblBronBarcode.AutoSize = True
        Me.lblBronBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronBarcode.Location = New System.Drawing.Point(7, 148)
        Me.lblBronBarcode.Name = "lblBronBarcode"
        Me.lblBronBarcode.Size = New System.Drawing.Size(82, 22)
        Me.lblBronBarcode.TabIndex = 26
        Me.lblBronBarcode.Text = "Barcode:"
        '
        'cmbBronVerdieping
        '
        Me.cmbBronVerdieping.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronVerdieping.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronVerdieping.FormattingEnabled = True
        Me.cmbBronVerdieping.Location = New System.Drawing.Point(228, 280)
        Me.cmbBronVerdieping.MaxLength = 30
        Me.cmbBronVerdieping.Name = "cmbBronVerdieping"
        Me.cmbBronVerdieping.Size = New System.Drawing.Size(522, 28)
        Me.cmbBronVerdieping.TabIndex = 43
        '
        'lblBronVerdieping
        '
        Me.lblBronVerdieping.AutoSize = True
        Me.lblBronVerdieping.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronVerdieping.Location = New System.Drawing.Point(7, 285)
        Me.lblBronVerdieping.Name = "lblBronVerdieping"
        Me.lblBronVerdieping.Size = New System.Drawing.Size(101, 22)
        Me.lblBronVerdieping.TabIndex = 42
        Me.lblBronVerdieping.Text = "Verdieping:"
        '
        'txtBronBouwjaar
        '
        Me.txtBronBouwjaar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronBouwjaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronBouwjaar.FormattingEnabled = True
        Me.txtBronBouwjaar.Location = New System.Drawing.Point(228, 245)
        Me.txtBronBouwjaar.MaxLength = 30
        Me.txtBronBouwjaar.Name = "txtBronBouwjaar"
        Me.txtBronBouwjaar.Size = New System.Drawing.Size(522, 28)
        Me.txtBronBouwjaar.TabIndex = 39
        '
        'txtBronUitvoering
        '
        Me.txtBronUitvoering.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronUitvoering.CustomFormat = "      n"
        Me.txtBronUitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronUitvoering.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBronUitvoering.Location = New System.Drawing.Point(228, 316)
        Me.txtBronUitvoering.Name = "txtBronUitvoering"
        Me.txtBronUitvoering.Size = New System.Drawing.Size(522, 27)
        Me.txtBronUitvoering.TabIndex = 47
        '
        'lblBronDateTimeStamp
        '
        Me.lblBronDateTimeStamp.AutoSize = True
        Me.lblBronDateTimeStamp.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronDateTimeStamp.ForeColor = System.Drawing.Color.Red
        Me.lblBronDateTimeStamp.Location = New System.Drawing.Point(175, 38)
        Me.lblBronDateTimeStamp.Name = "lblBronDateTimeStamp"
        Me.lblBronDateTimeStamp.Size = New System.Drawing.Size(53, 22)
        Me.lblBronDateTimeStamp.TabIndex = 94
        Me.lblBronDateTimeStamp.Text = "Index"
        Me.lblBronDateTimeStamp.Visible = False
        '
        'chkBronTechnischeInstallatie
        '
        Me.chkBronTechnischeInstallatie.AutoSize = True
        Me.chkBronTechnischeInstallatie.Location = New System.Drawing.Point(228, 213)
        Me.chkBronTechnischeInstallatie.Name = "chkBronTechnischeInstallatie"
        Me.chkBronTechnischeInstallatie.Size = New System.Drawing.Size(253, 26)
        Me.chkBronTechnischeInstallatie.TabIndex = 35
        Me.chkBronTechnischeInstallatie.Text = "Betreft technische installatie"
        Me.chkBronTechnischeInstallatie.UseVisualStyleBackColor = True
        '
        'lblBronBouwjaar
        '
        Me.lblBronBouwjaar.AutoSize = True
        Me.lblBronBouwjaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronBouwjaar.Location = New System.Drawing.Point(7, 250)
        Me.lblBronBouwjaar.Name = "lblBronBouwjaar"
        Me.lblBronBouwjaar.Size = New System.Drawing.Size(90, 22)
        Me.lblBronBouwjaar.TabIndex = 38
        Me.lblBronBouwjaar.Text = "Bouwjaar:"
        '
        'lblBronTechnischeInstallatie
        '
        Me.lblBronTechnischeInstallatie.AutoSize = True
        Me.lblBronTechnischeInstallatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronTechnischeInstallatie.Location = New System.Drawing.Point(7, 215)
        Me.lblBronTechnischeInstallatie.Name = "lblBronTechnischeInstallatie"
        Me.lblBronTechnischeInstallatie.Size = New System.Drawing.Size(188, 22)
        Me.lblBronTechnischeInstallatie.TabIndex = 34
        Me.lblBronTechnischeInstallatie.Text = "Technische installatie:"
        '
        'cmbBronFunctie
        '
        Me.cmbBronFunctie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronFunctie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronFunctie.FormattingEnabled = True
        Me.cmbBronFunctie.Location = New System.Drawing.Point(227, 178)
        Me.cmbBronFunctie.Name = "cmbBronFunctie"
        Me.cmbBronFunctie.Size = New System.Drawing.Size(522, 28)
        Me.cmbBronFunctie.TabIndex = 31
        '
        'lblBronFunctie
        '
        Me.lblBronFunctie.AutoSize = True
        Me.lblBronFunctie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronFunctie.Location = New System.Drawing.Point(6, 180)
        Me.lblBronFunctie.Name = "lblBronFunctie"
        Me.lblBronFunctie.Size = New System.Drawing.Size(139, 22)
        Me.lblBronFunctie.TabIndex = 30
        Me.lblBronFunctie.Text = "Functie vd bron:"
        '
        'txtBronBronnummer
        '
        Me.txtBronBronnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronBronnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronBronnummer.Location = New System.Drawing.Point(228, 43)
        Me.txtBronBronnummer.MaxLength = 45
        Me.txtBronBronnummer.Name = "txtBronBronnummer"
        Me.txtBronBronnummer.Size = New System.Drawing.Size(522, 27)
        Me.txtBronBronnummer.TabIndex = 21
        '
        'lblBronBronnummer
        '
        Me.lblBronBronnummer.AutoSize = True
        Me.lblBronBronnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronBronnummer.Location = New System.Drawing.Point(7, 45)
        Me.lblBronBronnummer.Name = "lblBronBronnummer"
        Me.lblBronBronnummer.Size = New System.Drawing.Size(117, 22)
        Me.lblBronBronnummer.TabIndex = 21
        Me.lblBronBronnummer.Text = "Bronnummer:"
        '
        'lblBronIndexAlgemeen
        '
        Me.lblBronIndexAlgemeen.AutoSize = True
        Me.lblBronIndexAlgemeen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronIndexAlgemeen.ForeColor = System.Drawing.Color.Red
        Me.lblBronIndexAlgemeen.Location = New System.Drawing.Point(129, 54)
        Me.lblBronIndexAlgemeen.Name = "lblBronIndexAlgemeen"
        Me.lblBronIndexAlgemeen.Size = New System.Drawing.Size(53, 22)
        Me.lblBronIndexAlgemeen.TabIndex = 89
        Me.lblBronIndexAlgemeen.Text = "Index"
        Me.lblBronIndexAlgemeen.Visible = False
        '
        'flowpanelBron
        '
        Me.flowpanelBron.AllowDrop = True
        Me.flowpanelBron.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowpanelBron.AutoScroll = True
        Me.flowpanelBron.AutoSize = True
        Me.flowpanelBron.BackColor = System.Drawing.Color.Maroon
        Me.flowpanelBron.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flowpanelBron.Location = New System.Drawing.Point(24, 576)
        Me.flowpanelBron.Name = "flowpanelBron"
        Me.flowpanelBron.Size = New System.Drawing.Size(393, 106)
        Me.flowpanelBron.TabIndex = 62
        '
        'lblBronUitvoering
        '
        Me.lblBronUitvoering.AutoSize = True
        Me.lblBronUitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronUitvoering.Location = New System.Drawing.Point(7, 320)
        Me.lblBronUitvoering.Name = "lblBronUitvoering"
        Me.lblBronUitvoering.Size = New System.Drawing.Size(171, 22)
        Me.lblBronUitvoering.TabIndex = 46
        Me.lblBronUitvoering.Text = "Datum(s) uitvoering:"
        '
        'txtBronNaam
        '
        Me.txtBronNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronNaam.Location = New System.Drawing.Point(228, 8)
        Me.txtBronNaam.MaxLength = 100
        Me.txtBronNaam.Name = "txtBronNaam"
        Me.txtBronNaam.Size = New System.Drawing.Size(522, 27)
        Me.txtBronNaam.TabIndex = 20
        '
        'btnBronSelectFoto
        '
        Me.btnBronSelectFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBronSelectFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBronSelectFoto.Location = New System.Drawing.Point(465, 630)
        Me.btnBronSelectFoto.Name = "btnBronSelectFoto"
        Me.btnBronSelectFoto.Size = New System.Drawing.Size(103, 38)
        Me.btnBronSelectFoto.TabIndex = 64
        Me.btnBronSelectFoto.Text = "Selecteer"
        Me.btnBronSelectFoto.UseVisualStyleBackColor = True
        '
        'lblBronNaam
        '
        Me.lblBronNaam.AutoSize = True
        Me.lblBronNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronNaam.Location = New System.Drawing.Point(7, 10)
        Me.lblBronNaam.Name = "lblBronNaam"
        Me.lblBronNaam.Size = New System.Drawing.Size(103, 22)
        Me.lblBronNaam.TabIndex = 20
        Me.lblBronNaam.Text = "Naam bron:"
        '
        'lblBronAfbeelding
        '
        Me.lblBronAfbeelding.AutoSize = True
        Me.lblBronAfbeelding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronAfbeelding.Location = New System.Drawing.Point(7, 551)
        Me.lblBronAfbeelding.Name = "lblBronAfbeelding"
        Me.lblBronAfbeelding.Size = New System.Drawing.Size(100, 22)
        Me.lblBronAfbeelding.TabIndex = 61
        Me.lblBronAfbeelding.Text = "Afbeelding:"
        '
        'txtBronOmschrijving
        '
        Me.txtBronOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronOmschrijving.Location = New System.Drawing.Point(228, 113)
        Me.txtBronOmschrijving.Name = "txtBronOmschrijving"
        Me.txtBronOmschrijving.Size = New System.Drawing.Size(522, 27)
        Me.txtBronOmschrijving.TabIndex = 23
        '
        'lblBronOmschrijving
        '
        Me.lblBronOmschrijving.AutoSize = True
        Me.lblBronOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronOmschrijving.Location = New System.Drawing.Point(7, 115)
        Me.lblBronOmschrijving.Name = "lblBronOmschrijving"
        Me.lblBronOmschrijving.Size = New System.Drawing.Size(159, 22)
        Me.lblBronOmschrijving.TabIndex = 23
        Me.lblBronOmschrijving.Text = "Omschrijving bron:"
        '
        'lblBronUitvoerendInspecteur
        '
        Me.lblBronUitvoerendInspecteur.AutoSize = True
        Me.lblBronUitvoerendInspecteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronUitvoerendInspecteur.Location = New System.Drawing.Point(7, 355)
        Me.lblBronUitvoerendInspecteur.Name = "lblBronUitvoerendInspecteur"
        Me.lblBronUitvoerendInspecteur.Size = New System.Drawing.Size(211, 22)
        Me.lblBronUitvoerendInspecteur.TabIndex = 50
        Me.lblBronUitvoerendInspecteur.Text = "Uitvoerend inspecteur(s):"
        '
        'lblBronHoofdgroep
        '
        Me.lblBronHoofdgroep.AutoSize = True
        Me.lblBronHoofdgroep.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHoofdgroep.Location = New System.Drawing.Point(7, 481)
        Me.lblBronHoofdgroep.Name = "lblBronHoofdgroep"
        Me.lblBronHoofdgroep.Size = New System.Drawing.Size(109, 22)
        Me.lblBronHoofdgroep.TabIndex = 55
        Me.lblBronHoofdgroep.Text = "Hoofdgroep:"
        '
        'cmbBronHoofdgroep
        '
        Me.cmbBronHoofdgroep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronHoofdgroep.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronHoofdgroep.FormattingEnabled = True
        Me.cmbBronHoofdgroep.Location = New System.Drawing.Point(228, 479)
        Me.cmbBronHoofdgroep.Name = "cmbBronHoofdgroep"
        Me.cmbBronHoofdgroep.Size = New System.Drawing.Size(522, 28)
        Me.cmbBronHoofdgroep.TabIndex = 56
        '
        'lblBronAspekt
        '
        Me.lblBronAspekt.AutoSize = True
        Me.lblBronAspekt.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronAspekt.Location = New System.Drawing.Point(7, 516)
        Me.lblBronAspekt.Name = "lblBronAspekt"
        Me.lblBronAspekt.Size = New System.Drawing.Size(70, 22)
        Me.lblBronAspekt.TabIndex = 58
        Me.lblBronAspekt.Text = "Aspect:"
        '
        'cmbBronAspekt
        '
        Me.cmbBronAspekt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronAspekt.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronAspekt.FormattingEnabled = True
        Me.cmbBronAspekt.Location = New System.Drawing.Point(228, 514)
        Me.cmbBronAspekt.Name = "cmbBronAspekt"
        Me.cmbBronAspekt.Size = New System.Drawing.Size(522, 28)
        Me.cmbBronAspekt.TabIndex = 59
        '
        'lblBronTreeviewIndex
        '
        Me.lblBronTreeviewIndex.AutoSize = True
        Me.lblBronTreeviewIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronTreeviewIndex.ForeColor = System.Drawing.Color.Coral
        Me.lblBronTreeviewIndex.Location = New System.Drawing.Point(52, 28)
        Me.lblBronTreeviewIndex.Name = "lblBronTreeviewIndex"
        Me.lblBronTreeviewIndex.Size = New System.Drawing.Size(53, 22)
        Me.lblBronTreeviewIndex.TabIndex = 14
        Me.lblBronTreeviewIndex.Text = "Index"
        Me.lblBronTreeviewIndex.Visible = False
        '
        'tabpageBronInspecteerbaarheid
        '
        Me.tabpageBronInspecteerbaarheid.AutoScroll = True
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.btnStandaardtekstenBronDestructiefWerken)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.btnStandaardtekstenBronOpmerking)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.txtBronDestructief)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.lblBronDestructiefWerk)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.pnlBronDestructiefWerk)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.chkBronMeerVelsaviaVemoedAdviesTypeB)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.txtBronOpmerkingen)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.lblBronInspecteerbaar)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.lblBronOpmerkingen)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.cmbBronMeerVelsaviaVemoedRedenNee)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.pnlBronInspecteerbaar)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.cmbBronInspecteerbaarReden)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.chkBronInspecteerbaarAdviesTypeA)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.lblBronMeerVelsaviaVemoed)
        Me.tabpageBronInspecteerbaarheid.Controls.Add(Me.pnlBronMeerVelsaviaVemoed)
        Me.tabpageBronInspecteerbaarheid.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronInspecteerbaarheid.Name = "tabpageBronInspecteerbaarheid"
        Me.tabpageBronInspecteerbaarheid.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronInspecteerbaarheid.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronInspecteerbaarheid.TabIndex = 1
        Me.tabpageBronInspecteerbaarheid.Text = "Inspecteerbaarheid"
        Me.tabpageBronInspecteerbaarheid.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenBronDestructiefWerken
        '
        Me.btnStandaardtekstenBronDestructiefWerken.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenBronDestructiefWerken.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenBronDestructiefWerken.Location = New System.Drawing.Point(-9815, 141)
        Me.btnStandaardtekstenBronDestructiefWerken.Name = "btnStandaardtekstenBronDestructiefWerken"
        Me.btnStandaardtekstenBronDestructiefWerken.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenBronDestructiefWerken.TabIndex = 47
        Me.btnStandaardtekstenBronDestructiefWerken.Text = ">"
        Me.btnStandaardtekstenBronDestructiefWerken.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenBronOpmerking
        '
        Me.btnStandaardtekstenBronOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenBronOpmerking.Location = New System.Drawing.Point(397, 353)
        Me.btnStandaardtekstenBronOpmerking.Name = "btnStandaardtekstenBronOpmerking"
        Me.btnStandaardtekstenBronOpmerking.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenBronOpmerking.TabIndex = 54
        Me.btnStandaardtekstenBronOpmerking.Text = ">"
        Me.btnStandaardtekstenBronOpmerking.UseVisualStyleBackColor = True
        '
        'txtBronDestructief
        '
        Me.txtBronDestructief.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronDestructief.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronDestructief.Location = New System.Drawing.Point(228, 143)
        Me.txtBronDestructief.Multiline = True
        Me.txtBronDestructief.Name = "txtBronDestructief"
        Me.txtBronDestructief.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBronDestructief.Size = New System.Drawing.Size(505, 75)
        Me.txtBronDestructief.TabIndex = 46
        '
        'lblBronDestructiefWerk
        '
        Me.lblBronDestructiefWerk.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronDestructiefWerk.Location = New System.Drawing.Point(7, 115)
        Me.lblBronDestructiefWerk.Name = "lblBronDestructiefWerk"
        Me.lblBronDestructiefWerk.Size = New System.Drawing.Size(215, 76)
        Me.lblBronDestructiefWerk.TabIndex = 43
        Me.lblBronDestructiefWerk.Text = "Destructief werk uitgevoerd?:"
        '
        'pnlBronDestructiefWerk
        '
        Me.pnlBronDestructiefWerk.Controls.Add(Me.optBronDestructiefNee)
        Me.pnlBronDestructiefWerk.Controls.Add(Me.optBronDestructiefJa)
        Me.pnlBronDestructiefWerk.Location = New System.Drawing.Point(228, 113)
        Me.pnlBronDestructiefWerk.Name = "pnlBronDestructiefWerk"
        Me.pnlBronDestructiefWerk.Size = New System.Drawing.Size(160, 26)
        Me.pnlBronDestructiefWerk.TabIndex = 43
        '
        'optBronDestructiefNee
        '
        Me.optBronDestructiefNee.AutoSize = True
        Me.optBronDestructiefNee.Location = New System.Drawing.Point(0, 0)
        Me.optBronDestructiefNee.Name = "optBronDestructiefNee"
        Me.optBronDestructiefNee.Size = New System.Drawing.Size(61, 26)
        Me.optBronDestructiefNee.TabIndex = 44
        Me.optBronDestructiefNee.TabStop = True
        Me.optBronDestructiefNee.Text = "Nee"
        Me.optBronDestructiefNee.UseVisualStyleBackColor = True
        '
        'optBronDestructiefJa
        '
        Me.optBronDestructiefJa.AutoSize = True
        Me.optBronDestructiefJa.Location = New System.Drawing.Point(69, 0)
        Me.optBronDestructiefJa.Name = "optBronDestructiefJa"
        Me.optBronDestructiefJa.Size = New System.Drawing.Size(47, 26)
        Me.optBronDestructiefJa.TabIndex = 45
        Me.optBronDestructiefJa.TabStop = True
        Me.optBronDestructiefJa.Text = "Ja"
        Me.optBronDestructiefJa.UseVisualStyleBackColor = True
        '
        'chkBronMeerVelsaviaVemoedAdviesTypeB
        '
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.AutoSize = True
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.Location = New System.Drawing.Point(228, 309)
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.Name = "chkBronMeerVelsaviaVemoedAdviesTypeB"
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.Size = New System.Drawing.Size(319, 26)
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.TabIndex = 51
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.Text = "Advies aanvullend onderzoek type B"
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.UseVisualStyleBackColor = True
        '
        'txtBronOpmerkingen
        '
        Me.txtBronOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronOpmerkingen.Location = New System.Drawing.Point(228, 351)
        Me.txtBronOpmerkingen.Multiline = True
        Me.txtBronOpmerkingen.Name = "txtBronOpmerkingen"
        Me.txtBronOpmerkingen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBronOpmerkingen.Size = New System.Drawing.Size(160, 75)
        Me.txtBronOpmerkingen.TabIndex = 53
        '
        'lblBronInspecteerbaar
        '
        Me.lblBronInspecteerbaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronInspecteerbaar.Location = New System.Drawing.Point(7, 10)
        Me.lblBronInspecteerbaar.Name = "lblBronInspecteerbaar"
        Me.lblBronInspecteerbaar.Size = New System.Drawing.Size(215, 44)
        Me.lblBronInspecteerbaar.TabIndex = 36
        Me.lblBronInspecteerbaar.Text = "Inspecteerbaar:"
        '
        'lblBronOpmerkingen
        '
        Me.lblBronOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronOpmerkingen.Location = New System.Drawing.Point(7, 346)
        Me.lblBronOpmerkingen.Name = "lblBronOpmerkingen"
        Me.lblBronOpmerkingen.Size = New System.Drawing.Size(215, 44)
        Me.lblBronOpmerkingen.TabIndex = 52
        Me.lblBronOpmerkingen.Text = "Algemene opmerking:"
        '
        'cmbBronMeerVelsaviaVemoedRedenNee
        '
        Me.cmbBronMeerVelsaviaVemoedRedenNee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronMeerVelsaviaVemoedRedenNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronMeerVelsaviaVemoedRedenNee.FormattingEnabled = True
        Me.cmbBronMeerVelsaviaVemoedRedenNee.Location = New System.Drawing.Point(228, 274)
        Me.cmbBronMeerVelsaviaVemoedRedenNee.Name = "cmbBronMeerVelsaviaVemoedRedenNee"
        Me.cmbBronMeerVelsaviaVemoedRedenNee.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronMeerVelsaviaVemoedRedenNee.TabIndex = 50
        '
        'pnlBronInspecteerbaar
        '
        Me.pnlBronInspecteerbaar.Controls.Add(Me.optBronInspecteerbaarNee)
        Me.pnlBronInspecteerbaar.Controls.Add(Me.optBronInspecteerbaarDeels)
        Me.pnlBronInspecteerbaar.Controls.Add(Me.optBronInspecteerbaarJa)
        Me.pnlBronInspecteerbaar.Location = New System.Drawing.Point(228, 8)
        Me.pnlBronInspecteerbaar.Name = "pnlBronInspecteerbaar"
        Me.pnlBronInspecteerbaar.Size = New System.Drawing.Size(259, 28)
        Me.pnlBronInspecteerbaar.TabIndex = 37
        '
        'optBronInspecteerbaarNee
        '
        Me.optBronInspecteerbaarNee.AutoSize = True
        Me.optBronInspecteerbaarNee.Location = New System.Drawing.Point(69, 0)
        Me.optBronInspecteerbaarNee.Name = "optBronInspecteerbaarNee"
        Me.optBronInspecteerbaarNee.Size = New System.Drawing.Size(61, 26)
        Me.optBronInspecteerbaarNee.TabIndex = 39
        Me.optBronInspecteerbaarNee.TabStop = True
        Me.optBronInspecteerbaarNee.Text = "Nee"
        Me.optBronInspecteerbaarNee.UseVisualStyleBackColor = True
        '
        'optBronInspecteerbaarDeels
        '
        Me.optBronInspecteerbaarDeels.AutoSize = True
        Me.optBronInspecteerbaarDeels.Location = New System.Drawing.Point(147, 0)
        Me.optBronInspecteerbaarDeels.Name = "optBronInspecteerbaarDeels"
        Me.optBronInspecteerbaarDeels.Size = New System.Drawing.Size(74, 26)
        Me.optBronInspecteerbaarDeels.TabIndex = 40
        Me.optBronInspecteerbaarDeels.TabStop = True
        Me.optBronInspecteerbaarDeels.Text = "Deels"
        Me.optBronInspecteerbaarDeels.UseVisualStyleBackColor = True
        '
        'optBronInspecteerbaarJa
        '
        Me.optBronInspecteerbaarJa.AutoSize = True
        Me.optBronInspecteerbaarJa.Location = New System.Drawing.Point(0, 0)
        Me.optBronInspecteerbaarJa.Name = "optBronInspecteerbaarJa"
        Me.optBronInspecteerbaarJa.Size = New System.Drawing.Size(47, 26)
        Me.optBronInspecteerbaarJa.TabIndex = 38
        Me.optBronInspecteerbaarJa.TabStop = True
        Me.optBronInspecteerbaarJa.Text = "Ja"
        Me.optBronInspecteerbaarJa.UseVisualStyleBackColor = True
        '
        'cmbBronInspecteerbaarReden
        '
        Me.cmbBronInspecteerbaarReden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronInspecteerbaarReden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronInspecteerbaarReden.FormattingEnabled = True
        Me.cmbBronInspecteerbaarReden.Location = New System.Drawing.Point(228, 43)
        Me.cmbBronInspecteerbaarReden.Name = "cmbBronInspecteerbaarReden"
        Me.cmbBronInspecteerbaarReden.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronInspecteerbaarReden.TabIndex = 41
        '
        'chkBronInspecteerbaarAdviesTypeA
        '
        Me.chkBronInspecteerbaarAdviesTypeA.AutoSize = True
        Me.chkBronInspecteerbaarAdviesTypeA.Location = New System.Drawing.Point(228, 78)
        Me.chkBronInspecteerbaarAdviesTypeA.Name = "chkBronInspecteerbaarAdviesTypeA"
        Me.chkBronInspecteerbaarAdviesTypeA.Size = New System.Drawing.Size(319, 26)
        Me.chkBronInspecteerbaarAdviesTypeA.TabIndex = 42
        Me.chkBronInspecteerbaarAdviesTypeA.Text = "Advies aanvullend onderzoek type A"
        Me.chkBronInspecteerbaarAdviesTypeA.UseVisualStyleBackColor = True
        '
        'lblBronMeerVelsaviaVemoed
        '
        Me.lblBronMeerVelsaviaVemoed.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class

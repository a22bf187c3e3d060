Partial Class Configuratie
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Configuratie))
        Me.STRAATNAAMTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.STRAATNAAMTXT.Location = New System.Drawing.Point(182, 98)
        Me.STRAATNAAMTXT.Name = "STRAATNAAMTXT"
        Me.STRAATNAAMTXT.Size = New System.Drawing.Size(436, 24)
        Me.STRAATNAAMTXT.TabIndex = 96
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(18, 67)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(157, 18)
        Me.Label30.TabIndex = 93
        Me.Label30.Text = "RALVORIA BedrijfID:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(18, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 18)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Bedrijfsnaam:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(18, 368)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(157, 18)
        Me.Label42.TabIndex = 131
        Me.Label42.Text = "SCA Code:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(18, 338)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(157, 18)
        Me.Label13.TabIndex = 127
        Me.Label13.Text = "Certificaatnummer:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(18, 308)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(157, 18)
        Me.Label23.TabIndex = 123
        Me.Label23.Text = "Website:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(18, 278)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(157, 18)
        Me.Label24.TabIndex = 119
        Me.Label24.Text = "E-mail adres:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(18, 248)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(157, 18)
        Me.Label31.TabIndex = 115
        Me.Label31.Text = "Faxnummer:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(18, 218)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(157, 18)
        Me.Label37.TabIndex = 111
        Me.Label37.Text = "Telefoonnummer:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(18, 188)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(157, 18)
        Me.Label39.TabIndex = 107
        Me.Label39.Text = "Postcode/plaats:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(9, 158)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(166, 18)
        Me.Label40.TabIndex = 103
        Me.Label40.Text = "Postbusnummer:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(18, 128)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(157, 18)
        Me.Label43.TabIndex = 99
        Me.Label43.Text = "Postcode/plaats:"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(18, 98)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(157, 18)
        Me.Label45.TabIndex = 95
        Me.Label45.Text = "Adres:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(6, 8)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(133, 17)
        Me.Label48.TabIndex = 90
        Me.Label48.Text = "Bedrijfsgegevens"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Black
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(18, 19)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(600, 1)
        Me.Label54.TabIndex = 65
        '
        'tabAlgemeen1
        '
        Me.tabAlgemeen1.AutoScroll = True
        Me.tabAlgemeen1.Controls.Add(Me.btnFontsizeReset)
        Me.tabAlgemeen1.Controls.Add(Me.updFontsizeGrid)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizePt4)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeGrid)
        Me.tabAlgemeen1.Controls.Add(Me.updFontsizeTreeview)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizePt3)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeTreeview)
        Me.tabAlgemeen1.Controls.Add(Me.updFontsizeMenus)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizePt2)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeMenus)
        Me.tabAlgemeen1.Controls.Add(Me.updFontsizeOptions)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizePt1)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeOptions)
        Me.tabAlgemeen1.Controls.Add(Me.updFontsizeAlgemeen)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizePt)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeAlgemeen)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeHead)
        Me.tabAlgemeen1.Controls.Add(Me.lblFontsizeLine)
        Me.tabAlgemeen1.Controls.Add(Me.txtDiskruimte)
        Me.tabAlgemeen1.Controls.Add(Me.lblDiskruimte2)
        Me.tabAlgemeen1.Controls.Add(Me.lblDiskruimte1)
        Me.tabAlgemeen1.Controls.Add(Me.lblVerplichtheidOpties)
        Me.tabAlgemeen1.Controls.Add(Me.chkVerplichtheidValideerBijAfsluiten)
        Me.tabAlgemeen1.Controls.Add(Me.Button1)
        Me.tabAlgemeen1.Controls.Add(Me.btnKleur3)
        Me.tabAlgemeen1.Controls.Add(Me.chkKleur3)
        Me.tabAlgemeen1.Controls.Add(Me.lblKleur3)
        Me.tabAlgemeen1.Controls.Add(Me.btnKleur2)
        Me.tabAlgemeen1.Controls.Add(Me.chkKleur2)
        Me.tabAlgemeen1.Controls.Add(Me.lblKleur2)
        Me.tabAlgemeen1.Controls.Add(Me.btnKleur1)
        Me.tabAlgemeen1.Controls.Add(Me.chkKleur1)
        Me.tabAlgemeen1.Controls.Add(Me.lblKleur1)
        Me.tabAlgemeen1.Controls.Add(Me.lblVerplichtVelden1)
        Me.tabAlgemeen1.Controls.Add(Me.lblVerplichtheidVeldenHead)
        Me.tabAlgemeen1.Controls.Add(Me.Label44)
        Me.tabAlgemeen1.Controls.Add(Me.lblDiskruimte)
        Me.tabAlgemeen1.Controls.Add(Me.Label26)
        Me.tabAlgemeen1.Controls.Add(Me.Label35)
        Me.tabAlgemeen1.Controls.Add(Me.btnStandaardNotitiesDelete)
        Me.tabAlgemeen1.Controls.Add(Me.btnStandaardNotitiesAdd)
        Me.tabAlgemeen1.Controls.Add(Me.lstStandaardNotities)
        Me.tabAlgemeen1.Controls.Add(Me.Label21)
        Me.tabAlgemeen1.Controls.Add(Me.Label22)
        Me.tabAlgemeen1.Location = New System.Drawing.Point(4, 27)
        Me.tabAlgemeen1.Name = "tabAlgemeen1"
        Me.tabAlgemeen1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAlgemeen1.Size = New System.Drawing.Size(645, 402)
        Me.tabAlgemeen1.TabIndex = 7
        Me.tabAlgemeen1.Text = "Algemeen (1)"
        Me.tabAlgemeen1.UseVisualStyleBackColor = True
        '
        'btnFontsizeReset
        '
        Me.btnFontsizeReset.Location = New System.Drawing.Point(399, 452)
        Me.btnFontsizeReset.Name = "btnFontsizeReset"
        Me.btnFontsizeReset.Size = New System.Drawing.Size(133, 32)
        Me.btnFontsizeReset.TabIndex = 86
        Me.btnFontsizeReset.Text = "Reset waarden"
        Me.btnFontsizeReset.UseVisualStyleBackColor = True
        '
        'updFontsizeGrid
        '
        Me.updFontsizeGrid.Location = New System.Drawing.Point(478, 422)
        Me.updFontsizeGrid.Maximum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.updFontsizeGrid.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.updFontsizeGrid.Name = "updFontsizeGrid"
        Me.updFontsizeGrid.Size = New System.Drawing.Size(73, 24)
        Me.updFontsizeGrid.TabIndex = 81
        Me.updFontsizeGrid.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lblFontsizePt4
        '
        Me.lblFontsizePt4.AutoSize = True
        Me.lblFontsizePt4.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizePt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizePt4.Location = New System.Drawing.Point(556, 423)
        Me.lblFontsizePt4.Name = "lblFontsizePt4"
        Me.lblFontsizePt4.Size = New System.Drawing.Size(20, 18)
        Me.lblFontsizePt4.TabIndex = 82
        Me.lblFontsizePt4.Text = "pt"
        '
        'lblFontsizeGrid
        '
        Me.lblFontsizeGrid.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizeGrid.Location = New System.Drawing.Point(293, 423)
        Me.lblFontsizeGrid.Name = "lblFontsizeGrid"
        Me.lblFontsizeGrid.Size = New System.Drawing.Size(181, 18)
        Me.lblFontsizeGrid.TabIndex = 80
        Me.lblFontsizeGrid.Text = "Grid/overzichten:"
        Me.lblFontsizeGrid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updFontsizeTreeview
        '
        Me.updFontsizeTreeview.Location = New System.Drawing.Point(478, 392)
        Me.updFontsizeTreeview.Maximum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.updFontsizeTreeview.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.updFontsizeTreeview.Name = "updFontsizeTreeview"
        Me.updFontsizeTreeview.Size = New System.Drawing.Size(73, 24)
        Me.updFontsizeTreeview.TabIndex = 75
        Me.updFontsizeTreeview.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lblFontsizePt3
        '
        Me.lblFontsizePt3.AutoSize = True
        Me.lblFontsizePt3.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizePt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizePt3.Location = New System.Drawing.Point(556, 393)
        Me.lblFontsizePt3.Name = "lblFontsizePt3"
        Me.lblFontsizePt3.Size = New System.Drawing.Size(20, 18)
        Me.lblFontsizePt3.TabIndex = 76
        Me.lblFontsizePt3.Text = "pt"
        '
        'lblFontsizeTreeview
        '
        Me.lblFontsizeTreeview.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizeTreeview.Location = New System.Drawing.Point(293, 393)
        Me.lblFontsizeTreeview.Name = "lblFontsizeTreeview"
        Me.lblFontsizeTreeview.Size = New System.Drawing.Size(181, 18)
        Me.lblFontsizeTreeview.TabIndex = 74
        Me.lblFontsizeTreeview.Text = "Overzichten structuur:"
        Me.lblFontsizeTreeview.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updFontsizeMenus
        '
        Me.updFontsizeMenus.Location = New System.Drawing.Point(173, 452)
        Me.updFontsizeMenus.Maximum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.updFontsizeMenus.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.updFontsizeMenus.Name = "updFontsizeMenus"
        Me.updFontsizeMenus.Size = New System.Drawing.Size(73, 24)
        Me.updFontsizeMenus.TabIndex = 84
        Me.updFontsizeMenus.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lblFontsizePt2
        '
        Me.lblFontsizePt2.AutoSize = True
        Me.lblFontsizePt2.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizePt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizePt2.Location = New System.Drawing.Point(252, 453)
        Me.lblFontsizePt2.Name = "lblFontsizePt2"
        Me.lblFontsizePt2.Size = New System.Drawing.Size(20, 18)
        Me.lblFontsizePt2.TabIndex = 85
        Me.lblFontsizePt2.Text = "pt"
        '
        'lblFontsizeMenus
        '
        Me.lblFontsizeMenus.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizeMenus.Location = New System.Drawing.Point(3, 453)
        Me.lblFontsizeMenus.Name = "lblFontsizeMenus"
        Me.lblFontsizeMenus.Size = New System.Drawing.Size(163, 18)
        Me.lblFontsizeMenus.TabIndex = 83
        Me.lblFontsizeMenus.Text = "Menu's:"
        Me.lblFontsizeMenus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updFontsizeOptions
        '
        Me.updFontsizeOptions.Location = New System.Drawing.Point(173, 422)
        Me.updFontsizeOptions.Maximum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.updFontsizeOptions.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.updFontsizeOptions.Name = "updFontsizeOptions"
        Me.updFontsizeOptions.Size = New System.Drawing.Size(73, 24)
        Me.updFontsizeOptions.TabIndex = 78
        Me.updFontsizeOptions.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lblFontsizePt1
        '
        Me.lblFontsizePt1.AutoSize = True
        Me.lblFontsizePt1.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizePt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizePt1.Location = New System.Drawing.Point(252, 423)
        Me.lblFontsizePt1.Name = "lblFontsizePt1"
        Me.lblFontsizePt1.Size = New System.Drawing.Size(20, 18)
        Me.lblFontsizePt1.TabIndex = 79
        Me.lblFontsizePt1.Text = "pt"
        '
        'lblFontsizeOptions
        '
        Me.lblFontsizeOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizeOptions.Location = New System.Drawing.Point(3, 424)
        Me.lblFontsizeOptions.Name = "lblFontsizeOptions"
        Me.lblFontsizeOptions.Size = New System.Drawing.Size(163, 18)
        Me.lblFontsizeOptions.TabIndex = 77
        Me.lblFontsizeOptions.Text = "Optiesbuttons:"
        Me.lblFontsizeOptions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updFontsizeAlgemeen
        '
        Me.updFontsizeAlgemeen.Location = New System.Drawing.Point(173, 392)
        Me.updFontsizeAlgemeen.Maximum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.updFontsizeAlgemeen.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.updFontsizeAlgemeen.Name = "updFontsizeAlgemeen"
        Me.updFontsizeAlgemeen.Size = New System.Drawing.Size(73, 24)
        Me.updFontsizeAlgemeen.TabIndex = 72
        Me.updFontsizeAlgemeen.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lblFontsizePt
        '
        Me.lblFontsizePt.AutoSize = True
        Me.lblFontsizePt.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizePt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizePt.Location = New System.Drawing.Point(252, 393)
        Me.lblFontsizePt.Name = "lblFontsizePt"
        Me.lblFontsizePt.Size = New System.Drawing.Size(20, 18)
        Me.lblFontsizePt.TabIndex = 73
        Me.lblFontsizePt.Text = "pt"
        '
        'lblFontsizeAlgemeen
        '
        Me.lblFontsizeAlgemeen.BackColor = System.Drawing.Color.Transparent
        Me.lblFontsizeAlgemeen.Location = New System.Drawing.Point(3, 394)
        Me.lblFontsizeAlgemeen.Name = "lblFontsizeAlgemeen"
        Me.lblFontsizeAlgemeen.Size = New System.Drawing.Size(163, 18)
        Me.lblFontsizeAlgemeen.TabIndex = 71
        Me.lblFontsizeAlgemeen.Text = "Invoervelden algemeen:"
        Me.lblFontsizeAlgemeen.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFontsizeHead
        '
        Me.lblFontsizeHead.AutoSize = True
        Me.lblFontsizeHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizeHead.Location = New System.Drawing.Point(6, 368)
        Me.lblFontsizeHead.Name = "lblFontsizeHead"
        Me.lblFontsizeHead.Size = New System.Drawing.Size(294, 18)
        Me.lblFontsizeHead.TabIndex = 70
        Me.lblFontsizeHead.Text = "Font size controls op invoerschermen"
        '
        'lblFontsizeLine
        '
        Me.lblFontsizeLine.BackColor = System.Drawing.Color.Black
        Me.lblFontsizeLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsizeLine.Location = New System.Drawing.Point(20, 379)
        Me.lblFontsizeLine.Name = "lblFontsizeLine"
        Me.lblFontsizeLine.Size = New System.Drawing.Size(600, 1)
        Me.lblFontsizeLine.TabIndex = 82
        '
        'txtDiskruimte
        '
        Me.txtDiskruimte.DecimalPlaces = 1
        Me.txtDiskruimte.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtDiskruimte.Location = New System.Drawing.Point(195, 176)
        Me.txtDiskruimte.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtDiskruimte.Name = "txtDiskruimte"
        Me.txtDiskruimte.Size = New System.Drawing.Size(73, 24)
        Me.txtDiskruimte.TabIndex = 51
        Me.txtDiskruimte.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'lblDiskruimte2
        '
        Me.lblDiskruimte2.BackColor = System.Drawing.Color.Transparent
        Me.lblDiskruimte2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiskruimte2.Location = New System.Drawing.Point(273, 179)
        Me.lblDiskruimte2.Name = "lblDiskruimte2"
        Me.lblDiskruimte2.Size = New System.Drawing.Size(263, 18)
        Me.lblDiskruimte2.TabIndex = 52
        Me.lblDiskruimte2.Text = "Gb diskruimte"
        '
        'lblDiskruimte1
        '
        Me.lblDiskruimte1.BackColor = System.Drawing.Color.Transparent
        Me.lblDiskruimte1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiskruimte1.Location = New System.Drawing.Point(169, 177)
        Me.lblDiskruimte1.Name = "lblDiskruimte1"
        Me.lblDiskruimte1.Size = New System.Drawing.Size(26, 18)
        Me.lblDiskruimte1.TabIndex = 50
        Me.lblDiskruimte1.Text = "<"
        Me.lblDiskruimte1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVerplichtheidOpties
        '
        Me.lblVerplichtheidOpties.BackColor = System.Drawing.Color.Transparent
        Me.lblVerplichtheidOpties.Location = New System.Drawing.Point(9, 333)
        Me.lblVerplichtheidOpties.Name = "lblVerplichtheidOpties"
        Me.lblVerplichtheidOpties.Size = New System.Drawing.Size(157, 18)
        Me.lblVerplichtheidOpties.TabIndex = 68
        Me.lblVerplichtheidOpties.Text = "Diverse opties:"
        Me.lblVerplichtheidOpties.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkVerplichtheidValideerBijAfsluiten
        '
        Me.chkVerplichtheidValideerBijAfsluiten.AutoSize = True
        Me.chkVerplichtheidValideerBijAfsluiten.Location = New System.Drawing.Point(173, 333)
        Me.chkVerplichtheidValideerBijAfsluiten.Name = "chkVerplichtheidValideerBijAfsluiten"
        Me.chkVerplichtheidValideerBijAfsluiten.Size = New System.Drawing.Size(328, 22)
        Me.chkVerplichtheidValideerBijAfsluiten.TabIndex = 69
        Me.chkVerplichtheidValideerBijAfsluiten.Text = "Valideer compleetheid invoer bij sluiten project"
        Me.chkVerplichtheidValideerBijAfsluiten.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(83, 471)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 17)
        Me.Button1.TabIndex = 78
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnKleur3
        '
        Me.btnKleur3.BackColor = System.Drawing.Color.Transparent
        Me.btnKleur3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKleur3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKleur3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnKleur3.Location = New System.Drawing.Point(315, 295)
        Me.btnKleur3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnKleur3.Name = "btnKleur3"
        Me.btnKleur3.Size = New System.Drawing.Size(96, 20)
        Me.btnKleur3.TabIndex = 65
        Me.btnKleur3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnKleur3.UseVisualStyleBackColor = False
        '
        'chkKleur3
        '
        Me.chkKleur3.AutoSize = True
        Me.chkKleur3.Location = New System.Drawing.Point(425, 295)
        Me.chkKleur3.Name = "chkKleur3"
        Me.chkKleur3.Size = New System.Drawing.Size(178, 22)
        Me.chkKleur3.TabIndex = 66
        Me.chkKleur3.Text = "Geen achtergrondkleur"
        Me.chkKleur3.UseVisualStyleBackColor = True
        '
        'lblKleur3
        '
        Me.lblKleur3.BackColor = System.Drawing.Color.Transparent
        Me.lblKleur3.Location = New System.Drawing.Point(170, 295)
        Me.lblKleur3.Name = "lblKleur3"
        Me.lblKleur3.Size = New System.Drawing.Size(144, 18)
        Me.lblKleur3.TabIndex = 64
        Me.lblKleur3.Text = "Rapportage:"
        Me.lblKleur3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnKleur2
        '
        Me.btnKleur2.BackColor = System.Drawing.Color.Transparent
        Me.btnKleur2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKleur2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKleur2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnKleur2.Location = New System.Drawing.Point(315, 270)
        Me.btnKleur2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnKleur2.Name = "btnKleur2"
        Me.btnKleur2.Size = New System.Drawing.Size(96, 20)
        Me.btnKleur2.TabIndex = 62
        Me.btnKleur2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnKleur2.UseVisualStyleBackColor = False
        '
        'chkKleur2
        '
        Me.chkKleur2.AutoSize = True
        Me.chkKleur2.Location = New System.Drawing.Point(425, 270)
        Me.chkKleur2.Name = "chkKleur2"
        Me.chkKleur2.Size = New System.Drawing.Size(178, 22)
        Me.chkKleur2.TabIndex = 63
        Me.chkKleur2.Text = "Geen achtergrondkleur"
        Me.chkKleur2.UseVisualStyleBackColor = True
        '
        'lblKleur2
        '
        Me.lblKleur2.BackColor = System.Drawing.Color.Transparent
        Me.lblKleur2.Location = New System.Drawing.Point(170, 270)
        Me.lblKleur2.Name = "lblKleur2"
        Me.lblKleur2.Size = New System.Drawing.Size(144, 18)
        Me.lblKleur2.TabIndex = 61
        Me.lblKleur2.Text = "Inventarisatie:"
        Me.lblKleur2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnKleur1
        '
        Me.btnKleur1.BackColor = System.Drawing.Color.Transparent
        Me.btnKleur1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKleur1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKleur1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnKleur1.Location = New System.Drawing.Point(315, 245)
        Me.btnKleur1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnKleur1.Name = "btnKleur1"
        Me.btnKleur1.Size = New System.Drawing.Size(96, 20)
        Me.btnKleur1.TabIndex = 59
        Me.btnKleur1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnKleur1.UseVisualStyleBackColor = False
        '
        'chkKleur1
        '
        Me.chkKleur1.AutoSize = True
        Me.chkKleur1.Location = New System.Drawing.Point(425, 245)
        Me.chkKleur1.Name = "chkKleur1"
        Me.chkKleur1.Size = New System.Drawing.Size(178, 22)
        Me.chkKleur1.TabIndex = 60
        Me.chkKleur1.Text = "Geen achtergrondkleur"
        Me.chkKleur1.UseVisualStyleBackColor = True
        '
        'lblKleur1
        '
        Me.lblKleur1.BackColor = System.Drawing.Color.Transparent
        Me.lblKleur1.Location = New System.Drawing.Point(170, 245)
        Me.lblKleur1.Name = "lblKleur1"
        Me.lblKleur1.Size = New System.Drawing.Size(144, 18)
        Me.lblKleur1.TabIndex = 58
        Me.lblKleur1.Text = "Werkvoorbereiding:"
        Me.lblKleur1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVerplichtVelden1
        '
        Me.lblVerplichtVelden1.BackColor = System.Drawing.Color.Transparent
        Me.lblVerplichtVelden1.Location = New System.Drawing.Point(7, 245)
        Me.lblVerplichtVelden1.Name = "lblVerplichtVelden1"
        Me.lblVerplichtVelden1.Size = New System.Drawing.Size(157, 53)
        Me.lblVerplichtVelden1.TabIndex = 57
        Me.lblVerplichtVelden1.Text = "Te gebruiken achtergrondkleuren:"
        Me.lblVerplichtVelden1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVerplichtheidVeldenHead
        '
        Me.lblVerplichtheidVeldenHead.AutoSize = True
        Me.lblVerplichtheidVeldenHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerplichtheidVeldenHead.Location = New System.Drawing.Point(6, 218)
        Me.lblVerplichtheidVeldenHead.Name = "lblVerplichtheidVeldenHead"
        Me.lblVerplichtheidVeldenHead.Size = New System.Drawing.Size(316, 18)
        Me.lblVerplichtheidVeldenHead.TabIndex = 56
        Me.lblVerplichtheidVeldenHead.Text = "Verplichtheid invoervelden en formulieren"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Black
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(22, 229)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(600, 1)
        Me.Label44.TabIndex = 77
        '
        'lblDiskruimte
        '
        Me.lblDiskruimte.BackColor = System.Drawing.Color.Transparent
        Me.lblDiskruimte.Location = New System.Drawing.Point(3, 177)
        Me.lblDiskruimte.Name = "lblDiskruimte"
        Me.lblDiskruimte.Size = New System.Drawing.Size(163, 18)
        Me.lblDiskruimte.TabIndex = 49
        Me.lblDiskruimte.Text = "Melding disk ruimte bij:"
        Me.lblDiskruimte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 152)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 18)
        Me.Label26.TabIndex = 48
        Me.Label26.Text = "Opties"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Black
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(20, 163)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(600, 1)
        Me.Label35.TabIndex = 52
        '
        'btnStandaardNotitiesDelete
        '
        Me.btnStandaardNotitiesDelete.Location = New System.Drawing.Point(505, 64)
        Me.btnStandaardNotitiesDelete.Name = "btnStandaardNotitiesDelete"
        Me.btnStandaardNotitiesDelete.Size = New System.Drawing.Size(109, 30)
        Me.btnStandaardNotitiesDelete.TabIndex = 47
        Me.btnStandaardNotitiesDelete.Text = "Verwijderen"
        Me.btnStandaardNotitiesDelete.UseVisualStyleBackColor = True
        '
        'btnStandaardNotitiesAdd
        '
        Me.btnStandaardNotitiesAdd.Location = New System.Drawing.Point(505, 28)
        Me.btnStandaardNotitiesAdd.Name = "btnStandaardNotitiesAdd"
        Me.btnStandaardNotitiesAdd.Size = New System.Drawing.Size(109, 30)
        Me.btnStandaardNotitiesAdd.TabIndex = 46
        Me.btnStandaardNotitiesAdd.Text = "Toevoegen"
        Me.btnStandaardNotitiesAdd.UseVisualStyleBackColor = True
        '
        'lstStandaardNotities
        '
        Me.lstStandaardNotities.FormattingEnabled = True
        Me.lstStandaardNotities.ItemHeight = 18
        Me.lstStandaardNotities.Location = New System.Drawing.Point(173, 30)
        Me.lstStandaardNotities.Name = "lstStandaardNotities"
        Me.lstStandaardNotities.Size = New System.Drawing.Size(324, 94)
        Me.lstStandaardNotities.TabIndex = 45
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(246, 18)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "Standaard notities en afspraken"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Black
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(18, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(600, 1)
        Me.Label22.TabIndex = 48
        '
        'TabAlgemeen
        '
        Me.TabAlgemeen.Controls.Add(Me.chkHandhaafVMmonstersBijKopie)
        Me.TabAlgemeen.Controls.Add(Me.chkValideerVisueelMonsterBijDubbeleMonstercodes)
        Me.TabAlgemeen.Controls.Add(Me.chkVerwijderUitArchiefDirectVolledigVerwijderen)
        Me.TabAlgemeen.Controls.Add(Me.chkVoortgangTonenOpenenProjecten)
        Me.TabAlgemeen.Controls.Add(Me.chkConfigRuimteKlapAltijdOpen)
        Me.TabAlgemeen.Controls.Add(Me.chkVerwijsMateriaalmonstersAlsVMBijKopie)
        Me.TabAlgemeen.Controls.Add(Me.chkMenuOntvangen)
        Me.TabAlgemeen.Controls.Add(Me.chkMenuVerzenden)
        Me.TabAlgemeen.Controls.Add(Me.Panel1)
        Me.TabAlgemeen.Controls.Add(Me.chkCloseViaAfronden)
        Me.TabAlgemeen.Controls.Add(Me.Label19)
        Me.TabAlgemeen.Controls.Add(Me.Label8)
        Me.TabAlgemeen.Controls.Add(Me.chkVerplichtSelecterenHoofdgroepAspekt)
        Me.TabAlgemeen.Controls.Add(Me.Label32)
        Me.TabAlgemeen.Controls.Add(Me.Label33)
        Me.TabAlgemeen.Location = New System.Drawing.Point(4, 27)
        Me.TabAlgemeen.Name = "TabAlgemeen"
        Me.TabAlgemeen.Size = New System.Drawing.Size(645, 402)
        Me.TabAlgemeen.TabIndex = 4
        Me.TabAlgemeen.Text = "Algemeen"
        Me.TabAlgemeen.UseVisualStyleBackColor = True
        '
        'chkHandhaafVMmonstersBijKopie
        '
        Me.chkHandhaafVMmonstersBijKopie.AutoSize = True
        Me.chkHandhaafVMmonstersBijKopie.Location = New System.Drawing.Point(170, 317)
        Me.chkHandhaafVMmonstersBijKopie.Name = "chkHandhaafVMmonstersBijKopie"
        Me.chkHandhaafVMmonstersBijKopie.Size = New System.Drawing.Size(295, 22)
        Me.chkHandhaafVMmonstersBijKopie.TabIndex = 18
        Me.chkHandhaafVMmonstersBijKopie.Text = "Visuele monsters handhaven bij kopieren"
        Me.chkHandhaafVMmonstersBijKopie.UseVisualStyleBackColor = True
        '
        'chkValideerVisueelMonsterBijDubbeleMonstercodes
        '
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.AutoSize = True
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.Location = New System.Drawing.Point(170, 224)
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.Name = "chkValideerVisueelMonsterBijDubbeleMonstercodes"
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.Size = New System.Drawing.Size(342, 22)
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.TabIndex = 15
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.Text = "Valideer type monster bij dubbele monstercodes"
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes.UseVisualStyleBackColor = True
        '
        'chkVerwijderUitArchiefDirectVolledigVerwijderen
        '
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen.Location = New System.Drawing.Point(170, 343)
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen.Name = "chkVerwijderUitArchiefDirectVolledigVerwijderen"
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen.Size = New System.Drawing.Size(422, 43)
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen.TabIndex = 19
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen.Text = "Data project definitief van opslag disk verwijderen bij verwijderen inventarisati" &
    "e uit het Archief"
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen.UseVisualStyleBackColor = True
        '
        'chkVoortgangTonenOpenenProjecten
        '
        Me.chkVoortgangTonenOpenenProjecten.AutoSize = True
        Me.chkVoortgangTonenOpenenProjecten.Location = New System.Drawing.Point(170, 252)
        Me.chkVoortgangTonenOpenenProjecten.Name = "chkVoortgangTonenOpenenProjecten"
        Me.chkVoortgangTonenOpenenProjecten.Size = New System.Drawing.Size(354, 22)
        Me.chkVoortgangTonenOpenenProjecten.TabIndex = 16
        Me.chkVoortgangTonenOpenenProjecten.Text = "Voortgangscherm tonen bij openen inventarisaties"
        Me.chkVoortgangTonenOpenenProjecten.UseVisualStyleBackColor = True
        '
        'chkConfigRuimteKlapAltijdOpen
        '
        Me.chkConfigRuimteKlapAltijdOpen.AutoSize = True
        Me.chkConfigRuimteKlapAltijdOpen.Location = New System.Drawing.Point(170, 196)
        Me.chkConfigRuimteKlapAltijdOpen.Name = "chkConfigRuimteKlapAltijdOpen"
        Me.chkConfigRuimteKlapAltijdOpen.Size = New System.Drawing.Size(281, 22)
        Me.chkConfigRuimteKlapAltijdOpen.TabIndex = 14
        Me.chkConfigRuimteKlapAltijdOpen.Text = "Ruimten openklappen bij laden scherm"
        Me.chkConfigRuimteKlapAltijdOpen.UseVisualStyleBackColor = True
        '
        'chkVerwijsMateriaalmonstersAlsVMBijKopie
        '
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie.Location = New System.Drawing.Point(170, 274)
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie.Name = "chkVerwijsMateriaalmonstersAlsVMBijKopie"
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie.Size = New System.Drawing.Size(449, 42)
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie.TabIndex = 17
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie.Text = "Materiaalmonster overnemen als Visueel monster bij kopieren bronnen"
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie.UseVisualStyleBackColor = True
        '
        'chkMenuOntvangen
        '
        Me.chkMenuOntvangen.AutoSize = True
        Me.chkMenuOntvangen.Location = New System.Drawing.Point(170, 168)
        Me.chkMenuOntvangen.Name = "chkMenuOntvangen"
        Me.chkMenuOntvangen.Size = New System.Drawing.Size(229, 22)
        Me.chkMenuOntvangen.TabIndex = 13
        Me.chkMenuOntvangen.Text = "Menu 'Ontvangen' beschikbaar"
        Me.chkMenuOntvangen.UseVisualStyleBackColor = True
        '
        'chkMenuVerzenden
        '
        Me.chkMenuVerzenden.AutoSize = True
        Me.chkMenuVerzenden.Location = New System.Drawing.Point(170, 140)
        Me.chkMenuVerzenden.Name = "chkMenuVerzenden"
        Me.chkMenuVerzenden.Size = New System.Drawing.Size(228, 22)
        Me.chkMenuVerzenden.TabIndex = 12
        Me.chkMenuVerzenden.Text = "Menu 'Verzenden' beschikbaar"
        Me.chkMenuVerzenden.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkSoftKeyboardBoth)
        Me.Panel1.Controls.Add(Me.chkSoftKeyboardShowNo)
        Me.Panel1.Controls.Add(Me.chkSoftKeyboardShowOnly)
        Me.Panel1.Location = New System.Drawing.Point(170, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 44)
        Me.Panel1.TabIndex = 5
        '
        'chkSoftKeyboardBoth
        '
        Me.chkSoftKeyboardBoth.AutoSize = True
        Me.chkSoftKeyboardBoth.Location = New System.Drawing.Point(0, 3)
        Me.chkSoftKeyboardBoth.Name = "chkSoftKeyboardBoth"
        Me.chkSoftKeyboardBoth.Size = New System.Drawing.Size(230, 22)
        Me.chkSoftKeyboardBoth.TabIndex = 6
        Me.chkSoftKeyboardBoth.TabStop = True
        Me.chkSoftKeyboardBoth.Text = "Dynamisch tonen en verbergen"
        Me.chkSoftKeyboardBoth.UseVisualStyleBackColor = True
        '
        'chkSoftKeyboardShowNo
        '
        Me.chkSoftKeyboardShowNo.AutoSize = True
        Me.chkSoftKeyboardShowNo.Location = New System.Drawing.Point(276, 5)
        Me.chkSoftKeyboardShowNo.Name = "chkSoftKeyboardShowNo"
        Me.chkSoftKeyboardShowNo.Size = New System.Drawing.Size(125, 22)
        Me.chkSoftKeyboardShowNo.TabIndex = 7
        Me.chkSoftKeyboardShowNo.TabStop = True
        Me.chkSoftKeyboardShowNo.Text = "Niet toepassen"
        Me.chkSoftKeyboardShowNo.UseVisualStyleBackColor = True
        '
        'chkSoftKeyboardShowOnly
        '
        Me.chkSoftKeyboardShowOnly.AutoSize = True
        Me.chkSoftKeyboardShowOnly.Location = New System.Drawing.Point(0, 20)
        Me.chkSoftKeyboardShowOnly.Name = "chkSoftKeyboardShowOnly"
        Me.chkSoftKeyboardShowOnly.Size = New System.Drawing.Size(247, 22)
        Me.chkSoftKeyboardShowOnly.TabIndex = 8
        Me.chkSoftKeyboardShowOnly.TabStop = True
        Me.chkSoftKeyboardShowOnly.Text = "Dynamisch tonen (niet verbergen)"
        Me.chkSoftKeyboardShowOnly.UseVisualStyleBackColor = True
        '
        'chkCloseViaAfronden
        '
        Me.chkCloseViaAfronden.AutoSize = True
        Me.chkCloseViaAfronden.Location = New System.Drawing.Point(170, 112)
        Me.chkCloseViaAfronden.Name = "chkCloseViaAfronden"
        Me.chkCloseViaAfronden.Size = New System.Drawing.Size(257, 22)
        Me.chkCloseViaAfronden.TabIndex = 11
        Me.chkCloseViaAfronden.Text = "Altijd afsluiten via 'Afronden' tabblad"
        Me.chkCloseViaAfronden.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(6, 34)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(157, 18)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Auto Soft keyboard:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(7, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(157, 18)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Diverse opties:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkVerplichtSelecterenHoofdgroepAspekt
        '
        Me.chkVerplichtSelecterenHoofdgroepAspekt.AutoSize = True
        Me.chkVerplichtSelecterenHoofdgroepAspekt.Location = New System.Drawing.Point(170, 84)
        Me.chkVerplichtSelecterenHoofdgroepAspekt.Name = "chkVerplichtSelecterenHoofdgroepAspekt"
        Me.chkVerplichtSelecterenHoofdgroepAspekt.Size = New System.Drawing.Size(372, 22)
        Me.chkVerplichtSelecterenHoofdgroepAspekt.TabIndex = 10
        Me.chkVerplichtSelecterenHoofdgroepAspekt.Text = "Hoofdgroep en aspect voor bron verplicht selecteren"
        Me.chkVerplichtSelecterenHoofdgroepAspekt.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(57, 18)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Opties"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Black
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(18, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(600, 1)
        Me.Label33.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAlgemeen)
        Me.TabControl1.Controls.Add(Me.tabAlgemeen1)
        Me.TabControl1.Controls.Add(Me.tabNAW)
        Me.TabControl1.Controls.Add(Me.tabInspecteurs)
        Me.TabControl1.Controls.Add(Me.tabpageMonsterinvoer)
        Me.TabControl1.Controls.Add(Me.TabPaden)
        Me.TabControl1.Controls.Add(Me.tabpageCommunicatie)
        Me.TabControl1.Controls.Add(Me.tabEmail)
        Me.TabControl1.Controls.Add(Me.tabpageKoppelingEigenProjectdatabase)
        Me.TabControl1.Controls.Add(Me.tabpageLaboratorium)
        Me.TabControl1.Controls.Add(Me.tabpageAPEX)
        Me.TabControl1.Controls.Add(Me.tabpagePostcodeNLAPI)
        Me.TabControl1.Controls.Add(Me.TabVerplichtingen)
        Me.TabControl1.Controls.Add(Me.TabDiversen)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(60, 23)
        Me.TabControl1.Location = New System.Drawing.Point(4, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(653, 433)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = False
        '
        'TabVerplichtingen
        '
        Me.TabVerplichtingen.Controls.Add(Me.chbDisableCommitmentFotos)
        Me.TabVerplichtingen.Controls.Add(Me.Label20)
        Me.TabVerplichtingen.Controls.Add(Me.Label28)
        Me.TabVerplichtingen.Location = New System.Drawing.Point(4, 27)
        Me.TabVerplichtingen.Name = "TabVerplichtingen"
        Me.TabVerplichtingen.Size = New System.Drawing.Size(645, 402)
        Me.TabVerplichtingen.TabIndex = 15
        Me.TabVerplichtingen.Text = "Verplichtingen"
        Me.TabVerplichtingen.UseVisualStyleBackColor = True
        '
        'chbDisableCommitmentFotos
        '
        Me.chbDisableCommitmentFotos.AutoSize = True
        Me.chbDisableCommitmentFotos.Location = New System.Drawing.Point(51, 55)
        Me.chbDisableCommitmentFotos.Name = "chbDisableCommitmentFotos"
        Me.chbDisableCommitmentFotos.Size = New System.Drawing.Size(188, 22)
        Me.chbDisableCommitmentFotos.TabIndex = 73
        Me.chbDisableCommitmentFotos.Text = "Verplichting uitschakelen"
        Me.chbDisableCommitmentFotos.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(389, 18)
        Me.Label20.TabIndex = 70
        Me.Label20.Text = "Verplicht foto's nemen bij ruimte, bron en monster "
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Black
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(28, 25)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(600, 1)
        Me.Label28.TabIndex = 71
        '
        'TabDiversen
        '
        Me.TabDiversen.Controls.Add(Me.btnKIS2)
        Me.TabDiversen.Controls.Add(Me.Label68)
        Me.TabDiversen.Controls.Add(Me.Label73)
        Me.TabDiversen.Location = New System.Drawing.Point(4, 27)
        Me.TabDiversen.Name = "TabDiversen"
        Me.TabDiversen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDiversen.Size = New System.Drawing.Size(645, 402)
        Me.TabDiversen.TabIndex = 16
        Me.TabDiversen.Text = "Diversen"
        Me.TabDiversen.UseVisualStyleBackColor = True
        '
        'btnKIS2
        '
        Me.btnKIS2.Location = New System.Drawing.Point(503, 58)
        Me.btnKIS2.Name = "btnKIS2"
        Me.btnKIS2.Size = New System.Drawing.Size(114, 34)
        Me.btnKIS2.TabIndex = 106
        Me.btnKIS2.Text = "K.I.S."
        Me.btnKIS2.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(6, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(214, 18)
        Me.Label68.TabIndex = 89
        Me.Label68.Text = "Klanten Informatie Systeem"
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Black
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(20, 26)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(600, 1)
        Me.Label73.TabIndex = 90
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'Configuratie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1380, 760)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlHist)
        Me.Controls.Add(Me.pnlStandaardNotitiesAfspraken)
        Me.Controls.Add(Me.pnlKoppelInspectieronde)
        Me.Controls.Add(Me.frmInspecteurs)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblMonsterInvoerHead1)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.lblMonsterInvoer1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Configuratie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuratie"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.frmInspecteurs.ResumeLayout(False)
        Me.frmInspecteurs.PerformLayout()
        Me.pnlKoppelInspectieronde.ResumeLayout(False)
        Me.pnlKoppelInspectieronde.PerformLayout()
        Me.pnlStandaardNotitiesAfspraken.ResumeLayout(False)
        Me.pnlStandaardNotitiesAfspraken.PerformLayout()
        Me.pnlHist.ResumeLayout(False)
        Me.pnlHist.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpagePostcodeNLAPI.ResumeLayout(False)
        Me.tabpagePostcodeNLAPI.PerformLayout()
        Me.tabpageAPEX.ResumeLayout(False)
        Me.tabpageAPEX.PerformLayout()
        Me.tabpageLaboratorium.ResumeLayout(False)
        Me.tabpageLaboratorium.PerformLayout()
        Me.tabpageKoppelingEigenProjectdatabase.ResumeLayout(False)
        Me.tabpageKoppelingEigenProjectdatabase.PerformLayout()
        Me.pnlKopDatabaseAccess.ResumeLayout(False)
        Me.pnlKopDatabaseAccess.PerformLayout()
        Me.pnlKopDatabseODBC.ResumeLayout(False)
        Me.pnlKopDatabseODBC.PerformLayout()
        Me.pnlKopDatabaseSQL.ResumeLayout(False)
        Me.pnlKopDatabaseSQL.PerformLayout()
        Me.pnlExpLRSSQLTypeLogin.ResumeLayout(False)
        Me.pnlExpLRSSQLTypeLogin.PerformLayout()
        Me.pnlKopDatabaseOracle.ResumeLayout(False)
        Me.pnlKopDatabaseOracle.PerformLayout()
        Me.tabEmail.ResumeLayout(False)
        Me.tabEmail.PerformLayout()
        Me.tabpageCommunicatie.ResumeLayout(False)
        Me.tabpageCommunicatie.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.TabPaden.ResumeLayout(False)
        Me.TabPaden.PerformLayout()
        Me.tabpageMonsterinvoer.ResumeLayout(False)
        Me.tabpageMonsterinvoer.PerformLayout()
        Me.tabInspecteurs.ResumeLayout(False)
        Me.tabInspecteurs.PerformLayout()
        Me.tabNAW.ResumeLayout(False)
        Me.tabNAW.PerformLayout()
        Me.tabAlgemeen1.ResumeLayout(False)
        Me.tabAlgemeen1.PerformLayout()
        CType(Me.updFontsizeGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updFontsizeTreeview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updFontsizeMenus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updFontsizeOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updFontsizeAlgemeen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiskruimte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAlgemeen.ResumeLayout(False)
        Me.TabAlgemeen.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabVerplichtingen.ResumeLayout(False)
        Me.TabVerplichtingen.PerformLayout()
        Me.TabDiversen.ResumeLayout(False)
        Me.TabDiversen.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

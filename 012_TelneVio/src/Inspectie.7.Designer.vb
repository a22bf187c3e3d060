Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Me.btnEerderUitgevoerdOnderzoek.Size = New System.Drawing.Size(60, 60)
        Me.btnEerderUitgevoerdOnderzoek.TabIndex = 2
        Me.btnEerderUitgevoerdOnderzoek.UseVisualStyleBackColor = True
        '
        'lblGebruikers
        '
        Me.lblGebruikers.AutoSize = True
        Me.lblGebruikers.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGebruikers.Location = New System.Drawing.Point(7, 280)
        Me.lblGebruikers.Name = "lblGebruikers"
        Me.lblGebruikers.Size = New System.Drawing.Size(172, 22)
        Me.lblGebruikers.TabIndex = 110
        Me.lblGebruikers.Text = "Gebruiker(s) locatie:"
        '
        'txtGebruikers
        '
        Me.txtGebruikers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGebruikers.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGebruikers.Location = New System.Drawing.Point(228, 278)
        Me.txtGebruikers.Name = "txtGebruikers"
        Me.txtGebruikers.Size = New System.Drawing.Size(622, 27)
        Me.txtGebruikers.TabIndex = 10
        '
        'lblKadastraleGegevens
        '
        Me.lblKadastraleGegevens.AutoSize = True
        Me.lblKadastraleGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKadastraleGegevens.Location = New System.Drawing.Point(7, 175)
        Me.lblKadastraleGegevens.Name = "lblKadastraleGegevens"
        Me.lblKadastraleGegevens.Size = New System.Drawing.Size(184, 22)
        Me.lblKadastraleGegevens.TabIndex = 101
        Me.lblKadastraleGegevens.Text = "Kadastrale gegevens:"
        '
        'txtKadastraleGegevens
        '
        Me.txtKadastraleGegevens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKadastraleGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKadastraleGegevens.Location = New System.Drawing.Point(228, 173)
        Me.txtKadastraleGegevens.Name = "txtKadastraleGegevens"
        Me.txtKadastraleGegevens.Size = New System.Drawing.Size(622, 27)
        Me.txtKadastraleGegevens.TabIndex = 5
        '
        'lblOppervlakteBebouwd2
        '
        Me.lblOppervlakteBebouwd2.AutoSize = True
        Me.lblOppervlakteBebouwd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppervlakteBebouwd2.Location = New System.Drawing.Point(362, 245)
        Me.lblOppervlakteBebouwd2.Name = "lblOppervlakteBebouwd2"
        Me.lblOppervlakteBebouwd2.Size = New System.Drawing.Size(30, 22)
        Me.lblOppervlakteBebouwd2.TabIndex = 108
        Me.lblOppervlakteBebouwd2.Text = "m²"
        '
        'lblOppervlakteBebouwd
        '
        Me.lblOppervlakteBebouwd.AutoSize = True
        Me.lblOppervlakteBebouwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppervlakteBebouwd.Location = New System.Drawing.Point(7, 245)
        Me.lblOppervlakteBebouwd.Name = "lblOppervlakteBebouwd"
        Me.lblOppervlakteBebouwd.Size = New System.Drawing.Size(190, 22)
        Me.lblOppervlakteBebouwd.TabIndex = 106
        Me.lblOppervlakteBebouwd.Text = "Oppervlakte bebouwd:"
        '
        'txtOppervlakteBebouwd
        '
        Me.txtOppervlakteBebouwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOppervlakteBebouwd.Location = New System.Drawing.Point(228, 243)
        Me.txtOppervlakteBebouwd.Name = "txtOppervlakteBebouwd"
        Me.txtOppervlakteBebouwd.Size = New System.Drawing.Size(129, 27)
        Me.txtOppervlakteBebouwd.TabIndex = 7
        '
        'lblOppervlakteLocatie2
        '
        Me.lblOppervlakteLocatie2.AutoSize = True
        Me.lblOppervlakteLocatie2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppervlakteLocatie2.Location = New System.Drawing.Point(362, 210)
        Me.lblOppervlakteLocatie2.Name = "lblOppervlakteLocatie2"
        Me.lblOppervlakteLocatie2.Size = New System.Drawing.Size(30, 22)
        Me.lblOppervlakteLocatie2.TabIndex = 105
        Me.lblOppervlakteLocatie2.Text = "m²"
        '
        'lblOppervlakteLocatie
        '
        Me.lblOppervlakteLocatie.AutoSize = True
        Me.lblOppervlakteLocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppervlakteLocatie.Location = New System.Drawing.Point(7, 210)
        Me.lblOppervlakteLocatie.Name = "lblOppervlakteLocatie"
        Me.lblOppervlakteLocatie.Size = New System.Drawing.Size(112, 22)
        Me.lblOppervlakteLocatie.TabIndex = 103
        Me.lblOppervlakteLocatie.Text = "Oppervlakte:"
        '
        'txtOppervlakteLocatie
        '
        Me.txtOppervlakteLocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOppervlakteLocatie.Location = New System.Drawing.Point(228, 208)
        Me.txtOppervlakteLocatie.Name = "txtOppervlakteLocatie"
        Me.txtOppervlakteLocatie.Size = New System.Drawing.Size(129, 27)
        Me.txtOppervlakteLocatie.TabIndex = 6
        '
        'tabpageDeskresearchResultaten
        '
        Me.tabpageDeskresearchResultaten.AutoScroll = True
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.btnStandaardTekstenMogelijkAanwezigeToepassingen)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.btnStandaardTekstenToekomstiggebruik)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.btnStandaardTekstenBouwgeschiedenis)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.btnStandaardTekstenLocatieomschrijving)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.cmbProjectZolder)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblZolder)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblBouwlagen)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtBouwlagen)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblProjectFunctie)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtProjectFunctie)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.cmbProjectTypeobject)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblProjectTypeobject)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.cmbProjectKelder)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblProjectKelder)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.cmbProjectTechnischeRuimte)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblProjectTechnischeRuimte)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblBouwjaar)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtBouwjaar)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtMogelijkAanwezigeToepassingen)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblMogelijkAanwezigeToepassingen)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtToekomstigGebruik)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblToekomstigGebruik)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtLocatieOmschrijving)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblAanvullenderubriekLast)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblLocatieOmschrijving)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtAanvullendeRubrieken)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtBouwgeschiedenis)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lstAanvullendeRubrieken)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblBouwgeschiedenis)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.lblAanvullendeRubrieken1)
        Me.tabpageDeskresearchResultaten.Controls.Add(Me.txtprojectfocusbox)
        Me.tabpageDeskresearchResultaten.Location = New System.Drawing.Point(4, 29)
        Me.tabpageDeskresearchResultaten.Name = "tabpageDeskresearchResultaten"
        Me.tabpageDeskresearchResultaten.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageDeskresearchResultaten.Size = New System.Drawing.Size(856, 612)
        Me.tabpageDeskresearchResultaten.TabIndex = 1
        Me.tabpageDeskresearchResultaten.Text = "Gebruik"
        Me.tabpageDeskresearchResultaten.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenMogelijkAanwezigeToepassingen
        '
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.Location = New System.Drawing.Point(-10684, 29)
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.Name = "btnStandaardTekstenMogelijkAanwezigeToepassingen"
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.TabIndex = 6
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.Text = ">"
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenToekomstiggebruik
        '
        Me.btnStandaardTekstenToekomstiggebruik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenToekomstiggebruik.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenToekomstiggebruik.Location = New System.Drawing.Point(-10696, 516)
        Me.btnStandaardTekstenToekomstiggebruik.Name = "btnStandaardTekstenToekomstiggebruik"
        Me.btnStandaardTekstenToekomstiggebruik.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenToekomstiggebruik.TabIndex = 19
        Me.btnStandaardTekstenToekomstiggebruik.Text = ">"
        Me.btnStandaardTekstenToekomstiggebruik.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenBouwgeschiedenis
        '
        Me.btnStandaardTekstenBouwgeschiedenis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenBouwgeschiedenis.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenBouwgeschiedenis.Location = New System.Drawing.Point(-10696, 437)
        Me.btnStandaardTekstenBouwgeschiedenis.Name = "btnStandaardTekstenBouwgeschiedenis"
        Me.btnStandaardTekstenBouwgeschiedenis.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenBouwgeschiedenis.TabIndex = 17
        Me.btnStandaardTekstenBouwgeschiedenis.Text = ">"
        Me.btnStandaardTekstenBouwgeschiedenis.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenLocatieomschrijving
        '
        Me.btnStandaardTekstenLocatieomschrijving.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenLocatieomschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenLocatieomschrijving.Location = New System.Drawing.Point(-4222, 100)
        Me.btnStandaardTekstenLocatieomschrijving.Name = "btnStandaardTekstenLocatieomschrijving"
        Me.btnStandaardTekstenLocatieomschrijving.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenLocatieomschrijving.TabIndex = 8
        Me.btnStandaardTekstenLocatieomschrijving.Text = ">"
        Me.btnStandaardTekstenLocatieomschrijving.UseVisualStyleBackColor = True
        '
        'cmbProjectZolder
        '
        Me.cmbProjectZolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProjectZolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjectZolder.FormattingEnabled = True
        Me.cmbProjectZolder.Location = New System.Drawing.Point(228, 348)
        Me.cmbProjectZolder.Name = "cmbProjectZolder"
        Me.cmbProjectZolder.Size = New System.Drawing.Size(0, 30)
        Me.cmbProjectZolder.TabIndex = 14
        '
        'lblZolder
        '
        Me.lblZolder.AutoSize = True
        Me.lblZolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZolder.Location = New System.Drawing.Point(7, 350)
        Me.lblZolder.Name = "lblZolder"
        Me.lblZolder.Size = New System.Drawing.Size(66, 22)
        Me.lblZolder.TabIndex = 92
        Me.lblZolder.Text = "Zolder:"
        '
        'lblBouwlagen
        '
        Me.lblBouwlagen.AutoSize = True
        Me.lblBouwlagen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBouwlagen.Location = New System.Drawing.Point(7, 245)
        Me.lblBouwlagen.Name = "lblBouwlagen"
        Me.lblBouwlagen.Size = New System.Drawing.Size(158, 22)
        Me.lblBouwlagen.TabIndex = 90
        Me.lblBouwlagen.Text = "Aantal bouwlagen:"
        '
        'txtBouwlagen
        '
        Me.txtBouwlagen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBouwlagen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBouwlagen.Location = New System.Drawing.Point(228, 243)
        Me.txtBouwlagen.Name = "txtBouwlagen"
        Me.txtBouwlagen.Size = New System.Drawing.Size(0, 27)
        Me.txtBouwlagen.TabIndex = 11
        '
        'lblProjectFunctie
        '
        Me.lblProjectFunctie.AutoSize = True
        Me.lblProjectFunctie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectFunctie.Location = New System.Drawing.Point(7, 175)
        Me.lblProjectFunctie.Name = "lblProjectFunctie"
        Me.lblProjectFunctie.Size = New System.Drawing.Size(206, 22)
        Me.lblProjectFunctie.TabIndex = 10
        Me.lblProjectFunctie.Text = "Functie van het gebouw:"
        '
        'txtProjectFunctie
        '
        Me.txtProjectFunctie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectFunctie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjectFunctie.Location = New System.Drawing.Point(228, 173)
        Me.txtProjectFunctie.Name = "txtProjectFunctie"
        Me.txtProjectFunctie.Size = New System.Drawing.Size(0, 27)
        Me.txtProjectFunctie.TabIndex = 9
        '
        'cmbProjectTypeobject
        '
        Me.cmbProjectTypeobject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProjectTypeobject.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjectTypeobject.FormattingEnabled = True
        Me.cmbProjectTypeobject.Location = New System.Drawing.Point(228, 383)
        Me.cmbProjectTypeobject.Name = "cmbProjectTypeobject"
        Me.cmbProjectTypeobject.Size = New System.Drawing.Size(0, 30)
        Me.cmbProjectTypeobject.TabIndex = 15
        '
        'lblProjectTypeobject
        '
        Me.lblProjectTypeobject.AutoSize = True
        Me.lblProjectTypeobject.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectTypeobject.Location = New System.Drawing.Point(7, 385)
        Me.lblProjectTypeobject.Name = "lblProjectTypeobject"
        Me.lblProjectTypeobject.Size = New System.Drawing.Size(109, 22)
        Me.lblProjectTypeobject.TabIndex = 16
        Me.lblProjectTypeobject.Text = "Type object:"
        '
        'cmbProjectKelder
        '
        Me.cmbProjectKelder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProjectKelder.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjectKelder.FormattingEnabled = True
        Me.cmbProjectKelder.Location = New System.Drawing.Point(228, 313)
        Me.cmbProjectKelder.Name = "cmbProjectKelder"
        Me.cmbProjectKelder.Size = New System.Drawing.Size(0, 30)
        Me.cmbProjectKelder.TabIndex = 13
        '
        'lblProjectKelder
        '
        Me.lblProjectKelder.AutoSize = True
        Me.lblProjectKelder.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectKelder.Location = New System.Drawing.Point(7, 315)
        Me.lblProjectKelder.Name = "lblProjectKelder"
        Me.lblProjectKelder.Size = New System.Drawing.Size(67, 22)
        Me.lblProjectKelder.TabIndex = 14
        Me.lblProjectKelder.Text = "Kelder:"
        '
        'cmbProjectTechnischeRuimte
        '
        Me.cmbProjectTechnischeRuimte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProjectTechnischeRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjectTechnischeRuimte.FormattingEnabled = True
        Me.cmbProjectTechnischeRuimte.Location = New System.Drawing.Point(228, 278)
        Me.cmbProjectTechnischeRuimte.Name = "cmbProjectTechnischeRuimte"
        Me.cmbProjectTechnischeRuimte.Size = New System.Drawing.Size(0, 30)
        Me.cmbProjectTechnischeRuimte.TabIndex = 12
        '
        'lblProjectTechnischeRuimte
        '
        Me.lblProjectTechnischeRuimte.AutoSize = True
        Me.lblProjectTechnischeRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectTechnischeRuimte.Location = New System.Drawing.Point(7, 280)
        Me.lblProjectTechnischeRuimte.Name = "lblProjectTechnischeRuimte"
        Me.lblProjectTechnischeRuimte.Size = New System.Drawing.Size(162, 22)
        Me.lblProjectTechnischeRuimte.TabIndex = 12
        Me.lblProjectTechnischeRuimte.Text = "Technische ruimte:"
        '
        'lblBouwjaar
        '
        Me.lblBouwjaar.AutoSize = True
        Me.lblBouwjaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBouwjaar.Location = New System.Drawing.Point(7, 210)
        Me.lblBouwjaar.Name = "lblBouwjaar"
        Me.lblBouwjaar.Size = New System.Drawing.Size(90, 22)
        Me.lblBouwjaar.TabIndex = 8
        Me.lblBouwjaar.Text = "Bouwjaar:"
        '
        'txtBouwjaar
        '
        Me.txtBouwjaar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBouwjaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBouwjaar.Location = New System.Drawing.Point(228, 208)
        Me.txtBouwjaar.Name = "txtBouwjaar"
        Me.txtBouwjaar.Size = New System.Drawing.Size(0, 27)
        Me.txtBouwjaar.TabIndex = 10
        '
        'txtMogelijkAanwezigeToepassingen
        '
        Me.txtMogelijkAanwezigeToepassingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMogelijkAanwezigeToepassingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMogelijkAanwezigeToepassingen.Location = New System.Drawing.Point(228, 8)
        Me.txtMogelijkAanwezigeToepassingen.Multiline = True
        Me.txtMogelijkAanwezigeToepassingen.Name = "txtMogelijkAanwezigeToepassingen"
        Me.txtMogelijkAanwezigeToepassingen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMogelijkAanwezigeToepassingen.Size = New System.Drawing.Size(0, 76)
        Me.txtMogelijkAanwezigeToepassingen.TabIndex = 5
        '
        'lblMogelijkAanwezigeToepassingen
        '
        Me.lblMogelijkAanwezigeToepassingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMogelijkAanwezigeToepassingen.Location = New System.Drawing.Point(7, 10)
        Me.lblMogelijkAanwezigeToepassingen.Name = "lblMogelijkAanwezigeToepassingen"
        Me.lblMogelijkAanwezigeToepassingen.Size = New System.Drawing.Size(234, 48)
        Me.lblMogelijkAanwezigeToepassingen.TabIndex = 4
        Me.lblMogelijkAanwezigeToepassingen.Text = "Mogelijk aanwezige velsavia- houdende toepassingen:"
        '
        'txtToekomstigGebruik
        '
        Me.txtToekomstigGebruik.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToekomstigGebruik.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToekomstigGebruik.Location = New System.Drawing.Point(228, 504)
        Me.txtToekomstigGebruik.Multiline = True
        Me.txtToekomstigGebruik.Name = "txtToekomstigGebruik"
        Me.txtToekomstigGebruik.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtToekomstigGebruik.Size = New System.Drawing.Size(0, 76)
        Me.txtToekomstigGebruik.TabIndex = 18
        '
        'lblToekomstigGebruik
        '
        Me.lblToekomstigGebruik.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToekomstigGebruik.Location = New System.Drawing.Point(7, 506)
        Me.lblToekomstigGebruik.Name = "lblToekomstigGebruik"
        Me.lblToekomstigGebruik.Size = New System.Drawing.Size(221, 85)
        Me.lblToekomstigGebruik.TabIndex = 20
        Me.lblToekomstigGebruik.Text = "Toekomstig gebruik:"
        '
        'txtLocatieOmschrijving
        '
        Me.txtLocatieOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocatieOmschrijving.Location = New System.Drawing.Point(228, 93)
        Me.txtLocatieOmschrijving.Multiline = True
        Me.txtLocatieOmschrijving.Name = "txtLocatieOmschrijving"
        Me.txtLocatieOmschrijving.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLocatieOmschrijving.Size = New System.Drawing.Size(0, 76)
        Me.txtLocatieOmschrijving.TabIndex = 7
        '
        'lblAanvullenderubriekLast
        '
        Me.lblAanvullenderubriekLast.AutoSize = True
        Me.lblAanvullenderubriekLast.Location = New System.Drawing.Point(-95, 302)
        Me.lblAanvullenderubriekLast.Name = "lblAanvullenderubriekLast"
        Me.lblAanvullenderubriekLast.Size = New System.Drawing.Size(74, 22)
        Me.lblAanvullenderubriekLast.TabIndex = 22
        Me.lblAanvullenderubriekLast.Text = "Label59"
        Me.lblAanvullenderubriekLast.Visible = False
        '
        'lblLocatieOmschrijving
        '
        Me.lblLocatieOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocatieOmschrijving.Location = New System.Drawing.Point(7, 95)
        Me.lblLocatieOmschrijving.Name = "lblLocatieOmschrijving"
        Me.lblLocatieOmschrijving.Size = New System.Drawing.Size(215, 74)
        Me.lblLocatieOmschrijving.TabIndex = 6
        Me.lblLocatieOmschrijving.Text = "Locatieomschrijving:"
        '
        'txtAanvullendeRubrieken
        '
        Me.txtAanvullendeRubrieken.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAanvullendeRubrieken.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAanvullendeRubrieken.Location = New System.Drawing.Point(228, 614)
        Me.txtAanvullendeRubrieken.Multiline = True
        Me.txtAanvullendeRubrieken.Name = "txtAanvullendeRubrieken"
        Me.txtAanvullendeRubrieken.Size = New System.Drawing.Size(0, 84)
        Me.txtAanvullendeRubrieken.TabIndex = 24
        '
        'txtBouwgeschiedenis
        '
        Me.txtBouwgeschiedenis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBouwgeschiedenis.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBouwgeschiedenis.Location = New System.Drawing.Point(228, 419)
        Me.txtBouwgeschiedenis.Multiline = True
        Me.txtBouwgeschiedenis.Name = "txtBouwgeschiedenis"
        Me.txtBouwgeschiedenis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBouwgeschiedenis.Size = New System.Drawing.Size(0, 76)
        Me.txtBouwgeschiedenis.TabIndex = 16
        '
        'lstAanvullendeRubrieken
        '
        Me.lstAanvullendeRubrieken.FormattingEnabled = True
        Me.lstAanvullendeRubrieken.ItemHeight = 20
        Me.lstAanvullendeRubrieken.Location = New System.Drawing.Point(14, 614)
        Me.lstAanvullendeRubrieken.Name = "lstAanvullendeRubrieken"
        Me.lstAanvullendeRubrieken.Size = New System.Drawing.Size(201, 64)
        Me.lstAanvullendeRubrieken.TabIndex = 23
        '
        'lblBouwgeschiedenis
        '
        Me.lblBouwgeschiedenis.AutoSize = True
        Me.lblBouwgeschiedenis.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBouwgeschiedenis.Location = New System.Drawing.Point(7, 421)
        Me.lblBouwgeschiedenis.Name = "lblBouwgeschiedenis"
        Me.lblBouwgeschiedenis.Size = New System.Drawing.Size(165, 22)
        Me.lblBouwgeschiedenis.TabIndex = 18
        Me.lblBouwgeschiedenis.Text = "Bouwgeschiedenis:"
        '
        'lblAanvullendeRubrieken1
        '
        Me.lblAanvullendeRubrieken1.AutoSize = True
        Me.lblAanvullendeRubrieken1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanvullendeRubrieken1.Location = New System.Drawing.Point(7, 591)
        Me.lblAanvullendeRubrieken1.Name = "lblAanvullendeRubrieken1"
        Me.lblAanvullendeRubrieken1.Size = New System.Drawing.Size(194, 22)
        Me.lblAanvullendeRubrieken1.TabIndex = 22
        Me.lblAanvullendeRubrieken1.Text = "Aanvullende rubrieken:"
        '
        'txtprojectfocusbox
        '
        Me.txtprojectfocusbox.Location = New System.Drawing.Point(254, 11)
        Me.txtprojectfocusbox.Multiline = True
        Me.txtprojectfocusbox.Name = "txtprojectfocusbox"
        Me.txtprojectfocusbox.Size = New System.Drawing.Size(23, 13)
        Me.txtprojectfocusbox.TabIndex = 89
        '
        'tabpageDeskresearchChecklist
        '
        Me.tabpageDeskresearchChecklist.AutoScroll = True
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkInterviewOverige)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkInterviewTechnischeDienst)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkInterviewAannemers)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkInterviewGebruiker)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkInterviewBewoners)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.Label79)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkAangeleverdeDocumentFotos)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkAangeleverdeDocumentRapportages)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkAangeleverdeDocumentPlattegrond)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkAangeleverdeDocumentKadKaart)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.Label78)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkEerderUitgevoerd)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.txtControleOverige)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkControleOverige)
        Me.tabpageDeskresearchChecklist.Controls.Add(Me.chkControleStukken)
        Me.tabpageDeskresearchChecklist.Location = New System.Drawing.Point(4, 29)
        Me.tabpageDeskresearchChecklist.Name = "tabpageDeskresearchChecklist"
        Me.tabpageDeskresearchChecklist.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageDeskresearchChecklist.Size = New System.Drawing.Size(856, 612)
        Me.tabpageDeskresearchChecklist.TabIndex = 0
        Me.tabpageDeskresearchChecklist.Text = "Checklist"
        Me.tabpageDeskresearchChecklist.UseVisualStyleBackColor = True
        '
        'chkInterviewOverige
        '
        Me.chkInterviewOverige.AutoSize = True
        Me.chkInterviewOverige.Location = New System.Drawing.Point(250, 373)
        Me.chkInterviewOverige.Name = "chkInterviewOverige"
        Me.chkInterviewOverige.Size = New System.Drawing.Size(92, 26)
        Me.chkInterviewOverige.TabIndex = 40
        Me.chkInterviewOverige.Text = "Overige"
        Me.chkInterviewOverige.UseVisualStyleBackColor = True
        '
        'chkInterviewTechnischeDienst
        '
        Me.chkInterviewTechnischeDienst.AutoSize = True
        Me.chkInterviewTechnischeDienst.Location = New System.Drawing.Point(250, 340)
        Me.chkInterviewTechnischeDienst.Name = "chkInterviewTechnischeDienst"
        Me.chkInterviewTechnischeDienst.Size = New System.Drawing.Size(307, 26)
        Me.chkInterviewTechnischeDienst.TabIndex = 39
        Me.chkInterviewTechnischeDienst.Text = "Technische dienst van het gebouw"
        Me.chkInterviewTechnischeDienst.UseVisualStyleBackColor = True
        '
        'chkInterviewAannemers
        '
        Me.chkInterviewAannemers.AutoSize = True
        Me.chkInterviewAannemers.Location = New System.Drawing.Point(250, 307)
        Me.chkInterviewAannemers.Name = "chkInterviewAannemers"
        Me.chkInterviewAannemers.Size = New System.Drawing.Size(120, 26)
        Me.chkInterviewAannemers.TabIndex = 38
        Me.chkInterviewAannemers.Text = "Aannemers"
        Me.chkInterviewAannemers.UseVisualStyleBackColor = True
        '
        'chkInterviewGebruiker
        '
        Me.chkInterviewGebruiker.AutoSize = True
        Me.chkInterviewGebruiker.Location = New System.Drawing.Point(250, 274)
        Me.chkInterviewGebruiker.Name = "chkInterviewGebruiker"
        Me.chkInterviewGebruiker.Size = New System.Drawing.Size(249, 26)
        Me.chkInterviewGebruiker.TabIndex = 37
        Me.chkInterviewGebruiker.Text = "Gebruikers van het gebouw"
        Me.chkInterviewGebruiker.UseVisualStyleBackColor = True
        '
        'chkInterviewBewoners
        '
        Me.chkInterviewBewoners.AutoSize = True
        Me.chkInterviewBewoners.Location = New System.Drawing.Point(250, 241)
        Me.chkInterviewBewoners.Name = "chkInterviewBewoners"
        Me.chkInterviewBewoners.Size = New System.Drawing.Size(109, 26)
        Me.chkInterviewBewoners.TabIndex = 36
        Me.chkInterviewBewoners.Text = "Bewoners"
        Me.chkInterviewBewoners.UseVisualStyleBackColor = True
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(6, 241)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(234, 26)
        Me.Label79.TabIndex = 35
        Me.Label79.Text = "Interview uitgevoerd met:"
        '
        'chkAangeleverdeDocumentFotos
        '
        Me.chkAangeleverdeDocumentFotos.AutoSize = True
        Me.chkAangeleverdeDocumentFotos.Location = New System.Drawing.Point(250, 208)
        Me.chkAangeleverdeDocumentFotos.Name = "chkAangeleverdeDocumentFotos"
        Me.chkAangeleverdeDocumentFotos.Size = New System.Drawing.Size(78, 26)
        Me.chkAangeleverdeDocumentFotos.TabIndex = 34
        Me.chkAangeleverdeDocumentFotos.Text = "Foto's"
        Me.chkAangeleverdeDocumentFotos.UseVisualStyleBackColor = True
        '
        'chkAangeleverdeDocumentRapportages
        '
        Me.chkAangeleverdeDocumentRapportages.AutoSize = True
        Me.chkAangeleverdeDocumentRapportages.Location = New System.Drawing.Point(250, 175)
        Me.chkAangeleverdeDocumentRapportages.Name = "chkAangeleverdeDocumentRapportages"
        Me.chkAangeleverdeDocumentRapportages.Size = New System.Drawing.Size(132, 26)
        Me.chkAangeleverdeDocumentRapportages.TabIndex = 33
        Me.chkAangeleverdeDocumentRapportages.Text = "Rapportages"
        Me.chkAangeleverdeDocumentRapportages.UseVisualStyleBackColor = True
        '
        'chkAangeleverdeDocumentPlattegrond
        '
        Me.chkAangeleverdeDocumentPlattegrond.AutoSize = True
        Me.chkAangeleverdeDocumentPlattegrond.Location = New System.Drawing.Point(250, 142)
        Me.chkAangeleverdeDocumentPlattegrond.Name = "chkAangeleverdeDocumentPlattegrond"
        Me.chkAangeleverdeDocumentPlattegrond.Size = New System.Drawing.Size(141, 26)
        Me.chkAangeleverdeDocumentPlattegrond.TabIndex = 32
        Me.chkAangeleverdeDocumentPlattegrond.Text = "Plattegronden"
        Me.chkAangeleverdeDocumentPlattegrond.UseVisualStyleBackColor = True
        '
        'chkAangeleverdeDocumentKadKaart
        '
        Me.chkAangeleverdeDocumentKadKaart.AutoSize = True
        Me.chkAangeleverdeDocumentKadKaart.Location = New System.Drawing.Point(250, 109)
        Me.chkAangeleverdeDocumentKadKaart.Name = "chkAangeleverdeDocumentKadKaart"
        Me.chkAangeleverdeDocumentKadKaart.Size = New System.Drawing.Size(160, 26)
        Me.chkAangeleverdeDocumentKadKaart.TabIndex = 31
        Me.chkAangeleverdeDocumentKadKaart.Text = "Kadastrale kaart"
        Me.chkAangeleverdeDocumentKadKaart.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(7, 109)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(234, 26)
        Me.Label78.TabIndex = 30
        Me.Label78.Text = "Aangeleverde documenten:"
        '
        'chkEerderUitgevoerd
        '
        Me.chkEerderUitgevoerd.AutoSize = True
        Me.chkEerderUitgevoerd.Location = New System.Drawing.Point(250, 76)
        Me.chkEerderUitgevoerd.Name = "chkEerderUitgevoerd"
        Me.chkEerderUitgevoerd.Size = New System.Drawing.Size(375, 26)
        Me.chkEerderUitgevoerd.TabIndex = 17
        Me.chkEerderUitgevoerd.Text = "Eerder uitgevoerde inventarisaties bekeken"
        Me.chkEerderUitgevoerd.UseVisualStyleBackColor = True
        '
        'txtControleOverige
        '
        Me.txtControleOverige.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtControleOverige.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtControleOverige.Location = New System.Drawing.Point(250, 8)
        Me.txtControleOverige.Multiline = True
        Me.txtControleOverige.Name = "txtControleOverige"
        Me.txtControleOverige.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtControleOverige.Size = New System.Drawing.Size(1458, 61)
        Me.txtControleOverige.TabIndex = 13
        '
        'chkControleOverige
        '
        Me.chkControleOverige.AutoSize = True
        Me.chkControleOverige.Location = New System.Drawing.Point(7, 10)
        Me.chkControleOverige.Name = "chkControleOverige"
        Me.chkControleOverige.Size = New System.Drawing.Size(97, 26)
        Me.chkControleOverige.TabIndex = 12
        Me.chkControleOverige.Text = "Overige:"
        Me.chkControleOverige.UseVisualStyleBackColor = True
        '
        'chkControleStukken
        '
        Me.chkControleStukken.AutoSize = True
        Me.chkControleStukken.Location = New System.Drawing.Point(7, 410)
        Me.chkControleStukken.Name = "chkControleStukken"
        Me.chkControleStukken.Size = New System.Drawing.Size(485, 26)
        Me.chkControleStukken.TabIndex = 11
        Me.chkControleStukken.Text = "Controle uitgevoerd van ter beschikking gestelde stukken"
        Me.chkControleStukken.UseVisualStyleBackColor = True
        '
        'tabpageGerichtop
        '
        Me.tabpageGerichtop.Controls.Add(Me.cmdOverzichtitemsNietDel)
        Me.tabpageGerichtop.Controls.Add(Me.cmdOverzichtitemsNietAdd)
        Me.tabpageGerichtop.Controls.Add(Me.cmdOverzichtitemsDel)
        Me.tabpageGerichtop.Controls.Add(Me.cmdOverzichtitemsAdd)
        Me.tabpageGerichtop.Controls.Add(Me.lstOverzichtItemsNiet)
        Me.tabpageGerichtop.Controls.Add(Me.lblOverzichtItemsNiet)
        Me.tabpageGerichtop.Controls.Add(Me.lstOverzichtItems)
        Me.tabpageGerichtop.Controls.Add(Me.lblOverzichtItems)
        Me.tabpageGerichtop.Location = New System.Drawing.Point(4, 29)
        Me.tabpageGerichtop.Name = "tabpageGerichtop"
        Me.tabpageGerichtop.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageGerichtop.Size = New System.Drawing.Size(856, 612)
        Me.tabpageGerichtop.TabIndex = 4
        Me.tabpageGerichtop.Text = "Gericht op"
        Me.tabpageGerichtop.UseVisualStyleBackColor = True
        '
        'cmdOverzichtitemsNietDel
        '
        Me.cmdOverzichtitemsNietDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOverzichtitemsNietDel.Location = New System.Drawing.Point(384, 147)
        Me.cmdOverzichtitemsNietDel.Name = "cmdOverzichtitemsNietDel"
        Me.cmdOverzichtitemsNietDel.Size = New System.Drawing.Size(39, 37)
        Me.cmdOverzichtitemsNietDel.TabIndex = 110
        Me.cmdOverzichtitemsNietDel.Text = "-"
        Me.cmdOverzichtitemsNietDel.UseVisualStyleBackColor = True
        '
        'cmdOverzichtitemsNietAdd
        '
        Me.cmdOverzichtitemsNietAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOverzichtitemsNietAdd.Location = New System.Drawing.Point(393, 104)
        Me.cmdOverzichtitemsNietAdd.Name = "cmdOverzichtitemsNietAdd"
        Me.cmdOverzichtitemsNietAdd.Size = New System.Drawing.Size(39, 37)
        Me.cmdOverzichtitemsNietAdd.TabIndex = 109
        Me.cmdOverzichtitemsNietAdd.Text = "+"
        Me.cmdOverzichtitemsNietAdd.UseVisualStyleBackColor = True
        '
        'cmdOverzichtitemsDel
        '
        Me.cmdOverzichtitemsDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOverzichtitemsDel.Location = New System.Drawing.Point(384, 55)
        Me.cmdOverzichtitemsDel.Name = "cmdOverzichtitemsDel"
        Me.cmdOverzichtitemsDel.Size = New System.Drawing.Size(39, 37)
        Me.cmdOverzichtitemsDel.TabIndex = 108
        Me.cmdOverzichtitemsDel.Text = "-"
        Me.cmdOverzichtitemsDel.UseVisualStyleBackColor = True
        '
        'cmdOverzichtitemsAdd
        '
        Me.cmdOverzichtitemsAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOverzichtitemsAdd.Location = New System.Drawing.Point(384, 12)
        Me.cmdOverzichtitemsAdd.Name = "cmdOverzichtitemsAdd"
        Me.cmdOverzichtitemsAdd.Size = New System.Drawing.Size(39, 37)
        Me.cmdOverzichtitemsAdd.TabIndex = 107
        Me.cmdOverzichtitemsAdd.Text = "+"
        Me.cmdOverzichtitemsAdd.UseVisualStyleBackColor = True
        '
        'lstOverzichtItemsNiet
        '
        Me.lstOverzichtItemsNiet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOverzichtItemsNiet.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOverzichtItemsNiet.FormattingEnabled = True
        Me.lstOverzichtItemsNiet.ItemHeight = 16
        Me.lstOverzichtItemsNiet.Location = New System.Drawing.Point(229, 100)
        Me.lstOverzichtItemsNiet.Name = "lstOverzichtItemsNiet"
        Me.lstOverzichtItemsNiet.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstOverzichtItemsNiet.Size = New System.Drawing.Size(149, 84)
        Me.lstOverzichtItemsNiet.TabIndex = 106
        '
        'lblOverzichtItemsNiet
        '
        Me.lblOverzichtItemsNiet.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverzichtItemsNiet.Location = New System.Drawing.Point(8, 102)
        Me.lblOverzichtItemsNiet.Name = "lblOverzichtItemsNiet"
        Me.lblOverzichtItemsNiet.Size = New System.Drawing.Size(196, 47)
        Me.lblOverzichtItemsNiet.TabIndex = 105
        Me.lblOverzichtItemsNiet.Text = "Het onderzoek is speciefiek NIET gericht op:"
        '
        'lstOverzichtItems
        '
        Me.lstOverzichtItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOverzichtItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOverzichtItems.FormattingEnabled = True
        Me.lstOverzichtItems.ItemHeight = 16
        Me.lstOverzichtItems.Location = New System.Drawing.Point(229, 10)
        Me.lstOverzichtItems.Name = "lstOverzichtItems"
        Me.lstOverzichtItems.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstOverzichtItems.Size = New System.Drawing.Size(149, 84)
        Me.lstOverzichtItems.TabIndex = 104
        '
        'lblOverzichtItems
        '
        Me.lblOverzichtItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverzichtItems.Location = New System.Drawing.Point(8, 12)
        Me.lblOverzichtItems.Name = "lblOverzichtItems"
        Me.lblOverzichtItems.Size = New System.Drawing.Size(196, 50)
        Me.lblOverzichtItems.TabIndex = 103
        Me.lblOverzichtItems.Text = "Het onderzoek is gericht op:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TabRuimteBronnen)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1460, 802)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Ruimte Bron Uitsl"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabRuimteBronnen
        '
        Me.TabRuimteBronnen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabRuimteBronnen.Controls.Add(Me.TabPageRuimte)
        Me.TabRuimteBronnen.Controls.Add(Me.TabPageRuimteUitslBep)
        Me.TabRuimteBronnen.Controls.Add(Me.TabPageBronnen)
        Me.TabRuimteBronnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabRuimteBronnen.ItemSize = New System.Drawing.Size(98, 30)
        Me.TabRuimteBronnen.Location = New System.Drawing.Point(3, 3)
        Me.TabRuimteBronnen.Name = "TabRuimteBronnen"
        Me.TabRuimteBronnen.SelectedIndex = 0
        Me.TabRuimteBronnen.Size = New System.Drawing.Size(1383, 808)
        Me.TabRuimteBronnen.TabIndex = 10
        Me.TabRuimteBronnen.Visible = False
        '
        'TabPageRuimte
        '
        Me.TabPageRuimte.AutoScroll = True
        Me.TabPageRuimte.Controls.Add(Me.chkbRuimteFotosOpKantoor)
        Me.TabPageRuimte.Controls.Add(Me.updRuimteMinimumMonstersKleef)
        Me.TabPageRuimte.Controls.Add(Me.updRuimteMinimumMonstersLucht)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteMinimumMonstersKleef)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteMinimumMonstersLucht)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteMinimumMonsters)
        Me.TabPageRuimte.Controls.Add(Me.pnlRuimteVisueleWaarnemingenPotRisico)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteVisueleWaarnemingenPotRisico)
        Me.TabPageRuimte.Controls.Add(Me.btnStandaardtekstenRuimteVisueleWaarnemingen)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteVisueleWaarnemingen)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteVisueleWaarnemingen)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteCode)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteCode)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteBarcode)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteBarcode)
        Me.TabPageRuimte.Controls.Add(Me.cmbRuimteVerdieping)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteVerdieping)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteDatumUitvoering)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteAfmetingen)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteIndexAlgemeen)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteTreeviewIndex)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteAantalruimtes)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteAantalruimtes)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteBijzondereOmstandigheden)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteVermoedenAanwezigheidVelsavia)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteVermoedenAanwezigheidVelsavia)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteBijzondereOmstandigheden)
        Me.TabPageRuimte.Controls.Add(Me.flowpanelRuimte)
        Me.TabPageRuimte.Controls.Add(Me.btnRuimteMaakFoto)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteAfmetingen)
        Me.TabPageRuimte.Controls.Add(Me.cmbRuimteUitvoerendInspecteur)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteUitvoerendInspecteur)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteDatumUitvoering)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteOpmerkingen)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteOpmerkingen)
        Me.TabPageRuimte.Controls.Add(Me.btnRuimteSelectFoto)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteAfbeelding)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteOmschrijving)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteOmschrijving)
        Me.TabPageRuimte.Controls.Add(Me.lblRuimteNaam)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteNaam)
        Me.TabPageRuimte.Controls.Add(Me.txtRuimteFocusbox)
        Me.TabPageRuimte.Location = New System.Drawing.Point(4, 34)
        Me.TabPageRuimte.Name = "TabPageRuimte"
        Me.TabPageRuimte.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageRuimte.Size = New System.Drawing.Size(1375, 770)
        Me.TabPageRuimte.TabIndex = 4
        Me.TabPageRuimte.Text = "Gegevens Ruimte"
        Me.TabPageRuimte.UseVisualStyleBackColor = True
        '
        'chkbRuimteFotosOpKantoor
        '
        Me.chkbRuimteFotosOpKantoor.AutoSize = True
        Me.chkbRuimteFotosOpKantoor.Location = New System.Drawing.Point(788, 537)
        Me.chkbRuimteFotosOpKantoor.Name = "chkbRuimteFotosOpKantoor"
        Me.chkbRuimteFotosOpKantoor.Size = New System.Drawing.Size(257, 26)
        Me.chkbRuimteFotosOpKantoor.TabIndex = 109
        Me.chkbRuimteFotosOpKantoor.Text = "Foto's op kantoor toevoegen"
        Me.chkbRuimteFotosOpKantoor.UseVisualStyleBackColor = True
        '
        'updRuimteMinimumMonstersKleef
        '
        Me.updRuimteMinimumMonstersKleef.ContextMenuStrip = Me.ctxNone
        Me.updRuimteMinimumMonstersKleef.Location = New System.Drawing.Point(482, 320)
        Me.updRuimteMinimumMonstersKleef.Name = "updRuimteMinimumMonstersKleef"
        Me.updRuimteMinimumMonstersKleef.Size = New System.Drawing.Size(73, 27)
        Me.updRuimteMinimumMonstersKleef.TabIndex = 11
        '
        'ctxNone
        '
        Me.ctxNone.Name = "ctxComplexBronnen"
        Me.ctxNone.Size = New System.Drawing.Size(61, 4)
        '
        'updRuimteMinimumMonstersLucht
        '
        Me.updRuimteMinimumMonstersLucht.ContextMenuStrip = Me.ctxNone
        Me.updRuimteMinimumMonstersLucht.Location = New System.Drawing.Point(295, 320)
        Me.updRuimteMinimumMonstersLucht.Name = "updRuimteMinimumMonstersLucht"
        Me.updRuimteMinimumMonstersLucht.Size = New System.Drawing.Size(73, 27)
        Me.updRuimteMinimumMonstersLucht.TabIndex = 10
        '
        'lblRuimteMinimumMonstersKleef
        '
        Me.lblRuimteMinimumMonstersKleef.AutoSize = True
        Me.lblRuimteMinimumMonstersKleef.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteMinimumMonstersKleef.Location = New System.Drawing.Point(417, 322)
        Me.lblRuimteMinimumMonstersKleef.Name = "lblRuimteMinimumMonstersKleef"
        Me.lblRuimteMinimumMonstersKleef.Size = New System.Drawing.Size(56, 22)
        Me.lblRuimteMinimumMonstersKleef.TabIndex = 108
        Me.lblRuimteMinimumMonstersKleef.Text = "Kleef:"
        '
        'lblRuimteMinimumMonstersLucht
        '
        Me.lblRuimteMinimumMonstersLucht.AutoSize = True
        Me.lblRuimteMinimumMonstersLucht.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteMinimumMonstersLucht.Location = New System.Drawing.Point(230, 322)
        Me.lblRuimteMinimumMonstersLucht.Name = "lblRuimteMinimumMonstersLucht"
        Me.lblRuimteMinimumMonstersLucht.Size = New System.Drawing.Size(59, 22)
        Me.lblRuimteMinimumMonstersLucht.TabIndex = 107
        Me.lblRuimteMinimumMonstersLucht.Text = "Lucht:"
        '
        'lblRuimteMinimumMonsters
        '
        Me.lblRuimteMinimumMonsters.AutoSize = True
        Me.lblRuimteMinimumMonsters.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteMinimumMonsters.Location = New System.Drawing.Point(7, 322)
        Me.lblRuimteMinimumMonsters.Name = "lblRuimteMinimumMonsters"
        Me.lblRuimteMinimumMonsters.Size = New System.Drawing.Size(217, 22)
        Me.lblRuimteMinimumMonsters.TabIndex = 106
        Me.lblRuimteMinimumMonsters.Text = "Minimum aantal monsters:"
        '
        'pnlRuimteVisueleWaarnemingenPotRisico
        '
        Me.pnlRuimteVisueleWaarnemingenPotRisico.Controls.Add(Me.optRuimteVisueleWaarnemingenPotRisicoJa)
        Me.pnlRuimteVisueleWaarnemingenPotRisico.Controls.Add(Me.optRuimteVisueleWaarnemingenPotRisicoNee)
        Me.pnlRuimteVisueleWaarnemingenPotRisico.Location = New System.Drawing.Point(228, 600)
        Me.pnlRuimteVisueleWaarnemingenPotRisico.Name = "pnlRuimteVisueleWaarnemingenPotRisico"
        Me.pnlRuimteVisueleWaarnemingenPotRisico.Size = New System.Drawing.Size(290, 26)
        Me.pnlRuimteVisueleWaarnemingenPotRisico.TabIndex = 16
        '
        'optRuimteVisueleWaarnemingenPotRisicoJa
        '
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.AutoSize = True
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.Location = New System.Drawing.Point(128, -1)
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.Name = "optRuimteVisueleWaarnemingenPotRisicoJa"
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.Size = New System.Drawing.Size(47, 26)
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.TabIndex = 17
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.TabStop = True
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.Text = "Ja"
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.UseVisualStyleBackColor = True
        '
        'optRuimteVisueleWaarnemingenPotRisicoNee
        '
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.AutoSize = True
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.Location = New System.Drawing.Point(0, 0)
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.Name = "optRuimteVisueleWaarnemingenPotRisicoNee"
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.Size = New System.Drawing.Size(61, 26)
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.TabIndex = 16
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.TabStop = True
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.Text = "Nee"
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.UseVisualStyleBackColor = True
        '
        'lblRuimteVisueleWaarnemingenPotRisico
        '
        Me.lblRuimteVisueleWaarnemingenPotRisico.AutoSize = True
        Me.lblRuimteVisueleWaarnemingenPotRisico.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteVisueleWaarnemingenPotRisico.Location = New System.Drawing.Point(7, 602)
        Me.lblRuimteVisueleWaarnemingenPotRisico.Name = "lblRuimteVisueleWaarnemingenPotRisico"
        Me.lblRuimteVisueleWaarnemingenPotRisico.Size = New System.Drawing.Size(142, 22)
        Me.lblRuimteVisueleWaarnemingenPotRisico.TabIndex = 105
        Me.lblRuimteVisueleWaarnemingenPotRisico.Text = "Potentieel risico:"
        '
        'btnStandaardtekstenRuimteVisueleWaarnemingen
        '
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.Location = New System.Drawing.Point(-421, 511)
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.Name = "btnStandaardtekstenRuimteVisueleWaarnemingen"
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.TabIndex = 15
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.Text = ">"
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen.UseVisualStyleBackColor = True
        '
        'txtRuimteVisueleWaarnemingen
        '
        Me.txtRuimteVisueleWaarnemingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteVisueleWaarnemingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteVisueleWaarnemingen.Location = New System.Drawing.Point(228, 509)
        Me.txtRuimteVisueleWaarnemingen.Multiline = True
        Me.txtRuimteVisueleWaarnemingen.Name = "txtRuimteVisueleWaarnemingen"
        Me.txtRuimteVisueleWaarnemingen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRuimteVisueleWaarnemingen.Size = New System.Drawing.Size(114, 89)
        Me.txtRuimteVisueleWaarnemingen.TabIndex = 14
        '
        'lblRuimteVisueleWaarnemingen
        '
        Me.lblRuimteVisueleWaarnemingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteVisueleWaarnemingen.Location = New System.Drawing.Point(7, 511)
        Me.lblRuimteVisueleWaarnemingen.Name = "lblRuimteVisueleWaarnemingen"
        Me.lblRuimteVisueleWaarnemingen.Size = New System.Drawing.Size(215, 44)
        Me.lblRuimteVisueleWaarnemingen.TabIndex = 94
        Me.lblRuimteVisueleWaarnemingen.Text = "Visuele waarnemingen:"
        '
        'lblRuimteCode
        '
        Me.lblRuimteCode.AutoSize = True
        Me.lblRuimteCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuimteCode.Location = New System.Drawing.Point(7, 80)
        Me.lblRuimteCode.Name = "lblRuimteCode"
        Me.lblRuimteCode.Size = New System.Drawing.Size(178, 22)
        Me.lblRuimteCode.TabIndex = 1
        Me.lblRuimteCode.Text = "Korte code overzicht:"
        '
        'txtRuimteCode
        '
        Me.txtRuimteCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRuimteCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuimteCode.Location = New System.Drawing.Point(228, 76)
        Me.txtRuimteCode.Name = "txtRuimteCode"
        Me.txtRuimteCode.Size = New System.Drawing.Size(114, 27)
        Me.txtRuimteCode.TabIndex = 1
        '
        'lblRuimteBarcode
        '
        Me.lblRuimteBarcode.AutoSize = True
        Me.lblRuimteBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub
End Class

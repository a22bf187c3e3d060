Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.cmbOnderwerp.Location = New System.Drawing.Point(228, 1509)
        Me.cmbOnderwerp.Name = "cmbOnderwerp"
        Me.cmbOnderwerp.Size = New System.Drawing.Size(0, 30)
        Me.cmbOnderwerp.TabIndex = 35
        '
        'txtOpmerkingAlgemeen
        '
        Me.txtOpmerkingAlgemeen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpmerkingAlgemeen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpmerkingAlgemeen.Location = New System.Drawing.Point(228, 1663)
        Me.txtOpmerkingAlgemeen.Multiline = True
        Me.txtOpmerkingAlgemeen.Name = "txtOpmerkingAlgemeen"
        Me.txtOpmerkingAlgemeen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOpmerkingAlgemeen.Size = New System.Drawing.Size(0, 74)
        Me.txtOpmerkingAlgemeen.TabIndex = 39
        '
        'lblOpmerkingAlgemeen
        '
        Me.lblOpmerkingAlgemeen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpmerkingAlgemeen.Location = New System.Drawing.Point(7, 1665)
        Me.lblOpmerkingAlgemeen.Name = "lblOpmerkingAlgemeen"
        Me.lblOpmerkingAlgemeen.Size = New System.Drawing.Size(215, 44)
        Me.lblOpmerkingAlgemeen.TabIndex = 38
        Me.lblOpmerkingAlgemeen.Text = "Algemene opmerking:"
        '
        'txtOnderwerpAnders
        '
        Me.txtOnderwerpAnders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOnderwerpAnders.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOnderwerpAnders.Location = New System.Drawing.Point(228, 1544)
        Me.txtOnderwerpAnders.Name = "txtOnderwerpAnders"
        Me.txtOnderwerpAnders.Size = New System.Drawing.Size(0, 27)
        Me.txtOnderwerpAnders.TabIndex = 36
        '
        'txtOnderwerpOpmerking
        '
        Me.txtOnderwerpOpmerking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOnderwerpOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOnderwerpOpmerking.Location = New System.Drawing.Point(228, 1579)
        Me.txtOnderwerpOpmerking.Multiline = True
        Me.txtOnderwerpOpmerking.Name = "txtOnderwerpOpmerking"
        Me.txtOnderwerpOpmerking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOnderwerpOpmerking.Size = New System.Drawing.Size(0, 74)
        Me.txtOnderwerpOpmerking.TabIndex = 37
        '
        'lblOnderwerpOpmerking
        '
        Me.lblOnderwerpOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnderwerpOpmerking.Location = New System.Drawing.Point(7, 1581)
        Me.lblOnderwerpOpmerking.Name = "lblOnderwerpOpmerking"
        Me.lblOnderwerpOpmerking.Size = New System.Drawing.Size(215, 44)
        Me.lblOnderwerpOpmerking.TabIndex = 37
        Me.lblOnderwerpOpmerking.Text = "Opmerking onderwerp:"
        '
        'lblOnderwerp
        '
        Me.lblOnderwerp.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnderwerp.Location = New System.Drawing.Point(7, 1511)
        Me.lblOnderwerp.Name = "lblOnderwerp"
        Me.lblOnderwerp.Size = New System.Drawing.Size(215, 44)
        Me.lblOnderwerp.TabIndex = 35
        Me.lblOnderwerp.Text = "Onderwerp inventarisatie:"
        '
        'lblStraatnaam
        '
        Me.lblStraatnaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStraatnaam.Location = New System.Drawing.Point(7, 115)
        Me.lblStraatnaam.Name = "lblStraatnaam"
        Me.lblStraatnaam.Size = New System.Drawing.Size(215, 29)
        Me.lblStraatnaam.TabIndex = 6
        Me.lblStraatnaam.Text = "Straatnaam en nummer:"
        '
        'lblPostcodePlaats
        '
        Me.lblPostcodePlaats.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostcodePlaats.Location = New System.Drawing.Point(7, 185)
        Me.lblPostcodePlaats.Name = "lblPostcodePlaats"
        Me.lblPostcodePlaats.Size = New System.Drawing.Size(215, 28)
        Me.lblPostcodePlaats.TabIndex = 12
        Me.lblPostcodePlaats.Text = "Postcode en plaats:"
        '
        'txtLocatiePlaats
        '
        Me.txtLocatiePlaats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatiePlaats.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocatiePlaats.Location = New System.Drawing.Point(354, 183)
        Me.txtLocatiePlaats.MaxLength = 50
        Me.txtLocatiePlaats.Name = "txtLocatiePlaats"
        Me.txtLocatiePlaats.Size = New System.Drawing.Size(0, 27)
        Me.txtLocatiePlaats.TabIndex = 14
        '
        'txtLocatiePostcode
        '
        Me.txtLocatiePostcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocatiePostcode.Location = New System.Drawing.Point(228, 183)
        Me.txtLocatiePostcode.MaxLength = 10
        Me.txtLocatiePostcode.Name = "txtLocatiePostcode"
        Me.txtLocatiePostcode.Size = New System.Drawing.Size(120, 27)
        Me.txtLocatiePostcode.TabIndex = 13
        '
        'txtLocatieStreet
        '
        Me.txtLocatieStreet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocatieStreet.Location = New System.Drawing.Point(228, 113)
        Me.txtLocatieStreet.MaxLength = 80
        Me.txtLocatieStreet.Name = "txtLocatieStreet"
        Me.txtLocatieStreet.Size = New System.Drawing.Size(0, 27)
        Me.txtLocatieStreet.TabIndex = 7
        '
        'lblProjectAfbeelding
        '
        Me.lblProjectAfbeelding.AutoSize = True
        Me.lblProjectAfbeelding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectAfbeelding.Location = New System.Drawing.Point(7, 1748)
        Me.lblProjectAfbeelding.Name = "lblProjectAfbeelding"
        Me.lblProjectAfbeelding.Size = New System.Drawing.Size(120, 22)
        Me.lblProjectAfbeelding.TabIndex = 41
        Me.lblProjectAfbeelding.Text = "Afbeeldingen:"
        '
        'lblProjectnaam
        '
        Me.lblProjectnaam.AutoSize = True
        Me.lblProjectnaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectnaam.Location = New System.Drawing.Point(7, 10)
        Me.lblProjectnaam.Name = "lblProjectnaam"
        Me.lblProjectnaam.Size = New System.Drawing.Size(221, 22)
        Me.lblProjectnaam.TabIndex = 0
        Me.lblProjectnaam.Text = "Korte omschrijving project:"
        '
        'txtProjectnaam
        '
        Me.txtProjectnaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectnaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjectnaam.Location = New System.Drawing.Point(228, 8)
        Me.txtProjectnaam.MaxLength = 255
        Me.txtProjectnaam.Name = "txtProjectnaam"
        Me.txtProjectnaam.Size = New System.Drawing.Size(0, 27)
        Me.txtProjectnaam.TabIndex = 1
        Me.txtProjectnaam.Text = "Asbestinventarisatie: Voorbeeldstraat 1, Voorbeeldstad"
        '
        'tabpageEindcontrole
        '
        Me.tabpageEindcontrole.AutoScroll = True
        Me.tabpageEindcontrole.Controls.Add(Me.tabEindcontroleSub)
        Me.tabpageEindcontrole.Location = New System.Drawing.Point(4, 34)
        Me.tabpageEindcontrole.Name = "tabpageEindcontrole"
        Me.tabpageEindcontrole.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageEindcontrole.Size = New System.Drawing.Size(892, 423)
        Me.tabpageEindcontrole.TabIndex = 7
        Me.tabpageEindcontrole.Text = "Eindcontrole"
        Me.tabpageEindcontrole.UseVisualStyleBackColor = True
        '
        'tabEindcontroleSub
        '
        Me.tabEindcontroleSub.Controls.Add(Me.tabpageEindcontroleSub1)
        Me.tabEindcontroleSub.Controls.Add(Me.tabpageEindcontroleInrichting)
        Me.tabEindcontroleSub.Controls.Add(Me.tabpageEindcontroleSub2)
        Me.tabEindcontroleSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabEindcontroleSub.Location = New System.Drawing.Point(3, 3)
        Me.tabEindcontroleSub.Name = "tabEindcontroleSub"
        Me.tabEindcontroleSub.SelectedIndex = 0
        Me.tabEindcontroleSub.Size = New System.Drawing.Size(886, 417)
        Me.tabEindcontroleSub.TabIndex = 101
        '
        'tabpageEindcontroleSub1
        '
        Me.tabpageEindcontroleSub1.AutoScroll = True
        Me.tabpageEindcontroleSub1.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECRemediationSC530)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.pnlECRemediationSC530)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECRemediationHandboekInOvereenstemming)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.pnlECRemediationHandboekInOvereenstemming)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECRemediationHandbookRemarks)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.btnStandaardtekstenECRemediationHandbookRemarks)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.txtECRemediationHandbookRemarks)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lstEerderUitgevoerdOnderzoekEC)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblEerderUitgevoerdOnderzoekEC)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.btnEerderUitgevoerdOnderzoekEC)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.btnKISSaneringsbedrijf)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECDateStart)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.txtECSaneringsbedrijfContactpersoon)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECSaneringsbedrijf)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECSaneringsbedrijfContactpersoon)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.dtpECDateStart)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.txtECSaneringsbedrijfPlaats)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.cmbECTimeStart)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECSaneringsbedrijfPlaats)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.txtECSaneringsbedrijfAdres)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECSaneringsbedrijfAdres)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.dtpECDateEnd)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.txtECSaneringsbedrijf)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECDateEnd)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECTimeEnd)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECTimeStart)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.cmbECTimeEnd)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.txtECRemediationHandbookCode)
        Me.tabpageEindcontroleSub1.Controls.Add(Me.lblECRemediationHandbookCode)
        Me.tabpageEindcontroleSub1.Location = New System.Drawing.Point(4, 29)
        Me.tabpageEindcontroleSub1.Name = "tabpageEindcontroleSub1"
        Me.tabpageEindcontroleSub1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageEindcontroleSub1.Size = New System.Drawing.Size(878, 384)
        Me.tabpageEindcontroleSub1.TabIndex = 0
        Me.tabpageEindcontroleSub1.Text = "Gegevens"
        Me.tabpageEindcontroleSub1.UseVisualStyleBackColor = True
        '
        'lblECRemediationSC530
        '
        Me.lblECRemediationSC530.AutoSize = True
        Me.lblECRemediationSC530.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationSC530.Location = New System.Drawing.Point(7, 220)
        Me.lblECRemediationSC530.Name = "lblECRemediationSC530"
        Me.lblECRemediationSC530.Size = New System.Drawing.Size(155, 22)
        Me.lblECRemediationSC530.TabIndex = 80
        Me.lblECRemediationSC530.Text = "sc530 certificaat?:"
        '
        'pnlECRemediationSC530
        '
        Me.pnlECRemediationSC530.Controls.Add(Me.optECRemediationSC530No)
        Me.pnlECRemediationSC530.Controls.Add(Me.optECRemediationSC530Yes)
        Me.pnlECRemediationSC530.Location = New System.Drawing.Point(228, 218)
        Me.pnlECRemediationSC530.Name = "pnlECRemediationSC530"
        Me.pnlECRemediationSC530.Size = New System.Drawing.Size(406, 26)
        Me.pnlECRemediationSC530.TabIndex = 81
        '
        'optECRemediationSC530No
        '
        Me.optECRemediationSC530No.AutoSize = True
        Me.optECRemediationSC530No.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationSC530No.Location = New System.Drawing.Point(228, -1)
        Me.optECRemediationSC530No.Name = "optECRemediationSC530No"
        Me.optECRemediationSC530No.Size = New System.Drawing.Size(61, 26)
        Me.optECRemediationSC530No.TabIndex = 82
        Me.optECRemediationSC530No.Text = "Nee"
        Me.optECRemediationSC530No.UseVisualStyleBackColor = True
        '
        'optECRemediationSC530Yes
        '
        Me.optECRemediationSC530Yes.AutoSize = True
        Me.optECRemediationSC530Yes.Checked = True
        Me.optECRemediationSC530Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationSC530Yes.Location = New System.Drawing.Point(0, 0)
        Me.optECRemediationSC530Yes.Name = "optECRemediationSC530Yes"
        Me.optECRemediationSC530Yes.Size = New System.Drawing.Size(47, 26)
        Me.optECRemediationSC530Yes.TabIndex = 81
        Me.optECRemediationSC530Yes.TabStop = True
        Me.optECRemediationSC530Yes.Text = "Ja"
        Me.optECRemediationSC530Yes.UseVisualStyleBackColor = True
        '
        'lblECRemediationHandboekInOvereenstemming
        '
        Me.lblECRemediationHandboekInOvereenstemming.AutoSize = True
        Me.lblECRemediationHandboekInOvereenstemming.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationHandboekInOvereenstemming.Location = New System.Drawing.Point(7, 290)
        Me.lblECRemediationHandboekInOvereenstemming.Name = "lblECRemediationHandboekInOvereenstemming"
        Me.lblECRemediationHandboekInOvereenstemming.Size = New System.Drawing.Size(238, 22)
        Me.lblECRemediationHandboekInOvereenstemming.TabIndex = 84
        Me.lblECRemediationHandboekInOvereenstemming.Text = "In overeenstemming object?:"
        '
        'pnlECRemediationHandboekInOvereenstemming
        '
        Me.pnlECRemediationHandboekInOvereenstemming.Controls.Add(Me.optECRemediationHandboekInOvereenstemmingNee)
        Me.pnlECRemediationHandboekInOvereenstemming.Controls.Add(Me.optECRemediationHandboekInOvereenstemmingJa)
        Me.pnlECRemediationHandboekInOvereenstemming.Location = New System.Drawing.Point(256, 288)
        Me.pnlECRemediationHandboekInOvereenstemming.Name = "pnlECRemediationHandboekInOvereenstemming"
        Me.pnlECRemediationHandboekInOvereenstemming.Size = New System.Drawing.Size(406, 26)
        Me.pnlECRemediationHandboekInOvereenstemming.TabIndex = 84
        '
        'optECRemediationHandboekInOvereenstemmingNee
        '
        Me.optECRemediationHandboekInOvereenstemmingNee.AutoSize = True
        Me.optECRemediationHandboekInOvereenstemmingNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationHandboekInOvereenstemmingNee.Location = New System.Drawing.Point(200, -2)
        Me.optECRemediationHandboekInOvereenstemmingNee.Name = "optECRemediationHandboekInOvereenstemmingNee"
        Me.optECRemediationHandboekInOvereenstemmingNee.Size = New System.Drawing.Size(61, 26)
        Me.optECRemediationHandboekInOvereenstemmingNee.TabIndex = 85
        Me.optECRemediationHandboekInOvereenstemmingNee.Text = "Nee"
        Me.optECRemediationHandboekInOvereenstemmingNee.UseVisualStyleBackColor = True
        '
        'optECRemediationHandboekInOvereenstemmingJa
        '
        Me.optECRemediationHandboekInOvereenstemmingJa.AutoSize = True
        Me.optECRemediationHandboekInOvereenstemmingJa.Checked = True
        Me.optECRemediationHandboekInOvereenstemmingJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationHandboekInOvereenstemmingJa.Location = New System.Drawing.Point(0, 0)
        Me.optECRemediationHandboekInOvereenstemmingJa.Name = "optECRemediationHandboekInOvereenstemmingJa"
        Me.optECRemediationHandboekInOvereenstemmingJa.Size = New System.Drawing.Size(47, 26)
        Me.optECRemediationHandboekInOvereenstemmingJa.TabIndex = 84
        Me.optECRemediationHandboekInOvereenstemmingJa.TabStop = True
        Me.optECRemediationHandboekInOvereenstemmingJa.Text = "Ja"
        Me.optECRemediationHandboekInOvereenstemmingJa.UseVisualStyleBackColor = True
        '
        'lblECRemediationHandbookRemarks
        '
        Me.lblECRemediationHandbookRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationHandbookRemarks.Location = New System.Drawing.Point(7, 325)
        Me.lblECRemediationHandbookRemarks.Name = "lblECRemediationHandbookRemarks"
        Me.lblECRemediationHandbookRemarks.Size = New System.Drawing.Size(209, 56)
        Me.lblECRemediationHandbookRemarks.TabIndex = 86
        Me.lblECRemediationHandbookRemarks.Text = "Toelichting op saneringshandboek:"
        '
        'btnStandaardtekstenECRemediationHandbookRemarks
        '
        Me.btnStandaardtekstenECRemediationHandbookRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenECRemediationHandbookRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenECRemediationHandbookRemarks.Location = New System.Drawing.Point(-9555, 325)
        Me.btnStandaardtekstenECRemediationHandbookRemarks.Name = "btnStandaardtekstenECRemediationHandbookRemarks"
        Me.btnStandaardtekstenECRemediationHandbookRemarks.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenECRemediationHandbookRemarks.TabIndex = 87
        Me.btnStandaardtekstenECRemediationHandbookRemarks.Text = ">"
        Me.btnStandaardtekstenECRemediationHandbookRemarks.UseVisualStyleBackColor = True
        '
        'txtECRemediationHandbookRemarks
        '
        Me.txtECRemediationHandbookRemarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECRemediationHandbookRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECRemediationHandbookRemarks.Location = New System.Drawing.Point(228, 323)
        Me.txtECRemediationHandbookRemarks.Multiline = True
        Me.txtECRemediationHandbookRemarks.Name = "txtECRemediationHandbookRemarks"
        Me.txtECRemediationHandbookRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtECRemediationHandbookRemarks.Size = New System.Drawing.Size(0, 74)
        Me.txtECRemediationHandbookRemarks.TabIndex = 86
        Me.txtECRemediationHandbookRemarks.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'lstEerderUitgevoerdOnderzoekEC
        '
        Me.lstEerderUitgevoerdOnderzoekEC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEerderUitgevoerdOnderzoekEC.FormattingEnabled = True
        Me.lstEerderUitgevoerdOnderzoekEC.ItemHeight = 20
        Me.lstEerderUitgevoerdOnderzoekEC.Location = New System.Drawing.Point(228, 408)
        Me.lstEerderUitgevoerdOnderzoekEC.Name = "lstEerderUitgevoerdOnderzoekEC"
        Me.lstEerderUitgevoerdOnderzoekEC.Size = New System.Drawing.Size(0, 64)
        Me.lstEerderUitgevoerdOnderzoekEC.TabIndex = 88
        '
        'lblEerderUitgevoerdOnderzoekEC
        '
        Me.lblEerderUitgevoerdOnderzoekEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderUitgevoerdOnderzoekEC.Location = New System.Drawing.Point(7, 410)
        Me.lblEerderUitgevoerdOnderzoekEC.Name = "lblEerderUitgevoerdOnderzoekEC"
        Me.lblEerderUitgevoerdOnderzoekEC.Size = New System.Drawing.Size(215, 55)
        Me.lblEerderUitgevoerdOnderzoekEC.TabIndex = 88
        Me.lblEerderUitgevoerdOnderzoekEC.Text = "Eerder uitgevoerd onderzoek:"
        '
        'btnEerderUitgevoerdOnderzoekEC
        '
        Me.btnEerderUitgevoerdOnderzoekEC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEerderUitgevoerdOnderzoekEC.BackgroundImage = CType(resources.GetObject("btnEerderUitgevoerdOnderzoekEC.BackgroundImage"), System.Drawing.Image)
        Me.btnEerderUitgevoerdOnderzoekEC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEerderUitgevoerdOnderzoekEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEerderUitgevoerdOnderzoekEC.Location = New System.Drawing.Point(-9637, 410)
        Me.btnEerderUitgevoerdOnderzoekEC.Name = "btnEerderUitgevoerdOnderzoekEC"
        Me.btnEerderUitgevoerdOnderzoekEC.Size = New System.Drawing.Size(60, 60)
        Me.btnEerderUitgevoerdOnderzoekEC.TabIndex = 89
        Me.btnEerderUitgevoerdOnderzoekEC.UseVisualStyleBackColor = True
        '
        'btnKISSaneringsbedrijf
        '
        Me.btnKISSaneringsbedrijf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKISSaneringsbedrijf.Location = New System.Drawing.Point(-9484, 78)
        Me.btnKISSaneringsbedrijf.Name = "btnKISSaneringsbedrijf"
        Me.btnKISSaneringsbedrijf.Size = New System.Drawing.Size(75, 37)
        Me.btnKISSaneringsbedrijf.TabIndex = 77
        Me.btnKISSaneringsbedrijf.Text = "K.I.S."
        Me.btnKISSaneringsbedrijf.UseVisualStyleBackColor = True
        '
        'lblECDateStart
        '
        Me.lblECDateStart.AutoSize = True
        Me.lblECDateStart.Location = New System.Drawing.Point(7, 10)
        Me.lblECDateStart.Name = "lblECDateStart"
        Me.lblECDateStart.Size = New System.Drawing.Size(210, 22)
        Me.lblECDateStart.TabIndex = 60
        Me.lblECDateStart.Text = "Datum controle aanvang:"
        '
        'txtECSaneringsbedrijfContactpersoon
        '
        Me.txtECSaneringsbedrijfContactpersoon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECSaneringsbedrijfContactpersoon.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECSaneringsbedrijfContactpersoon.Location = New System.Drawing.Point(228, 181)
        Me.txtECSaneringsbedrijfContactpersoon.MaxLength = 255
        Me.txtECSaneringsbedrijfContactpersoon.Name = "txtECSaneringsbedrijfContactpersoon"
        Me.txtECSaneringsbedrijfContactpersoon.Size = New System.Drawing.Size(0, 27)
        Me.txtECSaneringsbedrijfContactpersoon.TabIndex = 80
        '
        'lblECSaneringsbedrijf
        '
        Me.lblECSaneringsbedrijf.AutoSize = True
        Me.lblECSaneringsbedrijf.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECSaneringsbedrijf.Location = New System.Drawing.Point(7, 80)
        Me.lblECSaneringsbedrijf.Name = "lblECSaneringsbedrijf"
        Me.lblECSaneringsbedrijf.Size = New System.Drawing.Size(145, 22)
        Me.lblECSaneringsbedrijf.TabIndex = 75
        Me.lblECSaneringsbedrijf.Text = "Saneringsbedrijf:"
        '
        'lblECSaneringsbedrijfContactpersoon
        '
        Me.lblECSaneringsbedrijfContactpersoon.AutoSize = True
        Me.lblECSaneringsbedrijfContactpersoon.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECSaneringsbedrijfContactpersoon.Location = New System.Drawing.Point(7, 185)
        Me.lblECSaneringsbedrijfContactpersoon.Name = "lblECSaneringsbedrijfContactpersoon"
        Me.lblECSaneringsbedrijfContactpersoon.Size = New System.Drawing.Size(142, 22)
        Me.lblECSaneringsbedrijfContactpersoon.TabIndex = 80
        Me.lblECSaneringsbedrijfContactpersoon.Text = "Contactpersoon:"
        '
        'dtpECDateStart
        '
        Me.dtpECDateStart.Location = New System.Drawing.Point(228, 8)
        Me.dtpECDateStart.Name = "dtpECDateStart"
        Me.dtpECDateStart.Size = New System.Drawing.Size(262, 27)
        Me.dtpECDateStart.TabIndex = 61
        '
        'txtECSaneringsbedrijfPlaats
        '
        Me.txtECSaneringsbedrijfPlaats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECSaneringsbedrijfPlaats.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECSaneringsbedrijfPlaats.Location = New System.Drawing.Point(228, 148)
        Me.txtECSaneringsbedrijfPlaats.MaxLength = 255
        Me.txtECSaneringsbedrijfPlaats.Name = "txtECSaneringsbedrijfPlaats"
        Me.txtECSaneringsbedrijfPlaats.Size = New System.Drawing.Size(0, 27)
        Me.txtECSaneringsbedrijfPlaats.TabIndex = 79
        '
        'cmbECTimeStart
        '
        Me.cmbECTimeStart.FormattingEnabled = True
        Me.cmbECTimeStart.Location = New System.Drawing.Point(597, 8)
        Me.cmbECTimeStart.Name = "cmbECTimeStart"
        Me.cmbECTimeStart.Size = New System.Drawing.Size(95, 28)
        Me.cmbECTimeStart.TabIndex = 63
        '
        'lblECSaneringsbedrijfPlaats
        '
        Me.lblECSaneringsbedrijfPlaats.AutoSize = True
        Me.lblECSaneringsbedrijfPlaats.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECSaneringsbedrijfPlaats.Location = New System.Drawing.Point(7, 150)
        Me.lblECSaneringsbedrijfPlaats.Name = "lblECSaneringsbedrijfPlaats"
        Me.lblECSaneringsbedrijfPlaats.Size = New System.Drawing.Size(65, 22)
        Me.lblECSaneringsbedrijfPlaats.TabIndex = 79
        Me.lblECSaneringsbedrijfPlaats.Text = "Plaats:"
        '
        'txtECSaneringsbedrijfAdres
        '
        Me.txtECSaneringsbedrijfAdres.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECSaneringsbedrijfAdres.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECSaneringsbedrijfAdres.Location = New System.Drawing.Point(228, 113)
        Me.txtECSaneringsbedrijfAdres.MaxLength = 255
        Me.txtECSaneringsbedrijfAdres.Name = "txtECSaneringsbedrijfAdres"
        Me.txtECSaneringsbedrijfAdres.Size = New System.Drawing.Size(0, 27)
        Me.txtECSaneringsbedrijfAdres.TabIndex = 78
        '
        'lblECSaneringsbedrijfAdres
        '
        Me.lblECSaneringsbedrijfAdres.AutoSize = True
        Me.lblECSaneringsbedrijfAdres.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECSaneringsbedrijfAdres.Location = New System.Drawing.Point(7, 115)
        Me.lblECSaneringsbedrijfAdres.Name = "lblECSaneringsbedrijfAdres"
        Me.lblECSaneringsbedrijfAdres.Size = New System.Drawing.Size(62, 22)
        Me.lblECSaneringsbedrijfAdres.TabIndex = 78
        Me.lblECSaneringsbedrijfAdres.Text = "Adres:"
        '
        'dtpECDateEnd
        '
        Me.dtpECDateEnd.Location = New System.Drawing.Point(228, 43)
        Me.dtpECDateEnd.Name = "dtpECDateEnd"
        Me.dtpECDateEnd.Size = New System.Drawing.Size(262, 27)
        Me.dtpECDateEnd.TabIndex = 70
        '
        'txtECSaneringsbedrijf
        '
        Me.txtECSaneringsbedrijf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECSaneringsbedrijf.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECSaneringsbedrijf.Location = New System.Drawing.Point(228, 78)
        Me.txtECSaneringsbedrijf.MaxLength = 255
        Me.txtECSaneringsbedrijf.Name = "txtECSaneringsbedrijf"
        Me.txtECSaneringsbedrijf.Size = New System.Drawing.Size(0, 27)
        Me.txtECSaneringsbedrijf.TabIndex = 76
        '
        'lblECDateEnd
        '
        Me.lblECDateEnd.AutoSize = True
        Me.lblECDateEnd.Location = New System.Drawing.Point(7, 45)
        Me.lblECDateEnd.Name = "lblECDateEnd"
        Me.lblECDateEnd.Size = New System.Drawing.Size(185, 22)
        Me.lblECDateEnd.TabIndex = 69
        Me.lblECDateEnd.Text = "Datum controle einde:"
        '
        'lblECTimeEnd
        '
        Me.lblECTimeEnd.Location = New System.Drawing.Point(496, 45)
        Me.lblECTimeEnd.Name = "lblECTimeEnd"
        Me.lblECTimeEnd.Size = New System.Drawing.Size(94, 22)
        Me.lblECTimeEnd.TabIndex = 71
        Me.lblECTimeEnd.Text = "Tijdstip:"
        Me.lblECTimeEnd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblECTimeStart
        '
        Me.lblECTimeStart.Location = New System.Drawing.Point(496, 10)
        Me.lblECTimeStart.Name = "lblECTimeStart"
        Me.lblECTimeStart.Size = New System.Drawing.Size(94, 22)
        Me.lblECTimeStart.TabIndex = 62
        Me.lblECTimeStart.Text = "Tijdstip:"
        Me.lblECTimeStart.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbECTimeEnd
        '
        Me.cmbECTimeEnd.FormattingEnabled = True
        Me.cmbECTimeEnd.Location = New System.Drawing.Point(597, 43)
        Me.cmbECTimeEnd.Name = "cmbECTimeEnd"
        Me.cmbECTimeEnd.Size = New System.Drawing.Size(95, 28)
        Me.cmbECTimeEnd.TabIndex = 72
        '
        'txtECRemediationHandbookCode
        '
        Me.txtECRemediationHandbookCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECRemediationHandbookCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECRemediationHandbookCode.Location = New System.Drawing.Point(228, 253)
        Me.txtECRemediationHandbookCode.MaxLength = 255
        Me.txtECRemediationHandbookCode.Name = "txtECRemediationHandbookCode"
        Me.txtECRemediationHandbookCode.Size = New System.Drawing.Size(0, 27)
        Me.txtECRemediationHandbookCode.TabIndex = 83
        '
        'lblECRemediationHandbookCode
        '
        Me.lblECRemediationHandbookCode.AutoSize = True
        Me.lblECRemediationHandbookCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationHandbookCode.Location = New System.Drawing.Point(7, 255)
        Me.lblECRemediationHandbookCode.Name = "lblECRemediationHandbookCode"
        Me.lblECRemediationHandbookCode.Size = New System.Drawing.Size(185, 22)
        Me.lblECRemediationHandbookCode.TabIndex = 83
        Me.lblECRemediationHandbookCode.Text = "Code sloophandboek:"
        '
        'tabpageEindcontroleInrichting
        '
        Me.tabpageEindcontroleInrichting.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.tabpageEindcontroleInrichting.Controls.Add(Me.lblECStorageOfWaste)
        Me.tabpageEindcontroleInrichting.Controls.Add(Me.pnlECStorageOfWaste)
        Me.tabpageEindcontroleInrichting.Controls.Add(Me.lblECMarks)
        Me.tabpageEindcontroleInrichting.Controls.Add(Me.lblECDecontaminationUnit)
        Me.tabpageEindcontroleInrichting.Controls.Add(Me.pnlECMarks)
        Me.tabpageEindcontroleInrichting.Controls.Add(Me.pnlECDecontaminationUnit)
        Me.tabpageEindcontroleInrichting.Location = New System.Drawing.Point(4, 29)
        Me.tabpageEindcontroleInrichting.Name = "tabpageEindcontroleInrichting"
        Me.tabpageEindcontroleInrichting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageEindcontroleInrichting.Size = New System.Drawing.Size(878, 384)
        Me.tabpageEindcontroleInrichting.TabIndex = 2
        Me.tabpageEindcontroleInrichting.Text = "Veiligheid"
        Me.tabpageEindcontroleInrichting.UseVisualStyleBackColor = True
        '
        'lblECStorageOfWaste
        '
        Me.lblECStorageOfWaste.AutoSize = True
        Me.lblECStorageOfWaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECStorageOfWaste.Location = New System.Drawing.Point(7, 80)
        Me.lblECStorageOfWaste.Name = "lblECStorageOfWaste"
        Me.lblECStorageOfWaste.Size = New System.Drawing.Size(149, 22)
        Me.lblECStorageOfWaste.TabIndex = 160
        Me.lblECStorageOfWaste.Text = "Opslag van afval:"
        '
        'pnlECStorageOfWaste
        '
        Me.pnlECStorageOfWaste.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECStorageOfWaste.Controls.Add(Me.optECStorageOfWasteNotAvailable)
        Me.pnlECStorageOfWaste.Controls.Add(Me.optECStorageOfWasteNOTOK)
        Me.pnlECStorageOfWaste.Controls.Add(Me.optECStorageOfWasteOK)
        Me.pnlECStorageOfWaste.Location = New System.Drawing.Point(228, 78)
        Me.pnlECStorageOfWaste.Name = "pnlECStorageOfWaste"
        Me.pnlECStorageOfWaste.Size = New System.Drawing.Size(644, 26)
        Me.pnlECStorageOfWaste.TabIndex = 161
        '
        'optECStorageOfWasteNotAvailable
        '
        Me.optECStorageOfWasteNotAvailable.AutoSize = True
        Me.optECStorageOfWasteNotAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECStorageOfWasteNotAvailable.Location = New System.Drawing.Point(220, 0)
        Me.optECStorageOfWasteNotAvailable.Name = "optECStorageOfWasteNotAvailable"
        Me.optECStorageOfWasteNotAvailable.Size = New System.Drawing.Size(140, 26)
        Me.optECStorageOfWasteNotAvailable.TabIndex = 163
        Me.optECStorageOfWasteNotAvailable.Text = "Niet aanwezig"
        Me.optECStorageOfWasteNotAvailable.UseVisualStyleBackColor = True
        '
        'optECStorageOfWasteNOTOK
        '
        Me.optECStorageOfWasteNOTOK.AutoSize = True
        Me.optECStorageOfWasteNOTOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECStorageOfWasteNOTOK.Location = New System.Drawing.Point(390, 0)
        Me.optECStorageOfWasteNOTOK.Name = "optECStorageOfWasteNOTOK"
        Me.optECStorageOfWasteNOTOK.Size = New System.Drawing.Size(120, 26)
        Me.optECStorageOfWasteNOTOK.TabIndex = 164
        Me.optECStorageOfWasteNOTOK.Text = "Niet in orde"
        Me.optECStorageOfWasteNOTOK.UseVisualStyleBackColor = True
        '
        'optECStorageOfWasteOK
        '
        Me.optECStorageOfWasteOK.AutoSize = True
        Me.optECStorageOfWasteOK.Checked = True
        Me.optECStorageOfWasteOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECStorageOfWasteOK.Location = New System.Drawing.Point(0, 0)
        Me.optECStorageOfWasteOK.Name = "optECStorageOfWasteOK"
        Me.optECStorageOfWasteOK.Size = New System.Drawing.Size(190, 26)
        Me.optECStorageOfWasteOK.TabIndex = 162
        Me.optECStorageOfWasteOK.TabStop = True
        Me.optECStorageOfWasteOK.Text = "Aanwezig en in orde"
        Me.optECStorageOfWasteOK.UseVisualStyleBackColor = True
        '
        'lblECMarks
        '
        Me.lblECMarks.AutoSize = True
        Me.lblECMarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECMarks.Location = New System.Drawing.Point(7, 45)
        Me.lblECMarks.Name = "lblECMarks"
        Me.lblECMarks.Size = New System.Drawing.Size(211, 22)
        Me.lblECMarks.TabIndex = 150
        Me.lblECMarks.Text = "Markering en afzettingen:"
        '
        'lblECDecontaminationUnit
        '
        Me.lblECDecontaminationUnit.AutoSize = True
        Me.lblECDecontaminationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECDecontaminationUnit.Location = New System.Drawing.Point(7, 10)
        Me.lblECDecontaminationUnit.Name = "lblECDecontaminationUnit"
        Me.lblECDecontaminationUnit.Size = New System.Drawing.Size(168, 22)
        Me.lblECDecontaminationUnit.TabIndex = 140
        Me.lblECDecontaminationUnit.Text = "Decontaminatieunit:"
        '
        'pnlECMarks
        '
        Me.pnlECMarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECMarks.Controls.Add(Me.optECMarksNotAvailable)
        Me.pnlECMarks.Controls.Add(Me.optECMarksNOTOK)
        Me.pnlECMarks.Controls.Add(Me.optECMarksOK)
        Me.pnlECMarks.Location = New System.Drawing.Point(228, 43)
        Me.pnlECMarks.Name = "pnlECMarks"
        Me.pnlECMarks.Size = New System.Drawing.Size(644, 26)
        Me.pnlECMarks.TabIndex = 151
        '
        'optECMarksNotAvailable
        '
        Me.optECMarksNotAvailable.AutoSize = True
        Me.optECMarksNotAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECMarksNotAvailable.Location = New System.Drawing.Point(220, 0)
        Me.optECMarksNotAvailable.Name = "optECMarksNotAvailable"
        Me.optECMarksNotAvailable.Size = New System.Drawing.Size(140, 26)
        Me.optECMarksNotAvailable.TabIndex = 153
        Me.optECMarksNotAvailable.Text = "Niet aanwezig"
        Me.optECMarksNotAvailable.UseVisualStyleBackColor = True
        '
        'optECMarksNOTOK
        '
        Me.optECMarksNOTOK.AutoSize = True
        Me.optECMarksNOTOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECMarksNOTOK.Location = New System.Drawing.Point(390, 0)
        Me.optECMarksNOTOK.Name = "optECMarksNOTOK"
        Me.optECMarksNOTOK.Size = New System.Drawing.Size(120, 26)
        Me.optECMarksNOTOK.TabIndex = 154
        Me.optECMarksNOTOK.Text = "Niet in orde"
        Me.optECMarksNOTOK.UseVisualStyleBackColor = True
        '
        'optECMarksOK
        '
        Me.optECMarksOK.AutoSize = True
        Me.optECMarksOK.Checked = True
        Me.optECMarksOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECMarksOK.Location = New System.Drawing.Point(0, 0)
        Me.optECMarksOK.Name = "optECMarksOK"
        Me.optECMarksOK.Size = New System.Drawing.Size(190, 26)
        Me.optECMarksOK.TabIndex = 152
        Me.optECMarksOK.TabStop = True
        Me.optECMarksOK.Text = "Aanwezig en in orde"
        Me.optECMarksOK.UseVisualStyleBackColor = True
        '
        'pnlECDecontaminationUnit
        '
        Me.pnlECDecontaminationUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECDecontaminationUnit.Controls.Add(Me.optECDecontaminationUnitNotAvailable)
        Me.pnlECDecontaminationUnit.Controls.Add(Me.optECDecontaminationUnitNOTOK)
        Me.pnlECDecontaminationUnit.Controls.Add(Me.optECDecontaminationUnitOK)
        Me.pnlECDecontaminationUnit.Location = New System.Drawing.Point(228, 8)
        Me.pnlECDecontaminationUnit.Name = "pnlECDecontaminationUnit"
        Me.pnlECDecontaminationUnit.Size = New System.Drawing.Size(644, 26)
        Me.pnlECDecontaminationUnit.TabIndex = 141
        '
        'optECDecontaminationUnitNotAvailable
        '
        Me.optECDecontaminationUnitNotAvailable.AutoSize = True
        Me.optECDecontaminationUnitNotAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECDecontaminationUnitNotAvailable.Location = New System.Drawing.Point(220, 0)
        Me.optECDecontaminationUnitNotAvailable.Name = "optECDecontaminationUnitNotAvailable"
        Me.optECDecontaminationUnitNotAvailable.Size = New System.Drawing.Size(140, 26)
        Me.optECDecontaminationUnitNotAvailable.TabIndex = 143
        Me.optECDecontaminationUnitNotAvailable.Text = "Niet aanwezig"
        Me.optECDecontaminationUnitNotAvailable.UseVisualStyleBackColor = True
        '
        'optECDecontaminationUnitNOTOK
        '
        Me.optECDecontaminationUnitNOTOK.AutoSize = True
        Me.optECDecontaminationUnitNOTOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECDecontaminationUnitNOTOK.Location = New System.Drawing.Point(390, 0)
        Me.optECDecontaminationUnitNOTOK.Name = "optECDecontaminationUnitNOTOK"
        Me.optECDecontaminationUnitNOTOK.Size = New System.Drawing.Size(120, 26)
        Me.optECDecontaminationUnitNOTOK.TabIndex = 144
        Me.optECDecontaminationUnitNOTOK.Text = "Niet in orde"
        Me.optECDecontaminationUnitNOTOK.UseVisualStyleBackColor = True
        '
        'optECDecontaminationUnitOK
        '
        Me.optECDecontaminationUnitOK.AutoSize = True
        Me.optECDecontaminationUnitOK.Checked = True
        Me.optECDecontaminationUnitOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECDecontaminationUnitOK.Location = New System.Drawing.Point(0, 0)
        Me.optECDecontaminationUnitOK.Name = "optECDecontaminationUnitOK"
        Me.optECDecontaminationUnitOK.Size = New System.Drawing.Size(190, 26)
        Me.optECDecontaminationUnitOK.TabIndex = 142
        Me.optECDecontaminationUnitOK.TabStop = True
        Me.optECDecontaminationUnitOK.Text = "Aanwezig en in orde"
        Me.optECDecontaminationUnitOK.UseVisualStyleBackColor = True
        '
        'tabpageEindcontroleSub2
        '
        Me.tabpageEindcontroleSub2.AutoScroll = True
        Me.tabpageEindcontroleSub2.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationDTAAanwezig)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.pnlECRemediationDTAAanwezig)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationAreaSizeSite2)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.txtECRemediationAreaSizeSite)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationAreaSizeSite)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.cmbECRemediationSituation)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationSituation)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationWeatherTemperature2)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.txtECRemediationWeatherTemperature)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationWeatherTemperature)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationExplanation)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.btnStandaardtekstenECRemediationExplanation)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.txtECRemediationExplanation)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECDocumentsApproved)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.pnlECDocumentsApproved)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.txtECDocumentsRemarks)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.cmbECRemediationWeather)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.btnStandaardtekstenECDocumentsRemarks)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationVrijgaveDTA)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECDocumentsRemarks)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.pnlECRemediationVrijgaveDTA)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationWeather)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.txtECRemediationRiskClass)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationRiskClass)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.lblECRemediationSloopmeldingAanwezig)
        Me.tabpageEindcontroleSub2.Controls.Add(Me.pnlECRemediationSloopmeldingAanwezig)
        Me.tabpageEindcontroleSub2.Location = New System.Drawing.Point(4, 29)
        Me.tabpageEindcontroleSub2.Name = "tabpageEindcontroleSub2"
        Me.tabpageEindcontroleSub2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageEindcontroleSub2.Size = New System.Drawing.Size(878, 384)
        Me.tabpageEindcontroleSub2.TabIndex = 1
        Me.tabpageEindcontroleSub2.Text = "Sanering"
        Me.tabpageEindcontroleSub2.UseVisualStyleBackColor = True
        '
        'lblECRemediationDTAAanwezig
        '
        Me.lblECRemediationDTAAanwezig.AutoSize = True
        Me.lblECRemediationDTAAanwezig.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationDTAAanwezig.Location = New System.Drawing.Point(7, 199)
        Me.lblECRemediationDTAAanwezig.Name = "lblECRemediationDTAAanwezig"
        Me.lblECRemediationDTAAanwezig.Size = New System.Drawing.Size(154, 22)
        Me.lblECRemediationDTAAanwezig.TabIndex = 98
        Me.lblECRemediationDTAAanwezig.Text = "DTA-er aanwezig:"
        '
        'pnlECRemediationDTAAanwezig
        '
        Me.pnlECRemediationDTAAanwezig.Controls.Add(Me.optECRemediationDTAAanwezigNee)
        Me.pnlECRemediationDTAAanwezig.Controls.Add(Me.optECRemediationDTAAanwezigJa)
        Me.pnlECRemediationDTAAanwezig.Location = New System.Drawing.Point(228, 197)
        Me.pnlECRemediationDTAAanwezig.Name = "pnlECRemediationDTAAanwezig"
        Me.pnlECRemediationDTAAanwezig.Size = New System.Drawing.Size(406, 26)
        Me.pnlECRemediationDTAAanwezig.TabIndex = 98
        '
        'optECRemediationDTAAanwezigNee
        '
        Me.optECRemediationDTAAanwezigNee.AutoSize = True
        Me.optECRemediationDTAAanwezigNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationDTAAanwezigNee.Location = New System.Drawing.Point(228, -1)
        Me.optECRemediationDTAAanwezigNee.Name = "optECRemediationDTAAanwezigNee"
        Me.optECRemediationDTAAanwezigNee.Size = New System.Drawing.Size(61, 26)
        Me.optECRemediationDTAAanwezigNee.TabIndex = 100
        Me.optECRemediationDTAAanwezigNee.Text = "Nee"
        Me.optECRemediationDTAAanwezigNee.UseVisualStyleBackColor = True
        '
        'optECRemediationDTAAanwezigJa
        '
        Me.optECRemediationDTAAanwezigJa.AutoSize = True
        Me.optECRemediationDTAAanwezigJa.Checked = True
        Me.optECRemediationDTAAanwezigJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationDTAAanwezigJa.Location = New System.Drawing.Point(0, 0)
        Me.optECRemediationDTAAanwezigJa.Name = "optECRemediationDTAAanwezigJa"
        Me.optECRemediationDTAAanwezigJa.Size = New System.Drawing.Size(47, 26)
        Me.optECRemediationDTAAanwezigJa.TabIndex = 99
        Me.optECRemediationDTAAanwezigJa.TabStop = True
        Me.optECRemediationDTAAanwezigJa.Text = "Ja"
        Me.optECRemediationDTAAanwezigJa.UseVisualStyleBackColor = True
        '
        'lblECRemediationAreaSizeSite2
        '
        Me.lblECRemediationAreaSizeSite2.AutoSize = True
        Me.lblECRemediationAreaSizeSite2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationAreaSizeSite2.Location = New System.Drawing.Point(314, 45)
        Me.lblECRemediationAreaSizeSite2.Name = "lblECRemediationAreaSizeSite2"
        Me.lblECRemediationAreaSizeSite2.Size = New System.Drawing.Size(34, 22)
        Me.lblECRemediationAreaSizeSite2.TabIndex = 92
        Me.lblECRemediationAreaSizeSite2.Text = "m2"
        '
        'txtECRemediationAreaSizeSite
        '
        Me.txtECRemediationAreaSizeSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECRemediationAreaSizeSite.Location = New System.Drawing.Point(228, 43)
        Me.txtECRemediationAreaSizeSite.MaxLength = 255
        Me.txtECRemediationAreaSizeSite.Name = "txtECRemediationAreaSizeSite"
        Me.txtECRemediationAreaSizeSite.Size = New System.Drawing.Size(83, 27)
        Me.txtECRemediationAreaSizeSite.TabIndex = 92
        '
        'lblECRemediationAreaSizeSite
        '
        Me.lblECRemediationAreaSizeSite.AutoSize = True
        Me.lblECRemediationAreaSizeSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationAreaSizeSite.Location = New System.Drawing.Point(7, 45)
        Me.lblECRemediationAreaSizeSite.Name = "lblECRemediationAreaSizeSite"
        Me.lblECRemediationAreaSizeSite.Size = New System.Drawing.Size(184, 22)
        Me.lblECRemediationAreaSizeSite.TabIndex = 92
        Me.lblECRemediationAreaSizeSite.Text = "Opp. inspectiegebied:"
        '
        'cmbECRemediationSituation
        '
        Me.cmbECRemediationSituation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbECRemediationSituation.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECRemediationSituation.FormattingEnabled = True
        Me.cmbECRemediationSituation.Location = New System.Drawing.Point(228, 78)
        Me.cmbECRemediationSituation.Name = "cmbECRemediationSituation"
        Me.cmbECRemediationSituation.Size = New System.Drawing.Size(0, 30)
        Me.cmbECRemediationSituation.TabIndex = 94
        '
        'lblECRemediationSituation
        '
        Me.lblECRemediationSituation.AutoSize = True
        Me.lblECRemediationSituation.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationSituation.Location = New System.Drawing.Point(7, 80)
        Me.lblECRemediationSituation.Name = "lblECRemediationSituation"
        Me.lblECRemediationSituation.Size = New System.Drawing.Size(75, 22)
        Me.lblECRemediationSituation.TabIndex = 93
        Me.lblECRemediationSituation.Text = "Situatie:"
        '
        'lblECRemediationWeatherTemperature2
        '
        Me.lblECRemediationWeatherTemperature2.AutoSize = True
        Me.lblECRemediationWeatherTemperature2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationWeatherTemperature2.Location = New System.Drawing.Point(317, 305)
        Me.lblECRemediationWeatherTemperature2.Name = "lblECRemediationWeatherTemperature2"
        Me.lblECRemediationWeatherTemperature2.Size = New System.Drawing.Size(30, 22)
        Me.lblECRemediationWeatherTemperature2.TabIndex = 107
        Me.lblECRemediationWeatherTemperature2.Text = "°C"
        '
        'txtECRemediationWeatherTemperature
        '
        Me.txtECRemediationWeatherTemperature.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECRemediationWeatherTemperature.Location = New System.Drawing.Point(228, 303)
        Me.txtECRemediationWeatherTemperature.MaxLength = 255
        Me.txtECRemediationWeatherTemperature.Name = "txtECRemediationWeatherTemperature"
        Me.txtECRemediationWeatherTemperature.Size = New System.Drawing.Size(83, 27)
        Me.txtECRemediationWeatherTemperature.TabIndex = 107
        '
        'lblECRemediationWeatherTemperature
        '
        Me.lblECRemediationWeatherTemperature.AutoSize = True
        Me.lblECRemediationWeatherTemperature.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationWeatherTemperature.Location = New System.Drawing.Point(7, 305)
        Me.lblECRemediationWeatherTemperature.Name = "lblECRemediationWeatherTemperature"
        Me.lblECRemediationWeatherTemperature.Size = New System.Drawing.Size(118, 22)
        Me.lblECRemediationWeatherTemperature.TabIndex = 107
        Me.lblECRemediationWeatherTemperature.Text = "Temperatuur:"
        '
        'lblECRemediationExplanation
        '
        Me.lblECRemediationExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationExplanation.Location = New System.Drawing.Point(7, 115)
        Me.lblECRemediationExplanation.Name = "lblECRemediationExplanation"
        Me.lblECRemediationExplanation.Size = New System.Drawing.Size(209, 56)
        Me.lblECRemediationExplanation.TabIndex = 95
        Me.lblECRemediationExplanation.Text = "Toelichting op uitgevoerde sanering:"
        '
        'btnStandaardtekstenECRemediationExplanation
        '
        Me.btnStandaardtekstenECRemediationExplanation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenECRemediationExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenECRemediationExplanation.Location = New System.Drawing.Point(-9538, 118)
        Me.btnStandaardtekstenECRemediationExplanation.Name = "btnStandaardtekstenECRemediationExplanation"
        Me.btnStandaardtekstenECRemediationExplanation.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenECRemediationExplanation.TabIndex = 97
        Me.btnStandaardtekstenECRemediationExplanation.Text = ">"
        Me.btnStandaardtekstenECRemediationExplanation.UseVisualStyleBackColor = True
        '
        'txtECRemediationExplanation
        '
        Me.txtECRemediationExplanation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECRemediationExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECRemediationExplanation.Location = New System.Drawing.Point(228, 113)
        Me.txtECRemediationExplanation.Multiline = True
        Me.txtECRemediationExplanation.Name = "txtECRemediationExplanation"
        Me.txtECRemediationExplanation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtECRemediationExplanation.Size = New System.Drawing.Size(0, 74)
        Me.txtECRemediationExplanation.TabIndex = 96
        Me.txtECRemediationExplanation.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'lblECDocumentsApproved
        '
        Me.lblECDocumentsApproved.AutoSize = True
        Me.lblECDocumentsApproved.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECDocumentsApproved.Location = New System.Drawing.Point(7, 375)
        Me.lblECDocumentsApproved.Name = "lblECDocumentsApproved"
        Me.lblECDocumentsApproved.Size = New System.Drawing.Size(184, 22)
        Me.lblECDocumentsApproved.TabIndex = 120
        Me.lblECDocumentsApproved.Text = "Akkoord documenten:"
        '
        'pnlECDocumentsApproved
        '
        Me.pnlECDocumentsApproved.Controls.Add(Me.chkECDocumentsApprovedNOTOK)
        Me.pnlECDocumentsApproved.Controls.Add(Me.chkECDocumentsApprovedOK)
        Me.pnlECDocumentsApproved.Location = New System.Drawing.Point(228, 373)
        Me.pnlECDocumentsApproved.Name = "pnlECDocumentsApproved"
        Me.pnlECDocumentsApproved.Size = New System.Drawing.Size(406, 26)
        Me.pnlECDocumentsApproved.TabIndex = 121
        '
        'chkECDocumentsApprovedNOTOK
        '
        Me.chkECDocumentsApprovedNOTOK.AutoSize = True
        Me.chkECDocumentsApprovedNOTOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECDocumentsApprovedNOTOK.Location = New System.Drawing.Point(228, -1)
        Me.chkECDocumentsApprovedNOTOK.Name = "chkECDocumentsApprovedNOTOK"
        Me.chkECDocumentsApprovedNOTOK.Size = New System.Drawing.Size(120, 26)
        Me.chkECDocumentsApprovedNOTOK.TabIndex = 123
        Me.chkECDocumentsApprovedNOTOK.Text = "Niet in orde"
        Me.chkECDocumentsApprovedNOTOK.UseVisualStyleBackColor = True
        '
        'chkECDocumentsApprovedOK
        '
        Me.chkECDocumentsApprovedOK.AutoSize = True
        Me.chkECDocumentsApprovedOK.Checked = True
        Me.chkECDocumentsApprovedOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECDocumentsApprovedOK.Location = New System.Drawing.Point(0, 0)
        Me.chkECDocumentsApprovedOK.Name = "chkECDocumentsApprovedOK"
        Me.chkECDocumentsApprovedOK.Size = New System.Drawing.Size(83, 26)
    End Sub

End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        '
        'chkECDocumentsApprovedOK
        '
        Me.chkECDocumentsApprovedOK.TabIndex = 122
        Me.chkECDocumentsApprovedOK.TabStop = True
        Me.chkECDocumentsApprovedOK.Text = "In orde"
        Me.chkECDocumentsApprovedOK.UseVisualStyleBackColor = True
        '
        'txtECDocumentsRemarks
        '
        Me.txtECDocumentsRemarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECDocumentsRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECDocumentsRemarks.Location = New System.Drawing.Point(228, 408)
        Me.txtECDocumentsRemarks.Multiline = True
        Me.txtECDocumentsRemarks.Name = "txtECDocumentsRemarks"
        Me.txtECDocumentsRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtECDocumentsRemarks.Size = New System.Drawing.Size(0, 74)
        Me.txtECDocumentsRemarks.TabIndex = 125
        Me.txtECDocumentsRemarks.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'cmbECRemediationWeather
        '
        Me.cmbECRemediationWeather.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbECRemediationWeather.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECRemediationWeather.FormattingEnabled = True
        Me.cmbECRemediationWeather.Location = New System.Drawing.Point(228, 268)
        Me.cmbECRemediationWeather.Name = "cmbECRemediationWeather"
        Me.cmbECRemediationWeather.Size = New System.Drawing.Size(0, 30)
        Me.cmbECRemediationWeather.TabIndex = 106
        '
        'btnStandaardtekstenECDocumentsRemarks
        '
        Me.btnStandaardtekstenECDocumentsRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenECDocumentsRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenECDocumentsRemarks.Location = New System.Drawing.Point(-9614, 405)
        Me.btnStandaardtekstenECDocumentsRemarks.Name = "btnStandaardtekstenECDocumentsRemarks"
        Me.btnStandaardtekstenECDocumentsRemarks.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenECDocumentsRemarks.TabIndex = 126
        Me.btnStandaardtekstenECDocumentsRemarks.Text = ">"
        Me.btnStandaardtekstenECDocumentsRemarks.UseVisualStyleBackColor = True
        '
        'lblECRemediationVrijgaveDTA
        '
        Me.lblECRemediationVrijgaveDTA.AutoSize = True
        Me.lblECRemediationVrijgaveDTA.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationVrijgaveDTA.Location = New System.Drawing.Point(7, 235)
        Me.lblECRemediationVrijgaveDTA.Name = "lblECRemediationVrijgaveDTA"
        Me.lblECRemediationVrijgaveDTA.Size = New System.Drawing.Size(215, 22)
        Me.lblECRemediationVrijgaveDTA.TabIndex = 101
        Me.lblECRemediationVrijgaveDTA.Text = "Vrijgegeven door DTA-er:"
        '
        'lblECDocumentsRemarks
        '
        Me.lblECDocumentsRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECDocumentsRemarks.Location = New System.Drawing.Point(7, 410)
        Me.lblECDocumentsRemarks.Name = "lblECDocumentsRemarks"
        Me.lblECDocumentsRemarks.Size = New System.Drawing.Size(209, 56)
        Me.lblECDocumentsRemarks.TabIndex = 124
        Me.lblECDocumentsRemarks.Text = "Opmerkingen over documenten:"
        '
        'pnlECRemediationVrijgaveDTA
        '
        Me.pnlECRemediationVrijgaveDTA.Controls.Add(Me.optECRemediationVrijgaveDTANo)
        Me.pnlECRemediationVrijgaveDTA.Controls.Add(Me.optECRemediationVrijgaveDTAYes)
        Me.pnlECRemediationVrijgaveDTA.Location = New System.Drawing.Point(228, 233)
        Me.pnlECRemediationVrijgaveDTA.Name = "pnlECRemediationVrijgaveDTA"
        Me.pnlECRemediationVrijgaveDTA.Size = New System.Drawing.Size(406, 26)
        Me.pnlECRemediationVrijgaveDTA.TabIndex = 101
        '
        'optECRemediationVrijgaveDTANo
        '
        Me.optECRemediationVrijgaveDTANo.AutoSize = True
        Me.optECRemediationVrijgaveDTANo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationVrijgaveDTANo.Location = New System.Drawing.Point(228, -1)
        Me.optECRemediationVrijgaveDTANo.Name = "optECRemediationVrijgaveDTANo"
        Me.optECRemediationVrijgaveDTANo.Size = New System.Drawing.Size(61, 26)
        Me.optECRemediationVrijgaveDTANo.TabIndex = 103
        Me.optECRemediationVrijgaveDTANo.Text = "Nee"
        Me.optECRemediationVrijgaveDTANo.UseVisualStyleBackColor = True
        '
        'optECRemediationVrijgaveDTAYes
        '
        Me.optECRemediationVrijgaveDTAYes.AutoSize = True
        Me.optECRemediationVrijgaveDTAYes.Checked = True
        Me.optECRemediationVrijgaveDTAYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationVrijgaveDTAYes.Location = New System.Drawing.Point(0, 0)
        Me.optECRemediationVrijgaveDTAYes.Name = "optECRemediationVrijgaveDTAYes"
        Me.optECRemediationVrijgaveDTAYes.Size = New System.Drawing.Size(47, 26)
        Me.optECRemediationVrijgaveDTAYes.TabIndex = 102
        Me.optECRemediationVrijgaveDTAYes.TabStop = True
        Me.optECRemediationVrijgaveDTAYes.Text = "Ja"
        Me.optECRemediationVrijgaveDTAYes.UseVisualStyleBackColor = True
        '
        'lblECRemediationWeather
        '
        Me.lblECRemediationWeather.AutoSize = True
        Me.lblECRemediationWeather.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationWeather.Location = New System.Drawing.Point(7, 270)
        Me.lblECRemediationWeather.Name = "lblECRemediationWeather"
        Me.lblECRemediationWeather.Size = New System.Drawing.Size(199, 22)
        Me.lblECRemediationWeather.TabIndex = 106
        Me.lblECRemediationWeather.Text = "Weersomstandigheden:"
        '
        'txtECRemediationRiskClass
        '
        Me.txtECRemediationRiskClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECRemediationRiskClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECRemediationRiskClass.Location = New System.Drawing.Point(228, 8)
        Me.txtECRemediationRiskClass.MaxLength = 255
        Me.txtECRemediationRiskClass.Name = "txtECRemediationRiskClass"
        Me.txtECRemediationRiskClass.Size = New System.Drawing.Size(0, 27)
        Me.txtECRemediationRiskClass.TabIndex = 91
        '
        'lblECRemediationRiskClass
        '
        Me.lblECRemediationRiskClass.AutoSize = True
        Me.lblECRemediationRiskClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationRiskClass.Location = New System.Drawing.Point(7, 10)
        Me.lblECRemediationRiskClass.Name = "lblECRemediationRiskClass"
        Me.lblECRemediationRiskClass.Size = New System.Drawing.Size(189, 22)
        Me.lblECRemediationRiskClass.TabIndex = 90
        Me.lblECRemediationRiskClass.Text = "Risicoklasse sanering:"
        '
        'lblECRemediationSloopmeldingAanwezig
        '
        Me.lblECRemediationSloopmeldingAanwezig.AutoSize = True
        Me.lblECRemediationSloopmeldingAanwezig.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECRemediationSloopmeldingAanwezig.Location = New System.Drawing.Point(7, 340)
        Me.lblECRemediationSloopmeldingAanwezig.Name = "lblECRemediationSloopmeldingAanwezig"
        Me.lblECRemediationSloopmeldingAanwezig.Size = New System.Drawing.Size(203, 22)
        Me.lblECRemediationSloopmeldingAanwezig.TabIndex = 110
        Me.lblECRemediationSloopmeldingAanwezig.Text = "Sloopmelding aanwezig:"
        '
        'pnlECRemediationSloopmeldingAanwezig
        '
        Me.pnlECRemediationSloopmeldingAanwezig.Controls.Add(Me.optECRemediationSloopmeldingAanwezigNo)
        Me.pnlECRemediationSloopmeldingAanwezig.Controls.Add(Me.optECRemediationSloopmeldingAanwezigYes)
        Me.pnlECRemediationSloopmeldingAanwezig.Location = New System.Drawing.Point(228, 338)
        Me.pnlECRemediationSloopmeldingAanwezig.Name = "pnlECRemediationSloopmeldingAanwezig"
        Me.pnlECRemediationSloopmeldingAanwezig.Size = New System.Drawing.Size(406, 26)
        Me.pnlECRemediationSloopmeldingAanwezig.TabIndex = 111
        '
        'optECRemediationSloopmeldingAanwezigNo
        '
        Me.optECRemediationSloopmeldingAanwezigNo.AutoSize = True
        Me.optECRemediationSloopmeldingAanwezigNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationSloopmeldingAanwezigNo.Location = New System.Drawing.Point(228, -1)
        Me.optECRemediationSloopmeldingAanwezigNo.Name = "optECRemediationSloopmeldingAanwezigNo"
        Me.optECRemediationSloopmeldingAanwezigNo.Size = New System.Drawing.Size(61, 26)
        Me.optECRemediationSloopmeldingAanwezigNo.TabIndex = 113
        Me.optECRemediationSloopmeldingAanwezigNo.Text = "Nee"
        Me.optECRemediationSloopmeldingAanwezigNo.UseVisualStyleBackColor = True
        '
        'optECRemediationSloopmeldingAanwezigYes
        '
        Me.optECRemediationSloopmeldingAanwezigYes.AutoSize = True
        Me.optECRemediationSloopmeldingAanwezigYes.Checked = True
        Me.optECRemediationSloopmeldingAanwezigYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECRemediationSloopmeldingAanwezigYes.Location = New System.Drawing.Point(0, 0)
        Me.optECRemediationSloopmeldingAanwezigYes.Name = "optECRemediationSloopmeldingAanwezigYes"
        Me.optECRemediationSloopmeldingAanwezigYes.Size = New System.Drawing.Size(47, 26)
        Me.optECRemediationSloopmeldingAanwezigYes.TabIndex = 112
        Me.optECRemediationSloopmeldingAanwezigYes.TabStop = True
        Me.optECRemediationSloopmeldingAanwezigYes.Text = "Ja"
        Me.optECRemediationSloopmeldingAanwezigYes.UseVisualStyleBackColor = True
        '
        'tabpageLAVSKoppeling
        '
        Me.tabpageLAVSKoppeling.Controls.Add(Me.btnLAVSProjectnummerImporteren)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.chkLAVSOpnemenInComplex)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSOpnemenInComplex)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSActiveringscode)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.txtLAVSActiveringscode)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSProjectnummer)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.txtLAVSProjectnummer)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.btnLAVSCommunicatieStatus)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.btnLAVSCommunicatieBekijken)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.btnLAVSCommunicatieVerwijder)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSCommunicatie)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSStatusWaarde)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSStatus)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lblLAVSZaaknummer2)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.txtLAVSZaaknummerProject)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lstLAVSCommunicatie)
        Me.tabpageLAVSKoppeling.Controls.Add(Me.lstLAVSCommunicatieSchaduw)
        Me.tabpageLAVSKoppeling.Location = New System.Drawing.Point(4, 34)
        Me.tabpageLAVSKoppeling.Name = "tabpageLAVSKoppeling"
        Me.tabpageLAVSKoppeling.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageLAVSKoppeling.Size = New System.Drawing.Size(892, 423)
        Me.tabpageLAVSKoppeling.TabIndex = 6
        Me.tabpageLAVSKoppeling.Text = "LAVS koppeling"
        Me.tabpageLAVSKoppeling.UseVisualStyleBackColor = True
        '
        'btnLAVSProjectnummerImporteren
        '
        Me.btnLAVSProjectnummerImporteren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLAVSProjectnummerImporteren.Enabled = False
        Me.btnLAVSProjectnummerImporteren.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLAVSProjectnummerImporteren.Location = New System.Drawing.Point(634, 5)
        Me.btnLAVSProjectnummerImporteren.Name = "btnLAVSProjectnummerImporteren"
        Me.btnLAVSProjectnummerImporteren.Size = New System.Drawing.Size(85, 37)
        Me.btnLAVSProjectnummerImporteren.TabIndex = 3
        Me.btnLAVSProjectnummerImporteren.Text = "Importeer"
        Me.btnLAVSProjectnummerImporteren.UseVisualStyleBackColor = True
        '
        'chkLAVSOpnemenInComplex
        '
        Me.chkLAVSOpnemenInComplex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkLAVSOpnemenInComplex.Location = New System.Drawing.Point(228, 109)
        Me.chkLAVSOpnemenInComplex.Name = "chkLAVSOpnemenInComplex"
        Me.chkLAVSOpnemenInComplex.Size = New System.Drawing.Size(473, 27)
        Me.chkLAVSOpnemenInComplex.TabIndex = 15
        Me.chkLAVSOpnemenInComplex.Text = "Het project in LAV betreft een Complex"
        Me.chkLAVSOpnemenInComplex.UseVisualStyleBackColor = True
        '
        'lblLAVSOpnemenInComplex
        '
        Me.lblLAVSOpnemenInComplex.AutoSize = True
        Me.lblLAVSOpnemenInComplex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSOpnemenInComplex.Location = New System.Drawing.Point(7, 111)
        Me.lblLAVSOpnemenInComplex.Name = "lblLAVSOpnemenInComplex"
        Me.lblLAVSOpnemenInComplex.Size = New System.Drawing.Size(187, 22)
        Me.lblLAVSOpnemenInComplex.TabIndex = 15
        Me.lblLAVSOpnemenInComplex.Text = "Opnemen in Complex:"
        '
        'lblLAVSActiveringscode
        '
        Me.lblLAVSActiveringscode.AutoSize = True
        Me.lblLAVSActiveringscode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSActiveringscode.Location = New System.Drawing.Point(7, 78)
        Me.lblLAVSActiveringscode.Name = "lblLAVSActiveringscode"
        Me.lblLAVSActiveringscode.Size = New System.Drawing.Size(142, 22)
        Me.lblLAVSActiveringscode.TabIndex = 7
        Me.lblLAVSActiveringscode.Text = "Activeringscode:"
        '
        'txtLAVSActiveringscode
        '
        Me.txtLAVSActiveringscode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLAVSActiveringscode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLAVSActiveringscode.Location = New System.Drawing.Point(228, 76)
        Me.txtLAVSActiveringscode.Name = "txtLAVSActiveringscode"
        Me.txtLAVSActiveringscode.Size = New System.Drawing.Size(427, 27)
        Me.txtLAVSActiveringscode.TabIndex = 8
        '
        'lblLAVSProjectnummer
        '
        Me.lblLAVSProjectnummer.AutoSize = True
        Me.lblLAVSProjectnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSProjectnummer.Location = New System.Drawing.Point(7, 10)
        Me.lblLAVSProjectnummer.Name = "lblLAVSProjectnummer"
        Me.lblLAVSProjectnummer.Size = New System.Drawing.Size(110, 22)
        Me.lblLAVSProjectnummer.TabIndex = 1
        Me.lblLAVSProjectnummer.Text = "Projectcode:"
        '
        'txtLAVSProjectnummer
        '
        Me.txtLAVSProjectnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLAVSProjectnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLAVSProjectnummer.Location = New System.Drawing.Point(228, 8)
        Me.txtLAVSProjectnummer.Name = "txtLAVSProjectnummer"
        Me.txtLAVSProjectnummer.Size = New System.Drawing.Size(427, 27)
        Me.txtLAVSProjectnummer.TabIndex = 2
        '
        'btnLAVSCommunicatieStatus
        '
        Me.btnLAVSCommunicatieStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLAVSCommunicatieStatus.Enabled = False
        Me.btnLAVSCommunicatieStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLAVSCommunicatieStatus.Location = New System.Drawing.Point(768, 234)
        Me.btnLAVSCommunicatieStatus.Name = "btnLAVSCommunicatieStatus"
        Me.btnLAVSCommunicatieStatus.Size = New System.Drawing.Size(58, 37)
        Me.btnLAVSCommunicatieStatus.TabIndex = 20
        Me.btnLAVSCommunicatieStatus.Text = "Status"
        Me.btnLAVSCommunicatieStatus.UseVisualStyleBackColor = True
        '
        'btnLAVSCommunicatieBekijken
        '
        Me.btnLAVSCommunicatieBekijken.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLAVSCommunicatieBekijken.Enabled = False
        Me.btnLAVSCommunicatieBekijken.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLAVSCommunicatieBekijken.Location = New System.Drawing.Point(768, 279)
        Me.btnLAVSCommunicatieBekijken.Name = "btnLAVSCommunicatieBekijken"
        Me.btnLAVSCommunicatieBekijken.Size = New System.Drawing.Size(58, 37)
        Me.btnLAVSCommunicatieBekijken.TabIndex = 21
        Me.btnLAVSCommunicatieBekijken.Text = "Toon"
        Me.btnLAVSCommunicatieBekijken.UseVisualStyleBackColor = True
        Me.btnLAVSCommunicatieBekijken.Visible = False
        '
        'btnLAVSCommunicatieVerwijder
        '
        Me.btnLAVSCommunicatieVerwijder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLAVSCommunicatieVerwijder.Enabled = False
        Me.btnLAVSCommunicatieVerwijder.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLAVSCommunicatieVerwijder.Location = New System.Drawing.Point(768, 189)
        Me.btnLAVSCommunicatieVerwijder.Name = "btnLAVSCommunicatieVerwijder"
        Me.btnLAVSCommunicatieVerwijder.Size = New System.Drawing.Size(60, 37)
        Me.btnLAVSCommunicatieVerwijder.TabIndex = 19
        Me.btnLAVSCommunicatieVerwijder.Text = "X"
        Me.btnLAVSCommunicatieVerwijder.UseVisualStyleBackColor = True
        '
        'lblLAVSCommunicatie
        '
        Me.lblLAVSCommunicatie.AutoSize = True
        Me.lblLAVSCommunicatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSCommunicatie.Location = New System.Drawing.Point(7, 161)
        Me.lblLAVSCommunicatie.Name = "lblLAVSCommunicatie"
        Me.lblLAVSCommunicatie.Size = New System.Drawing.Size(311, 22)
        Me.lblLAVSCommunicatie.TabIndex = 18
        Me.lblLAVSCommunicatie.Text = "Uitgevoerde communicatie met LAVS:"
        '
        'lblLAVSStatusWaarde
        '
        Me.lblLAVSStatusWaarde.AutoSize = True
        Me.lblLAVSStatusWaarde.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSStatusWaarde.Location = New System.Drawing.Point(228, 152)
        Me.lblLAVSStatusWaarde.Name = "lblLAVSStatusWaarde"
        Me.lblLAVSStatusWaarde.Size = New System.Drawing.Size(188, 22)
        Me.lblLAVSStatusWaarde.TabIndex = 18
        Me.lblLAVSStatusWaarde.Text = "lblLAVSStatusWaarde"
        '
        'lblLAVSStatus
        '
        Me.lblLAVSStatus.AutoSize = True
        Me.lblLAVSStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSStatus.Location = New System.Drawing.Point(7, 152)
        Me.lblLAVSStatus.Name = "lblLAVSStatus"
        Me.lblLAVSStatus.Size = New System.Drawing.Size(172, 22)
        Me.lblLAVSStatus.TabIndex = 18
        Me.lblLAVSStatus.Text = "Status LAVS export:"
        '
        'lblLAVSZaaknummer2
        '
        Me.lblLAVSZaaknummer2.AutoSize = True
        Me.lblLAVSZaaknummer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLAVSZaaknummer2.Location = New System.Drawing.Point(7, 45)
        Me.lblLAVSZaaknummer2.Name = "lblLAVSZaaknummer2"
        Me.lblLAVSZaaknummer2.Size = New System.Drawing.Size(119, 22)
        Me.lblLAVSZaaknummer2.TabIndex = 5
        Me.lblLAVSZaaknummer2.Text = "Zaaknummer:"
        '
        'txtLAVSZaaknummerProject
        '
        Me.txtLAVSZaaknummerProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLAVSZaaknummerProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLAVSZaaknummerProject.Location = New System.Drawing.Point(228, 43)
        Me.txtLAVSZaaknummerProject.Name = "txtLAVSZaaknummerProject"
        Me.txtLAVSZaaknummerProject.Size = New System.Drawing.Size(427, 27)
        Me.txtLAVSZaaknummerProject.TabIndex = 6
        '
        'lstLAVSCommunicatie
        '
        Me.lstLAVSCommunicatie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLAVSCommunicatie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstLAVSCommunicatie.FullRowSelect = True
        Me.lstLAVSCommunicatie.GridLines = True
        Me.lstLAVSCommunicatie.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstLAVSCommunicatie.HideSelection = False
        Me.lstLAVSCommunicatie.Location = New System.Drawing.Point(27, 189)
        Me.lstLAVSCommunicatie.MultiSelect = False
        Me.lstLAVSCommunicatie.Name = "lstLAVSCommunicatie"
        Me.lstLAVSCommunicatie.Size = New System.Drawing.Size(628, 222)
        Me.lstLAVSCommunicatie.TabIndex = 18
        Me.lstLAVSCommunicatie.UseCompatibleStateImageBehavior = False
        '
        'lstLAVSCommunicatieSchaduw
        '
        Me.lstLAVSCommunicatieSchaduw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLAVSCommunicatieSchaduw.FormattingEnabled = True
        Me.lstLAVSCommunicatieSchaduw.ItemHeight = 20
        Me.lstLAVSCommunicatieSchaduw.Location = New System.Drawing.Point(42, 384)
        Me.lstLAVSCommunicatieSchaduw.Name = "lstLAVSCommunicatieSchaduw"
        Me.lstLAVSCommunicatieSchaduw.Size = New System.Drawing.Size(624, 144)
        Me.lstLAVSCommunicatieSchaduw.TabIndex = 103
        Me.lstLAVSCommunicatieSchaduw.Visible = False
        '
        'tabpageNotitiesAfspraken
        '
        Me.tabpageNotitiesAfspraken.AutoScroll = True
        Me.tabpageNotitiesAfspraken.Controls.Add(Me.lstNotitiesAfsprakenSchaduw)
        Me.tabpageNotitiesAfspraken.Controls.Add(Me.btnNotitiesAfsprakenDelete)
        Me.tabpageNotitiesAfspraken.Controls.Add(Me.btnNotitiesAfsprakenEdit)
        Me.tabpageNotitiesAfspraken.Controls.Add(Me.lstNotitiesAfspraken)
        Me.tabpageNotitiesAfspraken.Controls.Add(Me.btnNotitiesAfsprakenAdd)
        Me.tabpageNotitiesAfspraken.Controls.Add(Me.Label34)
        Me.tabpageNotitiesAfspraken.Location = New System.Drawing.Point(4, 34)
        Me.tabpageNotitiesAfspraken.Name = "tabpageNotitiesAfspraken"
        Me.tabpageNotitiesAfspraken.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageNotitiesAfspraken.Size = New System.Drawing.Size(892, 423)
        Me.tabpageNotitiesAfspraken.TabIndex = 5
        Me.tabpageNotitiesAfspraken.Text = "Notities en afspraken"
        Me.tabpageNotitiesAfspraken.UseVisualStyleBackColor = True
        '
        'lstNotitiesAfsprakenSchaduw
        '
        Me.lstNotitiesAfsprakenSchaduw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstNotitiesAfsprakenSchaduw.FormattingEnabled = True
        Me.lstNotitiesAfsprakenSchaduw.ItemHeight = 20
        Me.lstNotitiesAfsprakenSchaduw.Location = New System.Drawing.Point(47, 118)
        Me.lstNotitiesAfsprakenSchaduw.Name = "lstNotitiesAfsprakenSchaduw"
        Me.lstNotitiesAfsprakenSchaduw.Size = New System.Drawing.Size(476, 124)
        Me.lstNotitiesAfsprakenSchaduw.TabIndex = 97
        Me.lstNotitiesAfsprakenSchaduw.Visible = False
        '
        'btnNotitiesAfsprakenDelete
        '
        Me.btnNotitiesAfsprakenDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotitiesAfsprakenDelete.Enabled = False
        Me.btnNotitiesAfsprakenDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotitiesAfsprakenDelete.Location = New System.Drawing.Point(565, 271)
        Me.btnNotitiesAfsprakenDelete.Name = "btnNotitiesAfsprakenDelete"
        Me.btnNotitiesAfsprakenDelete.Size = New System.Drawing.Size(38, 38)
        Me.btnNotitiesAfsprakenDelete.TabIndex = 96
        Me.btnNotitiesAfsprakenDelete.Text = "-"
        Me.btnNotitiesAfsprakenDelete.UseVisualStyleBackColor = True
        Me.btnNotitiesAfsprakenDelete.Visible = False
        '
        'btnNotitiesAfsprakenEdit
        '
        Me.btnNotitiesAfsprakenEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotitiesAfsprakenEdit.BackgroundImage = CType(resources.GetObject("btnNotitiesAfsprakenEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnNotitiesAfsprakenEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNotitiesAfsprakenEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotitiesAfsprakenEdit.Location = New System.Drawing.Point(823, 8)
        Me.btnNotitiesAfsprakenEdit.Name = "btnNotitiesAfsprakenEdit"
        Me.btnNotitiesAfsprakenEdit.Size = New System.Drawing.Size(60, 60)
        Me.btnNotitiesAfsprakenEdit.TabIndex = 95
        Me.btnNotitiesAfsprakenEdit.UseVisualStyleBackColor = True
        '
        'lstNotitiesAfspraken
        '
        Me.lstNotitiesAfspraken.AllowDrop = True
        Me.lstNotitiesAfspraken.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstNotitiesAfspraken.FormattingEnabled = True
        Me.lstNotitiesAfspraken.ItemHeight = 20
        Me.lstNotitiesAfspraken.Location = New System.Drawing.Point(228, 8)
        Me.lstNotitiesAfspraken.Name = "lstNotitiesAfspraken"
        Me.lstNotitiesAfspraken.Size = New System.Drawing.Size(563, 144)
        Me.lstNotitiesAfspraken.TabIndex = 94
        '
        'btnNotitiesAfsprakenAdd
        '
        Me.btnNotitiesAfsprakenAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotitiesAfsprakenAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotitiesAfsprakenAdd.Location = New System.Drawing.Point(565, 178)
        Me.btnNotitiesAfsprakenAdd.Name = "btnNotitiesAfsprakenAdd"
        Me.btnNotitiesAfsprakenAdd.Size = New System.Drawing.Size(38, 38)
        Me.btnNotitiesAfsprakenAdd.TabIndex = 93
        Me.btnNotitiesAfsprakenAdd.Text = "+"
        Me.btnNotitiesAfsprakenAdd.UseVisualStyleBackColor = True
        Me.btnNotitiesAfsprakenAdd.Visible = False
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(7, 10)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(215, 44)
        Me.Label34.TabIndex = 92
        Me.Label34.Text = "Notities en afspraken:"
        '
        'tabpageNAWGegevens
        '
        Me.tabpageNAWGegevens.AutoScroll = True
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarLogoNaam)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverLogoNaam)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverKlantcode)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverKlantcode)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverEmail)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarEmail)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarKop)
        Me.tabpageNAWGegevens.Controls.Add(Me.lineEigenaarKop)
        Me.tabpageNAWGegevens.Controls.Add(Me.Label62)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblLijnOpdrachtgever)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarTelefoon)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtEigenaarEmail)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtEigenaarTelefoon)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverAdres)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverAdres)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverContactpersoonAchternaam)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverContactpersoonVoorletters)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarAdres)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtEigenaarAdres)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverPlaats)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverPostcode)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverPostcodePlaats)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverTelefoon)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverEmail)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverTelefoon)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverContactpersoon)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverContactpersoonTitel)
        Me.tabpageNAWGegevens.Controls.Add(Me.btnKISOpdrachgever)
        Me.tabpageNAWGegevens.Controls.Add(Me.btnKISEigenaar)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtEigenaarPlaats)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtEigenaarPostcode)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarPostcodePlaats)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblOpdrachtgeverNaam)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtOpdrachtgeverNaam)
        Me.tabpageNAWGegevens.Controls.Add(Me.lblEigenaarNaam)
        Me.tabpageNAWGegevens.Controls.Add(Me.txtEigenaarNaam)
        Me.tabpageNAWGegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageNAWGegevens.Name = "tabpageNAWGegevens"
        Me.tabpageNAWGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageNAWGegevens.Size = New System.Drawing.Size(892, 423)
        Me.tabpageNAWGegevens.TabIndex = 1
        Me.tabpageNAWGegevens.Text = "NAW gegevens"
        Me.tabpageNAWGegevens.UseVisualStyleBackColor = True
        '
        'lblEigenaarLogoNaam
        '
        Me.lblEigenaarLogoNaam.AutoSize = True
        Me.lblEigenaarLogoNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEigenaarLogoNaam.Location = New System.Drawing.Point(158, 248)
        Me.lblEigenaarLogoNaam.Name = "lblEigenaarLogoNaam"
        Me.lblEigenaarLogoNaam.Size = New System.Drawing.Size(206, 22)
        Me.lblEigenaarLogoNaam.TabIndex = 81
        Me.lblEigenaarLogoNaam.Text = "lblEigenaarLogoNaam"
        Me.lblEigenaarLogoNaam.Visible = False
        '
        'lblOpdrachtgeverLogoNaam
        '
        Me.lblOpdrachtgeverLogoNaam.AutoSize = True
        Me.lblOpdrachtgeverLogoNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpdrachtgeverLogoNaam.Location = New System.Drawing.Point(334, 10)
        Me.lblOpdrachtgeverLogoNaam.Name = "lblOpdrachtgeverLogoNaam"
        Me.lblOpdrachtgeverLogoNaam.Size = New System.Drawing.Size(258, 22)
        Me.lblOpdrachtgeverLogoNaam.TabIndex = 80
        Me.lblOpdrachtgeverLogoNaam.Text = "lblOpdrachtgeverLogoNaam"
        Me.lblOpdrachtgeverLogoNaam.Visible = False
        '
        'lblOpdrachtgeverKlantcode
        '
        Me.lblOpdrachtgeverKlantcode.AutoSize = True
        Me.lblOpdrachtgeverKlantcode.Location = New System.Drawing.Point(8, 165)
        Me.lblOpdrachtgeverKlantcode.Name = "lblOpdrachtgeverKlantcode"
        Me.lblOpdrachtgeverKlantcode.Size = New System.Drawing.Size(95, 22)
        Me.lblOpdrachtgeverKlantcode.TabIndex = 35
        Me.lblOpdrachtgeverKlantcode.Text = "Klantcode:"
        '
        'txtOpdrachtgeverKlantcode
        '
        Me.txtOpdrachtgeverKlantcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverKlantcode.Location = New System.Drawing.Point(228, 163)
        Me.txtOpdrachtgeverKlantcode.Name = "txtOpdrachtgeverKlantcode"
        Me.txtOpdrachtgeverKlantcode.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverKlantcode.TabIndex = 35
        '
        'lblOpdrachtgeverEmail
        '
        Me.lblOpdrachtgeverEmail.AutoSize = True
        Me.lblOpdrachtgeverEmail.Location = New System.Drawing.Point(8, 220)
        Me.lblOpdrachtgeverEmail.Name = "lblOpdrachtgeverEmail"
        Me.lblOpdrachtgeverEmail.Size = New System.Drawing.Size(65, 22)
        Me.lblOpdrachtgeverEmail.TabIndex = 79
        Me.lblOpdrachtgeverEmail.Text = "E-mail:"
        '
        'lblEigenaarEmail
        '
        Me.lblEigenaarEmail.AutoSize = True
        Me.lblEigenaarEmail.Location = New System.Drawing.Point(8, 431)
        Me.lblEigenaarEmail.Name = "lblEigenaarEmail"
        Me.lblEigenaarEmail.Size = New System.Drawing.Size(65, 22)
        Me.lblEigenaarEmail.TabIndex = 48
        Me.lblEigenaarEmail.Text = "E-mail:"
        '
        'lblEigenaarKop
        '
        Me.lblEigenaarKop.AutoSize = True
        Me.lblEigenaarKop.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEigenaarKop.Location = New System.Drawing.Point(8, 256)
        Me.lblEigenaarKop.Name = "lblEigenaarKop"
        Me.lblEigenaarKop.Size = New System.Drawing.Size(90, 22)
        Me.lblEigenaarKop.TabIndex = 78
        Me.lblEigenaarKop.Text = "Eigenaar"
        '
        'lineEigenaarKop
        '
        Me.lineEigenaarKop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lineEigenaarKop.BackColor = System.Drawing.Color.Black
        Me.lineEigenaarKop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lineEigenaarKop.Location = New System.Drawing.Point(22, 268)
        Me.lineEigenaarKop.Name = "lineEigenaarKop"
        Me.lineEigenaarKop.Size = New System.Drawing.Size(0, 1)
        Me.lineEigenaarKop.TabIndex = 77
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(8, 10)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(142, 22)
        Me.Label62.TabIndex = 76
        Me.Label62.Text = "Opdrachtgever"
        '
        'lblLijnOpdrachtgever
        '
        Me.lblLijnOpdrachtgever.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLijnOpdrachtgever.BackColor = System.Drawing.Color.Black
        Me.lblLijnOpdrachtgever.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLijnOpdrachtgever.Location = New System.Drawing.Point(22, 22)
        Me.lblLijnOpdrachtgever.Name = "lblLijnOpdrachtgever"
        Me.lblLijnOpdrachtgever.Size = New System.Drawing.Size(0, 1)
        Me.lblLijnOpdrachtgever.TabIndex = 75
        '
        'lblEigenaarTelefoon
        '
        Me.lblEigenaarTelefoon.AutoSize = True
        Me.lblEigenaarTelefoon.Location = New System.Drawing.Point(8, 396)
        Me.lblEigenaarTelefoon.Name = "lblEigenaarTelefoon"
        Me.lblEigenaarTelefoon.Size = New System.Drawing.Size(86, 22)
        Me.lblEigenaarTelefoon.TabIndex = 46
        Me.lblEigenaarTelefoon.Text = "Telefoon:"
        '
        'txtEigenaarEmail
        '
        Me.txtEigenaarEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEigenaarEmail.Location = New System.Drawing.Point(228, 429)
        Me.txtEigenaarEmail.Name = "txtEigenaarEmail"
        Me.txtEigenaarEmail.Size = New System.Drawing.Size(0, 27)
        Me.txtEigenaarEmail.TabIndex = 48
        '
        'txtEigenaarTelefoon
        '
        Me.txtEigenaarTelefoon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEigenaarTelefoon.Location = New System.Drawing.Point(228, 394)
        Me.txtEigenaarTelefoon.Name = "txtEigenaarTelefoon"
        Me.txtEigenaarTelefoon.Size = New System.Drawing.Size(0, 27)
        Me.txtEigenaarTelefoon.TabIndex = 47
        '
        'lblOpdrachtgeverAdres
        '
        Me.lblOpdrachtgeverAdres.AutoSize = True
        Me.lblOpdrachtgeverAdres.Location = New System.Drawing.Point(8, 80)
        Me.lblOpdrachtgeverAdres.Name = "lblOpdrachtgeverAdres"
        Me.lblOpdrachtgeverAdres.Size = New System.Drawing.Size(62, 22)
        Me.lblOpdrachtgeverAdres.TabIndex = 26
        Me.lblOpdrachtgeverAdres.Text = "Adres:"
        '
        'txtOpdrachtgeverAdres
        '
        Me.txtOpdrachtgeverAdres.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverAdres.Location = New System.Drawing.Point(228, 78)
        Me.txtOpdrachtgeverAdres.Name = "txtOpdrachtgeverAdres"
        Me.txtOpdrachtgeverAdres.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverAdres.TabIndex = 27
        '
        'txtOpdrachtgeverContactpersoonAchternaam
        '
        Me.txtOpdrachtgeverContactpersoonAchternaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverContactpersoonAchternaam.Location = New System.Drawing.Point(404, 148)
        Me.txtOpdrachtgeverContactpersoonAchternaam.Name = "txtOpdrachtgeverContactpersoonAchternaam"
        Me.txtOpdrachtgeverContactpersoonAchternaam.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverContactpersoonAchternaam.TabIndex = 34
        '
        'txtOpdrachtgeverContactpersoonVoorletters
        '
        Me.txtOpdrachtgeverContactpersoonVoorletters.Location = New System.Drawing.Point(315, 148)
        Me.txtOpdrachtgeverContactpersoonVoorletters.Name = "txtOpdrachtgeverContactpersoonVoorletters"
        Me.txtOpdrachtgeverContactpersoonVoorletters.Size = New System.Drawing.Size(80, 27)
        Me.txtOpdrachtgeverContactpersoonVoorletters.TabIndex = 33
        '
        'lblEigenaarAdres
        '
        Me.lblEigenaarAdres.AutoSize = True
        Me.lblEigenaarAdres.Location = New System.Drawing.Point(8, 326)
        Me.lblEigenaarAdres.Name = "lblEigenaarAdres"
        Me.lblEigenaarAdres.Size = New System.Drawing.Size(62, 22)
        Me.lblEigenaarAdres.TabIndex = 41
        Me.lblEigenaarAdres.Text = "Adres:"
        '
        'txtEigenaarAdres
        '
        Me.txtEigenaarAdres.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEigenaarAdres.Location = New System.Drawing.Point(228, 324)
        Me.txtEigenaarAdres.Name = "txtEigenaarAdres"
        Me.txtEigenaarAdres.Size = New System.Drawing.Size(0, 27)
        Me.txtEigenaarAdres.TabIndex = 42
        '
        'txtOpdrachtgeverPlaats
        '
        Me.txtOpdrachtgeverPlaats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverPlaats.Location = New System.Drawing.Point(354, 113)
        Me.txtOpdrachtgeverPlaats.Name = "txtOpdrachtgeverPlaats"
        Me.txtOpdrachtgeverPlaats.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverPlaats.TabIndex = 30
        '
        'txtOpdrachtgeverPostcode
        '
        Me.txtOpdrachtgeverPostcode.Location = New System.Drawing.Point(228, 113)
        Me.txtOpdrachtgeverPostcode.Name = "txtOpdrachtgeverPostcode"
        Me.txtOpdrachtgeverPostcode.Size = New System.Drawing.Size(120, 27)
        Me.txtOpdrachtgeverPostcode.TabIndex = 29
        '
        'lblOpdrachtgeverPostcodePlaats
        '
        Me.lblOpdrachtgeverPostcodePlaats.AutoSize = True
        Me.lblOpdrachtgeverPostcodePlaats.Location = New System.Drawing.Point(8, 115)
        Me.lblOpdrachtgeverPostcodePlaats.Name = "lblOpdrachtgeverPostcodePlaats"
        Me.lblOpdrachtgeverPostcodePlaats.Size = New System.Drawing.Size(168, 22)
        Me.lblOpdrachtgeverPostcodePlaats.TabIndex = 28
        Me.lblOpdrachtgeverPostcodePlaats.Text = "Postcode en plaats:"
        '
        'lblOpdrachtgeverTelefoon
        '
        Me.lblOpdrachtgeverTelefoon.AutoSize = True
        Me.lblOpdrachtgeverTelefoon.Location = New System.Drawing.Point(8, 185)
        Me.lblOpdrachtgeverTelefoon.Name = "lblOpdrachtgeverTelefoon"
        Me.lblOpdrachtgeverTelefoon.Size = New System.Drawing.Size(86, 22)
        Me.lblOpdrachtgeverTelefoon.TabIndex = 35
        Me.lblOpdrachtgeverTelefoon.Text = "Telefoon:"
        '
        'txtOpdrachtgeverEmail
        '
        Me.txtOpdrachtgeverEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverEmail.Location = New System.Drawing.Point(228, 218)
        Me.txtOpdrachtgeverEmail.Name = "txtOpdrachtgeverEmail"
        Me.txtOpdrachtgeverEmail.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverEmail.TabIndex = 37
        '
        'txtOpdrachtgeverTelefoon
        '
        Me.txtOpdrachtgeverTelefoon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverTelefoon.Location = New System.Drawing.Point(228, 183)
        Me.txtOpdrachtgeverTelefoon.Name = "txtOpdrachtgeverTelefoon"
        Me.txtOpdrachtgeverTelefoon.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverTelefoon.TabIndex = 36
        '
        'lblOpdrachtgeverContactpersoon
        '
        Me.lblOpdrachtgeverContactpersoon.AutoSize = True
        Me.lblOpdrachtgeverContactpersoon.Location = New System.Drawing.Point(8, 150)
        Me.lblOpdrachtgeverContactpersoon.Name = "lblOpdrachtgeverContactpersoon"
        Me.lblOpdrachtgeverContactpersoon.Size = New System.Drawing.Size(142, 22)
        Me.lblOpdrachtgeverContactpersoon.TabIndex = 31
        Me.lblOpdrachtgeverContactpersoon.Text = "Contactpersoon:"
        '
        'txtOpdrachtgeverContactpersoonTitel
        '
        Me.txtOpdrachtgeverContactpersoonTitel.Location = New System.Drawing.Point(228, 148)
        Me.txtOpdrachtgeverContactpersoonTitel.Name = "txtOpdrachtgeverContactpersoonTitel"
        Me.txtOpdrachtgeverContactpersoonTitel.Size = New System.Drawing.Size(80, 27)
        Me.txtOpdrachtgeverContactpersoonTitel.TabIndex = 32
        '
        'btnKISOpdrachgever
        '
        Me.btnKISOpdrachgever.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKISOpdrachgever.Location = New System.Drawing.Point(-1927, 38)
        Me.btnKISOpdrachgever.Name = "btnKISOpdrachgever"
        Me.btnKISOpdrachgever.Size = New System.Drawing.Size(75, 37)
        Me.btnKISOpdrachgever.TabIndex = 24
        Me.btnKISOpdrachgever.Text = "K.I.S."
        Me.btnKISOpdrachgever.UseVisualStyleBackColor = True
        '
        'btnKISEigenaar
        '
        Me.btnKISEigenaar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKISEigenaar.Location = New System.Drawing.Point(-9533, 285)
        Me.btnKISEigenaar.Name = "btnKISEigenaar"
        Me.btnKISEigenaar.Size = New System.Drawing.Size(75, 37)
        Me.btnKISEigenaar.TabIndex = 39
        Me.btnKISEigenaar.Text = "K.I.S."
        Me.btnKISEigenaar.UseVisualStyleBackColor = True
        '
        'txtEigenaarPlaats
        '
        Me.txtEigenaarPlaats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEigenaarPlaats.Location = New System.Drawing.Point(354, 359)
        Me.txtEigenaarPlaats.Name = "txtEigenaarPlaats"
        Me.txtEigenaarPlaats.Size = New System.Drawing.Size(0, 27)
        Me.txtEigenaarPlaats.TabIndex = 45
        '
        'txtEigenaarPostcode
        '
        Me.txtEigenaarPostcode.Location = New System.Drawing.Point(228, 359)
        Me.txtEigenaarPostcode.Name = "txtEigenaarPostcode"
        Me.txtEigenaarPostcode.Size = New System.Drawing.Size(120, 27)
        Me.txtEigenaarPostcode.TabIndex = 44
        '
        'lblEigenaarPostcodePlaats
        '
        Me.lblEigenaarPostcodePlaats.AutoSize = True
        Me.lblEigenaarPostcodePlaats.Location = New System.Drawing.Point(8, 361)
        Me.lblEigenaarPostcodePlaats.Name = "lblEigenaarPostcodePlaats"
        Me.lblEigenaarPostcodePlaats.Size = New System.Drawing.Size(168, 22)
        Me.lblEigenaarPostcodePlaats.TabIndex = 43
        Me.lblEigenaarPostcodePlaats.Text = "Postcode en plaats:"
        '
        'lblOpdrachtgeverNaam
        '
        Me.lblOpdrachtgeverNaam.AutoSize = True
        Me.lblOpdrachtgeverNaam.Location = New System.Drawing.Point(8, 45)
        Me.lblOpdrachtgeverNaam.Name = "lblOpdrachtgeverNaam"
        Me.lblOpdrachtgeverNaam.Size = New System.Drawing.Size(134, 22)
        Me.lblOpdrachtgeverNaam.TabIndex = 23
        Me.lblOpdrachtgeverNaam.Text = "Opdrachtgever:"
        '
        'txtOpdrachtgeverNaam
        '
        Me.txtOpdrachtgeverNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpdrachtgeverNaam.Location = New System.Drawing.Point(228, 43)
        Me.txtOpdrachtgeverNaam.Name = "txtOpdrachtgeverNaam"
        Me.txtOpdrachtgeverNaam.Size = New System.Drawing.Size(0, 27)
        Me.txtOpdrachtgeverNaam.TabIndex = 25
        '
        'lblEigenaarNaam
        '
        Me.lblEigenaarNaam.AutoSize = True
        Me.lblEigenaarNaam.Location = New System.Drawing.Point(8, 291)
        Me.lblEigenaarNaam.Name = "lblEigenaarNaam"
        Me.lblEigenaarNaam.Size = New System.Drawing.Size(87, 22)
        Me.lblEigenaarNaam.TabIndex = 38
        Me.lblEigenaarNaam.Text = "Eigenaar:"
        '
        'txtEigenaarNaam
        '
        Me.txtEigenaarNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEigenaarNaam.Location = New System.Drawing.Point(228, 289)
        Me.txtEigenaarNaam.Name = "txtEigenaarNaam"
        Me.txtEigenaarNaam.Size = New System.Drawing.Size(0, 27)
        Me.txtEigenaarNaam.TabIndex = 40
        '
        'tabpageTekeningenProject
        '
        Me.tabpageTekeningenProject.Controls.Add(Me.btnTekeningenProjectGraphicsMarker)
        Me.tabpageTekeningenProject.Controls.Add(Me.btnTekeningenProjectOpenJHT)
        Me.tabpageTekeningenProject.Controls.Add(Me.btnTekeningenProjectOpen)
        Me.tabpageTekeningenProject.Controls.Add(Me.lstTekeningenProjectShadow)
        Me.tabpageTekeningenProject.Controls.Add(Me.btnTekeningenProject)
        Me.tabpageTekeningenProject.Controls.Add(Me.lstTekeningenProject)
        Me.tabpageTekeningenProject.Controls.Add(Me.lblTekeningenProject)
        Me.tabpageTekeningenProject.Location = New System.Drawing.Point(4, 34)
        Me.tabpageTekeningenProject.Name = "tabpageTekeningenProject"
        Me.tabpageTekeningenProject.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageTekeningenProject.Size = New System.Drawing.Size(892, 423)
        Me.tabpageTekeningenProject.TabIndex = 8
        Me.tabpageTekeningenProject.Text = "Tekeningen"
        Me.tabpageTekeningenProject.UseVisualStyleBackColor = True
        '
        'btnTekeningenProjectGraphicsMarker
        '
        Me.btnTekeningenProjectGraphicsMarker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTekeningenProjectGraphicsMarker.BackgroundImage = CType(resources.GetObject("btnTekeningenProjectGraphicsMarker.BackgroundImage"), System.Drawing.Image)
        Me.btnTekeningenProjectGraphicsMarker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTekeningenProjectGraphicsMarker.Enabled = False
        Me.btnTekeningenProjectGraphicsMarker.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTekeningenProjectGraphicsMarker.Location = New System.Drawing.Point(823, 206)
        Me.btnTekeningenProjectGraphicsMarker.Name = "btnTekeningenProjectGraphicsMarker"
        Me.btnTekeningenProjectGraphicsMarker.Size = New System.Drawing.Size(60, 60)
        Me.btnTekeningenProjectGraphicsMarker.TabIndex = 104
        Me.btnTekeningenProjectGraphicsMarker.UseVisualStyleBackColor = True
        Me.btnTekeningenProjectGraphicsMarker.Visible = False
        '
        'btnTekeningenProjectOpenJHT
        '
        Me.btnTekeningenProjectOpenJHT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTekeningenProjectOpenJHT.BackgroundImage = CType(resources.GetObject("btnTekeningenProjectOpenJHT.BackgroundImage"), System.Drawing.Image)
        Me.btnTekeningenProjectOpenJHT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTekeningenProjectOpenJHT.Enabled = False
        Me.btnTekeningenProjectOpenJHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTekeningenProjectOpenJHT.Location = New System.Drawing.Point(823, 140)
        Me.btnTekeningenProjectOpenJHT.Name = "btnTekeningenProjectOpenJHT"
        Me.btnTekeningenProjectOpenJHT.Size = New System.Drawing.Size(60, 60)
        Me.btnTekeningenProjectOpenJHT.TabIndex = 102
        Me.btnTekeningenProjectOpenJHT.UseVisualStyleBackColor = True
        '
        'btnTekeningenProjectOpen
        '
        Me.btnTekeningenProjectOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTekeningenProjectOpen.BackgroundImage = CType(resources.GetObject("btnTekeningenProjectOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnTekeningenProjectOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTekeningenProjectOpen.Enabled = False
        Me.btnTekeningenProjectOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTekeningenProjectOpen.Location = New System.Drawing.Point(823, 74)
        Me.btnTekeningenProjectOpen.Name = "btnTekeningenProjectOpen"
        Me.btnTekeningenProjectOpen.Size = New System.Drawing.Size(60, 60)
        Me.btnTekeningenProjectOpen.TabIndex = 101
        Me.btnTekeningenProjectOpen.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTekeningenProjectOpen.UseVisualStyleBackColor = True
        '
        'lstTekeningenProjectShadow
        '
        Me.lstTekeningenProjectShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTekeningenProjectShadow.FormattingEnabled = True
        Me.lstTekeningenProjectShadow.ItemHeight = 20
        Me.lstTekeningenProjectShadow.Location = New System.Drawing.Point(47, 118)
        Me.lstTekeningenProjectShadow.Name = "lstTekeningenProjectShadow"
        Me.lstTekeningenProjectShadow.Size = New System.Drawing.Size(476, 124)
        Me.lstTekeningenProjectShadow.TabIndex = 101
        Me.lstTekeningenProjectShadow.Visible = False
        '
        'btnTekeningenProject
        '
        Me.btnTekeningenProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTekeningenProject.BackgroundImage = CType(resources.GetObject("btnTekeningenProject.BackgroundImage"), System.Drawing.Image)
        Me.btnTekeningenProject.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTekeningenProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTekeningenProject.Location = New System.Drawing.Point(823, 8)
        Me.btnTekeningenProject.Name = "btnTekeningenProject"
        Me.btnTekeningenProject.Size = New System.Drawing.Size(60, 60)
        Me.btnTekeningenProject.TabIndex = 100
        Me.btnTekeningenProject.UseVisualStyleBackColor = True
        '
        'lstTekeningenProject
        '
        Me.lstTekeningenProject.AllowDrop = True
        Me.lstTekeningenProject.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTekeningenProject.FormattingEnabled = True
        Me.lstTekeningenProject.ItemHeight = 20
        Me.lstTekeningenProject.Location = New System.Drawing.Point(228, 8)
        Me.lstTekeningenProject.Name = "lstTekeningenProject"
        Me.lstTekeningenProject.Size = New System.Drawing.Size(563, 144)
        Me.lstTekeningenProject.TabIndex = 99
        '
        'lblTekeningenProject
        '
        Me.lblTekeningenProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTekeningenProject.Location = New System.Drawing.Point(7, 10)
        Me.lblTekeningenProject.Name = "lblTekeningenProject"
        Me.lblTekeningenProject.Size = New System.Drawing.Size(215, 44)
        Me.lblTekeningenProject.TabIndex = 98
        Me.lblTekeningenProject.Text = "Tekeningen:"
        '
        'tabpageLocatiegegevens
        '
        Me.tabpageLocatiegegevens.AutoScroll = True
        Me.tabpageLocatiegegevens.Controls.Add(Me.btnHelp2)
        Me.tabpageLocatiegegevens.Controls.Add(Me.btnHelp1)
        Me.tabpageLocatiegegevens.Controls.Add(Me.txtLocatieCalamiteiten)
        Me.tabpageLocatiegegevens.Controls.Add(Me.lblLocatieCalamiteiten)
        Me.tabpageLocatiegegevens.Controls.Add(Me.txtLocatieToegangsvoorwaarden)
        Me.tabpageLocatiegegevens.Controls.Add(Me.lblLocatieToegangsvoorwaarden)
        Me.tabpageLocatiegegevens.Controls.Add(Me.txtLocatieOverig)
        Me.tabpageLocatiegegevens.Controls.Add(Me.lblLocatieOverig)
        Me.tabpageLocatiegegevens.Controls.Add(Me.txtLocatieObject)
        Me.tabpageLocatiegegevens.Controls.Add(Me.lblLocatieObject)
        Me.tabpageLocatiegegevens.Location = New System.Drawing.Point(4, 34)
        Me.tabpageLocatiegegevens.Name = "tabpageLocatiegegevens"
        Me.tabpageLocatiegegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageLocatiegegevens.Size = New System.Drawing.Size(892, 423)
        Me.tabpageLocatiegegevens.TabIndex = 4
        Me.tabpageLocatiegegevens.Text = "Meldingsformulier"
        Me.tabpageLocatiegegevens.UseVisualStyleBackColor = True
        '
        'btnHelp2
        '
        Me.btnHelp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp2.Location = New System.Drawing.Point(787, 13)
        Me.btnHelp2.Name = "btnHelp2"
        Me.btnHelp2.Size = New System.Drawing.Size(39, 37)
        Me.btnHelp2.TabIndex = 40
        Me.btnHelp2.Text = "?"
        Me.btnHelp2.UseVisualStyleBackColor = True
        '
        'btnHelp1
        '
        Me.btnHelp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp1.Location = New System.Drawing.Point(787, 107)
        Me.btnHelp1.Name = "btnHelp1"
        Me.btnHelp1.Size = New System.Drawing.Size(39, 37)
        Me.btnHelp1.TabIndex = 42
        Me.btnHelp1.Text = "?"
        Me.btnHelp1.UseVisualStyleBackColor = True
        '
        'txtLocatieCalamiteiten
        '
        Me.txtLocatieCalamiteiten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieCalamiteiten.Location = New System.Drawing.Point(227, 259)
        Me.txtLocatieCalamiteiten.Multiline = True
        Me.txtLocatieCalamiteiten.Name = "txtLocatieCalamiteiten"
        Me.txtLocatieCalamiteiten.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLocatieCalamiteiten.Size = New System.Drawing.Size(600, 74)
        Me.txtLocatieCalamiteiten.TabIndex = 46
        '
        'lblLocatieCalamiteiten
        '
        Me.lblLocatieCalamiteiten.Location = New System.Drawing.Point(7, 261)
        Me.lblLocatieCalamiteiten.Name = "lblLocatieCalamiteiten"
        Me.lblLocatieCalamiteiten.Size = New System.Drawing.Size(215, 44)
        Me.lblLocatieCalamiteiten.TabIndex = 45
        Me.lblLocatieCalamiteiten.Text = "Calamiteit:"
        '
        'txtLocatieToegangsvoorwaarden
        '
        Me.txtLocatieToegangsvoorwaarden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieToegangsvoorwaarden.Location = New System.Drawing.Point(227, 178)
        Me.txtLocatieToegangsvoorwaarden.Multiline = True
        Me.txtLocatieToegangsvoorwaarden.Name = "txtLocatieToegangsvoorwaarden"
        Me.txtLocatieToegangsvoorwaarden.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLocatieToegangsvoorwaarden.Size = New System.Drawing.Size(600, 74)
    End Sub
End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.txtRemediationConclusionEndRemarks.Name = "txtRemediationConclusionEndRemarks"
        Me.txtRemediationConclusionEndRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemediationConclusionEndRemarks.Size = New System.Drawing.Size(0, 74)
        Me.txtRemediationConclusionEndRemarks.TabIndex = 40
        '
        'lblRemediationConclusionEndRemarks
        '
        Me.lblRemediationConclusionEndRemarks.AutoSize = True
        Me.lblRemediationConclusionEndRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemediationConclusionEndRemarks.Location = New System.Drawing.Point(7, 667)
        Me.lblRemediationConclusionEndRemarks.Name = "lblRemediationConclusionEndRemarks"
        Me.lblRemediationConclusionEndRemarks.Size = New System.Drawing.Size(103, 22)
        Me.lblRemediationConclusionEndRemarks.TabIndex = 39
        Me.lblRemediationConclusionEndRemarks.Text = "Toelichting:"
        '
        'lblSafetyPrecautions
        '
        Me.lblSafetyPrecautions.AutoSize = True
        Me.lblSafetyPrecautions.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSafetyPrecautions.Location = New System.Drawing.Point(6, 525)
        Me.lblSafetyPrecautions.Name = "lblSafetyPrecautions"
        Me.lblSafetyPrecautions.Size = New System.Drawing.Size(201, 22)
        Me.lblSafetyPrecautions.TabIndex = 30
        Me.lblSafetyPrecautions.Text = "Veiligheidsmaatregelen:"
        '
        'pnlSafetyPrecautions
        '
        Me.pnlSafetyPrecautions.Controls.Add(Me.optSafetyPrecautionsNOTOK)
        Me.pnlSafetyPrecautions.Controls.Add(Me.optSafetyPrecautionsOK)
        Me.pnlSafetyPrecautions.Location = New System.Drawing.Point(228, 525)
        Me.pnlSafetyPrecautions.Name = "pnlSafetyPrecautions"
        Me.pnlSafetyPrecautions.Size = New System.Drawing.Size(302, 26)
        Me.pnlSafetyPrecautions.TabIndex = 31
        '
        'optSafetyPrecautionsNOTOK
        '
        Me.optSafetyPrecautionsNOTOK.AutoSize = True
        Me.optSafetyPrecautionsNOTOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSafetyPrecautionsNOTOK.Location = New System.Drawing.Point(128, 0)
        Me.optSafetyPrecautionsNOTOK.Name = "optSafetyPrecautionsNOTOK"
        Me.optSafetyPrecautionsNOTOK.Size = New System.Drawing.Size(120, 26)
        Me.optSafetyPrecautionsNOTOK.TabIndex = 33
        Me.optSafetyPrecautionsNOTOK.TabStop = True
        Me.optSafetyPrecautionsNOTOK.Text = "Niet in orde"
        Me.optSafetyPrecautionsNOTOK.UseVisualStyleBackColor = True
        '
        'optSafetyPrecautionsOK
        '
        Me.optSafetyPrecautionsOK.AutoSize = True
        Me.optSafetyPrecautionsOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSafetyPrecautionsOK.Location = New System.Drawing.Point(0, 0)
        Me.optSafetyPrecautionsOK.Name = "optSafetyPrecautionsOK"
        Me.optSafetyPrecautionsOK.Size = New System.Drawing.Size(83, 26)
        Me.optSafetyPrecautionsOK.TabIndex = 32
        Me.optSafetyPrecautionsOK.TabStop = True
        Me.optSafetyPrecautionsOK.Text = "In orde"
        Me.optSafetyPrecautionsOK.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenSafetyPrecautionsRemarks
        '
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.Location = New System.Drawing.Point(-11533, 558)
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.Name = "btnStandaardtekstenSafetyPrecautionsRemarks"
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.TabIndex = 36
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.Text = ">"
        Me.btnStandaardtekstenSafetyPrecautionsRemarks.UseVisualStyleBackColor = True
        '
        'txtSafetyPrecautionsRemarks
        '
        Me.txtSafetyPrecautionsRemarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSafetyPrecautionsRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSafetyPrecautionsRemarks.Location = New System.Drawing.Point(228, 556)
        Me.txtSafetyPrecautionsRemarks.Multiline = True
        Me.txtSafetyPrecautionsRemarks.Name = "txtSafetyPrecautionsRemarks"
        Me.txtSafetyPrecautionsRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSafetyPrecautionsRemarks.Size = New System.Drawing.Size(0, 74)
        Me.txtSafetyPrecautionsRemarks.TabIndex = 35
        '
        'lblSafetyPrecautionsRemarks
        '
        Me.lblSafetyPrecautionsRemarks.AutoSize = True
        Me.lblSafetyPrecautionsRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSafetyPrecautionsRemarks.Location = New System.Drawing.Point(7, 554)
        Me.lblSafetyPrecautionsRemarks.Name = "lblSafetyPrecautionsRemarks"
        Me.lblSafetyPrecautionsRemarks.Size = New System.Drawing.Size(103, 22)
        Me.lblSafetyPrecautionsRemarks.TabIndex = 34
        Me.lblSafetyPrecautionsRemarks.Text = "Toelichting:"
        '
        'lblToplaagInspectie
        '
        Me.lblToplaagInspectie.AutoSize = True
        Me.lblToplaagInspectie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToplaagInspectie.Location = New System.Drawing.Point(7, 375)
        Me.lblToplaagInspectie.Name = "lblToplaagInspectie"
        Me.lblToplaagInspectie.Size = New System.Drawing.Size(246, 22)
        Me.lblToplaagInspectie.TabIndex = 16
        Me.lblToplaagInspectie.Text = "Toplaag inspectie uitgevoerd:"
        '
        'pnlToplaagInspectie
        '
        Me.pnlToplaagInspectie.Controls.Add(Me.optToplaagInspectieJa)
        Me.pnlToplaagInspectie.Controls.Add(Me.optToplaagInspectieNee)
        Me.pnlToplaagInspectie.Location = New System.Drawing.Point(273, 373)
        Me.pnlToplaagInspectie.Name = "pnlToplaagInspectie"
        Me.pnlToplaagInspectie.Size = New System.Drawing.Size(302, 26)
        Me.pnlToplaagInspectie.TabIndex = 16
        '
        'optToplaagInspectieJa
        '
        Me.optToplaagInspectieJa.AutoSize = True
        Me.optToplaagInspectieJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optToplaagInspectieJa.Location = New System.Drawing.Point(128, 0)
        Me.optToplaagInspectieJa.Name = "optToplaagInspectieJa"
        Me.optToplaagInspectieJa.Size = New System.Drawing.Size(47, 26)
        Me.optToplaagInspectieJa.TabIndex = 17
        Me.optToplaagInspectieJa.TabStop = True
        Me.optToplaagInspectieJa.Text = "Ja"
        Me.optToplaagInspectieJa.UseVisualStyleBackColor = True
        '
        'optToplaagInspectieNee
        '
        Me.optToplaagInspectieNee.AutoSize = True
        Me.optToplaagInspectieNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optToplaagInspectieNee.Location = New System.Drawing.Point(0, 0)
        Me.optToplaagInspectieNee.Name = "optToplaagInspectieNee"
        Me.optToplaagInspectieNee.Size = New System.Drawing.Size(61, 26)
        Me.optToplaagInspectieNee.TabIndex = 16
        Me.optToplaagInspectieNee.TabStop = True
        Me.optToplaagInspectieNee.Text = "Nee"
        Me.optToplaagInspectieNee.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen
        '
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Location = New System.Drawing.Point(-2165, 441)
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Name = "btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen"
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.TabIndex = 22
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Text = ">"
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.UseVisualStyleBackColor = True
        '
        'txtDestructiefWerkUitgevoerd
        '
        Me.txtDestructiefWerkUitgevoerd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestructiefWerkUitgevoerd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestructiefWerkUitgevoerd.Location = New System.Drawing.Point(228, 441)
        Me.txtDestructiefWerkUitgevoerd.Multiline = True
        Me.txtDestructiefWerkUitgevoerd.Name = "txtDestructiefWerkUitgevoerd"
        Me.txtDestructiefWerkUitgevoerd.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDestructiefWerkUitgevoerd.Size = New System.Drawing.Size(0, 74)
        Me.txtDestructiefWerkUitgevoerd.TabIndex = 21
        '
        'lblDestructiefWerkUitgevoerd
        '
        Me.lblDestructiefWerkUitgevoerd.AutoSize = True
        Me.lblDestructiefWerkUitgevoerd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestructiefWerkUitgevoerd.Location = New System.Drawing.Point(7, 408)
        Me.lblDestructiefWerkUitgevoerd.Name = "lblDestructiefWerkUitgevoerd"
        Me.lblDestructiefWerkUitgevoerd.Size = New System.Drawing.Size(233, 22)
        Me.lblDestructiefWerkUitgevoerd.TabIndex = 18
        Me.lblDestructiefWerkUitgevoerd.Text = "Destructief werk uitgevoerd:"
        '
        'lblDestructiefWerkUitgevoerd1
        '
        Me.lblDestructiefWerkUitgevoerd1.AutoSize = True
        Me.lblDestructiefWerkUitgevoerd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestructiefWerkUitgevoerd1.Location = New System.Drawing.Point(7, 443)
        Me.lblDestructiefWerkUitgevoerd1.Name = "lblDestructiefWerkUitgevoerd1"
        Me.lblDestructiefWerkUitgevoerd1.Size = New System.Drawing.Size(103, 22)
        Me.lblDestructiefWerkUitgevoerd1.TabIndex = 20
        Me.lblDestructiefWerkUitgevoerd1.Text = "Toelichting:"
        '
        'pnlDestructiefWerkUitgevoerd
        '
        Me.pnlDestructiefWerkUitgevoerd.Controls.Add(Me.optDestructiefWerkUitgevoerdJa)
        Me.pnlDestructiefWerkUitgevoerd.Controls.Add(Me.optDestructiefWerkUitgevoerdNee)
        Me.pnlDestructiefWerkUitgevoerd.Location = New System.Drawing.Point(273, 410)
        Me.pnlDestructiefWerkUitgevoerd.Name = "pnlDestructiefWerkUitgevoerd"
        Me.pnlDestructiefWerkUitgevoerd.Size = New System.Drawing.Size(302, 26)
        Me.pnlDestructiefWerkUitgevoerd.TabIndex = 18
        '
        'optDestructiefWerkUitgevoerdJa
        '
        Me.optDestructiefWerkUitgevoerdJa.AutoSize = True
        Me.optDestructiefWerkUitgevoerdJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDestructiefWerkUitgevoerdJa.Location = New System.Drawing.Point(128, 0)
        Me.optDestructiefWerkUitgevoerdJa.Name = "optDestructiefWerkUitgevoerdJa"
        Me.optDestructiefWerkUitgevoerdJa.Size = New System.Drawing.Size(47, 26)
        Me.optDestructiefWerkUitgevoerdJa.TabIndex = 20
        Me.optDestructiefWerkUitgevoerdJa.TabStop = True
        Me.optDestructiefWerkUitgevoerdJa.Text = "Ja"
        Me.optDestructiefWerkUitgevoerdJa.UseVisualStyleBackColor = True
        '
        'optDestructiefWerkUitgevoerdNee
        '
        Me.optDestructiefWerkUitgevoerdNee.AutoSize = True
        Me.optDestructiefWerkUitgevoerdNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDestructiefWerkUitgevoerdNee.Location = New System.Drawing.Point(0, 0)
        Me.optDestructiefWerkUitgevoerdNee.Name = "optDestructiefWerkUitgevoerdNee"
        Me.optDestructiefWerkUitgevoerdNee.Size = New System.Drawing.Size(61, 26)
        Me.optDestructiefWerkUitgevoerdNee.TabIndex = 19
        Me.optDestructiefWerkUitgevoerdNee.TabStop = True
        Me.optDestructiefWerkUitgevoerdNee.Text = "Nee"
        Me.optDestructiefWerkUitgevoerdNee.UseVisualStyleBackColor = True
        '
        'btnStandaardteksten0Reden
        '
        Me.btnStandaardteksten0Reden.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardteksten0Reden.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardteksten0Reden.Location = New System.Drawing.Point(-11720, 293)
        Me.btnStandaardteksten0Reden.Name = "btnStandaardteksten0Reden"
        Me.btnStandaardteksten0Reden.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardteksten0Reden.TabIndex = 15
        Me.btnStandaardteksten0Reden.Text = ">"
        Me.btnStandaardteksten0Reden.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenMotiveringOnvolledig
        '
        Me.btnStandaardtekstenMotiveringOnvolledig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenMotiveringOnvolledig.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenMotiveringOnvolledig.Location = New System.Drawing.Point(-11716, 181)
        Me.btnStandaardtekstenMotiveringOnvolledig.Name = "btnStandaardtekstenMotiveringOnvolledig"
        Me.btnStandaardtekstenMotiveringOnvolledig.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenMotiveringOnvolledig.TabIndex = 10
        Me.btnStandaardtekstenMotiveringOnvolledig.Text = ">"
        Me.btnStandaardtekstenMotiveringOnvolledig.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenAfwijkingenenBijzonderheden
        '
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.Location = New System.Drawing.Point(-11713, 94)
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.Name = "btnStandaardtekstenAfwijkingenenBijzonderheden"
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.TabIndex = 6
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.Text = ">"
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenBeperkingen
        '
        Me.btnStandaardTekstenBeperkingen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenBeperkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenBeperkingen.Location = New System.Drawing.Point(-11713, 14)
        Me.btnStandaardTekstenBeperkingen.Name = "btnStandaardTekstenBeperkingen"
        Me.btnStandaardTekstenBeperkingen.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenBeperkingen.TabIndex = 2
        Me.btnStandaardTekstenBeperkingen.Text = ">"
        Me.btnStandaardTekstenBeperkingen.UseVisualStyleBackColor = True
        '
        'chkType0Advies
        '
        Me.chkType0Advies.AutoSize = True
        Me.chkType0Advies.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkType0Advies.Location = New System.Drawing.Point(228, 260)
        Me.chkType0Advies.Name = "chkType0Advies"
        Me.chkType0Advies.Size = New System.Drawing.Size(279, 26)
        Me.chkType0Advies.TabIndex = 13
        Me.chkType0Advies.Text = "Advies aanvullend 0-onderzoek"
        Me.chkType0Advies.UseVisualStyleBackColor = True
        '
        'lblType0Advies
        '
        Me.lblType0Advies.AutoSize = True
        Me.lblType0Advies.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType0Advies.Location = New System.Drawing.Point(7, 262)
        Me.lblType0Advies.Name = "lblType0Advies"
        Me.lblType0Advies.Size = New System.Drawing.Size(173, 22)
        Me.lblType0Advies.TabIndex = 12
        Me.lblType0Advies.Text = "Advies 0-onderzoek:"
        '
        'txtAfwOnregelm
        '
        Me.txtAfwOnregelm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAfwOnregelm.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAfwOnregelm.Location = New System.Drawing.Point(228, 92)
        Me.txtAfwOnregelm.Multiline = True
        Me.txtAfwOnregelm.Name = "txtAfwOnregelm"
        Me.txtAfwOnregelm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAfwOnregelm.Size = New System.Drawing.Size(0, 74)
        Me.txtAfwOnregelm.TabIndex = 5
        '
        'txtRed0Onderzoek
        '
        Me.txtRed0Onderzoek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRed0Onderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRed0Onderzoek.Location = New System.Drawing.Point(228, 290)
        Me.txtRed0Onderzoek.Multiline = True
        Me.txtRed0Onderzoek.Name = "txtRed0Onderzoek"
        Me.txtRed0Onderzoek.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRed0Onderzoek.Size = New System.Drawing.Size(0, 74)
        Me.txtRed0Onderzoek.TabIndex = 14
        '
        'txtMotOnvol
        '
        Me.txtMotOnvol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotOnvol.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotOnvol.Location = New System.Drawing.Point(228, 176)
        Me.txtMotOnvol.Multiline = True
        Me.txtMotOnvol.Name = "txtMotOnvol"
        Me.txtMotOnvol.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotOnvol.Size = New System.Drawing.Size(0, 74)
        Me.txtMotOnvol.TabIndex = 9
        '
        'lblAfwOnregelm
        '
        Me.lblAfwOnregelm.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfwOnregelm.Location = New System.Drawing.Point(7, 94)
        Me.lblAfwOnregelm.Name = "lblAfwOnregelm"
        Me.lblAfwOnregelm.Size = New System.Drawing.Size(215, 48)
        Me.lblAfwOnregelm.TabIndex = 4
        Me.lblAfwOnregelm.Text = "Afwijkingen && bijzonderheden:"
        '
        'lblMotOnvol
        '
        Me.lblMotOnvol.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotOnvol.Location = New System.Drawing.Point(7, 178)
        Me.lblMotOnvol.Name = "lblMotOnvol"
        Me.lblMotOnvol.Size = New System.Drawing.Size(215, 48)
        Me.lblMotOnvol.TabIndex = 8
        Me.lblMotOnvol.Text = "Motivering bij onvolledig onderzoek:"
        '
        'txtBeperkingen
        '
        Me.txtBeperkingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBeperkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeperkingen.Location = New System.Drawing.Point(228, 8)
        Me.txtBeperkingen.Multiline = True
        Me.txtBeperkingen.Name = "txtBeperkingen"
        Me.txtBeperkingen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeperkingen.Size = New System.Drawing.Size(0, 74)
        Me.txtBeperkingen.TabIndex = 1
        '
        'lblBeperkingen
        '
        Me.lblBeperkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeperkingen.Location = New System.Drawing.Point(7, 10)
        Me.lblBeperkingen.Name = "lblBeperkingen"
        Me.lblBeperkingen.Size = New System.Drawing.Size(202, 48)
        Me.lblBeperkingen.TabIndex = 4
        Me.lblBeperkingen.Text = "Project specifieke beperkingen:"
        '
        'txtFocusboxAfronding
        '
        Me.txtFocusboxAfronding.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFocusboxAfronding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFocusboxAfronding.Location = New System.Drawing.Point(-5972, 32702)
        Me.txtFocusboxAfronding.Multiline = True
        Me.txtFocusboxAfronding.Name = "txtFocusboxAfronding"
        Me.txtFocusboxAfronding.Size = New System.Drawing.Size(5, 5)
        Me.txtFocusboxAfronding.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.tabDeskresearch)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1460, 802)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Deskresearch en gebruik"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'tabDeskresearch
        '
        Me.tabDeskresearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDeskresearch.Controls.Add(Me.tabpageDeskresearchBronnen)
        Me.tabDeskresearch.Controls.Add(Me.tabpageLocatie)
        Me.tabDeskresearch.Controls.Add(Me.tabpageDeskresearchResultaten)
        Me.tabDeskresearch.Controls.Add(Me.tabpageDeskresearchChecklist)
        Me.tabDeskresearch.Controls.Add(Me.tabpageGerichtop)
        Me.tabDeskresearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabDeskresearch.Location = New System.Drawing.Point(3, 3)
        Me.tabDeskresearch.Name = "tabDeskresearch"
        Me.tabDeskresearch.SelectedIndex = 0
        Me.tabDeskresearch.Size = New System.Drawing.Size(864, 645)
        Me.tabDeskresearch.TabIndex = 10
        Me.tabDeskresearch.Visible = False
        '
        'tabpageDeskresearchBronnen
        '
        Me.tabpageDeskresearchBronnen.AutoScroll = True
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.btnStandaardTekstenVooronderzoekVoldoetToel)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.txtVooronderzoekVoldoetToel)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.lblVooronderzoekVoldoet)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.lblVooronderzoekVoldoetToel)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.pnlVooronderzoekVoldoet)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.btnStandaardTekstenSamenvattingVooronderzoek)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.txtSamenvattingVooronderzoek)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.lblSamenvattingVooronderzoek)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.lstDeskresearchbronSchaduw)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.btnDeskresearchbronDelete)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.btnDeskresearchbronEdit)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.lstDeskresearchbron)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.btnDeskresearchbronAdd)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.grdDeskresearchbron)
        Me.tabpageDeskresearchBronnen.Controls.Add(Me.Label28)
        Me.tabpageDeskresearchBronnen.Location = New System.Drawing.Point(4, 29)
        Me.tabpageDeskresearchBronnen.Name = "tabpageDeskresearchBronnen"
        Me.tabpageDeskresearchBronnen.Size = New System.Drawing.Size(856, 612)
        Me.tabpageDeskresearchBronnen.TabIndex = 2
        Me.tabpageDeskresearchBronnen.Text = "Bronnen"
        Me.tabpageDeskresearchBronnen.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenVooronderzoekVoldoetToel
        '
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.Location = New System.Drawing.Point(499, 357)
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.Name = "btnStandaardTekstenVooronderzoekVoldoetToel"
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.TabIndex = 107
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.Text = ">"
        Me.btnStandaardTekstenVooronderzoekVoldoetToel.UseVisualStyleBackColor = True
        '
        'txtVooronderzoekVoldoetToel
        '
        Me.txtVooronderzoekVoldoetToel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVooronderzoekVoldoetToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVooronderzoekVoldoetToel.Location = New System.Drawing.Point(228, 357)
        Me.txtVooronderzoekVoldoetToel.Multiline = True
        Me.txtVooronderzoekVoldoetToel.Name = "txtVooronderzoekVoldoetToel"
        Me.txtVooronderzoekVoldoetToel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVooronderzoekVoldoetToel.Size = New System.Drawing.Size(220, 74)
        Me.txtVooronderzoekVoldoetToel.TabIndex = 106
        '
        'lblVooronderzoekVoldoet
        '
        Me.lblVooronderzoekVoldoet.AutoSize = True
        Me.lblVooronderzoekVoldoet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVooronderzoekVoldoet.Location = New System.Drawing.Point(7, 324)
        Me.lblVooronderzoekVoldoet.Name = "lblVooronderzoekVoldoet"
        Me.lblVooronderzoekVoldoet.Size = New System.Drawing.Size(199, 22)
        Me.lblVooronderzoekVoldoet.TabIndex = 102
        Me.lblVooronderzoekVoldoet.Text = "Vooronderzoek voldoet:"
        '
        'lblVooronderzoekVoldoetToel
        '
        Me.lblVooronderzoekVoldoetToel.AutoSize = True
        Me.lblVooronderzoekVoldoetToel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVooronderzoekVoldoetToel.Location = New System.Drawing.Point(7, 359)
        Me.lblVooronderzoekVoldoetToel.Name = "lblVooronderzoekVoldoetToel"
        Me.lblVooronderzoekVoldoetToel.Size = New System.Drawing.Size(103, 22)
        Me.lblVooronderzoekVoldoetToel.TabIndex = 105
        Me.lblVooronderzoekVoldoetToel.Text = "Toelichting:"
        '
        'pnlVooronderzoekVoldoet
        '
        Me.pnlVooronderzoekVoldoet.Controls.Add(Me.optVooronderzoekVoldoetNee)
        Me.pnlVooronderzoekVoldoet.Controls.Add(Me.optVooronderzoekVoldoetJa)
        Me.pnlVooronderzoekVoldoet.Location = New System.Drawing.Point(228, 326)
        Me.pnlVooronderzoekVoldoet.Name = "pnlVooronderzoekVoldoet"
        Me.pnlVooronderzoekVoldoet.Size = New System.Drawing.Size(302, 26)
        Me.pnlVooronderzoekVoldoet.TabIndex = 101
        '
        'optVooronderzoekVoldoetNee
        '
        Me.optVooronderzoekVoldoetNee.AutoSize = True
        Me.optVooronderzoekVoldoetNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVooronderzoekVoldoetNee.Location = New System.Drawing.Point(128, 0)
        Me.optVooronderzoekVoldoetNee.Name = "optVooronderzoekVoldoetNee"
        Me.optVooronderzoekVoldoetNee.Size = New System.Drawing.Size(61, 26)
        Me.optVooronderzoekVoldoetNee.TabIndex = 104
        Me.optVooronderzoekVoldoetNee.TabStop = True
        Me.optVooronderzoekVoldoetNee.Text = "Nee"
        Me.optVooronderzoekVoldoetNee.UseVisualStyleBackColor = True
        '
        'optVooronderzoekVoldoetJa
        '
        Me.optVooronderzoekVoldoetJa.AutoSize = True
        Me.optVooronderzoekVoldoetJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVooronderzoekVoldoetJa.Location = New System.Drawing.Point(0, 0)
        Me.optVooronderzoekVoldoetJa.Name = "optVooronderzoekVoldoetJa"
        Me.optVooronderzoekVoldoetJa.Size = New System.Drawing.Size(47, 26)
        Me.optVooronderzoekVoldoetJa.TabIndex = 103
        Me.optVooronderzoekVoldoetJa.TabStop = True
        Me.optVooronderzoekVoldoetJa.Text = "Ja"
        Me.optVooronderzoekVoldoetJa.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenSamenvattingVooronderzoek
        '
        Me.btnStandaardTekstenSamenvattingVooronderzoek.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenSamenvattingVooronderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenSamenvattingVooronderzoek.Location = New System.Drawing.Point(327, 223)
        Me.btnStandaardTekstenSamenvattingVooronderzoek.Name = "btnStandaardTekstenSamenvattingVooronderzoek"
        Me.btnStandaardTekstenSamenvattingVooronderzoek.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenSamenvattingVooronderzoek.TabIndex = 100
        Me.btnStandaardTekstenSamenvattingVooronderzoek.Text = ">"
        Me.btnStandaardTekstenSamenvattingVooronderzoek.UseVisualStyleBackColor = True
        '
        'txtSamenvattingVooronderzoek
        '
        Me.txtSamenvattingVooronderzoek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSamenvattingVooronderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSamenvattingVooronderzoek.Location = New System.Drawing.Point(228, 221)
        Me.txtSamenvattingVooronderzoek.Multiline = True
        Me.txtSamenvattingVooronderzoek.Name = "txtSamenvattingVooronderzoek"
        Me.txtSamenvattingVooronderzoek.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSamenvattingVooronderzoek.Size = New System.Drawing.Size(91, 99)
        Me.txtSamenvattingVooronderzoek.TabIndex = 99
        '
        'lblSamenvattingVooronderzoek
        '
        Me.lblSamenvattingVooronderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSamenvattingVooronderzoek.Location = New System.Drawing.Point(7, 223)
        Me.lblSamenvattingVooronderzoek.Name = "lblSamenvattingVooronderzoek"
        Me.lblSamenvattingVooronderzoek.Size = New System.Drawing.Size(206, 67)
        Me.lblSamenvattingVooronderzoek.TabIndex = 98
        Me.lblSamenvattingVooronderzoek.Text = "Samenvatting vooronderzoek:"
        '
        'lstDeskresearchbronSchaduw
        '
        Me.lstDeskresearchbronSchaduw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDeskresearchbronSchaduw.FormattingEnabled = True
        Me.lstDeskresearchbronSchaduw.ItemHeight = 20
        Me.lstDeskresearchbronSchaduw.Location = New System.Drawing.Point(36, 108)
        Me.lstDeskresearchbronSchaduw.Name = "lstDeskresearchbronSchaduw"
        Me.lstDeskresearchbronSchaduw.Size = New System.Drawing.Size(215, 124)
        Me.lstDeskresearchbronSchaduw.TabIndex = 91
        Me.lstDeskresearchbronSchaduw.Visible = False
        '
        'btnDeskresearchbronDelete
        '
        Me.btnDeskresearchbronDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeskresearchbronDelete.Enabled = False
        Me.btnDeskresearchbronDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeskresearchbronDelete.Location = New System.Drawing.Point(293, 261)
        Me.btnDeskresearchbronDelete.Name = "btnDeskresearchbronDelete"
        Me.btnDeskresearchbronDelete.Size = New System.Drawing.Size(38, 38)
        Me.btnDeskresearchbronDelete.TabIndex = 90
        Me.btnDeskresearchbronDelete.Text = "-"
        Me.btnDeskresearchbronDelete.UseVisualStyleBackColor = True
        Me.btnDeskresearchbronDelete.Visible = False
        '
        'btnDeskresearchbronEdit
        '
        Me.btnDeskresearchbronEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeskresearchbronEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDeskresearchbronEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnDeskresearchbronEdit.BackgroundImage = CType(resources.GetObject("btnDeskresearchbronEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnDeskresearchbronEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeskresearchbronEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeskresearchbronEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDeskresearchbronEdit.Location = New System.Drawing.Point(459, 8)
        Me.btnDeskresearchbronEdit.Name = "btnDeskresearchbronEdit"
        Me.btnDeskresearchbronEdit.Size = New System.Drawing.Size(60, 60)
        Me.btnDeskresearchbronEdit.TabIndex = 89
        Me.btnDeskresearchbronEdit.UseVisualStyleBackColor = False
        '
        'lstDeskresearchbron
        '
        Me.lstDeskresearchbron.AllowDrop = True
        Me.lstDeskresearchbron.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDeskresearchbron.FormattingEnabled = True
        Me.lstDeskresearchbron.ItemHeight = 20
        Me.lstDeskresearchbron.Location = New System.Drawing.Point(228, 8)
        Me.lstDeskresearchbron.Name = "lstDeskresearchbron"
        Me.lstDeskresearchbron.Size = New System.Drawing.Size(215, 204)
        Me.lstDeskresearchbron.TabIndex = 88
        '
        'btnDeskresearchbronAdd
        '
        Me.btnDeskresearchbronAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeskresearchbronAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeskresearchbronAdd.Location = New System.Drawing.Point(293, 168)
        Me.btnDeskresearchbronAdd.Name = "btnDeskresearchbronAdd"
        Me.btnDeskresearchbronAdd.Size = New System.Drawing.Size(38, 38)
        Me.btnDeskresearchbronAdd.TabIndex = 87
        Me.btnDeskresearchbronAdd.Text = "+"
        Me.btnDeskresearchbronAdd.UseVisualStyleBackColor = True
        Me.btnDeskresearchbronAdd.Visible = False
        '
        'grdDeskresearchbron
        '
        Me.grdDeskresearchbron.AllowUserToAddRows = False
        Me.grdDeskresearchbron.AllowUserToDeleteRows = False
        Me.grdDeskresearchbron.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDeskresearchbron.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.grdDeskresearchbron.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdDeskresearchbron.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        Me.grdDeskresearchbron.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDeskresearchbron.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Omschrijving, Me.Type})
        Me.grdDeskresearchbron.Location = New System.Drawing.Point(106, 169)
        Me.grdDeskresearchbron.MultiSelect = False
        Me.grdDeskresearchbron.Name = "grdDeskresearchbron"
        Me.grdDeskresearchbron.RowHeadersVisible = False
        Me.grdDeskresearchbron.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdDeskresearchbron.Size = New System.Drawing.Size(225, 130)
        Me.grdDeskresearchbron.TabIndex = 15
        Me.grdDeskresearchbron.Visible = False
        '
        'Omschrijving
        '
        Me.Omschrijving.HeaderText = "Omschrijving"
        Me.Omschrijving.Name = "Omschrijving"
        '
        'Type
        '
        Me.Type.HeaderText = "Type"
        Me.Type.Items.AddRange(New Object() {"Interview", "Smart document", "Kadastrale kaart", "Situatieschets"})
        Me.Type.Name = "Type"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(7, 10)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(196, 22)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Bronnen deskresearch:"
        '
        'tabpageLocatie
        '
        Me.tabpageLocatie.AutoScroll = True
        Me.tabpageLocatie.Controls.Add(Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting)
        Me.tabpageLocatie.Controls.Add(Me.txtEerderUitgevoerdOnderzoekSamenvatting)
        Me.tabpageLocatie.Controls.Add(Me.lblEerderUitgevoerdOnderzoekSamenvatting)
        Me.tabpageLocatie.Controls.Add(Me.lblGebruikersAdres)
        Me.tabpageLocatie.Controls.Add(Me.txtGebruikersAdres)
        Me.tabpageLocatie.Controls.Add(Me.txtGebruikersPlaats)
        Me.tabpageLocatie.Controls.Add(Me.txtGebruikersPostcode)
        Me.tabpageLocatie.Controls.Add(Me.lblGebruikersPlaats)
        Me.tabpageLocatie.Controls.Add(Me.lstEerderUitgevoerdOnderzoekSchaduw)
        Me.tabpageLocatie.Controls.Add(Me.lstEerderUitgevoerdOnderzoek)
        Me.tabpageLocatie.Controls.Add(Me.pnlInfoLocatieMeerMaligGebruikt)
        Me.tabpageLocatie.Controls.Add(Me.lblEerderUitgevoerdOnderzoek)
        Me.tabpageLocatie.Controls.Add(Me.btnEerderUitgevoerdOnderzoek)
        Me.tabpageLocatie.Controls.Add(Me.lblGebruikers)
        Me.tabpageLocatie.Controls.Add(Me.txtGebruikers)
        Me.tabpageLocatie.Controls.Add(Me.lblKadastraleGegevens)
        Me.tabpageLocatie.Controls.Add(Me.txtKadastraleGegevens)
        Me.tabpageLocatie.Controls.Add(Me.lblOppervlakteBebouwd2)
        Me.tabpageLocatie.Controls.Add(Me.lblOppervlakteBebouwd)
        Me.tabpageLocatie.Controls.Add(Me.txtOppervlakteBebouwd)
        Me.tabpageLocatie.Controls.Add(Me.lblOppervlakteLocatie2)
        Me.tabpageLocatie.Controls.Add(Me.lblOppervlakteLocatie)
        Me.tabpageLocatie.Controls.Add(Me.txtOppervlakteLocatie)
        Me.tabpageLocatie.Location = New System.Drawing.Point(4, 29)
        Me.tabpageLocatie.Name = "tabpageLocatie"
        Me.tabpageLocatie.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageLocatie.Size = New System.Drawing.Size(856, 612)
        Me.tabpageLocatie.TabIndex = 3
        Me.tabpageLocatie.Text = "Locatie"
        Me.tabpageLocatie.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting
        '
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Location = New System.Drawing.Point(299, 83)
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Name = "btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting"
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.TabIndex = 4
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Text = ">"
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.UseVisualStyleBackColor = True
        '
        'txtEerderUitgevoerdOnderzoekSamenvatting
        '
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.Location = New System.Drawing.Point(227, 76)
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.Multiline = True
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.Name = "txtEerderUitgevoerdOnderzoekSamenvatting"
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.Size = New System.Drawing.Size(138, 76)
        Me.txtEerderUitgevoerdOnderzoekSamenvatting.TabIndex = 3
        '
        'lblEerderUitgevoerdOnderzoekSamenvatting
        '
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.Location = New System.Drawing.Point(6, 78)
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.Name = "lblEerderUitgevoerdOnderzoekSamenvatting"
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.Size = New System.Drawing.Size(216, 66)
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.TabIndex = 117
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.Text = "Eerder uitgevoerd onderzoek samenvatting:"
        '
        'lblGebruikersAdres
        '
        Me.lblGebruikersAdres.AutoSize = True
        Me.lblGebruikersAdres.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGebruikersAdres.Location = New System.Drawing.Point(7, 312)
        Me.lblGebruikersAdres.Name = "lblGebruikersAdres"
        Me.lblGebruikersAdres.Size = New System.Drawing.Size(151, 22)
        Me.lblGebruikersAdres.TabIndex = 116
        Me.lblGebruikersAdres.Text = "Adres gebruikers:"
        '
        'txtGebruikersAdres
        '
        Me.txtGebruikersAdres.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGebruikersAdres.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGebruikersAdres.Location = New System.Drawing.Point(228, 310)
        Me.txtGebruikersAdres.Name = "txtGebruikersAdres"
        Me.txtGebruikersAdres.Size = New System.Drawing.Size(622, 27)
        Me.txtGebruikersAdres.TabIndex = 11
        '
        'txtGebruikersPlaats
        '
        Me.txtGebruikersPlaats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGebruikersPlaats.Location = New System.Drawing.Point(415, 343)
        Me.txtGebruikersPlaats.Name = "txtGebruikersPlaats"
        Me.txtGebruikersPlaats.Size = New System.Drawing.Size(420, 27)
        Me.txtGebruikersPlaats.TabIndex = 13
        '
        'txtGebruikersPostcode
        '
        Me.txtGebruikersPostcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGebruikersPostcode.Location = New System.Drawing.Point(228, 343)
        Me.txtGebruikersPostcode.Name = "txtGebruikersPostcode"
        Me.txtGebruikersPostcode.Size = New System.Drawing.Size(180, 27)
        Me.txtGebruikersPostcode.TabIndex = 12
        '
        'lblGebruikersPlaats
        '
        Me.lblGebruikersPlaats.AutoSize = True
        Me.lblGebruikersPlaats.Location = New System.Drawing.Point(7, 345)
        Me.lblGebruikersPlaats.Name = "lblGebruikersPlaats"
        Me.lblGebruikersPlaats.Size = New System.Drawing.Size(154, 22)
        Me.lblGebruikersPlaats.TabIndex = 112
        Me.lblGebruikersPlaats.Text = "Plaats gebruikers:"
        '
        'lstEerderUitgevoerdOnderzoekSchaduw
        '
        Me.lstEerderUitgevoerdOnderzoekSchaduw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEerderUitgevoerdOnderzoekSchaduw.FormattingEnabled = True
        Me.lstEerderUitgevoerdOnderzoekSchaduw.ItemHeight = 20
        Me.lstEerderUitgevoerdOnderzoekSchaduw.Location = New System.Drawing.Point(257, 56)
        Me.lstEerderUitgevoerdOnderzoekSchaduw.Name = "lstEerderUitgevoerdOnderzoekSchaduw"
        Me.lstEerderUitgevoerdOnderzoekSchaduw.Size = New System.Drawing.Size(652, 4)
        Me.lstEerderUitgevoerdOnderzoekSchaduw.TabIndex = 100
        Me.lstEerderUitgevoerdOnderzoekSchaduw.Visible = False
        '
        'lstEerderUitgevoerdOnderzoek
        '
        Me.lstEerderUitgevoerdOnderzoek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEerderUitgevoerdOnderzoek.FormattingEnabled = True
        Me.lstEerderUitgevoerdOnderzoek.ItemHeight = 20
        Me.lstEerderUitgevoerdOnderzoek.Location = New System.Drawing.Point(228, 6)
        Me.lstEerderUitgevoerdOnderzoek.Name = "lstEerderUitgevoerdOnderzoek"
        Me.lstEerderUitgevoerdOnderzoek.Size = New System.Drawing.Size(707, 64)
        Me.lstEerderUitgevoerdOnderzoek.TabIndex = 1
        '
        'pnlInfoLocatieMeerMaligGebruikt
        '
        Me.pnlInfoLocatieMeerMaligGebruikt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.txtBouwwerkOverige)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkAgrarischeGeb)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkWoningen)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.lblBouwwerk)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkUtiliteit)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.lblInGebruik)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.pnlInGebruik)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.txtLocatieEmail)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.txtLocatieTelefoon)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.lblLocatieTelefoon)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkSchool)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkOverige)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkKantoor)
        Me.pnlInfoLocatieMeerMaligGebruikt.Controls.Add(Me.chkBouwwerkFlats)
        Me.pnlInfoLocatieMeerMaligGebruikt.Location = New System.Drawing.Point(0, 382)
        Me.pnlInfoLocatieMeerMaligGebruikt.Name = "pnlInfoLocatieMeerMaligGebruikt"
        Me.pnlInfoLocatieMeerMaligGebruikt.Size = New System.Drawing.Size(850, 155)
        Me.pnlInfoLocatieMeerMaligGebruikt.TabIndex = 111
        '
        'txtBouwwerkOverige
        '
        Me.txtBouwwerkOverige.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBouwwerkOverige.Location = New System.Drawing.Point(412, 123)
        Me.txtBouwwerkOverige.Name = "txtBouwwerkOverige"
        Me.txtBouwwerkOverige.Size = New System.Drawing.Size(423, 27)
        Me.txtBouwwerkOverige.TabIndex = 38
        '
        'chkBouwwerkAgrarischeGeb
        '
        Me.chkBouwwerkAgrarischeGeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBouwwerkAgrarischeGeb.Checked = True
        Me.chkBouwwerkAgrarischeGeb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBouwwerkAgrarischeGeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkAgrarischeGeb.Location = New System.Drawing.Point(518, 69)
        Me.chkBouwwerkAgrarischeGeb.Name = "chkBouwwerkAgrarischeGeb"
        Me.chkBouwwerkAgrarischeGeb.Size = New System.Drawing.Size(317, 26)
        Me.chkBouwwerkAgrarischeGeb.TabIndex = 33
        Me.chkBouwwerkAgrarischeGeb.Text = "Agrarische bedrijfsgebouwen"
        Me.chkBouwwerkAgrarischeGeb.UseVisualStyleBackColor = True
        '
        'chkBouwwerkWoningen
        '
        Me.chkBouwwerkWoningen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkWoningen.Location = New System.Drawing.Point(391, 68)
        Me.chkBouwwerkWoningen.Name = "chkBouwwerkWoningen"
        Me.chkBouwwerkWoningen.Size = New System.Drawing.Size(139, 26)
        Me.chkBouwwerkWoningen.TabIndex = 32
        Me.chkBouwwerkWoningen.Text = "Woning(en)"
        Me.chkBouwwerkWoningen.UseVisualStyleBackColor = True
        '
        'lblBouwwerk
        '
        Me.lblBouwwerk.Location = New System.Drawing.Point(7, 71)
        Me.lblBouwwerk.Name = "lblBouwwerk"
        Me.lblBouwwerk.Size = New System.Drawing.Size(215, 44)
        Me.lblBouwwerk.TabIndex = 30
        Me.lblBouwwerk.Text = "Bouwwerk:"
        '
        'chkBouwwerkUtiliteit
        '
        Me.chkBouwwerkUtiliteit.Checked = True
        Me.chkBouwwerkUtiliteit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBouwwerkUtiliteit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkUtiliteit.Location = New System.Drawing.Point(227, 69)
        Me.chkBouwwerkUtiliteit.Name = "chkBouwwerkUtiliteit"
        Me.chkBouwwerkUtiliteit.Size = New System.Drawing.Size(181, 26)
        Me.chkBouwwerkUtiliteit.TabIndex = 31
        Me.chkBouwwerkUtiliteit.Text = "Utiliteitsgebouw"
        Me.chkBouwwerkUtiliteit.UseVisualStyleBackColor = True
        '
        'lblInGebruik
        '
        Me.lblInGebruik.AutoSize = True
        Me.lblInGebruik.Location = New System.Drawing.Point(7, 37)
        Me.lblInGebruik.Name = "lblInGebruik"
        Me.lblInGebruik.Size = New System.Drawing.Size(156, 22)
        Me.lblInGebruik.TabIndex = 26
        Me.lblInGebruik.Text = "Locatie in gebruik:"
        '
        'pnlInGebruik
        '
        Me.pnlInGebruik.Controls.Add(Me.optLocatieNietInGebruik)
        Me.pnlInGebruik.Controls.Add(Me.optLocatieInGebruik)
        Me.pnlInGebruik.Location = New System.Drawing.Point(228, 35)
        Me.pnlInGebruik.Name = "pnlInGebruik"
        Me.pnlInGebruik.Size = New System.Drawing.Size(385, 26)
        Me.pnlInGebruik.TabIndex = 27
        '
        'optLocatieNietInGebruik
        '
        Me.optLocatieNietInGebruik.AutoSize = True
        Me.optLocatieNietInGebruik.Location = New System.Drawing.Point(193, 0)
        Me.optLocatieNietInGebruik.Name = "optLocatieNietInGebruik"
        Me.optLocatieNietInGebruik.Size = New System.Drawing.Size(143, 26)
        Me.optLocatieNietInGebruik.TabIndex = 29
        Me.optLocatieNietInGebruik.TabStop = True
        Me.optLocatieNietInGebruik.Text = "Niet in gebruik"
        Me.optLocatieNietInGebruik.UseVisualStyleBackColor = True
        '
        'optLocatieInGebruik
        '
        Me.optLocatieInGebruik.AutoSize = True
        Me.optLocatieInGebruik.Location = New System.Drawing.Point(0, 0)
        Me.optLocatieInGebruik.Name = "optLocatieInGebruik"
        Me.optLocatieInGebruik.Size = New System.Drawing.Size(142, 26)
        Me.optLocatieInGebruik.TabIndex = 28
        Me.optLocatieInGebruik.TabStop = True
        Me.optLocatieInGebruik.Text = "Wel in gebruik"
        Me.optLocatieInGebruik.UseVisualStyleBackColor = True
        '
        'txtLocatieEmail
        '
        Me.txtLocatieEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocatieEmail.Location = New System.Drawing.Point(415, 0)
        Me.txtLocatieEmail.Name = "txtLocatieEmail"
        Me.txtLocatieEmail.Size = New System.Drawing.Size(420, 27)
        Me.txtLocatieEmail.TabIndex = 25
        '
        'txtLocatieTelefoon
        '
        Me.txtLocatieTelefoon.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocatieTelefoon.Location = New System.Drawing.Point(228, 0)
        Me.txtLocatieTelefoon.Name = "txtLocatieTelefoon"
        Me.txtLocatieTelefoon.Size = New System.Drawing.Size(180, 27)
        Me.txtLocatieTelefoon.TabIndex = 24
        '
        'lblLocatieTelefoon
        '
        Me.lblLocatieTelefoon.AutoSize = True
        Me.lblLocatieTelefoon.Location = New System.Drawing.Point(7, 2)
        Me.lblLocatieTelefoon.Name = "lblLocatieTelefoon"
        Me.lblLocatieTelefoon.Size = New System.Drawing.Size(215, 22)
        Me.lblLocatieTelefoon.TabIndex = 23
        Me.lblLocatieTelefoon.Text = "Telefoon en email locatie:"
        '
        'chkBouwwerkSchool
        '
        Me.chkBouwwerkSchool.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBouwwerkSchool.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkSchool.Location = New System.Drawing.Point(518, 96)
        Me.chkBouwwerkSchool.Name = "chkBouwwerkSchool"
        Me.chkBouwwerkSchool.Size = New System.Drawing.Size(317, 26)
        Me.chkBouwwerkSchool.TabIndex = 36
        Me.chkBouwwerkSchool.Text = "School"
        Me.chkBouwwerkSchool.UseVisualStyleBackColor = True
        '
        'chkBouwwerkOverige
        '
        Me.chkBouwwerkOverige.Checked = True
        Me.chkBouwwerkOverige.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBouwwerkOverige.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkOverige.Location = New System.Drawing.Point(227, 124)
        Me.chkBouwwerkOverige.Name = "chkBouwwerkOverige"
        Me.chkBouwwerkOverige.Size = New System.Drawing.Size(202, 27)
        Me.chkBouwwerkOverige.TabIndex = 37
        Me.chkBouwwerkOverige.Text = "Overigen, namelijk:"
        Me.chkBouwwerkOverige.UseVisualStyleBackColor = True
        '
        'chkBouwwerkKantoor
        '
        Me.chkBouwwerkKantoor.Checked = True
        Me.chkBouwwerkKantoor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBouwwerkKantoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkKantoor.Location = New System.Drawing.Point(391, 96)
        Me.chkBouwwerkKantoor.Name = "chkBouwwerkKantoor"
        Me.chkBouwwerkKantoor.Size = New System.Drawing.Size(150, 26)
        Me.chkBouwwerkKantoor.TabIndex = 35
        Me.chkBouwwerkKantoor.Text = "Kantoor"
        Me.chkBouwwerkKantoor.UseVisualStyleBackColor = True
        '
        'chkBouwwerkFlats
        '
        Me.chkBouwwerkFlats.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBouwwerkFlats.Location = New System.Drawing.Point(227, 96)
        Me.chkBouwwerkFlats.Name = "chkBouwwerkFlats"
        Me.chkBouwwerkFlats.Size = New System.Drawing.Size(182, 26)
        Me.chkBouwwerkFlats.TabIndex = 34
        Me.chkBouwwerkFlats.Text = "Flat(s)"
        Me.chkBouwwerkFlats.UseVisualStyleBackColor = True
        '
        'lblEerderUitgevoerdOnderzoek
        '
        Me.lblEerderUitgevoerdOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEerderUitgevoerdOnderzoek.Location = New System.Drawing.Point(7, 10)
        Me.lblEerderUitgevoerdOnderzoek.Name = "lblEerderUitgevoerdOnderzoek"
        Me.lblEerderUitgevoerdOnderzoek.Size = New System.Drawing.Size(215, 55)
        Me.lblEerderUitgevoerdOnderzoek.TabIndex = 99
        Me.lblEerderUitgevoerdOnderzoek.Text = "Eerder uitgevoerd onderzoek:"
        '
        'btnEerderUitgevoerdOnderzoek
        '
        Me.btnEerderUitgevoerdOnderzoek.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEerderUitgevoerdOnderzoek.BackgroundImage = CType(resources.GetObject("btnEerderUitgevoerdOnderzoek.BackgroundImage"), System.Drawing.Image)
        Me.btnEerderUitgevoerdOnderzoek.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEerderUitgevoerdOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEerderUitgevoerdOnderzoek.Location = New System.Drawing.Point(964, 11)
        Me.btnEerderUitgevoerdOnderzoek.Name = "btnEerderUitgevoerdOnderzoek"

    End Sub


End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart11()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.cmbECBouwdeel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel1.FormattingEnabled = True
        Me.cmbECBouwdeel1.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel1.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel1.Name = "cmbECBouwdeel1"
        Me.cmbECBouwdeel1.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel1.TabIndex = 108
        '
        'optECBouwdeelNo1
        '
        Me.optECBouwdeelNo1.AutoSize = True
        Me.optECBouwdeelNo1.Checked = True
        Me.optECBouwdeelNo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo1.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo1.Name = "optECBouwdeelNo1"
        Me.optECBouwdeelNo1.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo1.TabIndex = 107
        Me.optECBouwdeelNo1.TabStop = True
        Me.optECBouwdeelNo1.Text = "Nee"
        Me.optECBouwdeelNo1.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes1
        '
        Me.optECBouwdeelYes1.AutoSize = True
        Me.optECBouwdeelYes1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes1.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes1.Name = "optECBouwdeelYes1"
        Me.optECBouwdeelYes1.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes1.TabIndex = 106
        Me.optECBouwdeelYes1.Text = "Ja"
        Me.optECBouwdeelYes1.UseVisualStyleBackColor = True
        '
        'tabpageBronEindcontrole
        '
        Me.tabpageBronEindcontrole.AutoScroll = True
        Me.tabpageBronEindcontrole.Controls.Add(Me.lblBronECAllRemovedOndergelegenDelen)
        Me.tabpageBronEindcontrole.Controls.Add(Me.pnlBronECAllRemovedOndergelegenDelen)
        Me.tabpageBronEindcontrole.Controls.Add(Me.lblBronECAllRemovedAangelegenDelen)
        Me.tabpageBronEindcontrole.Controls.Add(Me.pnlBronECAllRemovedAangelegenDelen)
        Me.tabpageBronEindcontrole.Controls.Add(Me.lblBronECRemediationOK)
        Me.tabpageBronEindcontrole.Controls.Add(Me.lblBronECVelsaviaLeftBehind)
        Me.tabpageBronEindcontrole.Controls.Add(Me.pnlBronECRemediationOK)
        Me.tabpageBronEindcontrole.Controls.Add(Me.pnlBronECVelsaviaLeftBehind)
        Me.tabpageBronEindcontrole.Controls.Add(Me.lblBronECRemediationExplanation)
        Me.tabpageBronEindcontrole.Controls.Add(Me.btnStandaardtekstenBronECRemediationExplanation)
        Me.tabpageBronEindcontrole.Controls.Add(Me.txtBronECRemediationExplanation)
        Me.tabpageBronEindcontrole.Controls.Add(Me.lblBronECAllRemoved)
        Me.tabpageBronEindcontrole.Controls.Add(Me.pnlBronECAllRemoved)
        Me.tabpageBronEindcontrole.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronEindcontrole.Name = "tabpageBronEindcontrole"
        Me.tabpageBronEindcontrole.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronEindcontrole.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronEindcontrole.TabIndex = 5
        Me.tabpageBronEindcontrole.Text = "Eindcontrole"
        Me.tabpageBronEindcontrole.UseVisualStyleBackColor = True
        '
        'lblBronECAllRemovedOndergelegenDelen
        '
        Me.lblBronECAllRemovedOndergelegenDelen.AutoSize = True
        Me.lblBronECAllRemovedOndergelegenDelen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronECAllRemovedOndergelegenDelen.Location = New System.Drawing.Point(7, 80)
        Me.lblBronECAllRemovedOndergelegenDelen.Name = "lblBronECAllRemovedOndergelegenDelen"
        Me.lblBronECAllRemovedOndergelegenDelen.Size = New System.Drawing.Size(178, 22)
        Me.lblBronECAllRemovedOndergelegenDelen.TabIndex = 106
        Me.lblBronECAllRemovedOndergelegenDelen.Text = "Ondergelegen delen:"
        '
        'pnlBronECAllRemovedOndergelegenDelen
        '
        Me.pnlBronECAllRemovedOndergelegenDelen.Controls.Add(Me.optBronECAllRemovedOndergelegenDelenNo)
        Me.pnlBronECAllRemovedOndergelegenDelen.Controls.Add(Me.optBronECAllRemovedOndergelegenDelenYes)
        Me.pnlBronECAllRemovedOndergelegenDelen.Location = New System.Drawing.Point(228, 80)
        Me.pnlBronECAllRemovedOndergelegenDelen.Name = "pnlBronECAllRemovedOndergelegenDelen"
        Me.pnlBronECAllRemovedOndergelegenDelen.Size = New System.Drawing.Size(280, 26)
        Me.pnlBronECAllRemovedOndergelegenDelen.TabIndex = 106
        '
        'optBronECAllRemovedOndergelegenDelenNo
        '
        Me.optBronECAllRemovedOndergelegenDelenNo.AutoSize = True
        Me.optBronECAllRemovedOndergelegenDelenNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECAllRemovedOndergelegenDelenNo.Location = New System.Drawing.Point(128, 0)
        Me.optBronECAllRemovedOndergelegenDelenNo.Name = "optBronECAllRemovedOndergelegenDelenNo"
        Me.optBronECAllRemovedOndergelegenDelenNo.Size = New System.Drawing.Size(61, 26)
        Me.optBronECAllRemovedOndergelegenDelenNo.TabIndex = 106
        Me.optBronECAllRemovedOndergelegenDelenNo.Text = "Nee"
        Me.optBronECAllRemovedOndergelegenDelenNo.UseVisualStyleBackColor = True
        '
        'optBronECAllRemovedOndergelegenDelenYes
        '
        Me.optBronECAllRemovedOndergelegenDelenYes.AutoSize = True
        Me.optBronECAllRemovedOndergelegenDelenYes.Checked = True
        Me.optBronECAllRemovedOndergelegenDelenYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECAllRemovedOndergelegenDelenYes.Location = New System.Drawing.Point(0, 0)
        Me.optBronECAllRemovedOndergelegenDelenYes.Name = "optBronECAllRemovedOndergelegenDelenYes"
        Me.optBronECAllRemovedOndergelegenDelenYes.Size = New System.Drawing.Size(47, 26)
        Me.optBronECAllRemovedOndergelegenDelenYes.TabIndex = 106
        Me.optBronECAllRemovedOndergelegenDelenYes.TabStop = True
        Me.optBronECAllRemovedOndergelegenDelenYes.Text = "Ja"
        Me.optBronECAllRemovedOndergelegenDelenYes.UseVisualStyleBackColor = True
        '
        'lblBronECAllRemovedAangelegenDelen
        '
        Me.lblBronECAllRemovedAangelegenDelen.AutoSize = True
        Me.lblBronECAllRemovedAangelegenDelen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronECAllRemovedAangelegenDelen.Location = New System.Drawing.Point(7, 45)
        Me.lblBronECAllRemovedAangelegenDelen.Name = "lblBronECAllRemovedAangelegenDelen"
        Me.lblBronECAllRemovedAangelegenDelen.Size = New System.Drawing.Size(160, 22)
        Me.lblBronECAllRemovedAangelegenDelen.TabIndex = 104
        Me.lblBronECAllRemovedAangelegenDelen.Text = "Aangelegen delen:"
        '
        'pnlBronECAllRemovedAangelegenDelen
        '
        Me.pnlBronECAllRemovedAangelegenDelen.Controls.Add(Me.optBronECAllRemovedAangelegenDelenNo)
        Me.pnlBronECAllRemovedAangelegenDelen.Controls.Add(Me.optBronECAllRemovedAangelegenDelenYes)
        Me.pnlBronECAllRemovedAangelegenDelen.Location = New System.Drawing.Point(228, 45)
        Me.pnlBronECAllRemovedAangelegenDelen.Name = "pnlBronECAllRemovedAangelegenDelen"
        Me.pnlBronECAllRemovedAangelegenDelen.Size = New System.Drawing.Size(280, 26)
        Me.pnlBronECAllRemovedAangelegenDelen.TabIndex = 104
        '
        'optBronECAllRemovedAangelegenDelenNo
        '
        Me.optBronECAllRemovedAangelegenDelenNo.AutoSize = True
        Me.optBronECAllRemovedAangelegenDelenNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECAllRemovedAangelegenDelenNo.Location = New System.Drawing.Point(128, 0)
        Me.optBronECAllRemovedAangelegenDelenNo.Name = "optBronECAllRemovedAangelegenDelenNo"
        Me.optBronECAllRemovedAangelegenDelenNo.Size = New System.Drawing.Size(61, 26)
        Me.optBronECAllRemovedAangelegenDelenNo.TabIndex = 105
        Me.optBronECAllRemovedAangelegenDelenNo.Text = "Nee"
        Me.optBronECAllRemovedAangelegenDelenNo.UseVisualStyleBackColor = True
        '
        'optBronECAllRemovedAangelegenDelenYes
        '
        Me.optBronECAllRemovedAangelegenDelenYes.AutoSize = True
        Me.optBronECAllRemovedAangelegenDelenYes.Checked = True
        Me.optBronECAllRemovedAangelegenDelenYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECAllRemovedAangelegenDelenYes.Location = New System.Drawing.Point(0, 0)
        Me.optBronECAllRemovedAangelegenDelenYes.Name = "optBronECAllRemovedAangelegenDelenYes"
        Me.optBronECAllRemovedAangelegenDelenYes.Size = New System.Drawing.Size(47, 26)
        Me.optBronECAllRemovedAangelegenDelenYes.TabIndex = 104
        Me.optBronECAllRemovedAangelegenDelenYes.TabStop = True
        Me.optBronECAllRemovedAangelegenDelenYes.Text = "Ja"
        Me.optBronECAllRemovedAangelegenDelenYes.UseVisualStyleBackColor = True
        '
        'lblBronECRemediationOK
        '
        Me.lblBronECRemediationOK.AutoSize = True
        Me.lblBronECRemediationOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronECRemediationOK.Location = New System.Drawing.Point(7, 150)
        Me.lblBronECRemediationOK.Name = "lblBronECRemediationOK"
        Me.lblBronECRemediationOK.Size = New System.Drawing.Size(156, 22)
        Me.lblBronECRemediationOK.TabIndex = 114
        Me.lblBronECRemediationOK.Text = "Sanering akkoord:"
        '
        'lblBronECVelsaviaLeftBehind
        '
        Me.lblBronECVelsaviaLeftBehind.AutoSize = True
        Me.lblBronECVelsaviaLeftBehind.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronECVelsaviaLeftBehind.Location = New System.Drawing.Point(7, 115)
        Me.lblBronECVelsaviaLeftBehind.Name = "lblBronECVelsaviaLeftBehind"
        Me.lblBronECVelsaviaLeftBehind.Size = New System.Drawing.Size(214, 22)
        Me.lblBronECVelsaviaLeftBehind.TabIndex = 110
        Me.lblBronECVelsaviaLeftBehind.Text = "Is velsavia achtergebleven:"
        '
        'pnlBronECRemediationOK
        '
        Me.pnlBronECRemediationOK.Controls.Add(Me.optBronECRemediationOKNo)
        Me.pnlBronECRemediationOK.Controls.Add(Me.optBronECRemediationOKYes)
        Me.pnlBronECRemediationOK.Location = New System.Drawing.Point(228, 150)
        Me.pnlBronECRemediationOK.Name = "pnlBronECRemediationOK"
        Me.pnlBronECRemediationOK.Size = New System.Drawing.Size(280, 26)
        Me.pnlBronECRemediationOK.TabIndex = 115
        '
        'optBronECRemediationOKNo
        '
        Me.optBronECRemediationOKNo.AutoSize = True
        Me.optBronECRemediationOKNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECRemediationOKNo.Location = New System.Drawing.Point(128, 0)
        Me.optBronECRemediationOKNo.Name = "optBronECRemediationOKNo"
        Me.optBronECRemediationOKNo.Size = New System.Drawing.Size(61, 26)
        Me.optBronECRemediationOKNo.TabIndex = 117
        Me.optBronECRemediationOKNo.Text = "Nee"
        Me.optBronECRemediationOKNo.UseVisualStyleBackColor = True
        '
        'optBronECRemediationOKYes
        '
        Me.optBronECRemediationOKYes.AutoSize = True
        Me.optBronECRemediationOKYes.Checked = True
        Me.optBronECRemediationOKYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECRemediationOKYes.Location = New System.Drawing.Point(0, 0)
        Me.optBronECRemediationOKYes.Name = "optBronECRemediationOKYes"
        Me.optBronECRemediationOKYes.Size = New System.Drawing.Size(47, 26)
        Me.optBronECRemediationOKYes.TabIndex = 116
        Me.optBronECRemediationOKYes.TabStop = True
        Me.optBronECRemediationOKYes.Text = "Ja"
        Me.optBronECRemediationOKYes.UseVisualStyleBackColor = True
        '
        'pnlBronECVelsaviaLeftBehind
        '
        Me.pnlBronECVelsaviaLeftBehind.Controls.Add(Me.optBronECVelsaviaLeftBehindNo)
        Me.pnlBronECVelsaviaLeftBehind.Controls.Add(Me.optBronECVelsaviaLeftBehindYes)
        Me.pnlBronECVelsaviaLeftBehind.Location = New System.Drawing.Point(228, 115)
        Me.pnlBronECVelsaviaLeftBehind.Name = "pnlBronECVelsaviaLeftBehind"
        Me.pnlBronECVelsaviaLeftBehind.Size = New System.Drawing.Size(280, 26)
        Me.pnlBronECVelsaviaLeftBehind.TabIndex = 111
        '
        'optBronECVelsaviaLeftBehindNo
        '
        Me.optBronECVelsaviaLeftBehindNo.AutoSize = True
        Me.optBronECVelsaviaLeftBehindNo.Checked = True
        Me.optBronECVelsaviaLeftBehindNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECVelsaviaLeftBehindNo.Location = New System.Drawing.Point(128, 0)
        Me.optBronECVelsaviaLeftBehindNo.Name = "optBronECVelsaviaLeftBehindNo"
        Me.optBronECVelsaviaLeftBehindNo.Size = New System.Drawing.Size(61, 26)
        Me.optBronECVelsaviaLeftBehindNo.TabIndex = 113
        Me.optBronECVelsaviaLeftBehindNo.TabStop = True
        Me.optBronECVelsaviaLeftBehindNo.Text = "Nee"
        Me.optBronECVelsaviaLeftBehindNo.UseVisualStyleBackColor = True
        '
        'optBronECVelsaviaLeftBehindYes
        '
        Me.optBronECVelsaviaLeftBehindYes.AutoSize = True
        Me.optBronECVelsaviaLeftBehindYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECVelsaviaLeftBehindYes.Location = New System.Drawing.Point(0, 0)
        Me.optBronECVelsaviaLeftBehindYes.Name = "optBronECVelsaviaLeftBehindYes"
        Me.optBronECVelsaviaLeftBehindYes.Size = New System.Drawing.Size(47, 26)
        Me.optBronECVelsaviaLeftBehindYes.TabIndex = 112
        Me.optBronECVelsaviaLeftBehindYes.Text = "Ja"
        Me.optBronECVelsaviaLeftBehindYes.UseVisualStyleBackColor = True
        '
        'lblBronECRemediationExplanation
        '
        Me.lblBronECRemediationExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronECRemediationExplanation.Location = New System.Drawing.Point(7, 185)
        Me.lblBronECRemediationExplanation.Name = "lblBronECRemediationExplanation"
        Me.lblBronECRemediationExplanation.Size = New System.Drawing.Size(209, 56)
        Me.lblBronECRemediationExplanation.TabIndex = 125
        Me.lblBronECRemediationExplanation.Text = "Toelichting op uitgevoerde sanering:"
        '
        'btnStandaardtekstenBronECRemediationExplanation
        '
        Me.btnStandaardtekstenBronECRemediationExplanation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenBronECRemediationExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenBronECRemediationExplanation.Location = New System.Drawing.Point(1101, 187)
        Me.btnStandaardtekstenBronECRemediationExplanation.Name = "btnStandaardtekstenBronECRemediationExplanation"
        Me.btnStandaardtekstenBronECRemediationExplanation.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenBronECRemediationExplanation.TabIndex = 127
        Me.btnStandaardtekstenBronECRemediationExplanation.Text = ">"
        Me.btnStandaardtekstenBronECRemediationExplanation.UseVisualStyleBackColor = True
        '
        'txtBronECRemediationExplanation
        '
        Me.txtBronECRemediationExplanation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronECRemediationExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronECRemediationExplanation.Location = New System.Drawing.Point(228, 185)
        Me.txtBronECRemediationExplanation.Multiline = True
        Me.txtBronECRemediationExplanation.Name = "txtBronECRemediationExplanation"
        Me.txtBronECRemediationExplanation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBronECRemediationExplanation.Size = New System.Drawing.Size(867, 74)
        Me.txtBronECRemediationExplanation.TabIndex = 126
        Me.txtBronECRemediationExplanation.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'lblBronECAllRemoved
        '
        Me.lblBronECAllRemoved.AutoSize = True
        Me.lblBronECAllRemoved.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronECAllRemoved.Location = New System.Drawing.Point(7, 10)
        Me.lblBronECAllRemoved.Name = "lblBronECAllRemoved"
        Me.lblBronECAllRemoved.Size = New System.Drawing.Size(217, 22)
        Me.lblBronECAllRemoved.TabIndex = 100
        Me.lblBronECAllRemoved.Text = "Resultaat constructiedeel:"
        '
        'pnlBronECAllRemoved
        '
        Me.pnlBronECAllRemoved.Controls.Add(Me.optBronECAllRemovedNo)
        Me.pnlBronECAllRemoved.Controls.Add(Me.optBronECAllRemovedYes)
        Me.pnlBronECAllRemoved.Location = New System.Drawing.Point(228, 10)
        Me.pnlBronECAllRemoved.Name = "pnlBronECAllRemoved"
        Me.pnlBronECAllRemoved.Size = New System.Drawing.Size(280, 26)
        Me.pnlBronECAllRemoved.TabIndex = 101
        '
        'optBronECAllRemovedNo
        '
        Me.optBronECAllRemovedNo.AutoSize = True
        Me.optBronECAllRemovedNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECAllRemovedNo.Location = New System.Drawing.Point(128, 0)
        Me.optBronECAllRemovedNo.Name = "optBronECAllRemovedNo"
        Me.optBronECAllRemovedNo.Size = New System.Drawing.Size(61, 26)
        Me.optBronECAllRemovedNo.TabIndex = 103
        Me.optBronECAllRemovedNo.Text = "Nee"
        Me.optBronECAllRemovedNo.UseVisualStyleBackColor = True
        '
        'optBronECAllRemovedYes
        '
        Me.optBronECAllRemovedYes.AutoSize = True
        Me.optBronECAllRemovedYes.Checked = True
        Me.optBronECAllRemovedYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronECAllRemovedYes.Location = New System.Drawing.Point(0, 0)
        Me.optBronECAllRemovedYes.Name = "optBronECAllRemovedYes"
        Me.optBronECAllRemovedYes.Size = New System.Drawing.Size(47, 26)
        Me.optBronECAllRemovedYes.TabIndex = 102
        Me.optBronECAllRemovedYes.TabStop = True
        Me.optBronECAllRemovedYes.Text = "Ja"
        Me.optBronECAllRemovedYes.UseVisualStyleBackColor = True
        '
        'tabpageBronMonsters
        '
        Me.tabpageBronMonsters.AutoScroll = True
        Me.tabpageBronMonsters.Controls.Add(Me.btnBronMonstersAddByScanningBarcodes)
        Me.tabpageBronMonsters.Controls.Add(Me.btnBronMonstersAdd)
        Me.tabpageBronMonsters.Controls.Add(Me.btnStandaardtekstenMonsterRedenNietBemonsterd)
        Me.tabpageBronMonsters.Controls.Add(Me.txtMonsterRedenNietBemonsterd)
        Me.tabpageBronMonsters.Controls.Add(Me.lblMonsterRedenNietBemonsterd)
        Me.tabpageBronMonsters.Controls.Add(Me.lstMonsterDelete)
        Me.tabpageBronMonsters.Controls.Add(Me.lstMonsterFotosDeleted)
        Me.tabpageBronMonsters.Controls.Add(Me.lstMonsterFotosAll)
        Me.tabpageBronMonsters.Controls.Add(Me.dgvBronMonsters)
        Me.tabpageBronMonsters.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronMonsters.Name = "tabpageBronMonsters"
        Me.tabpageBronMonsters.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronMonsters.TabIndex = 2
        Me.tabpageBronMonsters.Text = "Monsters"
        Me.tabpageBronMonsters.UseVisualStyleBackColor = True
        '
        'btnBronMonstersAddByScanningBarcodes
        '
        Me.btnBronMonstersAddByScanningBarcodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBronMonstersAddByScanningBarcodes.BackgroundImage = CType(resources.GetObject("btnBronMonstersAddByScanningBarcodes.BackgroundImage"), System.Drawing.Image)
        Me.btnBronMonstersAddByScanningBarcodes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBronMonstersAddByScanningBarcodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBronMonstersAddByScanningBarcodes.Location = New System.Drawing.Point(21, 117)
        Me.btnBronMonstersAddByScanningBarcodes.Name = "btnBronMonstersAddByScanningBarcodes"
        Me.btnBronMonstersAddByScanningBarcodes.Size = New System.Drawing.Size(60, 60)
        Me.btnBronMonstersAddByScanningBarcodes.TabIndex = 109
        Me.btnBronMonstersAddByScanningBarcodes.UseVisualStyleBackColor = True
        Me.btnBronMonstersAddByScanningBarcodes.Visible = False
        '
        'btnBronMonstersAdd
        '
        Me.btnBronMonstersAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBronMonstersAdd.BackgroundImage = CType(resources.GetObject("btnBronMonstersAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnBronMonstersAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBronMonstersAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBronMonstersAdd.Location = New System.Drawing.Point(21, 172)
        Me.btnBronMonstersAdd.Name = "btnBronMonstersAdd"
        Me.btnBronMonstersAdd.Size = New System.Drawing.Size(60, 60)
        Me.btnBronMonstersAdd.TabIndex = 103
        Me.btnBronMonstersAdd.UseVisualStyleBackColor = True
        Me.btnBronMonstersAdd.Visible = False
        '
        'btnStandaardtekstenMonsterRedenNietBemonsterd
        '
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.Location = New System.Drawing.Point(-9801, 148)
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.Name = "btnStandaardtekstenMonsterRedenNietBemonsterd"
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.TabIndex = 108
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.Text = ">"
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd.UseVisualStyleBackColor = True
        '
        'txtMonsterRedenNietBemonsterd
        '
        Me.txtMonsterRedenNietBemonsterd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMonsterRedenNietBemonsterd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMonsterRedenNietBemonsterd.Location = New System.Drawing.Point(228, 157)
        Me.txtMonsterRedenNietBemonsterd.Multiline = True
        Me.txtMonsterRedenNietBemonsterd.Name = "txtMonsterRedenNietBemonsterd"
        Me.txtMonsterRedenNietBemonsterd.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMonsterRedenNietBemonsterd.Size = New System.Drawing.Size(505, 75)
        Me.txtMonsterRedenNietBemonsterd.TabIndex = 107
        '
        'lblMonsterRedenNietBemonsterd
        '
        Me.lblMonsterRedenNietBemonsterd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonsterRedenNietBemonsterd.Location = New System.Drawing.Point(7, 152)
        Me.lblMonsterRedenNietBemonsterd.Name = "lblMonsterRedenNietBemonsterd"
        Me.lblMonsterRedenNietBemonsterd.Size = New System.Drawing.Size(215, 44)
        Me.lblMonsterRedenNietBemonsterd.TabIndex = 106
        Me.lblMonsterRedenNietBemonsterd.Text = "Reden niet bemonsterd:"
        '
        'lstMonsterDelete
        '
        Me.lstMonsterDelete.FormattingEnabled = True
        Me.lstMonsterDelete.ItemHeight = 20
        Me.lstMonsterDelete.Location = New System.Drawing.Point(11, 278)
        Me.lstMonsterDelete.Name = "lstMonsterDelete"
        Me.lstMonsterDelete.Size = New System.Drawing.Size(154, 144)
        Me.lstMonsterDelete.TabIndex = 105
        Me.lstMonsterDelete.Visible = False
        '
        'lstMonsterFotosDeleted
        '
        Me.lstMonsterFotosDeleted.FormattingEnabled = True
        Me.lstMonsterFotosDeleted.ItemHeight = 20
        Me.lstMonsterFotosDeleted.Location = New System.Drawing.Point(11, 204)
        Me.lstMonsterFotosDeleted.Name = "lstMonsterFotosDeleted"
        Me.lstMonsterFotosDeleted.Size = New System.Drawing.Size(154, 144)
        Me.lstMonsterFotosDeleted.TabIndex = 104
        Me.lstMonsterFotosDeleted.Visible = False
        '
        'lstMonsterFotosAll
        '
        Me.lstMonsterFotosAll.FormattingEnabled = True
        Me.lstMonsterFotosAll.ItemHeight = 20
        Me.lstMonsterFotosAll.Location = New System.Drawing.Point(58, 235)
        Me.lstMonsterFotosAll.Name = "lstMonsterFotosAll"
        Me.lstMonsterFotosAll.Size = New System.Drawing.Size(202, 144)
        Me.lstMonsterFotosAll.TabIndex = 103
        Me.lstMonsterFotosAll.Visible = False
        '
        'dgvBronMonsters
        '
        Me.dgvBronMonsters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBronMonsters.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvBronMonsters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvBronMonsters.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvBronMonsters.ColumnHeadersHeight = 32
        Me.dgvBronMonsters.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Monstertype, Me.Monstercode, Me.ReferentieMonster, Me.Materiaal, Me.Barcode, Me.ButtonMeerInfo, Me.Index14Record, Me.MonsterVolgnummer, Me.LocatieinRuimte, Me.Opmerking, Me.Hechtgebondenheid, Me.EnriaMonsterID, Me.EnriaRuimteVoorMonster, Me.DatumMonstername, Me.TijdstipMonstername, Me.EindtijdMonstername, Me.VerpakkingsMateriaal, Me.BemonsterdVolume, Me.Index, Me.ButtonDeleteRow, Me.DateTimeStamp, Me.Pseudonummer, Me.Plaatsomschrijving, Me.Pompnummer, Me.Instrument, Me.Filtertype, Me.DebietStart, Me.DebietEind, Me.DisableCommitmentFotos, Me.DisableCommitmentFoto})
        Me.dgvBronMonsters.Location = New System.Drawing.Point(11, 12)
        Me.dgvBronMonsters.MultiSelect = False
        Me.dgvBronMonsters.Name = "dgvBronMonsters"
        Me.dgvBronMonsters.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvBronMonsters.RowTemplate.Height = 30
        Me.dgvBronMonsters.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvBronMonsters.ShowEditingIcon = False
        Me.dgvBronMonsters.Size = New System.Drawing.Size(638, 121)
        Me.dgvBronMonsters.TabIndex = 102
        Me.dgvBronMonsters.Visible = False
        '
        'Monstertype
        '
        Me.Monstertype.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Monstertype.HeaderText = "Monstertype"
        Me.Monstertype.Name = "Monstertype"
        Me.Monstertype.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Monstertype.Width = 114
        '
        'Monstercode
        '
        Me.Monstercode.HeaderText = "Monster"
        Me.Monstercode.MaxInputLength = 25
        Me.Monstercode.Name = "Monstercode"
        Me.Monstercode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Monstercode.Width = 99
        '
        'ReferentieMonster
        '
        Me.ReferentieMonster.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ReferentieMonster.HeaderText = "ReferentieMonster"
        Me.ReferentieMonster.Name = "ReferentieMonster"
        Me.ReferentieMonster.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReferentieMonster.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ReferentieMonster.Width = 182
        '
        'Materiaal
        '
        Me.Materiaal.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Materiaal.HeaderText = "Materiaal"
        Me.Materiaal.Name = "Materiaal"
        Me.Materiaal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Materiaal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Materiaal.Width = 108
        '
        'Barcode
        '
        Me.Barcode.HeaderText = "Barcode"
        Me.Barcode.MaxInputLength = 100
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Width = 102
        '
        'ButtonMeerInfo
        '
        Me.ButtonMeerInfo.HeaderText = ""
        Me.ButtonMeerInfo.Name = "ButtonMeerInfo"
        Me.ButtonMeerInfo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ButtonMeerInfo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ButtonMeerInfo.Text = "Meer"
        Me.ButtonMeerInfo.UseColumnTextForButtonValue = True
        Me.ButtonMeerInfo.Width = 19
        '
        'Index14Record
        '
        Me.Index14Record.HeaderText = "Index14Record"
        Me.Index14Record.Name = "Index14Record"
        Me.Index14Record.Width = 156
        '
        'MonsterVolgnummer
        '
        Me.MonsterVolgnummer.HeaderText = "MonsterVolgnummer"
        Me.MonsterVolgnummer.Name = "MonsterVolgnummer"
        Me.MonsterVolgnummer.Visible = False
        Me.MonsterVolgnummer.Width = 128
        '
        'LocatieinRuimte
        '
        Me.LocatieinRuimte.HeaderText = "LocatieinRuimte"
        Me.LocatieinRuimte.Name = "LocatieinRuimte"
        Me.LocatieinRuimte.Visible = False
        Me.LocatieinRuimte.Width = 108
        '
        'Opmerking
        '
        Me.Opmerking.HeaderText = "Opmerking"
        Me.Opmerking.Name = "Opmerking"
        Me.Opmerking.Visible = False
        Me.Opmerking.Width = 83
        '
        'Hechtgebondenheid
        '
        Me.Hechtgebondenheid.HeaderText = "Hechtgebondenheid"
        Me.Hechtgebondenheid.Name = "Hechtgebondenheid"
        Me.Hechtgebondenheid.Visible = False
        Me.Hechtgebondenheid.Width = 129
        '
        'EnriaMonsterID
        '
        Me.EnriaMonsterID.HeaderText = "EnriaMonsterID"
        Me.EnriaMonsterID.Name = "EnriaMonsterID"
        Me.EnriaMonsterID.Visible = False
        Me.EnriaMonsterID.Width = 105
        '
        'EnriaRuimteVoorMonster
        '
        Me.EnriaRuimteVoorMonster.HeaderText = "EnriaRuimteVoorMonster"
        Me.EnriaRuimteVoorMonster.Name = "EnriaRuimteVoorMonster"
        Me.EnriaRuimteVoorMonster.Visible = False
        Me.EnriaRuimteVoorMonster.Width = 149
        '
        'DatumMonstername
        '
        Me.DatumMonstername.HeaderText = "DatumMonstername"
        Me.DatumMonstername.Name = "DatumMonstername"
        Me.DatumMonstername.Visible = False
        Me.DatumMonstername.Width = 127
        '
        'TijdstipMonstername
        '
        Me.TijdstipMonstername.HeaderText = "TijdstipMonstername"
        Me.TijdstipMonstername.Name = "TijdstipMonstername"
        Me.TijdstipMonstername.Visible = False
        Me.TijdstipMonstername.Width = 129
        '
        'EindtijdMonstername
        '
        Me.EindtijdMonstername.HeaderText = "EindtijdMonstername"
        Me.EindtijdMonstername.Name = "EindtijdMonstername"
        Me.EindtijdMonstername.Visible = False
        '
        'VerpakkingsMateriaal
        '
        Me.VerpakkingsMateriaal.HeaderText = "VerpakkingsMateriaal"
        Me.VerpakkingsMateriaal.Name = "VerpakkingsMateriaal"
        Me.VerpakkingsMateriaal.Visible = False
        Me.VerpakkingsMateriaal.Width = 134
        '
        'BemonsterdVolume
        '
        Me.BemonsterdVolume.HeaderText = "BemonsterdVolume"
        Me.BemonsterdVolume.Name = "BemonsterdVolume"
        Me.BemonsterdVolume.Visible = False
        Me.BemonsterdVolume.Width = 123
        '
        'Index
        '
        Me.Index.HeaderText = "Index"
        Me.Index.Name = "Index"
        Me.Index.Visible = False
        Me.Index.Width = 58
        '
        'ButtonDeleteRow
        '
        Me.ButtonDeleteRow.HeaderText = ""
        Me.ButtonDeleteRow.Name = "ButtonDeleteRow"
        Me.ButtonDeleteRow.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ButtonDeleteRow.Text = "X"
        Me.ButtonDeleteRow.UseColumnTextForButtonValue = True
        Me.ButtonDeleteRow.Width = 19
        '
        'DateTimeStamp
        '
        Me.DateTimeStamp.HeaderText = "DateTimeStamp"
        Me.DateTimeStamp.Name = "DateTimeStamp"
        Me.DateTimeStamp.Visible = False
        '
        'Pseudonummer
        '
        Me.Pseudonummer.HeaderText = "Pseudonummer"
        Me.Pseudonummer.Name = "Pseudonummer"
        Me.Pseudonummer.Visible = False
        '
        'Plaatsomschrijving
        '
        Me.Plaatsomschrijving.HeaderText = "Plaatsomschrijving"
        Me.Plaatsomschrijving.Name = "Plaatsomschrijving"
        Me.Plaatsomschrijving.Visible = False
        '
        'Pompnummer
        '
        Me.Pompnummer.HeaderText = "Pompnummer"
        Me.Pompnummer.Name = "Pompnummer"
        Me.Pompnummer.Visible = False
        '
        'Instrument
        '
        Me.Instrument.HeaderText = "Instrument"
        Me.Instrument.Name = "Instrument"
        Me.Instrument.Visible = False
        '
        'Filtertype
        '
        Me.Filtertype.HeaderText = "Filtertype"
        Me.Filtertype.Name = "Filtertype"
        Me.Filtertype.Visible = False
        '
        'DebietStart
        '
        Me.DebietStart.HeaderText = "DebietStart"
        Me.DebietStart.Name = "DebietStart"
        Me.DebietStart.Visible = False
        '
        'DebietEind
        '
        Me.DebietEind.HeaderText = "DebietEind"
        Me.DebietEind.Name = "DebietEind"
        Me.DebietEind.Visible = False
        '
        'DisableCommitmentFotos
        '
        Me.DisableCommitmentFotos.HeaderText = "DisableCommitmentFotos"
        Me.DisableCommitmentFotos.Name = "DisableCommitmentFotos"
        Me.DisableCommitmentFotos.Visible = False
        '
        'DisableCommitmentFoto
        '
        Me.DisableCommitmentFoto.HeaderText = "Column1"
        Me.DisableCommitmentFoto.Name = "DisableCommitmentFoto"
        Me.DisableCommitmentFoto.Visible = False
        '
        'tabpageBronPerAddress
        '
        Me.tabpageBronPerAddress.AutoScroll = True
        Me.tabpageBronPerAddress.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.tabpageBronPerAddress.Controls.Add(Me.lblBronPerAdresBron2)
        Me.tabpageBronPerAddress.Controls.Add(Me.lblBronPerAdresAdres2)
        Me.tabpageBronPerAddress.Controls.Add(Me.lblBronPerAdresBron)
        Me.tabpageBronPerAddress.Controls.Add(Me.lblBronPerAdresAdres)
        Me.tabpageBronPerAddress.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronPerAddress.Name = "tabpageBronPerAddress"
        Me.tabpageBronPerAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronPerAddress.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronPerAddress.TabIndex = 8
        Me.tabpageBronPerAddress.Text = "Adres:"
        Me.tabpageBronPerAddress.UseVisualStyleBackColor = True
        '
        'lblBronPerAdresBron2
        '
        Me.lblBronPerAdresBron2.AutoSize = True
        Me.lblBronPerAdresBron2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronPerAdresBron2.Location = New System.Drawing.Point(228, 45)
        Me.lblBronPerAdresBron2.Name = "lblBronPerAdresBron2"
        Me.lblBronPerAdresBron2.Size = New System.Drawing.Size(193, 22)
        Me.lblBronPerAdresBron2.TabIndex = 57
        Me.lblBronPerAdresBron2.Text = "Hoeveelheid materiaal:"
        '
        'lblBronPerAdresAdres2
        '
        Me.lblBronPerAdresAdres2.AutoSize = True
        Me.lblBronPerAdresAdres2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronPerAdresAdres2.Location = New System.Drawing.Point(228, 10)
        Me.lblBronPerAdresAdres2.Name = "lblBronPerAdresAdres2"
        Me.lblBronPerAdresAdres2.Size = New System.Drawing.Size(193, 22)
        Me.lblBronPerAdresAdres2.TabIndex = 56
        Me.lblBronPerAdresAdres2.Text = "Hoeveelheid materiaal:"
        '
        'lblBronPerAdresBron
        '
        Me.lblBronPerAdresBron.AutoSize = True
        Me.lblBronPerAdresBron.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronPerAdresBron.Location = New System.Drawing.Point(7, 45)
        Me.lblBronPerAdresBron.Name = "lblBronPerAdresBron"
        Me.lblBronPerAdresBron.Size = New System.Drawing.Size(193, 22)
        Me.lblBronPerAdresBron.TabIndex = 55
        Me.lblBronPerAdresBron.Text = "Hoeveelheid materiaal:"
        '
        'lblBronPerAdresAdres
        '
        Me.lblBronPerAdresAdres.AutoSize = True
        Me.lblBronPerAdresAdres.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronPerAdresAdres.Location = New System.Drawing.Point(7, 10)
        Me.lblBronPerAdresAdres.Name = "lblBronPerAdresAdres"
        Me.lblBronPerAdresAdres.Size = New System.Drawing.Size(193, 22)
        Me.lblBronPerAdresAdres.TabIndex = 54
        Me.lblBronPerAdresAdres.Text = "Hoeveelheid materiaal:"
        '
        'txtFocusBox
        '
        Me.txtFocusBox.Location = New System.Drawing.Point(246, 17)
        Me.txtFocusBox.Multiline = True
        Me.txtFocusBox.Name = "txtFocusBox"
        Me.txtFocusBox.Size = New System.Drawing.Size(18, 7)
        Me.txtFocusBox.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets)
        Me.TabPage6.Controls.Add(Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets)
        Me.TabPage6.Controls.Add(Me.tabEigenFormulieren)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1460, 802)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Eigen formulieren"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lblBeantwoordAlleVragenMetDefaultAntwoordSets
        '
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.AutoSize = True
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Location = New System.Drawing.Point(116, 427)
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Name = "lblBeantwoordAlleVragenMetDefaultAntwoordSets"
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Size = New System.Drawing.Size(237, 20)
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.TabIndex = 112
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Text = "Vragen tonen voor categorieen"
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets.Visible = False
        '
        'cmbBeantwoordAlleVragenMetDefaultAntwoordSets
        '
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.FormattingEnabled = True
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Location = New System.Drawing.Point(359, 424)
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Name = "cmbBeantwoordAlleVragenMetDefaultAntwoordSets"
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Size = New System.Drawing.Size(163, 28)
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.TabIndex = 109
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Visible = False
        '
        'tabEigenFormulieren
        '
        Me.tabEigenFormulieren.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabEigenFormulieren.Controls.Add(Me.tabpageEigenformulier)
        Me.tabEigenFormulieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEigenFormulieren.ItemSize = New System.Drawing.Size(98, 30)
        Me.tabEigenFormulieren.Location = New System.Drawing.Point(6, 6)
        Me.tabEigenFormulieren.Name = "tabEigenFormulieren"
        Me.tabEigenFormulieren.SelectedIndex = 0
        Me.tabEigenFormulieren.Size = New System.Drawing.Size(790, 400)
        Me.tabEigenFormulieren.TabIndex = 11
        Me.tabEigenFormulieren.Visible = False
        '
        'tabpageEigenformulier
        '
        Me.tabpageEigenformulier.AutoScroll = True
        Me.tabpageEigenformulier.Controls.Add(Me.btnDeselctAll)
        Me.tabpageEigenformulier.Controls.Add(Me.btnSelectAll)
        Me.tabpageEigenformulier.Controls.Add(Me.lblTonenCategorie)
        Me.tabpageEigenformulier.Controls.Add(Me.clbCategorieen)
        Me.tabpageEigenformulier.Controls.Add(Me.lstFormulier)
        Me.tabpageEigenformulier.Controls.Add(Me.lstFormulierSchaduw)
        Me.tabpageEigenformulier.Controls.Add(Me.lblFormulier)
        Me.tabpageEigenformulier.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageEigenformulier.Location = New System.Drawing.Point(4, 34)
        Me.tabpageEigenformulier.Name = "tabpageEigenformulier"
        Me.tabpageEigenformulier.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageEigenformulier.Size = New System.Drawing.Size(782, 362)
        Me.tabpageEigenformulier.TabIndex = 0
        Me.tabpageEigenformulier.Text = "Formulier"
        Me.tabpageEigenformulier.UseVisualStyleBackColor = True
        '
        'btnDeselctAll
        '
        Me.btnDeselctAll.BackgroundImage = CType(resources.GetObject("btnDeselctAll.BackgroundImage"), System.Drawing.Image)
        Me.btnDeselctAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeselctAll.Location = New System.Drawing.Point(701, 82)
        Me.btnDeselctAll.Name = "btnDeselctAll"
        Me.btnDeselctAll.Size = New System.Drawing.Size(50, 32)
        Me.btnDeselctAll.TabIndex = 103
        Me.btnDeselctAll.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackgroundImage = CType(resources.GetObject("btnSelectAll.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectAll.Location = New System.Drawing.Point(701, 42)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(50, 34)
        Me.btnSelectAll.TabIndex = 102
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'lblTonenCategorie
        '
        Me.lblTonenCategorie.AutoSize = True
        Me.lblTonenCategorie.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTonenCategorie.Location = New System.Drawing.Point(11, 44)
        Me.lblTonenCategorie.Name = "lblTonenCategorie"
        Me.lblTonenCategorie.Size = New System.Drawing.Size(237, 20)
        Me.lblTonenCategorie.TabIndex = 100
        Me.lblTonenCategorie.Text = "Vragen tonen voor categorieen"
        '
        'clbCategorieen
        '
        Me.clbCategorieen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbCategorieen.FormattingEnabled = True
        Me.clbCategorieen.Location = New System.Drawing.Point(266, 44)
        Me.clbCategorieen.Name = "clbCategorieen"
        Me.clbCategorieen.Size = New System.Drawing.Size(432, 70)
        Me.clbCategorieen.TabIndex = 101
        '
        'lstFormulier
        '
        Me.lstFormulier.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFormulier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFormulier.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFormulier.FullRowSelect = True
        Me.lstFormulier.GridLines = True
        Me.lstFormulier.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstFormulier.HideSelection = False
        Me.lstFormulier.Location = New System.Drawing.Point(17, 115)
        Me.lstFormulier.MultiSelect = False
        Me.lstFormulier.Name = "lstFormulier"
        Me.lstFormulier.Size = New System.Drawing.Size(759, 235)
        Me.lstFormulier.TabIndex = 106
        Me.lstFormulier.UseCompatibleStateImageBehavior = False
        '
        'lstFormulierSchaduw
        '
        Me.lstFormulierSchaduw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFormulierSchaduw.FormattingEnabled = True
        Me.lstFormulierSchaduw.ItemHeight = 16
        Me.lstFormulierSchaduw.Location = New System.Drawing.Point(86, 193)
        Me.lstFormulierSchaduw.Name = "lstFormulierSchaduw"
        Me.lstFormulierSchaduw.Size = New System.Drawing.Size(447, 116)
        Me.lstFormulierSchaduw.TabIndex = 99
        Me.lstFormulierSchaduw.Visible = False
        '
        'lblFormulier
        '
        Me.lblFormulier.AutoSize = True
        Me.lblFormulier.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulier.Location = New System.Drawing.Point(7, 10)
        Me.lblFormulier.Name = "lblFormulier"
        Me.lblFormulier.Size = New System.Drawing.Size(171, 22)
        Me.lblFormulier.TabIndex = 0
        Me.lblFormulier.Text = "Datum(s) uitvoering:"
        '
        'btnBronToevoegen
        '
        Me.btnBronToevoegen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBronToevoegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBronToevoegen.Location = New System.Drawing.Point(930, 784)
        Me.btnBronToevoegen.Name = "btnBronToevoegen"
        Me.btnBronToevoegen.Size = New System.Drawing.Size(210, 37)
        Me.btnBronToevoegen.TabIndex = 6
        Me.btnBronToevoegen.Text = "Bron toevoegen"
        Me.btnBronToevoegen.UseVisualStyleBackColor = True
        Me.btnBronToevoegen.Visible = False
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpslaan.Enabled = False
        Me.btnOpslaan.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpslaan.Location = New System.Drawing.Point(1182, 784)
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.Size = New System.Drawing.Size(117, 37)
        Me.btnOpslaan.TabIndex = 7
        Me.btnOpslaan.Text = "Vastleggen"
        Me.btnOpslaan.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(1318, 784)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(117, 37)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'lblProjectName
        '
        Me.lblProjectName.AutoSize = True
        Me.lblProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectName.Location = New System.Drawing.Point(17, 10)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(195, 26)
        Me.lblProjectName.TabIndex = 6
        Me.lblProjectName.Text = "Project: A120152"
        '
        'btnRuimteAdd
        '
        Me.btnRuimteAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRuimteAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRuimteAdd.Location = New System.Drawing.Point(823, 784)
        Me.btnRuimteAdd.Name = "btnRuimteAdd"
        Me.btnRuimteAdd.Size = New System.Drawing.Size(163, 37)
        Me.btnRuimteAdd.TabIndex = 6
        Me.btnRuimteAdd.Text = "Ruimte toevoegen"
        Me.btnRuimteAdd.UseVisualStyleBackColor = True
        Me.btnRuimteAdd.Visible = False
        '
        'ctxComplexBronnen
        '
        Me.ctxComplexBronnen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxmenuDeleteBronOfAddress, Me.ctxmenuCopyDataBron, Me.ctxmenuCopyDataBronViaSelectielijst})
        Me.ctxComplexBronnen.Name = "ctxComplexBronnen"
        Me.ctxComplexBronnen.Size = New System.Drawing.Size(299, 70)
        '
        'ctxmenuDeleteBronOfAddress
        '
        Me.ctxmenuDeleteBronOfAddress.Name = "ctxmenuDeleteBronOfAddress"
        Me.ctxmenuDeleteBronOfAddress.Size = New System.Drawing.Size(298, 22)
        Me.ctxmenuDeleteBronOfAddress.Text = "Verwijder bron van adres/complexdeel"
        '
        'ctxmenuCopyDataBron
        '
        Me.ctxmenuCopyDataBron.Name = "ctxmenuCopyDataBron"
        Me.ctxmenuCopyDataBron.Size = New System.Drawing.Size(298, 22)
        Me.ctxmenuCopyDataBron.Text = "Kopieer gegevens voor alle adressen"
        '
        'ctxmenuCopyDataBronViaSelectielijst
        '
        Me.ctxmenuCopyDataBronViaSelectielijst.Name = "ctxmenuCopyDataBronViaSelectielijst"
        Me.ctxmenuCopyDataBronViaSelectielijst.Size = New System.Drawing.Size(298, 22)
        Me.ctxmenuCopyDataBronViaSelectielijst.Text = "Kopieer gegevens via selectie van adressen"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "GraphicsMarkerPlusOff.png")
        Me.ImageList1.Images.SetKeyName(1, "GraphicsMarkerPlusOn.png")
        Me.ImageList1.Images.SetKeyName(2, "EditObject M - ALL3.png")
        Me.ImageList1.Images.SetKeyName(3, "EditObject M - ALL3 - Copy.png")
        Me.ImageList1.Images.SetKeyName(4, "GraphicsMarkerPlus Standalone.png")
        '
        'ctxComplexStatusAdressen
        '
        Me.ctxComplexStatusAdressen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ctxComplexStatusAdressen.Name = "ctxComplexBronnen"
        Me.ctxComplexStatusAdressen.Size = New System.Drawing.Size(124, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripMenuItem1.Text = "Waarde 1"
        '
        'ctxComplexStatusRuimteBron
        '
        Me.ctxComplexStatusRuimteBron.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ctxComplexStatusRuimteBron.Name = "ctxComplexBronnen"
        Me.ctxComplexStatusRuimteBron.Size = New System.Drawing.Size(277, 48)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem4.Text = "Verwijder bron van adres/complexdeel"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(276, 22)
        Me.ToolStripMenuItem5.Text = "Kopieer gegevens voor alle adressen"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Monster"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 25
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 99
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Barcode"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 100
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 102
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Index14Record"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 100
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 156
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "MonsterVolgnummer"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 128
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "LocatieinRuimte"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 108
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Opmerking"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 83
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Hechtgebondenheid"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 129
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "EnriaMonsterID"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 105
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "EnriaRuimteVoorMonster"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 149
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "DatumMonstername"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 127
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "TijdstipMonstername"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 129
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "VerpakkingsMateriaal"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 134
    End Sub

End Class

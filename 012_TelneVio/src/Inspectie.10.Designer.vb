Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTA: De volgende procedure is vereist voor de Windows Form-Designer
    'Kan gewijzigd worden in de Windows Form-ontwerper.  
    'Gebruik niet de code-editor om deze aan te passen.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        Me.lblECOpname4.Location = New System.Drawing.Point(7, 115)
        Me.lblECOpname4.Name = "lblECOpname4"
        Me.lblECOpname4.Size = New System.Drawing.Size(133, 22)
        Me.lblECOpname4.TabIndex = 40
        Me.lblECOpname4.Text = "Is ruimte droog:"
        '
        'pnlECOpname5
        '
        Me.pnlECOpname5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname5.BackColor = System.Drawing.Color.Transparent
        Me.pnlECOpname5.Controls.Add(Me.txtECOpname5)
        Me.pnlECOpname5.Controls.Add(Me.optECOpnameNo5)
        Me.pnlECOpname5.Controls.Add(Me.optECOpnameYes5)
        Me.pnlECOpname5.Location = New System.Drawing.Point(261, 150)
        Me.pnlECOpname5.Name = "pnlECOpname5"
        Me.pnlECOpname5.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname5.TabIndex = 51
        '
        'txtECOpname5
        '
        Me.txtECOpname5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname5.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname5.Name = "txtECOpname5"
        Me.txtECOpname5.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname5.TabIndex = 54
        '
        'optECOpnameNo5
        '
        Me.optECOpnameNo5.AutoSize = True
        Me.optECOpnameNo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo5.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo5.Name = "optECOpnameNo5"
        Me.optECOpnameNo5.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo5.TabIndex = 53
        Me.optECOpnameNo5.Text = "Nee"
        Me.optECOpnameNo5.UseVisualStyleBackColor = True
        '
        'optECOpnameYes5
        '
        Me.optECOpnameYes5.AutoSize = True
        Me.optECOpnameYes5.Checked = True
        Me.optECOpnameYes5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes5.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes5.Name = "optECOpnameYes5"
        Me.optECOpnameYes5.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes5.TabIndex = 52
        Me.optECOpnameYes5.TabStop = True
        Me.optECOpnameYes5.Text = "Ja"
        Me.optECOpnameYes5.UseVisualStyleBackColor = True
        '
        'lblECOpname3
        '
        Me.lblECOpname3.AutoSize = True
        Me.lblECOpname3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECOpname3.Location = New System.Drawing.Point(7, 80)
        Me.lblECOpname3.Name = "lblECOpname3"
        Me.lblECOpname3.Size = New System.Drawing.Size(176, 22)
        Me.lblECOpname3.TabIndex = 30
        Me.lblECOpname3.Text = "Folie op ondergrond:"
        '
        'pnlECOpname4
        '
        Me.pnlECOpname4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname4.BackColor = System.Drawing.Color.Transparent
        Me.pnlECOpname4.Controls.Add(Me.txtECOpname4)
        Me.pnlECOpname4.Controls.Add(Me.optECOpnameNo4)
        Me.pnlECOpname4.Controls.Add(Me.optECOpnameYes4)
        Me.pnlECOpname4.Location = New System.Drawing.Point(261, 115)
        Me.pnlECOpname4.Name = "pnlECOpname4"
        Me.pnlECOpname4.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname4.TabIndex = 41
        '
        'txtECOpname4
        '
        Me.txtECOpname4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname4.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname4.Name = "txtECOpname4"
        Me.txtECOpname4.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname4.TabIndex = 44
        '
        'optECOpnameNo4
        '
        Me.optECOpnameNo4.AutoSize = True
        Me.optECOpnameNo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo4.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo4.Name = "optECOpnameNo4"
        Me.optECOpnameNo4.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo4.TabIndex = 43
        Me.optECOpnameNo4.Text = "Nee"
        Me.optECOpnameNo4.UseVisualStyleBackColor = True
        '
        'optECOpnameYes4
        '
        Me.optECOpnameYes4.AutoSize = True
        Me.optECOpnameYes4.Checked = True
        Me.optECOpnameYes4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes4.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes4.Name = "optECOpnameYes4"
        Me.optECOpnameYes4.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes4.TabIndex = 42
        Me.optECOpnameYes4.TabStop = True
        Me.optECOpnameYes4.Text = "Ja"
        Me.optECOpnameYes4.UseVisualStyleBackColor = True
        '
        'pnlECOpname3
        '
        Me.pnlECOpname3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname3.BackColor = System.Drawing.Color.Transparent
        Me.pnlECOpname3.Controls.Add(Me.txtECOpname3)
        Me.pnlECOpname3.Controls.Add(Me.optECOpnameNo3)
        Me.pnlECOpname3.Controls.Add(Me.optECOpnameYes3)
        Me.pnlECOpname3.Location = New System.Drawing.Point(261, 80)
        Me.pnlECOpname3.Name = "pnlECOpname3"
        Me.pnlECOpname3.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname3.TabIndex = 31
        '
        'txtECOpname3
        '
        Me.txtECOpname3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname3.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname3.Name = "txtECOpname3"
        Me.txtECOpname3.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname3.TabIndex = 34
        '
        'optECOpnameNo3
        '
        Me.optECOpnameNo3.AutoSize = True
        Me.optECOpnameNo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo3.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo3.Name = "optECOpnameNo3"
        Me.optECOpnameNo3.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo3.TabIndex = 33
        Me.optECOpnameNo3.Text = "Nee"
        Me.optECOpnameNo3.UseVisualStyleBackColor = True
        '
        'optECOpnameYes3
        '
        Me.optECOpnameYes3.AutoSize = True
        Me.optECOpnameYes3.Checked = True
        Me.optECOpnameYes3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes3.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes3.Name = "optECOpnameYes3"
        Me.optECOpnameYes3.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes3.TabIndex = 32
        Me.optECOpnameYes3.TabStop = True
        Me.optECOpnameYes3.Text = "Ja"
        Me.optECOpnameYes3.UseVisualStyleBackColor = True
        '
        'lblECOpname2
        '
        Me.lblECOpname2.AutoSize = True
        Me.lblECOpname2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECOpname2.Location = New System.Drawing.Point(7, 45)
        Me.lblECOpname2.Name = "lblECOpname2"
        Me.lblECOpname2.Size = New System.Drawing.Size(248, 22)
        Me.lblECOpname2.TabIndex = 20
        Me.lblECOpname2.Text = "Verpakt afval/losse obstakels:"
        '
        'pnlECOpname2
        '
        Me.pnlECOpname2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname2.Controls.Add(Me.txtECOpname2)
        Me.pnlECOpname2.Controls.Add(Me.optECOpnameNo2)
        Me.pnlECOpname2.Controls.Add(Me.optECOpnameYes2)
        Me.pnlECOpname2.Location = New System.Drawing.Point(261, 45)
        Me.pnlECOpname2.Name = "pnlECOpname2"
        Me.pnlECOpname2.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname2.TabIndex = 21
        '
        'txtECOpname2
        '
        Me.txtECOpname2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname2.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname2.Name = "txtECOpname2"
        Me.txtECOpname2.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname2.TabIndex = 24
        '
        'optECOpnameNo2
        '
        Me.optECOpnameNo2.AutoSize = True
        Me.optECOpnameNo2.Checked = True
        Me.optECOpnameNo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo2.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo2.Name = "optECOpnameNo2"
        Me.optECOpnameNo2.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo2.TabIndex = 23
        Me.optECOpnameNo2.TabStop = True
        Me.optECOpnameNo2.Text = "Nee"
        Me.optECOpnameNo2.UseVisualStyleBackColor = True
        '
        'optECOpnameYes2
        '
        Me.optECOpnameYes2.AutoSize = True
        Me.optECOpnameYes2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes2.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes2.Name = "optECOpnameYes2"
        Me.optECOpnameYes2.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes2.TabIndex = 22
        Me.optECOpnameYes2.Text = "Ja"
        Me.optECOpnameYes2.UseVisualStyleBackColor = True
        '
        'lblECOpname1
        '
        Me.lblECOpname1.AutoSize = True
        Me.lblECOpname1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECOpname1.Location = New System.Drawing.Point(7, 10)
        Me.lblECOpname1.Name = "lblECOpname1"
        Me.lblECOpname1.Size = New System.Drawing.Size(182, 22)
        Me.lblECOpname1.TabIndex = 10
        Me.lblECOpname1.Text = "Voldoende belichting:"
        '
        'pnlECOpname1
        '
        Me.pnlECOpname1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname1.BackColor = System.Drawing.Color.Transparent
        Me.pnlECOpname1.Controls.Add(Me.txtECOpname1)
        Me.pnlECOpname1.Controls.Add(Me.optECOpnameNo1)
        Me.pnlECOpname1.Controls.Add(Me.optECOpnameYes1)
        Me.pnlECOpname1.Location = New System.Drawing.Point(261, 10)
        Me.pnlECOpname1.Name = "pnlECOpname1"
        Me.pnlECOpname1.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname1.TabIndex = 11
        '
        'txtECOpname1
        '
        Me.txtECOpname1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname1.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname1.Name = "txtECOpname1"
        Me.txtECOpname1.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname1.TabIndex = 14
        '
        'optECOpnameNo1
        '
        Me.optECOpnameNo1.AutoSize = True
        Me.optECOpnameNo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo1.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo1.Name = "optECOpnameNo1"
        Me.optECOpnameNo1.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo1.TabIndex = 13
        Me.optECOpnameNo1.Text = "Nee"
        Me.optECOpnameNo1.UseVisualStyleBackColor = True
        '
        'optECOpnameYes1
        '
        Me.optECOpnameYes1.AutoSize = True
        Me.optECOpnameYes1.Checked = True
        Me.optECOpnameYes1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes1.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes1.Name = "optECOpnameYes1"
        Me.optECOpnameYes1.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes1.TabIndex = 12
        Me.optECOpnameYes1.TabStop = True
        Me.optECOpnameYes1.Text = "Ja"
        Me.optECOpnameYes1.UseVisualStyleBackColor = True
        '
        'tabpageBronEindcontroleLocatieBouwdeel
        '
        Me.tabpageBronEindcontroleLocatieBouwdeel.AutoScroll = True
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel12)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel12)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel11)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel11)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel10)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel10)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel9)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel9)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel8)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel8)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel7)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel7)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel6)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel4)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel6)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel4)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel5)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel3)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel5)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel3)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeelRemark)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel2)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel2)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeel1)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeelAvailable)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.lblECBouwdeelResult)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.Label10)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Controls.Add(Me.pnlECBouwdeel1)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Name = "tabpageBronEindcontroleLocatieBouwdeel"
        Me.tabpageBronEindcontroleLocatieBouwdeel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronEindcontroleLocatieBouwdeel.TabIndex = 7
        Me.tabpageBronEindcontroleLocatieBouwdeel.Text = "Locatie/bouwdelen"
        Me.tabpageBronEindcontroleLocatieBouwdeel.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel12
        '
        Me.lblECBouwdeel12.AutoSize = True
        Me.lblECBouwdeel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel12.Location = New System.Drawing.Point(3, 459)
        Me.lblECBouwdeel12.Name = "lblECBouwdeel12"
        Me.lblECBouwdeel12.Size = New System.Drawing.Size(117, 22)
        Me.lblECBouwdeel12.TabIndex = 220
        Me.lblECBouwdeel12.Text = "Transit route:"
        '
        'pnlECBouwdeel12
        '
        Me.pnlECBouwdeel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel12.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel12.Controls.Add(Me.txtECBouwdeel12)
        Me.pnlECBouwdeel12.Controls.Add(Me.cmbECBouwdeel12)
        Me.pnlECBouwdeel12.Controls.Add(Me.optECBouwdeelNo12)
        Me.pnlECBouwdeel12.Controls.Add(Me.optECBouwdeelYes12)
        Me.pnlECBouwdeel12.Location = New System.Drawing.Point(215, 459)
        Me.pnlECBouwdeel12.Name = "pnlECBouwdeel12"
        Me.pnlECBouwdeel12.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel12.TabIndex = 220
        '
        'txtECBouwdeel12
        '
        Me.txtECBouwdeel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel12.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel12.Name = "txtECBouwdeel12"
        Me.txtECBouwdeel12.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel12.TabIndex = 224
        '
        'cmbECBouwdeel12
        '
        Me.cmbECBouwdeel12.Enabled = False
        Me.cmbECBouwdeel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel12.FormattingEnabled = True
        Me.cmbECBouwdeel12.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel12.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel12.Name = "cmbECBouwdeel12"
        Me.cmbECBouwdeel12.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel12.TabIndex = 223
        '
        'optECBouwdeelNo12
        '
        Me.optECBouwdeelNo12.AutoSize = True
        Me.optECBouwdeelNo12.Checked = True
        Me.optECBouwdeelNo12.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo12.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo12.Name = "optECBouwdeelNo12"
        Me.optECBouwdeelNo12.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo12.TabIndex = 222
        Me.optECBouwdeelNo12.TabStop = True
        Me.optECBouwdeelNo12.Text = "Nee"
        Me.optECBouwdeelNo12.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes12
        '
        Me.optECBouwdeelYes12.AutoSize = True
        Me.optECBouwdeelYes12.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes12.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes12.Name = "optECBouwdeelYes12"
        Me.optECBouwdeelYes12.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes12.TabIndex = 221
        Me.optECBouwdeelYes12.Text = "Ja"
        Me.optECBouwdeelYes12.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel11
        '
        Me.lblECBouwdeel11.AutoSize = True
        Me.lblECBouwdeel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel11.Location = New System.Drawing.Point(3, 421)
        Me.lblECBouwdeel11.Name = "lblECBouwdeel11"
        Me.lblECBouwdeel11.Size = New System.Drawing.Size(180, 22)
        Me.lblECBouwdeel11.TabIndex = 210
        Me.lblECBouwdeel11.Text = "Deco-unit, enzovoort:"
        '
        'pnlECBouwdeel11
        '
        Me.pnlECBouwdeel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel11.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel11.Controls.Add(Me.txtECBouwdeel11)
        Me.pnlECBouwdeel11.Controls.Add(Me.cmbECBouwdeel11)
        Me.pnlECBouwdeel11.Controls.Add(Me.optECBouwdeelNo11)
        Me.pnlECBouwdeel11.Controls.Add(Me.optECBouwdeelYes11)
        Me.pnlECBouwdeel11.Location = New System.Drawing.Point(215, 421)
        Me.pnlECBouwdeel11.Name = "pnlECBouwdeel11"
        Me.pnlECBouwdeel11.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel11.TabIndex = 210
        '
        'txtECBouwdeel11
        '
        Me.txtECBouwdeel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel11.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel11.Name = "txtECBouwdeel11"
        Me.txtECBouwdeel11.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel11.TabIndex = 214
        '
        'cmbECBouwdeel11
        '
        Me.cmbECBouwdeel11.Enabled = False
        Me.cmbECBouwdeel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel11.FormattingEnabled = True
        Me.cmbECBouwdeel11.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel11.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel11.Name = "cmbECBouwdeel11"
        Me.cmbECBouwdeel11.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel11.TabIndex = 213
        '
        'optECBouwdeelNo11
        '
        Me.optECBouwdeelNo11.AutoSize = True
        Me.optECBouwdeelNo11.Checked = True
        Me.optECBouwdeelNo11.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo11.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo11.Name = "optECBouwdeelNo11"
        Me.optECBouwdeelNo11.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo11.TabIndex = 212
        Me.optECBouwdeelNo11.TabStop = True
        Me.optECBouwdeelNo11.Text = "Nee"
        Me.optECBouwdeelNo11.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes11
        '
        Me.optECBouwdeelYes11.AutoSize = True
        Me.optECBouwdeelYes11.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes11.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes11.Name = "optECBouwdeelYes11"
        Me.optECBouwdeelYes11.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes11.TabIndex = 211
        Me.optECBouwdeelYes11.Text = "Ja"
        Me.optECBouwdeelYes11.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel10
        '
        Me.lblECBouwdeel10.AutoSize = True
        Me.lblECBouwdeel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel10.Location = New System.Drawing.Point(3, 383)
        Me.lblECBouwdeel10.Name = "lblECBouwdeel10"
        Me.lblECBouwdeel10.Size = New System.Drawing.Size(78, 22)
        Me.lblECBouwdeel10.TabIndex = 200
        Me.lblECBouwdeel10.Text = "Overige:"
        '
        'pnlECBouwdeel10
        '
        Me.pnlECBouwdeel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel10.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel10.Controls.Add(Me.txtECBouwdeel10)
        Me.pnlECBouwdeel10.Controls.Add(Me.cmbECBouwdeel10)
        Me.pnlECBouwdeel10.Controls.Add(Me.optECBouwdeelNo10)
        Me.pnlECBouwdeel10.Controls.Add(Me.optECBouwdeelYes10)
        Me.pnlECBouwdeel10.Location = New System.Drawing.Point(215, 383)
        Me.pnlECBouwdeel10.Name = "pnlECBouwdeel10"
        Me.pnlECBouwdeel10.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel10.TabIndex = 200
        '
        'txtECBouwdeel10
        '
        Me.txtECBouwdeel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel10.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel10.Name = "txtECBouwdeel10"
        Me.txtECBouwdeel10.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel10.TabIndex = 204
        '
        'cmbECBouwdeel10
        '
        Me.cmbECBouwdeel10.Enabled = False
        Me.cmbECBouwdeel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel10.FormattingEnabled = True
        Me.cmbECBouwdeel10.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel10.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel10.Name = "cmbECBouwdeel10"
        Me.cmbECBouwdeel10.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel10.TabIndex = 203
        '
        'optECBouwdeelNo10
        '
        Me.optECBouwdeelNo10.AutoSize = True
        Me.optECBouwdeelNo10.Checked = True
        Me.optECBouwdeelNo10.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo10.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo10.Name = "optECBouwdeelNo10"
        Me.optECBouwdeelNo10.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo10.TabIndex = 202
        Me.optECBouwdeelNo10.TabStop = True
        Me.optECBouwdeelNo10.Text = "Nee"
        Me.optECBouwdeelNo10.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes10
        '
        Me.optECBouwdeelYes10.AutoSize = True
        Me.optECBouwdeelYes10.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes10.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes10.Name = "optECBouwdeelYes10"
        Me.optECBouwdeelYes10.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes10.TabIndex = 201
        Me.optECBouwdeelYes10.Text = "Ja"
        Me.optECBouwdeelYes10.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel9
        '
        Me.lblECBouwdeel9.AutoSize = True
        Me.lblECBouwdeel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel9.Location = New System.Drawing.Point(3, 345)
        Me.lblECBouwdeel9.Name = "lblECBouwdeel9"
        Me.lblECBouwdeel9.Size = New System.Drawing.Size(185, 22)
        Me.lblECBouwdeel9.TabIndex = 190
        Me.lblECBouwdeel9.Text = "Machines, installaties:"
        '
        'pnlECBouwdeel9
        '
        Me.pnlECBouwdeel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel9.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel9.Controls.Add(Me.txtECBouwdeel9)
        Me.pnlECBouwdeel9.Controls.Add(Me.cmbECBouwdeel9)
        Me.pnlECBouwdeel9.Controls.Add(Me.optECBouwdeelNo9)
        Me.pnlECBouwdeel9.Controls.Add(Me.optECBouwdeelYes9)
        Me.pnlECBouwdeel9.Location = New System.Drawing.Point(215, 345)
        Me.pnlECBouwdeel9.Name = "pnlECBouwdeel9"
        Me.pnlECBouwdeel9.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel9.TabIndex = 190
        '
        'txtECBouwdeel9
        '
        Me.txtECBouwdeel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel9.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel9.Name = "txtECBouwdeel9"
        Me.txtECBouwdeel9.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel9.TabIndex = 194
        '
        'cmbECBouwdeel9
        '
        Me.cmbECBouwdeel9.Enabled = False
        Me.cmbECBouwdeel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel9.FormattingEnabled = True
        Me.cmbECBouwdeel9.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel9.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel9.Name = "cmbECBouwdeel9"
        Me.cmbECBouwdeel9.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel9.TabIndex = 193
        '
        'optECBouwdeelNo9
        '
        Me.optECBouwdeelNo9.AutoSize = True
        Me.optECBouwdeelNo9.Checked = True
        Me.optECBouwdeelNo9.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo9.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo9.Name = "optECBouwdeelNo9"
        Me.optECBouwdeelNo9.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo9.TabIndex = 192
        Me.optECBouwdeelNo9.TabStop = True
        Me.optECBouwdeelNo9.Text = "Nee"
        Me.optECBouwdeelNo9.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes9
        '
        Me.optECBouwdeelYes9.AutoSize = True
        Me.optECBouwdeelYes9.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes9.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes9.Name = "optECBouwdeelYes9"
        Me.optECBouwdeelYes9.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes9.TabIndex = 191
        Me.optECBouwdeelYes9.Text = "Ja"
        Me.optECBouwdeelYes9.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel8
        '
        Me.lblECBouwdeel8.AutoSize = True
        Me.lblECBouwdeel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel8.Location = New System.Drawing.Point(3, 307)
        Me.lblECBouwdeel8.Name = "lblECBouwdeel8"
        Me.lblECBouwdeel8.Size = New System.Drawing.Size(57, 22)
        Me.lblECBouwdeel8.TabIndex = 180
        Me.lblECBouwdeel8.Text = "Vloer:"
        '
        'pnlECBouwdeel8
        '
        Me.pnlECBouwdeel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel8.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel8.Controls.Add(Me.txtECBouwdeel8)
        Me.pnlECBouwdeel8.Controls.Add(Me.cmbECBouwdeel8)
        Me.pnlECBouwdeel8.Controls.Add(Me.optECBouwdeelNo8)
        Me.pnlECBouwdeel8.Controls.Add(Me.optECBouwdeelYes8)
        Me.pnlECBouwdeel8.Location = New System.Drawing.Point(215, 307)
        Me.pnlECBouwdeel8.Name = "pnlECBouwdeel8"
        Me.pnlECBouwdeel8.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel8.TabIndex = 180
        '
        'txtECBouwdeel8
        '
        Me.txtECBouwdeel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel8.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel8.Name = "txtECBouwdeel8"
        Me.txtECBouwdeel8.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel8.TabIndex = 184
        '
        'cmbECBouwdeel8
        '
        Me.cmbECBouwdeel8.Enabled = False
        Me.cmbECBouwdeel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel8.FormattingEnabled = True
        Me.cmbECBouwdeel8.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel8.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel8.Name = "cmbECBouwdeel8"
        Me.cmbECBouwdeel8.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel8.TabIndex = 183
        '
        'optECBouwdeelNo8
        '
        Me.optECBouwdeelNo8.AutoSize = True
        Me.optECBouwdeelNo8.Checked = True
        Me.optECBouwdeelNo8.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo8.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo8.Name = "optECBouwdeelNo8"
        Me.optECBouwdeelNo8.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo8.TabIndex = 182
        Me.optECBouwdeelNo8.TabStop = True
        Me.optECBouwdeelNo8.Text = "Nee"
        Me.optECBouwdeelNo8.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes8
        '
        Me.optECBouwdeelYes8.AutoSize = True
        Me.optECBouwdeelYes8.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes8.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes8.Name = "optECBouwdeelYes8"
        Me.optECBouwdeelYes8.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes8.TabIndex = 181
        Me.optECBouwdeelYes8.Text = "Ja"
        Me.optECBouwdeelYes8.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel7
        '
        Me.lblECBouwdeel7.AutoSize = True
        Me.lblECBouwdeel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel7.Location = New System.Drawing.Point(3, 269)
        Me.lblECBouwdeel7.Name = "lblECBouwdeel7"
        Me.lblECBouwdeel7.Size = New System.Drawing.Size(70, 22)
        Me.lblECBouwdeel7.TabIndex = 170
        Me.lblECBouwdeel7.Text = "Plinten:"
        '
        'pnlECBouwdeel7
        '
        Me.pnlECBouwdeel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel7.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel7.Controls.Add(Me.txtECBouwdeel7)
        Me.pnlECBouwdeel7.Controls.Add(Me.cmbECBouwdeel7)
        Me.pnlECBouwdeel7.Controls.Add(Me.optECBouwdeelNo7)
        Me.pnlECBouwdeel7.Controls.Add(Me.optECBouwdeelYes7)
        Me.pnlECBouwdeel7.Location = New System.Drawing.Point(215, 269)
        Me.pnlECBouwdeel7.Name = "pnlECBouwdeel7"
        Me.pnlECBouwdeel7.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel7.TabIndex = 170
        '
        'txtECBouwdeel7
        '
        Me.txtECBouwdeel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel7.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel7.Name = "txtECBouwdeel7"
        Me.txtECBouwdeel7.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel7.TabIndex = 174
        '
        'cmbECBouwdeel7
        '
        Me.cmbECBouwdeel7.Enabled = False
        Me.cmbECBouwdeel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel7.FormattingEnabled = True
        Me.cmbECBouwdeel7.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel7.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel7.Name = "cmbECBouwdeel7"
        Me.cmbECBouwdeel7.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel7.TabIndex = 173
        '
        'optECBouwdeelNo7
        '
        Me.optECBouwdeelNo7.AutoSize = True
        Me.optECBouwdeelNo7.Checked = True
        Me.optECBouwdeelNo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo7.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo7.Name = "optECBouwdeelNo7"
        Me.optECBouwdeelNo7.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo7.TabIndex = 172
        Me.optECBouwdeelNo7.TabStop = True
        Me.optECBouwdeelNo7.Text = "Nee"
        Me.optECBouwdeelNo7.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes7
        '
        Me.optECBouwdeelYes7.AutoSize = True
        Me.optECBouwdeelYes7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes7.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes7.Name = "optECBouwdeelYes7"
        Me.optECBouwdeelYes7.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes7.TabIndex = 171
        Me.optECBouwdeelYes7.Text = "Ja"
        Me.optECBouwdeelYes7.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel6
        '
        Me.lblECBouwdeel6.AutoSize = True
        Me.lblECBouwdeel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel6.Location = New System.Drawing.Point(3, 231)
        Me.lblECBouwdeel6.Name = "lblECBouwdeel6"
        Me.lblECBouwdeel6.Size = New System.Drawing.Size(83, 22)
        Me.lblECBouwdeel6.TabIndex = 160
        Me.lblECBouwdeel6.Text = "Kozijnen:"
        '
        'lblECBouwdeel4
        '
        Me.lblECBouwdeel4.AutoSize = True
        Me.lblECBouwdeel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel4.Location = New System.Drawing.Point(3, 158)
        Me.lblECBouwdeel4.Name = "lblECBouwdeel4"
        Me.lblECBouwdeel4.Size = New System.Drawing.Size(69, 22)
        Me.lblECBouwdeel4.TabIndex = 140
        Me.lblECBouwdeel4.Text = "Buizen:"
        '
        'pnlECBouwdeel6
        '
        Me.pnlECBouwdeel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel6.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel6.Controls.Add(Me.txtECBouwdeel6)
        Me.pnlECBouwdeel6.Controls.Add(Me.cmbECBouwdeel6)
        Me.pnlECBouwdeel6.Controls.Add(Me.optECBouwdeelNo6)
        Me.pnlECBouwdeel6.Controls.Add(Me.optECBouwdeelYes6)
        Me.pnlECBouwdeel6.Location = New System.Drawing.Point(215, 231)
        Me.pnlECBouwdeel6.Name = "pnlECBouwdeel6"
        Me.pnlECBouwdeel6.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel6.TabIndex = 160
        '
        'txtECBouwdeel6
        '
        Me.txtECBouwdeel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel6.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel6.Name = "txtECBouwdeel6"
        Me.txtECBouwdeel6.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel6.TabIndex = 164
        '
        'cmbECBouwdeel6
        '
        Me.cmbECBouwdeel6.Enabled = False
        Me.cmbECBouwdeel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel6.FormattingEnabled = True
        Me.cmbECBouwdeel6.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel6.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel6.Name = "cmbECBouwdeel6"
        Me.cmbECBouwdeel6.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel6.TabIndex = 163
        '
        'optECBouwdeelNo6
        '
        Me.optECBouwdeelNo6.AutoSize = True
        Me.optECBouwdeelNo6.Checked = True
        Me.optECBouwdeelNo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo6.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo6.Name = "optECBouwdeelNo6"
        Me.optECBouwdeelNo6.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo6.TabIndex = 162
        Me.optECBouwdeelNo6.TabStop = True
        Me.optECBouwdeelNo6.Text = "Nee"
        Me.optECBouwdeelNo6.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes6
        '
        Me.optECBouwdeelYes6.AutoSize = True
        Me.optECBouwdeelYes6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes6.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes6.Name = "optECBouwdeelYes6"
        Me.optECBouwdeelYes6.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes6.TabIndex = 161
        Me.optECBouwdeelYes6.Text = "Ja"
        Me.optECBouwdeelYes6.UseVisualStyleBackColor = True
        '
        'pnlECBouwdeel4
        '
        Me.pnlECBouwdeel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel4.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel4.Controls.Add(Me.txtECBouwdeel4)
        Me.pnlECBouwdeel4.Controls.Add(Me.cmbECBouwdeel4)
        Me.pnlECBouwdeel4.Controls.Add(Me.optECBouwdeelNo4)
        Me.pnlECBouwdeel4.Controls.Add(Me.optECBouwdeelYes4)
        Me.pnlECBouwdeel4.Location = New System.Drawing.Point(215, 158)
        Me.pnlECBouwdeel4.Name = "pnlECBouwdeel4"
        Me.pnlECBouwdeel4.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel4.TabIndex = 140
        '
        'txtECBouwdeel4
        '
        Me.txtECBouwdeel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel4.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel4.Name = "txtECBouwdeel4"
        Me.txtECBouwdeel4.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel4.TabIndex = 144
        '
        'cmbECBouwdeel4
        '
        Me.cmbECBouwdeel4.Enabled = False
        Me.cmbECBouwdeel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel4.FormattingEnabled = True
        Me.cmbECBouwdeel4.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel4.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel4.Name = "cmbECBouwdeel4"
        Me.cmbECBouwdeel4.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel4.TabIndex = 143
        '
        'optECBouwdeelNo4
        '
        Me.optECBouwdeelNo4.AutoSize = True
        Me.optECBouwdeelNo4.Checked = True
        Me.optECBouwdeelNo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo4.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo4.Name = "optECBouwdeelNo4"
        Me.optECBouwdeelNo4.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo4.TabIndex = 142
        Me.optECBouwdeelNo4.TabStop = True
        Me.optECBouwdeelNo4.Text = "Nee"
        Me.optECBouwdeelNo4.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes4
        '
        Me.optECBouwdeelYes4.AutoSize = True
        Me.optECBouwdeelYes4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes4.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes4.Name = "optECBouwdeelYes4"
        Me.optECBouwdeelYes4.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes4.TabIndex = 141
        Me.optECBouwdeelYes4.Text = "Ja"
        Me.optECBouwdeelYes4.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel5
        '
        Me.lblECBouwdeel5.AutoSize = True
        Me.lblECBouwdeel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel5.Location = New System.Drawing.Point(3, 193)
        Me.lblECBouwdeel5.Name = "lblECBouwdeel5"
        Me.lblECBouwdeel5.Size = New System.Drawing.Size(202, 22)
        Me.lblECBouwdeel5.TabIndex = 150
        Me.lblECBouwdeel5.Text = "Verwarmingselementen:"
        '
        'lblECBouwdeel3
        '
        Me.lblECBouwdeel3.AutoSize = True
        Me.lblECBouwdeel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel3.Location = New System.Drawing.Point(3, 120)
        Me.lblECBouwdeel3.Name = "lblECBouwdeel3"
        Me.lblECBouwdeel3.Size = New System.Drawing.Size(152, 22)
        Me.lblECBouwdeel3.TabIndex = 130
        Me.lblECBouwdeel3.Text = "Ventilatiekanalen:"
        '
        'pnlECBouwdeel5
        '
        Me.pnlECBouwdeel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel5.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel5.Controls.Add(Me.txtECBouwdeel5)
        Me.pnlECBouwdeel5.Controls.Add(Me.cmbECBouwdeel5)
        Me.pnlECBouwdeel5.Controls.Add(Me.optECBouwdeelNo5)
        Me.pnlECBouwdeel5.Controls.Add(Me.optECBouwdeelYes5)
        Me.pnlECBouwdeel5.Location = New System.Drawing.Point(215, 193)
        Me.pnlECBouwdeel5.Name = "pnlECBouwdeel5"
        Me.pnlECBouwdeel5.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel5.TabIndex = 150
        '
        'txtECBouwdeel5
        '
        Me.txtECBouwdeel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel5.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel5.Name = "txtECBouwdeel5"
        Me.txtECBouwdeel5.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel5.TabIndex = 154
        '
        'cmbECBouwdeel5
        '
        Me.cmbECBouwdeel5.Enabled = False
        Me.cmbECBouwdeel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel5.FormattingEnabled = True
        Me.cmbECBouwdeel5.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel5.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel5.Name = "cmbECBouwdeel5"
        Me.cmbECBouwdeel5.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel5.TabIndex = 153
        '
        'optECBouwdeelNo5
        '
        Me.optECBouwdeelNo5.AutoSize = True
        Me.optECBouwdeelNo5.Checked = True
        Me.optECBouwdeelNo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo5.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo5.Name = "optECBouwdeelNo5"
        Me.optECBouwdeelNo5.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo5.TabIndex = 152
        Me.optECBouwdeelNo5.TabStop = True
        Me.optECBouwdeelNo5.Text = "Nee"
        Me.optECBouwdeelNo5.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes5
        '
        Me.optECBouwdeelYes5.AutoSize = True
        Me.optECBouwdeelYes5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes5.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes5.Name = "optECBouwdeelYes5"
        Me.optECBouwdeelYes5.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes5.TabIndex = 151
        Me.optECBouwdeelYes5.Text = "Ja"
        Me.optECBouwdeelYes5.UseVisualStyleBackColor = True
        '
        'pnlECBouwdeel3
        '
        Me.pnlECBouwdeel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel3.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel3.Controls.Add(Me.txtECBouwdeel3)
        Me.pnlECBouwdeel3.Controls.Add(Me.cmbECBouwdeel3)
        Me.pnlECBouwdeel3.Controls.Add(Me.optECBouwdeelNo3)
        Me.pnlECBouwdeel3.Controls.Add(Me.optECBouwdeelYes3)
        Me.pnlECBouwdeel3.Location = New System.Drawing.Point(215, 120)
        Me.pnlECBouwdeel3.Name = "pnlECBouwdeel3"
        Me.pnlECBouwdeel3.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel3.TabIndex = 130
        '
        'txtECBouwdeel3
        '
        Me.txtECBouwdeel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel3.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel3.Name = "txtECBouwdeel3"
        Me.txtECBouwdeel3.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel3.TabIndex = 134
        '
        'cmbECBouwdeel3
        '
        Me.cmbECBouwdeel3.Enabled = False
        Me.cmbECBouwdeel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel3.FormattingEnabled = True
        Me.cmbECBouwdeel3.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel3.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel3.Name = "cmbECBouwdeel3"
        Me.cmbECBouwdeel3.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel3.TabIndex = 133
        '
        'optECBouwdeelNo3
        '
        Me.optECBouwdeelNo3.AutoSize = True
        Me.optECBouwdeelNo3.Checked = True
        Me.optECBouwdeelNo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo3.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo3.Name = "optECBouwdeelNo3"
        Me.optECBouwdeelNo3.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo3.TabIndex = 132
        Me.optECBouwdeelNo3.TabStop = True
        Me.optECBouwdeelNo3.Text = "Nee"
        Me.optECBouwdeelNo3.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes3
        '
        Me.optECBouwdeelYes3.AutoSize = True
        Me.optECBouwdeelYes3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes3.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes3.Name = "optECBouwdeelYes3"
        Me.optECBouwdeelYes3.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes3.TabIndex = 131
        Me.optECBouwdeelYes3.Text = "Ja"
        Me.optECBouwdeelYes3.UseVisualStyleBackColor = True
        '
        'lblECBouwdeelRemark
        '
        Me.lblECBouwdeelRemark.AutoSize = True
        Me.lblECBouwdeelRemark.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeelRemark.Location = New System.Drawing.Point(513, 9)
        Me.lblECBouwdeelRemark.Name = "lblECBouwdeelRemark"
        Me.lblECBouwdeelRemark.Size = New System.Drawing.Size(97, 22)
        Me.lblECBouwdeelRemark.TabIndex = 121
        Me.lblECBouwdeelRemark.Text = "Opmerking"
        '
        'lblECBouwdeel2
        '
        Me.lblECBouwdeel2.AutoSize = True
        Me.lblECBouwdeel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel2.Location = New System.Drawing.Point(3, 82)
        Me.lblECBouwdeel2.Name = "lblECBouwdeel2"
        Me.lblECBouwdeel2.Size = New System.Drawing.Size(206, 22)
        Me.lblECBouwdeel2.TabIndex = 120
        Me.lblECBouwdeel2.Text = "Kabelgoten doorvoering:"
        '
        'pnlECBouwdeel2
        '
        Me.pnlECBouwdeel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel2.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel2.Controls.Add(Me.txtECBouwdeel2)
        Me.pnlECBouwdeel2.Controls.Add(Me.cmbECBouwdeel2)
        Me.pnlECBouwdeel2.Controls.Add(Me.optECBouwdeelNo2)
        Me.pnlECBouwdeel2.Controls.Add(Me.optECBouwdeelYes2)
        Me.pnlECBouwdeel2.Location = New System.Drawing.Point(215, 82)
        Me.pnlECBouwdeel2.Name = "pnlECBouwdeel2"
        Me.pnlECBouwdeel2.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel2.TabIndex = 120
        '
        'txtECBouwdeel2
        '
        Me.txtECBouwdeel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel2.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel2.Name = "txtECBouwdeel2"
        Me.txtECBouwdeel2.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel2.TabIndex = 124
        '
        'cmbECBouwdeel2
        '
        Me.cmbECBouwdeel2.Enabled = False
        Me.cmbECBouwdeel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbECBouwdeel2.FormattingEnabled = True
        Me.cmbECBouwdeel2.Items.AddRange(New Object() {"V", "V (2)", "A"})
        Me.cmbECBouwdeel2.Location = New System.Drawing.Point(186, 1)
        Me.cmbECBouwdeel2.Name = "cmbECBouwdeel2"
        Me.cmbECBouwdeel2.Size = New System.Drawing.Size(71, 28)
        Me.cmbECBouwdeel2.TabIndex = 123
        '
        'optECBouwdeelNo2
        '
        Me.optECBouwdeelNo2.AutoSize = True
        Me.optECBouwdeelNo2.Checked = True
        Me.optECBouwdeelNo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelNo2.Location = New System.Drawing.Point(70, 0)
        Me.optECBouwdeelNo2.Name = "optECBouwdeelNo2"
        Me.optECBouwdeelNo2.Size = New System.Drawing.Size(61, 26)
        Me.optECBouwdeelNo2.TabIndex = 122
        Me.optECBouwdeelNo2.TabStop = True
        Me.optECBouwdeelNo2.Text = "Nee"
        Me.optECBouwdeelNo2.UseVisualStyleBackColor = True
        '
        'optECBouwdeelYes2
        '
        Me.optECBouwdeelYes2.AutoSize = True
        Me.optECBouwdeelYes2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECBouwdeelYes2.Location = New System.Drawing.Point(0, 0)
        Me.optECBouwdeelYes2.Name = "optECBouwdeelYes2"
        Me.optECBouwdeelYes2.Size = New System.Drawing.Size(47, 26)
        Me.optECBouwdeelYes2.TabIndex = 121
        Me.optECBouwdeelYes2.Text = "Ja"
        Me.optECBouwdeelYes2.UseVisualStyleBackColor = True
        '
        'lblECBouwdeel1
        '
        Me.lblECBouwdeel1.AutoSize = True
        Me.lblECBouwdeel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeel1.Location = New System.Drawing.Point(3, 44)
        Me.lblECBouwdeel1.Name = "lblECBouwdeel1"
        Me.lblECBouwdeel1.Size = New System.Drawing.Size(150, 22)
        Me.lblECBouwdeel1.TabIndex = 105
        Me.lblECBouwdeel1.Text = "Constructiedelen:"
        '
        'lblECBouwdeelAvailable
        '
        Me.lblECBouwdeelAvailable.AutoSize = True
        Me.lblECBouwdeelAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeelAvailable.Location = New System.Drawing.Point(233, 10)
        Me.lblECBouwdeelAvailable.Name = "lblECBouwdeelAvailable"
        Me.lblECBouwdeelAvailable.Size = New System.Drawing.Size(87, 22)
        Me.lblECBouwdeelAvailable.TabIndex = 104
        Me.lblECBouwdeelAvailable.Text = "Aanwezig"
        '
        'lblECBouwdeelResult
        '
        Me.lblECBouwdeelResult.AutoSize = True
        Me.lblECBouwdeelResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECBouwdeelResult.Location = New System.Drawing.Point(393, 10)
        Me.lblECBouwdeelResult.Name = "lblECBouwdeelResult"
        Me.lblECBouwdeelResult.Size = New System.Drawing.Size(86, 22)
        Me.lblECBouwdeelResult.TabIndex = 104
        Me.lblECBouwdeelResult.Text = "Resultaat"
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Black
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(505, 1)
        Me.Label10.TabIndex = 76
        '
        'pnlECBouwdeel1
        '
        Me.pnlECBouwdeel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECBouwdeel1.BackColor = System.Drawing.Color.Transparent
        Me.pnlECBouwdeel1.Controls.Add(Me.txtECBouwdeel1)
        Me.pnlECBouwdeel1.Controls.Add(Me.cmbECBouwdeel1)
        Me.pnlECBouwdeel1.Controls.Add(Me.optECBouwdeelNo1)
        Me.pnlECBouwdeel1.Controls.Add(Me.optECBouwdeelYes1)
        Me.pnlECBouwdeel1.Location = New System.Drawing.Point(215, 44)
        Me.pnlECBouwdeel1.Name = "pnlECBouwdeel1"
        Me.pnlECBouwdeel1.Size = New System.Drawing.Size(505, 32)
        Me.pnlECBouwdeel1.TabIndex = 105
        '
        'txtECBouwdeel1
        '
        Me.txtECBouwdeel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECBouwdeel1.Location = New System.Drawing.Point(301, 2)
        Me.txtECBouwdeel1.Name = "txtECBouwdeel1"
        Me.txtECBouwdeel1.Size = New System.Drawing.Size(505, 27)
        Me.txtECBouwdeel1.TabIndex = 109
        '
        'cmbECBouwdeel1
        '
        Me.cmbECBouwdeel1.Enabled = False
    End Sub
End Class

Partial Class Configuratie
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart2()


        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Configuratie))
        Me.pnlHist.Controls.Add(Me.lblHistDefModus)
        Me.pnlHist.Controls.Add(Me.Label70)
        Me.pnlHist.Controls.Add(Me.btnPnlHistQuit)
        Me.pnlHist.Controls.Add(Me.btnPanelHistOK)
        Me.pnlHist.Controls.Add(Me.Label71)
        Me.pnlHist.Controls.Add(Me.lstPnlHist)
        Me.pnlHist.Location = New System.Drawing.Point(663, 208)
        Me.pnlHist.Name = "pnlHist"
        Me.pnlHist.Size = New System.Drawing.Size(408, 221)
        Me.pnlHist.TabIndex = 119
        Me.pnlHist.Visible = False
        '
        'lblHistDefModus
        '
        Me.lblHistDefModus.AutoSize = True
        Me.lblHistDefModus.Location = New System.Drawing.Point(322, 144)
        Me.lblHistDefModus.Name = "lblHistDefModus"
        Me.lblHistDefModus.Size = New System.Drawing.Size(45, 13)
        Me.lblHistDefModus.TabIndex = 124
        Me.lblHistDefModus.Text = "Label31"
        Me.lblHistDefModus.Visible = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(3, 5)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(252, 13)
        Me.Label70.TabIndex = 120
        Me.Label70.Text = "Selecteer Inspectieronde om toe te voegen"
        '
        'btnPnlHistQuit
        '
        Me.btnPnlHistQuit.Location = New System.Drawing.Point(309, 55)
        Me.btnPnlHistQuit.Name = "btnPnlHistQuit"
        Me.btnPnlHistQuit.Size = New System.Drawing.Size(82, 25)
        Me.btnPnlHistQuit.TabIndex = 123
        Me.btnPnlHistQuit.Text = "Annuleren"
        Me.btnPnlHistQuit.UseVisualStyleBackColor = True
        '
        'btnPanelHistOK
        '
        Me.btnPanelHistOK.Location = New System.Drawing.Point(309, 24)
        Me.btnPanelHistOK.Name = "btnPanelHistOK"
        Me.btnPanelHistOK.Size = New System.Drawing.Size(82, 25)
        Me.btnPanelHistOK.TabIndex = 122
        Me.btnPanelHistOK.Text = "Selecteren"
        Me.btnPanelHistOK.UseVisualStyleBackColor = True
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Black
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(8, 12)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(505, 1)
        Me.Label71.TabIndex = 95
        '
        'lstPnlHist
        '
        Me.lstPnlHist.FormattingEnabled = True
        Me.lstPnlHist.Location = New System.Drawing.Point(15, 22)
        Me.lstPnlHist.Name = "lstPnlHist"
        Me.lstPnlHist.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPnlHist.Size = New System.Drawing.Size(288, 160)
        Me.lstPnlHist.TabIndex = 121
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(402, 310)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(131, 17)
        Me.CheckBox1.TabIndex = 83
        Me.CheckBox1.Text = "Verwijderde inspecties"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(173, 329)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(228, 17)
        Me.CheckBox2.TabIndex = 81
        Me.CheckBox2.Text = "Door planning liften toegewezen inspecties"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(402, 329)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(224, 17)
        Me.CheckBox3.TabIndex = 82
        Me.CheckBox3.Text = "Door planning liften verwijderde inspecties"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(173, 310)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox4.TabIndex = 79
        Me.CheckBox4.Text = "Toegewezen inspecties"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(7, 294)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(65, 13)
        Me.Label72.TabIndex = 77
        Me.Label72.Text = "Voortgang"
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Black
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(20, 303)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(600, 1)
        Me.Label74.TabIndex = 80
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Location = New System.Drawing.Point(8, 311)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(157, 18)
        Me.Label75.TabIndex = 78
        Me.Label75.Text = "Tonen in voorgangslijst:"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Location = New System.Drawing.Point(170, 136)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(444, 18)
        Me.Label76.TabIndex = 63
        Me.Label76.Text = "Historie Verzenden: verzonden maar nog geen resultaten ontvangen"
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Location = New System.Drawing.Point(170, 118)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(444, 18)
        Me.Label77.TabIndex = 62
        Me.Label77.Text = "Historie Verzenden: verzonden maar nog geen resultaten ontvangen"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(173, 268)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(169, 17)
        Me.CheckBox5.TabIndex = 73
        Me.CheckBox5.Text = "Bronnendatabase nooit tonen"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(7, 250)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(50, 13)
        Me.Label78.TabIndex = 71
        Me.Label78.Text = "Diverse"
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Black
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(19, 259)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(600, 1)
        Me.Label79.TabIndex = 76
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(6, 155)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(153, 13)
        Me.Label80.TabIndex = 62
        Me.Label80.Text = "Opschonen historie lijsten"
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Black
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(18, 162)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(600, 1)
        Me.Label81.TabIndex = 74
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.Transparent
        Me.Label82.Location = New System.Drawing.Point(7, 269)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(157, 18)
        Me.Label82.TabIndex = 72
        Me.Label82.Text = "Modus objectendatabase:"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(174, 227)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(237, 17)
        Me.CheckBox6.TabIndex = 70
        Me.CheckBox6.Text = "Voer opschonen uit bij opstarten RALVORIA Server"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(303, 200)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown1.TabIndex = 68
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Location = New System.Drawing.Point(353, 202)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(157, 18)
        Me.Label83.TabIndex = 69
        Me.Label83.Text = "dagen"
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Location = New System.Drawing.Point(170, 202)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(136, 18)
        Me.Label84.TabIndex = 67
        Me.Label84.Text = "Overzicht Verzonden na"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(303, 175)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown2.TabIndex = 65
        '
        'Label85
        '
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Location = New System.Drawing.Point(353, 177)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(157, 18)
        Me.Label85.TabIndex = 66
        Me.Label85.Text = "dagen"
        '
        'Label86
        '
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Location = New System.Drawing.Point(170, 177)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(136, 18)
        Me.Label86.TabIndex = 64
        Me.Label86.Text = "Overzicht Verzonden na"
        '
        'Label87
        '
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Location = New System.Drawing.Point(7, 177)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(157, 18)
        Me.Label87.TabIndex = 63
        Me.Label87.Text = "Automatisch opschonen:"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Location = New System.Drawing.Point(170, 100)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(444, 18)
        Me.Label88.TabIndex = 61
        Me.Label88.Text = "Historie Verzenden: verzonden maar nog geen resultaten ontvangen"
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Location = New System.Drawing.Point(170, 82)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(444, 18)
        Me.Label89.TabIndex = 60
        Me.Label89.Text = "Historie Verzenden: verzonden maar nog geen resultaten ontvangen"
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Location = New System.Drawing.Point(170, 64)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(444, 18)
        Me.Label90.TabIndex = 59
        Me.Label90.Text = "Historie Verzenden: verzonden maar nog geen resultaten ontvangen"
        '
        'Label91
        '
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Location = New System.Drawing.Point(170, 46)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(444, 18)
        Me.Label91.TabIndex = 58
        Me.Label91.Text = "Historie Verzenden: verzonden maar nog geen resultaten ontvangen"
        '
        'Label92
        '
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Location = New System.Drawing.Point(170, 28)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(444, 18)
        Me.Label92.TabIndex = 57
        Me.Label92.Text = "Te gebruiken kleuren:"
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Location = New System.Drawing.Point(7, 28)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(157, 18)
        Me.Label93.TabIndex = 55
        Me.Label93.Text = "Te gebruiken kleuren:"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(6, 8)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(224, 13)
        Me.Label94.TabIndex = 40
        Me.Label94.Text = "Kleuren historie verzenden/ontvangen"
        '
        'Label95
        '
        Me.Label95.BackColor = System.Drawing.Color.Black
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(18, 15)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(600, 1)
        Me.Label95.TabIndex = 41
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'txtKopDatabaseAccess
        '
        Me.txtKopDatabaseAccess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseAccess.Location = New System.Drawing.Point(170, 2)
        Me.txtKopDatabaseAccess.Name = "txtKopDatabaseAccess"
        Me.txtKopDatabaseAccess.Size = New System.Drawing.Size(416, 20)
        Me.txtKopDatabaseAccess.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(675, 110)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(693, 240)
        Me.Panel3.TabIndex = 120
        '
        'ctxNone
        '
        Me.ctxNone.Name = "ctxComplexBronnen"
        Me.ctxNone.Size = New System.Drawing.Size(61, 4)
        '
        'tabpagePostcodeNLAPI
        '
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.btnPostcodeNLShowKey)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.btnPostcodeNLAPITest)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.txtPostcodeNLAPISecret)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.txtRALVORIABedrijfID2)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.txtPostcodeNLAPIKey)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.lblPostcodeNLAPISecret)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.lblPostcodeNLAPIBedrijfID)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.lblPostcodeNLAPIKey)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.lblPostcodeNLHead)
        Me.tabpagePostcodeNLAPI.Controls.Add(Me.Label69)
        Me.tabpagePostcodeNLAPI.Location = New System.Drawing.Point(4, 27)
        Me.tabpagePostcodeNLAPI.Name = "tabpagePostcodeNLAPI"
        Me.tabpagePostcodeNLAPI.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpagePostcodeNLAPI.Size = New System.Drawing.Size(645, 402)
        Me.tabpagePostcodeNLAPI.TabIndex = 14
        Me.tabpagePostcodeNLAPI.Text = "TabPage1"
        Me.tabpagePostcodeNLAPI.UseVisualStyleBackColor = True
        '
        'btnPostcodeNLShowKey
        '
        Me.btnPostcodeNLShowKey.BackgroundImage = CType(resources.GetObject("btnPostcodeNLShowKey.BackgroundImage"), System.Drawing.Image)
        Me.btnPostcodeNLShowKey.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPostcodeNLShowKey.Location = New System.Drawing.Point(591, 67)
        Me.btnPostcodeNLShowKey.Name = "btnPostcodeNLShowKey"
        Me.btnPostcodeNLShowKey.Size = New System.Drawing.Size(24, 25)
        Me.btnPostcodeNLShowKey.TabIndex = 103
        Me.btnPostcodeNLShowKey.UseVisualStyleBackColor = True
        '
        'btnPostcodeNLAPITest
        '
        Me.btnPostcodeNLAPITest.Location = New System.Drawing.Point(503, 133)
        Me.btnPostcodeNLAPITest.Name = "btnPostcodeNLAPITest"
        Me.btnPostcodeNLAPITest.Size = New System.Drawing.Size(114, 34)
        Me.btnPostcodeNLAPITest.TabIndex = 105
        Me.btnPostcodeNLAPITest.Text = "Button2"
        Me.btnPostcodeNLAPITest.UseVisualStyleBackColor = True
        '
        'txtPostcodeNLAPISecret
        '
        Me.txtPostcodeNLAPISecret.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPostcodeNLAPISecret.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostcodeNLAPISecret.Location = New System.Drawing.Point(141, 98)
        Me.txtPostcodeNLAPISecret.Name = "txtPostcodeNLAPISecret"
        Me.txtPostcodeNLAPISecret.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPostcodeNLAPISecret.Size = New System.Drawing.Size(477, 23)
        Me.txtPostcodeNLAPISecret.TabIndex = 104
        '
        'txtRALVORIABedrijfID2
        '
        Me.txtRALVORIABedrijfID2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRALVORIABedrijfID2.Location = New System.Drawing.Point(141, 37)
        Me.txtRALVORIABedrijfID2.Name = "txtRALVORIABedrijfID2"
        Me.txtRALVORIABedrijfID2.Size = New System.Drawing.Size(477, 24)
        Me.txtRALVORIABedrijfID2.TabIndex = 100
        '
        'txtPostcodeNLAPIKey
        '
        Me.txtPostcodeNLAPIKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPostcodeNLAPIKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostcodeNLAPIKey.Location = New System.Drawing.Point(141, 68)
        Me.txtPostcodeNLAPIKey.Name = "txtPostcodeNLAPIKey"
        Me.txtPostcodeNLAPIKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPostcodeNLAPIKey.Size = New System.Drawing.Size(446, 23)
        Me.txtPostcodeNLAPIKey.TabIndex = 102
        '
        'lblPostcodeNLAPISecret
        '
        Me.lblPostcodeNLAPISecret.BackColor = System.Drawing.Color.Transparent
        Me.lblPostcodeNLAPISecret.Location = New System.Drawing.Point(18, 98)
        Me.lblPostcodeNLAPISecret.Name = "lblPostcodeNLAPISecret"
        Me.lblPostcodeNLAPISecret.Size = New System.Drawing.Size(117, 18)
        Me.lblPostcodeNLAPISecret.TabIndex = 103
        Me.lblPostcodeNLAPISecret.Text = "Adres:"
        Me.lblPostcodeNLAPISecret.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPostcodeNLAPIBedrijfID
        '
        Me.lblPostcodeNLAPIBedrijfID.BackColor = System.Drawing.Color.Transparent
        Me.lblPostcodeNLAPIBedrijfID.Location = New System.Drawing.Point(18, 37)
        Me.lblPostcodeNLAPIBedrijfID.Name = "lblPostcodeNLAPIBedrijfID"
        Me.lblPostcodeNLAPIBedrijfID.Size = New System.Drawing.Size(117, 18)
        Me.lblPostcodeNLAPIBedrijfID.TabIndex = 99
        Me.lblPostcodeNLAPIBedrijfID.Text = "RALVORIA BedrijfID:"
        Me.lblPostcodeNLAPIBedrijfID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPostcodeNLAPIKey
        '
        Me.lblPostcodeNLAPIKey.BackColor = System.Drawing.Color.Transparent
        Me.lblPostcodeNLAPIKey.Location = New System.Drawing.Point(18, 68)
        Me.lblPostcodeNLAPIKey.Name = "lblPostcodeNLAPIKey"
        Me.lblPostcodeNLAPIKey.Size = New System.Drawing.Size(117, 18)
        Me.lblPostcodeNLAPIKey.TabIndex = 101
        Me.lblPostcodeNLAPIKey.Text = "API Key:"
        Me.lblPostcodeNLAPIKey.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPostcodeNLHead
        '
        Me.lblPostcodeNLHead.AutoSize = True
        Me.lblPostcodeNLHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostcodeNLHead.Location = New System.Drawing.Point(6, 8)
        Me.lblPostcodeNLHead.Name = "lblPostcodeNLHead"
        Me.lblPostcodeNLHead.Size = New System.Drawing.Size(178, 17)
        Me.lblPostcodeNLHead.TabIndex = 98
        Me.lblPostcodeNLHead.Text = "Sleutels voor koppeling"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Black
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(18, 19)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(600, 1)
        Me.Label69.TabIndex = 97
        '
        'tabpageAPEX
        '
        Me.tabpageAPEX.Controls.Add(Me.txtApexImportPath)
        Me.tabpageAPEX.Controls.Add(Me.txtApexImportInspecteur)
        Me.tabpageAPEX.Controls.Add(Me.txtApexImportIPAdres)
        Me.tabpageAPEX.Controls.Add(Me.txtApexImportTimeOutAccept)
        Me.tabpageAPEX.Controls.Add(Me.txtApexImportPPCPort)
        Me.tabpageAPEX.Controls.Add(Me.btnDirImportApex)
        Me.tabpageAPEX.Controls.Add(Me.lblApexImportPath)
        Me.tabpageAPEX.Controls.Add(Me.lblApexPathsHeader)
        Me.tabpageAPEX.Controls.Add(Me.Label67)
        Me.tabpageAPEX.Controls.Add(Me.Label61)
        Me.tabpageAPEX.Controls.Add(Me.lblApexImportCommHeader)
        Me.tabpageAPEX.Controls.Add(Me.Label47)
        Me.tabpageAPEX.Controls.Add(Me.lblApexImportInspecteur)
        Me.tabpageAPEX.Controls.Add(Me.lblApexImportServerIP)
        Me.tabpageAPEX.Controls.Add(Me.lblApexImportTimeOutAanmelden)
        Me.tabpageAPEX.Controls.Add(Me.lblApexImportPPCPort)
        Me.tabpageAPEX.Location = New System.Drawing.Point(4, 27)
        Me.tabpageAPEX.Name = "tabpageAPEX"
        Me.tabpageAPEX.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageAPEX.Size = New System.Drawing.Size(645, 402)
        Me.tabpageAPEX.TabIndex = 12
        Me.tabpageAPEX.Text = "APEX"
        Me.tabpageAPEX.UseVisualStyleBackColor = True
        '
        'txtApexImportPath
        '
        Me.txtApexImportPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtApexImportPath.Location = New System.Drawing.Point(170, 183)
        Me.txtApexImportPath.Name = "txtApexImportPath"
        Me.txtApexImportPath.Size = New System.Drawing.Size(416, 24)
        Me.txtApexImportPath.TabIndex = 78
        '
        'txtApexImportInspecteur
        '
        Me.txtApexImportInspecteur.Location = New System.Drawing.Point(171, 92)
        Me.txtApexImportInspecteur.Name = "txtApexImportInspecteur"
        Me.txtApexImportInspecteur.Size = New System.Drawing.Size(436, 24)
        Me.txtApexImportInspecteur.TabIndex = 75
        Me.txtApexImportInspecteur.Text = "1130"
        '
        'txtApexImportIPAdres
        '
        Me.txtApexImportIPAdres.Location = New System.Drawing.Point(171, 33)
        Me.txtApexImportIPAdres.Name = "txtApexImportIPAdres"
        Me.txtApexImportIPAdres.Size = New System.Drawing.Size(436, 24)
        Me.txtApexImportIPAdres.TabIndex = 71
        Me.txtApexImportIPAdres.Text = "1130"
        '
        'txtApexImportTimeOutAccept
        '
        Me.txtApexImportTimeOutAccept.Location = New System.Drawing.Point(171, 123)
        Me.txtApexImportTimeOutAccept.MaxLength = 3
        Me.txtApexImportTimeOutAccept.Name = "txtApexImportTimeOutAccept"
        Me.txtApexImportTimeOutAccept.Size = New System.Drawing.Size(63, 24)
        Me.txtApexImportTimeOutAccept.TabIndex = 77
        '
        'txtApexImportPPCPort
        '
        Me.txtApexImportPPCPort.Location = New System.Drawing.Point(171, 63)
        Me.txtApexImportPPCPort.Name = "txtApexImportPPCPort"
        Me.txtApexImportPPCPort.Size = New System.Drawing.Size(64, 24)
        Me.txtApexImportPPCPort.TabIndex = 73
        Me.txtApexImportPPCPort.Text = "1130"
        '
        'btnDirImportApex
        '
        Me.btnDirImportApex.Location = New System.Drawing.Point(586, 179)
        Me.btnDirImportApex.Name = "btnDirImportApex"
        Me.btnDirImportApex.Size = New System.Drawing.Size(30, 30)
        Me.btnDirImportApex.TabIndex = 79
        Me.btnDirImportApex.Text = ".."
        Me.btnDirImportApex.UseVisualStyleBackColor = True
        '
        'lblApexImportPath
        '
        Me.lblApexImportPath.BackColor = System.Drawing.Color.Transparent
        Me.lblApexImportPath.Location = New System.Drawing.Point(6, 183)
        Me.lblApexImportPath.Name = "lblApexImportPath"
        Me.lblApexImportPath.Size = New System.Drawing.Size(157, 18)
        Me.lblApexImportPath.TabIndex = 77
        Me.lblApexImportPath.Text = "Import opdrachten:"
        Me.lblApexImportPath.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblApexPathsHeader
        '
        Me.lblApexPathsHeader.AutoSize = True
        Me.lblApexPathsHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApexPathsHeader.Location = New System.Drawing.Point(6, 158)
        Me.lblApexPathsHeader.Name = "lblApexPathsHeader"
        Me.lblApexPathsHeader.Size = New System.Drawing.Size(55, 18)
        Me.lblApexPathsHeader.TabIndex = 77
        Me.lblApexPathsHeader.Text = "Paden"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Black
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(18, 167)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(600, 1)
        Me.Label67.TabIndex = 83
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(240, 125)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(69, 20)
        Me.Label61.TabIndex = 77
        Me.Label61.Text = "sec"
        '
        'lblApexImportCommHeader
        '
        Me.lblApexImportCommHeader.AutoSize = True
        Me.lblApexImportCommHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApexImportCommHeader.Location = New System.Drawing.Point(6, 8)
        Me.lblApexImportCommHeader.Name = "lblApexImportCommHeader"
        Me.lblApexImportCommHeader.Size = New System.Drawing.Size(370, 18)
        Me.lblApexImportCommHeader.TabIndex = 68
        Me.lblApexImportCommHeader.Text = "Communicatie instellingen importeren resultaten"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Black
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(20, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(600, 1)
        Me.Label47.TabIndex = 69
        '
        'lblApexImportInspecteur
        '
        Me.lblApexImportInspecteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.lblApexImportInspecteur.Location = New System.Drawing.Point(8, 95)
        Me.lblApexImportInspecteur.Name = "lblApexImportInspecteur"
        Me.lblApexImportInspecteur.Size = New System.Drawing.Size(157, 20)
        Me.lblApexImportInspecteur.TabIndex = 74
        Me.lblApexImportInspecteur.Text = "Nickname comm.:"
        Me.lblApexImportInspecteur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblApexImportServerIP
        '
        Me.lblApexImportServerIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.lblApexImportServerIP.Location = New System.Drawing.Point(8, 35)
        Me.lblApexImportServerIP.Name = "lblApexImportServerIP"
        Me.lblApexImportServerIP.Size = New System.Drawing.Size(157, 20)
        Me.lblApexImportServerIP.TabIndex = 70
        Me.lblApexImportServerIP.Text = "Server IP:"
        Me.lblApexImportServerIP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblApexImportTimeOutAanmelden
        '
        Me.lblApexImportTimeOutAanmelden.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.lblApexImportTimeOutAanmelden.Location = New System.Drawing.Point(8, 125)
        Me.lblApexImportTimeOutAanmelden.Name = "lblApexImportTimeOutAanmelden"
        Me.lblApexImportTimeOutAanmelden.Size = New System.Drawing.Size(157, 20)
        Me.lblApexImportTimeOutAanmelden.TabIndex = 76
        Me.lblApexImportTimeOutAanmelden.Text = "TimeOut aanmelding:"
        Me.lblApexImportTimeOutAanmelden.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblApexImportPPCPort
        '
        Me.lblApexImportPPCPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.lblApexImportPPCPort.Location = New System.Drawing.Point(8, 65)
        Me.lblApexImportPPCPort.Name = "lblApexImportPPCPort"
        Me.lblApexImportPPCPort.Size = New System.Drawing.Size(157, 20)
        Me.lblApexImportPPCPort.TabIndex = 72
        Me.lblApexImportPPCPort.Text = "PPC port:"
        Me.lblApexImportPPCPort.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabpageLaboratorium
        '
        Me.tabpageLaboratorium.Controls.Add(Me.btnLaboratoriaDetectAdd)
        Me.tabpageLaboratorium.Controls.Add(Me.btnLaboratoriaEdit)
        Me.tabpageLaboratorium.Controls.Add(Me.txtLaboratoriumBasisXSD)
        Me.tabpageLaboratorium.Controls.Add(Me.txtLaboratoriumContactpersoonTelefoon)
        Me.tabpageLaboratorium.Controls.Add(Me.txtLaboratoriumContactpersoonEmail)
        Me.tabpageLaboratorium.Controls.Add(Me.txtLaboratoriumContactpersoonFunctie)
        Me.tabpageLaboratorium.Controls.Add(Me.txtLaboratoriumContactpersoonNaam)
        Me.tabpageLaboratorium.Controls.Add(Me.btnLaboratoriumBasisXSD)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLabo5)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLabo4)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLabo3)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLabo2)
        Me.tabpageLaboratorium.Controls.Add(Me.btnLaboratoriaDelete)
        Me.tabpageLaboratorium.Controls.Add(Me.btnLaboratoriaAdd)
        Me.tabpageLaboratorium.Controls.Add(Me.lstLaboratoria)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLaboratoriumHead2)
        Me.tabpageLaboratorium.Controls.Add(Me.Label27)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLabo1)
        Me.tabpageLaboratorium.Controls.Add(Me.lblLaboratoriumHead1)
        Me.tabpageLaboratorium.Controls.Add(Me.Label17)
        Me.tabpageLaboratorium.Location = New System.Drawing.Point(4, 27)
        Me.tabpageLaboratorium.Name = "tabpageLaboratorium"
        Me.tabpageLaboratorium.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageLaboratorium.Size = New System.Drawing.Size(645, 402)
        Me.tabpageLaboratorium.TabIndex = 9
        Me.tabpageLaboratorium.Text = "Laboratorium"
        Me.tabpageLaboratorium.UseVisualStyleBackColor = True
        '
        'btnLaboratoriaDetectAdd
        '
        Me.btnLaboratoriaDetectAdd.Location = New System.Drawing.Point(507, 318)
        Me.btnLaboratoriaDetectAdd.Name = "btnLaboratoriaDetectAdd"
        Me.btnLaboratoriaDetectAdd.Size = New System.Drawing.Size(109, 47)
        Me.btnLaboratoriaDetectAdd.TabIndex = 65
        Me.btnLaboratoriaDetectAdd.Text = "Toevoegen Détect"
        Me.btnLaboratoriaDetectAdd.UseVisualStyleBackColor = True
        Me.btnLaboratoriaDetectAdd.Visible = False
        '
        'btnLaboratoriaEdit
        '
        Me.btnLaboratoriaEdit.Enabled = False
        Me.btnLaboratoriaEdit.Location = New System.Drawing.Point(507, 248)
        Me.btnLaboratoriaEdit.Name = "btnLaboratoriaEdit"
        Me.btnLaboratoriaEdit.Size = New System.Drawing.Size(109, 30)
        Me.btnLaboratoriaEdit.TabIndex = 66
        Me.btnLaboratoriaEdit.Text = "Bewerken"
        Me.btnLaboratoriaEdit.UseVisualStyleBackColor = True
        '
        'txtLaboratoriumBasisXSD
        '
        Me.txtLaboratoriumBasisXSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLaboratoriumBasisXSD.Location = New System.Drawing.Point(189, 153)
        Me.txtLaboratoriumBasisXSD.Name = "txtLaboratoriumBasisXSD"
        Me.txtLaboratoriumBasisXSD.Size = New System.Drawing.Size(386, 24)
        Me.txtLaboratoriumBasisXSD.TabIndex = 60
        '
        'txtLaboratoriumContactpersoonTelefoon
        '
        Me.txtLaboratoriumContactpersoonTelefoon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLaboratoriumContactpersoonTelefoon.Location = New System.Drawing.Point(189, 123)
        Me.txtLaboratoriumContactpersoonTelefoon.MaxLength = 255
        Me.txtLaboratoriumContactpersoonTelefoon.Name = "txtLaboratoriumContactpersoonTelefoon"
        Me.txtLaboratoriumContactpersoonTelefoon.Size = New System.Drawing.Size(427, 24)
        Me.txtLaboratoriumContactpersoonTelefoon.TabIndex = 58
        '
        'txtLaboratoriumContactpersoonEmail
        '
        Me.txtLaboratoriumContactpersoonEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLaboratoriumContactpersoonEmail.Location = New System.Drawing.Point(189, 93)
        Me.txtLaboratoriumContactpersoonEmail.MaxLength = 255
        Me.txtLaboratoriumContactpersoonEmail.Name = "txtLaboratoriumContactpersoonEmail"
        Me.txtLaboratoriumContactpersoonEmail.Size = New System.Drawing.Size(427, 24)
        Me.txtLaboratoriumContactpersoonEmail.TabIndex = 56
        '
        'txtLaboratoriumContactpersoonFunctie
        '
        Me.txtLaboratoriumContactpersoonFunctie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLaboratoriumContactpersoonFunctie.Location = New System.Drawing.Point(189, 63)
        Me.txtLaboratoriumContactpersoonFunctie.MaxLength = 255
        Me.txtLaboratoriumContactpersoonFunctie.Name = "txtLaboratoriumContactpersoonFunctie"
        Me.txtLaboratoriumContactpersoonFunctie.Size = New System.Drawing.Size(427, 24)
        Me.txtLaboratoriumContactpersoonFunctie.TabIndex = 54
        '
        'txtLaboratoriumContactpersoonNaam
        '
        Me.txtLaboratoriumContactpersoonNaam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLaboratoriumContactpersoonNaam.Location = New System.Drawing.Point(189, 33)
        Me.txtLaboratoriumContactpersoonNaam.MaxLength = 255
        Me.txtLaboratoriumContactpersoonNaam.Name = "txtLaboratoriumContactpersoonNaam"
        Me.txtLaboratoriumContactpersoonNaam.Size = New System.Drawing.Size(427, 24)
        Me.txtLaboratoriumContactpersoonNaam.TabIndex = 52
        '
        'btnLaboratoriumBasisXSD
        '
        Me.btnLaboratoriumBasisXSD.Location = New System.Drawing.Point(581, 149)
        Me.btnLaboratoriumBasisXSD.Name = "btnLaboratoriumBasisXSD"
        Me.btnLaboratoriumBasisXSD.Size = New System.Drawing.Size(30, 30)
        Me.btnLaboratoriumBasisXSD.TabIndex = 61
        Me.btnLaboratoriumBasisXSD.Text = ".."
        Me.btnLaboratoriumBasisXSD.UseVisualStyleBackColor = True
        '
        'lblLabo5
        '
        Me.lblLabo5.BackColor = System.Drawing.Color.Transparent
        Me.lblLabo5.Location = New System.Drawing.Point(9, 153)
        Me.lblLabo5.Name = "lblLabo5"
        Me.lblLabo5.Size = New System.Drawing.Size(173, 18)
        Me.lblLabo5.TabIndex = 59
        Me.lblLabo5.Text = "Basismap XSD:"
        Me.lblLabo5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabo4
        '
        Me.lblLabo4.BackColor = System.Drawing.Color.Transparent
        Me.lblLabo4.Location = New System.Drawing.Point(6, 123)
        Me.lblLabo4.Name = "lblLabo4"
        Me.lblLabo4.Size = New System.Drawing.Size(177, 44)
        Me.lblLabo4.TabIndex = 57
        Me.lblLabo4.Text = "Telefoon:"
        Me.lblLabo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabo3
        '
        Me.lblLabo3.BackColor = System.Drawing.Color.Transparent
        Me.lblLabo3.Location = New System.Drawing.Point(6, 93)
        Me.lblLabo3.Name = "lblLabo3"
        Me.lblLabo3.Size = New System.Drawing.Size(177, 44)
        Me.lblLabo3.TabIndex = 55
        Me.lblLabo3.Text = "Email:"
        Me.lblLabo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabo2
        '
        Me.lblLabo2.BackColor = System.Drawing.Color.Transparent
        Me.lblLabo2.Location = New System.Drawing.Point(6, 63)
        Me.lblLabo2.Name = "lblLabo2"
        Me.lblLabo2.Size = New System.Drawing.Size(177, 44)
        Me.lblLabo2.TabIndex = 53
        Me.lblLabo2.Text = "Functie:"
        Me.lblLabo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnLaboratoriaDelete
        '
        Me.btnLaboratoriaDelete.Enabled = False
        Me.btnLaboratoriaDelete.Location = New System.Drawing.Point(507, 283)
        Me.btnLaboratoriaDelete.Name = "btnLaboratoriaDelete"
        Me.btnLaboratoriaDelete.Size = New System.Drawing.Size(109, 30)
        Me.btnLaboratoriaDelete.TabIndex = 67
        Me.btnLaboratoriaDelete.Text = "Verwijderen"
        Me.btnLaboratoriaDelete.UseVisualStyleBackColor = True
        '
        'btnLaboratoriaAdd
        '
        Me.btnLaboratoriaAdd.Location = New System.Drawing.Point(507, 213)
        Me.btnLaboratoriaAdd.Name = "btnLaboratoriaAdd"
        Me.btnLaboratoriaAdd.Size = New System.Drawing.Size(109, 30)
        Me.btnLaboratoriaAdd.TabIndex = 64
        Me.btnLaboratoriaAdd.Text = "Toevoegen"
        Me.btnLaboratoriaAdd.UseVisualStyleBackColor = True
        '
        'lstLaboratoria
        '
        Me.lstLaboratoria.FormattingEnabled = True
        Me.lstLaboratoria.ItemHeight = 18
        Me.lstLaboratoria.Location = New System.Drawing.Point(36, 213)
        Me.lstLaboratoria.Name = "lstLaboratoria"
        Me.lstLaboratoria.Size = New System.Drawing.Size(461, 94)
        Me.lstLaboratoria.TabIndex = 63
        '
        'lblLaboratoriumHead2
        '
        Me.lblLaboratoriumHead2.AutoSize = True
        Me.lblLaboratoriumHead2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaboratoriumHead2.Location = New System.Drawing.Point(6, 191)
        Me.lblLaboratoriumHead2.Name = "lblLaboratoriumHead2"
        Me.lblLaboratoriumHead2.Size = New System.Drawing.Size(187, 18)
        Me.lblLaboratoriumHead2.TabIndex = 62
        Me.lblLaboratoriumHead2.Text = "Beschikbare laboratoria"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Black
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(18, 202)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(600, 1)
        Me.Label27.TabIndex = 60
        '
        'lblLabo1
        '
        Me.lblLabo1.BackColor = System.Drawing.Color.Transparent
        Me.lblLabo1.Location = New System.Drawing.Point(6, 33)
        Me.lblLabo1.Name = "lblLabo1"
        Me.lblLabo1.Size = New System.Drawing.Size(177, 44)
        Me.lblLabo1.TabIndex = 51
        Me.lblLabo1.Text = "Contactpersoon naam:"
        Me.lblLabo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLaboratoriumHead1
        '
        Me.lblLaboratoriumHead1.AutoSize = True
        Me.lblLaboratoriumHead1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaboratoriumHead1.Location = New System.Drawing.Point(6, 8)
        Me.lblLaboratoriumHead1.Name = "lblLaboratoriumHead1"
        Me.lblLaboratoriumHead1.Size = New System.Drawing.Size(411, 18)
        Me.lblLaboratoriumHead1.TabIndex = 50
        Me.lblLaboratoriumHead1.Text = "Algemene gegevens voor Laboratorium communicatie"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Black
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(600, 1)
        Me.Label17.TabIndex = 54
        '
        'tabpageKoppelingEigenProjectdatabase
        '
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.pnlKopDatabaseAccess)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.pnlKopDatabseODBC)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.optDatabaseODBC)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.pnlKopDatabaseSQL)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.pnlKopDatabaseOracle)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.optDatabaseOracle)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.optDatabaseSQL)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.optDatabaseAccess)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.lblDatAcc9)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.txtKopDatabaseKolommenZichtbaar)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.txtKopDatabaseTabel)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.lblKopDatabase4)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.lblKopDatabase3)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.lblKopDatabase1)
        Me.tabpageKoppelingEigenProjectdatabase.Controls.Add(Me.Label5)
        Me.tabpageKoppelingEigenProjectdatabase.Location = New System.Drawing.Point(4, 27)
        Me.tabpageKoppelingEigenProjectdatabase.Name = "tabpageKoppelingEigenProjectdatabase"
        Me.tabpageKoppelingEigenProjectdatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageKoppelingEigenProjectdatabase.Size = New System.Drawing.Size(645, 402)
        Me.tabpageKoppelingEigenProjectdatabase.TabIndex = 8
        Me.tabpageKoppelingEigenProjectdatabase.Text = "Koppeling database"
        Me.tabpageKoppelingEigenProjectdatabase.UseVisualStyleBackColor = True
        '
        'pnlKopDatabaseAccess
        '
        Me.pnlKopDatabaseAccess.Controls.Add(Me.lblKopDatabase2)
        Me.pnlKopDatabaseAccess.Controls.Add(Me.btnBrowseKopDatabaseBestand)
        Me.pnlKopDatabaseAccess.Controls.Add(Me.txtKopDatabaseAccessBestand)
        Me.pnlKopDatabaseAccess.Location = New System.Drawing.Point(12, 170)
        Me.pnlKopDatabaseAccess.Name = "pnlKopDatabaseAccess"
        Me.pnlKopDatabaseAccess.Size = New System.Drawing.Size(626, 77)
        Me.pnlKopDatabaseAccess.TabIndex = 54
        '
        'lblKopDatabase2
        '
        Me.lblKopDatabase2.BackColor = System.Drawing.Color.Transparent
        Me.lblKopDatabase2.Location = New System.Drawing.Point(7, 2)
        Me.lblKopDatabase2.Name = "lblKopDatabase2"
        Me.lblKopDatabase2.Size = New System.Drawing.Size(157, 18)
        Me.lblKopDatabase2.TabIndex = 16
        Me.lblKopDatabase2.Text = "Database:"
        Me.lblKopDatabase2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnBrowseKopDatabaseBestand
        '
        Me.btnBrowseKopDatabaseBestand.Location = New System.Drawing.Point(592, 0)
        Me.btnBrowseKopDatabaseBestand.Name = "btnBrowseKopDatabaseBestand"
        Me.btnBrowseKopDatabaseBestand.Size = New System.Drawing.Size(30, 30)
        Me.btnBrowseKopDatabaseBestand.TabIndex = 2
        Me.btnBrowseKopDatabaseBestand.Text = ".."
        Me.btnBrowseKopDatabaseBestand.UseVisualStyleBackColor = True
        '
        'txtKopDatabaseAccessBestand
        '
        Me.txtKopDatabaseAccessBestand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseAccessBestand.Location = New System.Drawing.Point(170, 2)
        Me.txtKopDatabaseAccessBestand.Name = "txtKopDatabaseAccessBestand"
        Me.txtKopDatabaseAccessBestand.Size = New System.Drawing.Size(416, 24)
        Me.txtKopDatabaseAccessBestand.TabIndex = 1
        '
        'pnlKopDatabseODBC
        '
        Me.pnlKopDatabseODBC.Controls.Add(Me.btnBrowseKopDSNBestand)
        Me.pnlKopDatabseODBC.Controls.Add(Me.lblKopDatabseODBC)
        Me.pnlKopDatabseODBC.Controls.Add(Me.txtKopDatabaseDSN)
        Me.pnlKopDatabseODBC.Location = New System.Drawing.Point(4, 160)
        Me.pnlKopDatabseODBC.Name = "pnlKopDatabseODBC"
        Me.pnlKopDatabseODBC.Size = New System.Drawing.Size(630, 63)
        Me.pnlKopDatabseODBC.TabIndex = 61
        '
        'btnBrowseKopDSNBestand
        '
        Me.btnBrowseKopDSNBestand.Location = New System.Drawing.Point(592, 0)
        Me.btnBrowseKopDSNBestand.Name = "btnBrowseKopDSNBestand"
        Me.btnBrowseKopDSNBestand.Size = New System.Drawing.Size(30, 30)
        Me.btnBrowseKopDSNBestand.TabIndex = 61
        Me.btnBrowseKopDSNBestand.Text = ".."
        Me.btnBrowseKopDSNBestand.UseVisualStyleBackColor = True
        '
        'lblKopDatabseODBC
        '
        Me.lblKopDatabseODBC.BackColor = System.Drawing.Color.Transparent
        Me.lblKopDatabseODBC.Location = New System.Drawing.Point(7, 2)
        Me.lblKopDatabseODBC.Name = "lblKopDatabseODBC"
        Me.lblKopDatabseODBC.Size = New System.Drawing.Size(157, 18)
        Me.lblKopDatabseODBC.TabIndex = 18
        Me.lblKopDatabseODBC.Text = "Database:"
        Me.lblKopDatabseODBC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseDSN
        '
        Me.txtKopDatabaseDSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseDSN.Location = New System.Drawing.Point(170, 2)
        Me.txtKopDatabaseDSN.Name = "txtKopDatabaseDSN"
        Me.txtKopDatabaseDSN.Size = New System.Drawing.Size(416, 24)
        Me.txtKopDatabaseDSN.TabIndex = 60
        '
        'optDatabaseODBC
        '
        Me.optDatabaseODBC.AutoSize = True
        Me.optDatabaseODBC.Location = New System.Drawing.Point(170, 121)
        Me.optDatabaseODBC.Name = "optDatabaseODBC"
        Me.optDatabaseODBC.Size = New System.Drawing.Size(70, 22)
        Me.optDatabaseODBC.TabIndex = 59
        Me.optDatabaseODBC.Text = "ODBC"
        Me.optDatabaseODBC.UseVisualStyleBackColor = True
        '
        'pnlKopDatabaseSQL
        '
        Me.pnlKopDatabaseSQL.Controls.Add(Me.txtKopDatabaseSQLLogin)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.pnlExpLRSSQLTypeLogin)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.lblExpLRS7)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.txtKopDatabaseSQLPassword)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.lblExpLRS6)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.lblExpLRS5)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.lblExpLRS4)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.txtKopDatabaseSQLDatabase)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.lblExpLRS3)
        Me.pnlKopDatabaseSQL.Controls.Add(Me.txtKopDatabaseSQLServer)
        Me.pnlKopDatabaseSQL.Location = New System.Drawing.Point(157, 206)
        Me.pnlKopDatabaseSQL.Name = "pnlKopDatabaseSQL"
        Me.pnlKopDatabaseSQL.Size = New System.Drawing.Size(620, 164)
        Me.pnlKopDatabaseSQL.TabIndex = 60
        '
        'txtKopDatabaseSQLLogin
        '
        Me.txtKopDatabaseSQLLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseSQLLogin.Location = New System.Drawing.Point(172, 81)
        Me.txtKopDatabaseSQLLogin.Name = "txtKopDatabaseSQLLogin"
        Me.txtKopDatabaseSQLLogin.Size = New System.Drawing.Size(416, 24)
        Me.txtKopDatabaseSQLLogin.TabIndex = 135
        '
        'pnlExpLRSSQLTypeLogin
        '
        Me.pnlExpLRSSQLTypeLogin.Controls.Add(Me.optKopDatabaseSQLTypeLoginSQLServer)
        Me.pnlExpLRSSQLTypeLogin.Controls.Add(Me.optKopDatabaseSQLTypeLoginWindows)
        Me.pnlExpLRSSQLTypeLogin.Location = New System.Drawing.Point(173, 57)
        Me.pnlExpLRSSQLTypeLogin.Name = "pnlExpLRSSQLTypeLogin"
        Me.pnlExpLRSSQLTypeLogin.Size = New System.Drawing.Size(414, 25)
        Me.pnlExpLRSSQLTypeLogin.TabIndex = 138
        '
        'optKopDatabaseSQLTypeLoginSQLServer
        '
        Me.optKopDatabaseSQLTypeLoginSQLServer.AutoSize = True
        Me.optKopDatabaseSQLTypeLoginSQLServer.Location = New System.Drawing.Point(205, 0)
        Me.optKopDatabaseSQLTypeLoginSQLServer.Name = "optKopDatabaseSQLTypeLoginSQLServer"
        Me.optKopDatabaseSQLTypeLoginSQLServer.Size = New System.Drawing.Size(199, 22)
        Me.optKopDatabaseSQLTypeLoginSQLServer.TabIndex = 1
        Me.optKopDatabaseSQLTypeLoginSQLServer.Text = "SQL Server Authentication"
        Me.optKopDatabaseSQLTypeLoginSQLServer.UseVisualStyleBackColor = True
        '
        'optKopDatabaseSQLTypeLoginWindows
        '
        Me.optKopDatabaseSQLTypeLoginWindows.AutoSize = True
        Me.optKopDatabaseSQLTypeLoginWindows.Checked = True
        Me.optKopDatabaseSQLTypeLoginWindows.Location = New System.Drawing.Point(0, 1)
        Me.optKopDatabaseSQLTypeLoginWindows.Name = "optKopDatabaseSQLTypeLoginWindows"
        Me.optKopDatabaseSQLTypeLoginWindows.Size = New System.Drawing.Size(184, 22)
        Me.optKopDatabaseSQLTypeLoginWindows.TabIndex = 0
        Me.optKopDatabaseSQLTypeLoginWindows.TabStop = True
        Me.optKopDatabaseSQLTypeLoginWindows.Text = "Windows Authentication"
        Me.optKopDatabaseSQLTypeLoginWindows.UseVisualStyleBackColor = True
        '
        'lblExpLRS7
        '
        Me.lblExpLRS7.BackColor = System.Drawing.Color.Transparent
        Me.lblExpLRS7.Location = New System.Drawing.Point(7, 108)
        Me.lblExpLRS7.Name = "lblExpLRS7"
        Me.lblExpLRS7.Size = New System.Drawing.Size(157, 23)
        Me.lblExpLRS7.TabIndex = 136
        Me.lblExpLRS7.Text = "Password:"
        Me.lblExpLRS7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseSQLPassword
        '
        Me.txtKopDatabaseSQLPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseSQLPassword.Location = New System.Drawing.Point(172, 107)
        Me.txtKopDatabaseSQLPassword.Name = "txtKopDatabaseSQLPassword"
        Me.txtKopDatabaseSQLPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKopDatabaseSQLPassword.Size = New System.Drawing.Size(416, 24)
        Me.txtKopDatabaseSQLPassword.TabIndex = 137
        '
        'lblExpLRS6
        '
        Me.lblExpLRS6.BackColor = System.Drawing.Color.Transparent
        Me.lblExpLRS6.Location = New System.Drawing.Point(7, 82)
        Me.lblExpLRS6.Name = "lblExpLRS6"
        Me.lblExpLRS6.Size = New System.Drawing.Size(157, 26)
        Me.lblExpLRS6.TabIndex = 134
        Me.lblExpLRS6.Text = "Login:"
        Me.lblExpLRS6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblExpLRS5
        '
        Me.lblExpLRS5.BackColor = System.Drawing.Color.Transparent
        Me.lblExpLRS5.Location = New System.Drawing.Point(0, 59)
        Me.lblExpLRS5.Name = "lblExpLRS5"
        Me.lblExpLRS5.Size = New System.Drawing.Size(163, 23)
        Me.lblExpLRS5.TabIndex = 133
        Me.lblExpLRS5.Text = "Methode van inloggen:"
        Me.lblExpLRS5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblExpLRS4
        '
        Me.lblExpLRS4.BackColor = System.Drawing.Color.Transparent
        Me.lblExpLRS4.Location = New System.Drawing.Point(7, 30)
        Me.lblExpLRS4.Name = "lblExpLRS4"
        Me.lblExpLRS4.Size = New System.Drawing.Size(157, 29)
        Me.lblExpLRS4.TabIndex = 131
        Me.lblExpLRS4.Text = "Initial Catalog:"
        Me.lblExpLRS4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseSQLDatabase
        '
        Me.txtKopDatabaseSQLDatabase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseSQLDatabase.Location = New System.Drawing.Point(172, 29)
        Me.txtKopDatabaseSQLDatabase.Name = "txtKopDatabaseSQLDatabase"
        Me.txtKopDatabaseSQLDatabase.Size = New System.Drawing.Size(416, 24)
        Me.txtKopDatabaseSQLDatabase.TabIndex = 132
        '
        'lblExpLRS3
        '
        Me.lblExpLRS3.BackColor = System.Drawing.Color.Transparent
        Me.lblExpLRS3.Location = New System.Drawing.Point(7, 4)
        Me.lblExpLRS3.Name = "lblExpLRS3"
        Me.lblExpLRS3.Size = New System.Drawing.Size(157, 26)
        Me.lblExpLRS3.TabIndex = 0
        Me.lblExpLRS3.Text = "Data source:"
        Me.lblExpLRS3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseSQLServer
        '
        Me.txtKopDatabaseSQLServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseSQLServer.Location = New System.Drawing.Point(172, 3)
        Me.txtKopDatabaseSQLServer.Name = "txtKopDatabaseSQLServer"
        Me.txtKopDatabaseSQLServer.Size = New System.Drawing.Size(416, 24)
        Me.txtKopDatabaseSQLServer.TabIndex = 130
        '
        'pnlKopDatabaseOracle
        '
        Me.pnlKopDatabaseOracle.Controls.Add(Me.lblDatAcc13)
        Me.pnlKopDatabaseOracle.Controls.Add(Me.txtKopDatabaseOraclePassword)
        Me.pnlKopDatabaseOracle.Controls.Add(Me.lblDatAcc12)
        Me.pnlKopDatabaseOracle.Controls.Add(Me.txtKopDatabaseOracleLogin)
        Me.pnlKopDatabaseOracle.Controls.Add(Me.lblDatAcc11)
        Me.pnlKopDatabaseOracle.Controls.Add(Me.txtKopDatabaseOracleDatasource)
        Me.pnlKopDatabaseOracle.Location = New System.Drawing.Point(45, 223)
        Me.pnlKopDatabaseOracle.Name = "pnlKopDatabaseOracle"
        Me.pnlKopDatabaseOracle.Size = New System.Drawing.Size(620, 164)
        Me.pnlKopDatabaseOracle.TabIndex = 59
        '
        'lblDatAcc13
        '
        Me.lblDatAcc13.BackColor = System.Drawing.Color.Transparent
        Me.lblDatAcc13.Location = New System.Drawing.Point(7, 56)
        Me.lblDatAcc13.Name = "lblDatAcc13"
        Me.lblDatAcc13.Size = New System.Drawing.Size(157, 17)
        Me.lblDatAcc13.TabIndex = 4
        Me.lblDatAcc13.Text = "Password:"
        Me.lblDatAcc13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseOraclePassword
        '
        Me.txtKopDatabaseOraclePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseOraclePassword.Location = New System.Drawing.Point(172, 55)
        Me.txtKopDatabaseOraclePassword.Name = "txtKopDatabaseOraclePassword"
        Me.txtKopDatabaseOraclePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKopDatabaseOraclePassword.Size = New System.Drawing.Size(446, 24)
        Me.txtKopDatabaseOraclePassword.TabIndex = 5
        '
        'lblDatAcc12
        '
        Me.lblDatAcc12.BackColor = System.Drawing.Color.Transparent
        Me.lblDatAcc12.Location = New System.Drawing.Point(7, 30)
        Me.lblDatAcc12.Name = "lblDatAcc12"
        Me.lblDatAcc12.Size = New System.Drawing.Size(157, 17)
        Me.lblDatAcc12.TabIndex = 2
        Me.lblDatAcc12.Text = "Login:"
        Me.lblDatAcc12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseOracleLogin
        '
        Me.txtKopDatabaseOracleLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseOracleLogin.Location = New System.Drawing.Point(172, 29)
        Me.txtKopDatabaseOracleLogin.Name = "txtKopDatabaseOracleLogin"
        Me.txtKopDatabaseOracleLogin.Size = New System.Drawing.Size(446, 24)
        Me.txtKopDatabaseOracleLogin.TabIndex = 3
        '
        'lblDatAcc11
        '
        Me.lblDatAcc11.BackColor = System.Drawing.Color.Transparent
        Me.lblDatAcc11.Location = New System.Drawing.Point(7, 4)
        Me.lblDatAcc11.Name = "lblDatAcc11"
        Me.lblDatAcc11.Size = New System.Drawing.Size(157, 17)
        Me.lblDatAcc11.TabIndex = 0
        Me.lblDatAcc11.Text = "Data source:"
        Me.lblDatAcc11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseOracleDatasource
        '
        Me.txtKopDatabaseOracleDatasource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseOracleDatasource.Location = New System.Drawing.Point(172, 3)
        Me.txtKopDatabaseOracleDatasource.Name = "txtKopDatabaseOracleDatasource"
        Me.txtKopDatabaseOracleDatasource.Size = New System.Drawing.Size(446, 24)
        Me.txtKopDatabaseOracleDatasource.TabIndex = 1
        '
        'optDatabaseOracle
        '
        Me.optDatabaseOracle.AutoSize = True
        Me.optDatabaseOracle.Location = New System.Drawing.Point(294, 93)
        Me.optDatabaseOracle.Name = "optDatabaseOracle"
        Me.optDatabaseOracle.Size = New System.Drawing.Size(134, 22)
        Me.optDatabaseOracle.TabIndex = 57
        Me.optDatabaseOracle.Text = "Oracle database"
        Me.optDatabaseOracle.UseVisualStyleBackColor = True
        '
        'optDatabaseSQL
        '
        Me.optDatabaseSQL.AutoSize = True
        Me.optDatabaseSQL.Location = New System.Drawing.Point(435, 93)
        Me.optDatabaseSQL.Name = "optDatabaseSQL"
        Me.optDatabaseSQL.Size = New System.Drawing.Size(170, 22)
        Me.optDatabaseSQL.TabIndex = 58
        Me.optDatabaseSQL.Text = "SQL Server Database"
        Me.optDatabaseSQL.UseVisualStyleBackColor = True
        '
        'optDatabaseAccess
        '
        Me.optDatabaseAccess.AutoSize = True
        Me.optDatabaseAccess.Location = New System.Drawing.Point(170, 93)
        Me.optDatabaseAccess.Name = "optDatabaseAccess"
        Me.optDatabaseAccess.Size = New System.Drawing.Size(102, 22)
        Me.optDatabaseAccess.TabIndex = 56
        Me.optDatabaseAccess.Text = "MS Access"
        Me.optDatabaseAccess.UseVisualStyleBackColor = True
        '
        'lblDatAcc9
        '
        Me.lblDatAcc9.BackColor = System.Drawing.Color.Transparent
        Me.lblDatAcc9.Location = New System.Drawing.Point(7, 93)
        Me.lblDatAcc9.Name = "lblDatAcc9"
        Me.lblDatAcc9.Size = New System.Drawing.Size(157, 17)
        Me.lblDatAcc9.TabIndex = 55
        Me.lblDatAcc9.Text = "Type export:"
        Me.lblDatAcc9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKopDatabaseKolommenZichtbaar
        '
        Me.txtKopDatabaseKolommenZichtbaar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseKolommenZichtbaar.Location = New System.Drawing.Point(170, 63)
        Me.txtKopDatabaseKolommenZichtbaar.MaxLength = 255
        Me.txtKopDatabaseKolommenZichtbaar.Name = "txtKopDatabaseKolommenZichtbaar"
        Me.txtKopDatabaseKolommenZichtbaar.Size = New System.Drawing.Size(446, 24)
        Me.txtKopDatabaseKolommenZichtbaar.TabIndex = 4
        '
        'txtKopDatabaseTabel
        '
        Me.txtKopDatabaseTabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKopDatabaseTabel.Location = New System.Drawing.Point(170, 33)
        Me.txtKopDatabaseTabel.MaxLength = 255
        Me.txtKopDatabaseTabel.Name = "txtKopDatabaseTabel"
        Me.txtKopDatabaseTabel.Size = New System.Drawing.Size(446, 24)
        Me.txtKopDatabaseTabel.TabIndex = 3
        '
        'lblKopDatabase4
        '
        Me.lblKopDatabase4.BackColor = System.Drawing.Color.Transparent
        Me.lblKopDatabase4.Location = New System.Drawing.Point(6, 63)
        Me.lblKopDatabase4.Name = "lblKopDatabase4"
        Me.lblKopDatabase4.Size = New System.Drawing.Size(157, 25)
        Me.lblKopDatabase4.TabIndex = 53
        Me.lblKopDatabase4.Text = "Kolommen zichtbaar:"
        Me.lblKopDatabase4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKopDatabase3
        '
        Me.lblKopDatabase3.BackColor = System.Drawing.Color.Transparent
        Me.lblKopDatabase3.Location = New System.Drawing.Point(6, 33)
        Me.lblKopDatabase3.Name = "lblKopDatabase3"
        Me.lblKopDatabase3.Size = New System.Drawing.Size(157, 44)
        Me.lblKopDatabase3.TabIndex = 51
        Me.lblKopDatabase3.Text = "Tabel:"
        Me.lblKopDatabase3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKopDatabase1
        '
        Me.lblKopDatabase1.AutoSize = True
        Me.lblKopDatabase1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKopDatabase1.Location = New System.Drawing.Point(6, 8)
        Me.lblKopDatabase1.Name = "lblKopDatabase1"
        Me.lblKopDatabase1.Size = New System.Drawing.Size(401, 18)
        Me.lblKopDatabase1.TabIndex = 22
        Me.lblKopDatabase1.Text = "Gegevens voor koppeling aan eigen projectdatabase"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Black
    End Sub

End Class

Partial Class Configuratie
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Configuratie))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.Location = New System.Drawing.Point(18, 17)
        Label5.Name = "Label5"
        Label5.Size = New Size(600, 1)
        Label5.TabIndex = 23
        tabEmail.Controls.Add(lblMailHead2)
        tabEmail.Controls.Add(Label36)
        tabEmail.Controls.Add(txtEmailCredentialsPassword)
        tabEmail.Controls.Add(txtEmailCredentialsAccount)
        tabEmail.Controls.Add(txtEmailMeldingsformulierTo)
        tabEmail.Controls.Add(txtEmailAlgAfzNaam)
        tabEmail.Controls.Add(txtEmailAlgAfzEmail)
        tabEmail.Controls.Add(txtEmailAlgSMTPPort)
        tabEmail.Controls.Add(txtEmailAlgSMTP)
        tabEmail.Controls.Add(lblEmailCredentialsAccount)
        tabEmail.Controls.Add(lblEmailCredentialsPassword)
        tabEmail.Controls.Add(chkEmailAuthentication)
        tabEmail.Controls.Add(chkEmailSSL)
        tabEmail.Controls.Add(lblMailHead3)
        tabEmail.Controls.Add(Label25)
        tabEmail.Controls.Add(lblEmailAlg6)
        tabEmail.Controls.Add(lblMailHead1)
        tabEmail.Controls.Add(Label16)
        tabEmail.Controls.Add(lblEmailAlg5)
        tabEmail.Controls.Add(lblEmailAlg4)
        tabEmail.Controls.Add(lblEmailAlg3)
        tabEmail.Controls.Add(lblEmailAlg2)
        tabEmail.Location = New System.Drawing.Point(4, 27)
        tabEmail.Name = "tabEmail"
        tabEmail.Size = New Size(645, 402)
        tabEmail.TabIndex = 6
        tabEmail.Text = "E-mail"
        tabEmail.UseVisualStyleBackColor = True
        '
        'lblMailHead2
        '
        lblMailHead2.AutoSize = True
        lblMailHead2.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblMailHead2.Location = New System.Drawing.Point(6, 174)
        lblMailHead2.Name = "lblMailHead2"
        lblMailHead2.Size = New Size(153, 18)
        lblMailHead2.TabIndex = 56
        lblMailHead2.Text = "Gegevens afzender"
        '
        'Label36
        '
        Label36.BackColor = System.Drawing.Color.Black
        Label36.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label36.Location = New System.Drawing.Point(18, 183)
        Label36.Name = "Label36"
        Label36.Size = New Size(600, 1)
        Label36.TabIndex = 57
        '
        'txtEmailCredentialsPassword
        '
        txtEmailCredentialsPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailCredentialsPassword.Enabled = False
        txtEmailCredentialsPassword.Location = New System.Drawing.Point(205, 139)
        txtEmailCredentialsPassword.MaxLength = 100
        txtEmailCredentialsPassword.Name = "txtEmailCredentialsPassword"
        txtEmailCredentialsPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        txtEmailCredentialsPassword.Size = New Size(404, 24)
        txtEmailCredentialsPassword.TabIndex = 55
        '
        'txtEmailCredentialsAccount
        '
        txtEmailCredentialsAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailCredentialsAccount.Enabled = False
        txtEmailCredentialsAccount.Location = New System.Drawing.Point(205, 114)
        txtEmailCredentialsAccount.MaxLength = 100
        txtEmailCredentialsAccount.Name = "txtEmailCredentialsAccount"
        txtEmailCredentialsAccount.Size = New Size(404, 24)
        txtEmailCredentialsAccount.TabIndex = 53
        '
        'txtEmailMeldingsformulierTo
        '
        txtEmailMeldingsformulierTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailMeldingsformulierTo.Location = New System.Drawing.Point(205, 293)
        txtEmailMeldingsformulierTo.MaxLength = 255
        txtEmailMeldingsformulierTo.Name = "txtEmailMeldingsformulierTo"
        txtEmailMeldingsformulierTo.Size = New Size(404, 24)
        txtEmailMeldingsformulierTo.TabIndex = 66
        '
        'txtEmailAlgAfzNaam
        '
        txtEmailAlgAfzNaam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailAlgAfzNaam.Location = New System.Drawing.Point(205, 232)
        txtEmailAlgAfzNaam.MaxLength = 255
        txtEmailAlgAfzNaam.Name = "txtEmailAlgAfzNaam"
        txtEmailAlgAfzNaam.Size = New Size(404, 24)
        txtEmailAlgAfzNaam.TabIndex = 62
        '
        'txtEmailAlgAfzEmail
        '
        txtEmailAlgAfzEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailAlgAfzEmail.Location = New System.Drawing.Point(205, 202)
        txtEmailAlgAfzEmail.MaxLength = 255
        txtEmailAlgAfzEmail.Name = "txtEmailAlgAfzEmail"
        txtEmailAlgAfzEmail.Size = New Size(404, 24)
        txtEmailAlgAfzEmail.TabIndex = 59
        '
        'txtEmailAlgSMTPPort
        '
        txtEmailAlgSMTPPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailAlgSMTPPort.Location = New System.Drawing.Point(497, 32)
        txtEmailAlgSMTPPort.MaxLength = 6
        txtEmailAlgSMTPPort.Name = "txtEmailAlgSMTPPort"
        txtEmailAlgSMTPPort.Size = New Size(112, 24)
        txtEmailAlgSMTPPort.TabIndex = 48
        '
        'txtEmailAlgSMTP
        '
        txtEmailAlgSMTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailAlgSMTP.Location = New System.Drawing.Point(205, 32)
        txtEmailAlgSMTP.MaxLength = 100
        txtEmailAlgSMTP.Name = "txtEmailAlgSMTP"
        txtEmailAlgSMTP.Size = New Size(231, 24)
        txtEmailAlgSMTP.TabIndex = 46
        '
        'lblEmailCredentialsAccount
        '
        lblEmailCredentialsAccount.BackColor = System.Drawing.Color.Transparent
        lblEmailCredentialsAccount.Enabled = False
        lblEmailCredentialsAccount.Location = New System.Drawing.Point(3, 116)
        lblEmailCredentialsAccount.Name = "lblEmailCredentialsAccount"
        lblEmailCredentialsAccount.Size = New Size(196, 18)
        lblEmailCredentialsAccount.TabIndex = 52
        lblEmailCredentialsAccount.Text = "Account voor Authenticatie:"
        lblEmailCredentialsAccount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEmailCredentialsPassword
        '
        lblEmailCredentialsPassword.BackColor = System.Drawing.Color.Transparent
        lblEmailCredentialsPassword.Enabled = False
        lblEmailCredentialsPassword.Location = New System.Drawing.Point(3, 141)
        lblEmailCredentialsPassword.Name = "lblEmailCredentialsPassword"
        lblEmailCredentialsPassword.Size = New Size(196, 18)
        lblEmailCredentialsPassword.TabIndex = 54
        lblEmailCredentialsPassword.Text = "Wachtwoord Authenticatie:"
        lblEmailCredentialsPassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkEmailAuthentication
        '
        chkEmailAuthentication.AutoSize = True
        chkEmailAuthentication.Location = New System.Drawing.Point(205, 92)
        chkEmailAuthentication.Name = "chkEmailAuthentication"
        chkEmailAuthentication.Size = New Size(166, 22)
        chkEmailAuthentication.TabIndex = 50
        chkEmailAuthentication.Text = "Gebruik Authenticatie"
        chkEmailAuthentication.UseVisualStyleBackColor = True
        '
        'chkEmailSSL
        '
        chkEmailSSL.AutoSize = True
        chkEmailSSL.Location = New System.Drawing.Point(205, 62)
        chkEmailSSL.Name = "chkEmailSSL"
        chkEmailSSL.Size = New Size(225, 22)
        chkEmailSSL.TabIndex = 49
        chkEmailSSL.Text = "Gebruik veilige SSL verbinding"
        chkEmailSSL.UseVisualStyleBackColor = True
        '
        'lblMailHead3
        '
        lblMailHead3.AutoSize = True
        lblMailHead3.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblMailHead3.Location = New System.Drawing.Point(6, 266)
        lblMailHead3.Name = "lblMailHead3"
        lblMailHead3.Size = New Size(142, 18)
        lblMailHead3.TabIndex = 63
        lblMailHead3.Text = "Meldingsformulier"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.Black
        Label25.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label25.Location = New System.Drawing.Point(18, 275)
        Label25.Name = "Label25"
        Label25.Size = New Size(600, 1)
        Label25.TabIndex = 64
        '
        'lblEmailAlg6
        '
        lblEmailAlg6.BackColor = System.Drawing.Color.Transparent
        lblEmailAlg6.Location = New System.Drawing.Point(3, 295)
        lblEmailAlg6.Name = "lblEmailAlg6"
        lblEmailAlg6.Size = New Size(196, 18)
        lblEmailAlg6.TabIndex = 65
        lblEmailAlg6.Text = "Ontvangers:"
        lblEmailAlg6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMailHead1
        '
        lblMailHead1.AutoSize = True
        lblMailHead1.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblMailHead1.Location = New System.Drawing.Point(6, 8)
        lblMailHead1.Name = "lblMailHead1"
        lblMailHead1.Size = New Size(243, 18)
        lblMailHead1.TabIndex = 42
        lblMailHead1.Text = "Verzenden gegevens per e-mail"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.Black
        Label16.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label16.Location = New System.Drawing.Point(18, 17)
        Label16.Name = "Label16"
        Label16.Size = New Size(600, 1)
        Label16.TabIndex = 42
        '
        'lblEmailAlg5
        '
        lblEmailAlg5.BackColor = System.Drawing.Color.Transparent
        lblEmailAlg5.Location = New System.Drawing.Point(3, 204)
        lblEmailAlg5.Name = "lblEmailAlg5"
        lblEmailAlg5.Size = New Size(196, 18)
        lblEmailAlg5.TabIndex = 58
        lblEmailAlg5.Text = "E-mail adres afzender:"
        lblEmailAlg5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEmailAlg4
        '
        lblEmailAlg4.BackColor = System.Drawing.Color.Transparent
        lblEmailAlg4.Location = New System.Drawing.Point(3, 234)
        lblEmailAlg4.Name = "lblEmailAlg4"
        lblEmailAlg4.Size = New Size(196, 18)
        lblEmailAlg4.TabIndex = 61
        lblEmailAlg4.Text = "Naam afzender:"
        lblEmailAlg4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEmailAlg3
        '
        lblEmailAlg3.BackColor = System.Drawing.Color.Transparent
        lblEmailAlg3.Location = New System.Drawing.Point(334, 34)
        lblEmailAlg3.Name = "lblEmailAlg3"
        lblEmailAlg3.Size = New Size(157, 18)
        lblEmailAlg3.TabIndex = 47
        lblEmailAlg3.Text = "Poort:"
        lblEmailAlg3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEmailAlg2
        '
        lblEmailAlg2.BackColor = System.Drawing.Color.Transparent
        lblEmailAlg2.Location = New System.Drawing.Point(3, 34)
        lblEmailAlg2.Name = "lblEmailAlg2"
        lblEmailAlg2.Size = New Size(196, 18)
        lblEmailAlg2.TabIndex = 45
        lblEmailAlg2.Text = "SMTP:"
        lblEmailAlg2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabpageCommunicatie
        '
        tabpageCommunicatie.BackColor = System.Drawing.Color.Transparent
        tabpageCommunicatie.Controls.Add(btnResetRALVORIAService)
        tabpageCommunicatie.Controls.Add(txtIPAdres)
        tabpageCommunicatie.Controls.Add(txtTimeOutAccept)
        tabpageCommunicatie.Controls.Add(TextBoxPPCPort)
        tabpageCommunicatie.Controls.Add(optTCPJa)
        tabpageCommunicatie.Controls.Add(Panel21)
        tabpageCommunicatie.Controls.Add(lblGPRS1)
        tabpageCommunicatie.Controls.Add(Label6)
        tabpageCommunicatie.Controls.Add(chkTCP1)
        tabpageCommunicatie.Controls.Add(Label10)
        tabpageCommunicatie.Controls.Add(txtInspecteur)
        tabpageCommunicatie.Controls.Add(Label12)
        tabpageCommunicatie.Controls.Add(lblInspecteur)
        tabpageCommunicatie.Controls.Add(lblServerIP)
        tabpageCommunicatie.Controls.Add(lblTimeOutAanmelden)
        tabpageCommunicatie.Controls.Add(lblPPCPort)
        tabpageCommunicatie.Location = New System.Drawing.Point(4, 27)
        tabpageCommunicatie.Name = "tabpageCommunicatie"
        tabpageCommunicatie.Size = New Size(645, 402)
        tabpageCommunicatie.TabIndex = 3
        tabpageCommunicatie.Text = "Communicatie"
        tabpageCommunicatie.UseVisualStyleBackColor = True
        '
        'btnResetRALVORIAService
        '
        btnResetRALVORIAService.Location = New System.Drawing.Point(171, 290)
        btnResetRALVORIAService.Name = "btnResetRALVORIAService"
        btnResetRALVORIAService.Size = New Size(221, 30)
        btnResetRALVORIAService.TabIndex = 124
        btnResetRALVORIAService.Text = "Reset RALVORIA Service"
        btnResetRALVORIAService.UseVisualStyleBackColor = True
        '
        'txtIPAdres
        '
        txtIPAdres.Location = New System.Drawing.Point(171, 33)
        txtIPAdres.Name = "txtIPAdres"
        txtIPAdres.Size = New Size(436, 24)
        txtIPAdres.TabIndex = 28
        txtIPAdres.Text = "1130"
        '
        'txtTimeOutAccept
        '
        txtTimeOutAccept.Location = New System.Drawing.Point(171, 123)
        txtTimeOutAccept.MaxLength = 3
        txtTimeOutAccept.Name = "txtTimeOutAccept"
        txtTimeOutAccept.Size = New Size(63, 24)
        txtTimeOutAccept.TabIndex = 35
        '
        'TextBoxPPCPort
        '
        TextBoxPPCPort.Location = New System.Drawing.Point(171, 63)
        TextBoxPPCPort.Name = "TextBoxPPCPort"
        TextBoxPPCPort.Size = New Size(64, 24)
        TextBoxPPCPort.TabIndex = 29
        TextBoxPPCPort.Text = "1130"
        '
        'optTCPJa
        '
        optTCPJa.AutoSize = True
        optTCPJa.Location = New System.Drawing.Point(37, 234)
        optTCPJa.Name = "optTCPJa"
        optTCPJa.Size = New Size(116, 22)
        optTCPJa.TabIndex = 120
        optTCPJa.TabStop = True
        optTCPJa.Text = "RadioButton1"
        optTCPJa.UseVisualStyleBackColor = True
        optTCPJa.Visible = False
        '
        'Panel21
        '
        Panel21.Controls.Add(optGPRS1Nee)
        Panel21.Controls.Add(optGPRS1Ja)
        Panel21.Location = New System.Drawing.Point(265, 161)
        Panel21.Name = "Panel21"
        Panel21.Size = New Size(176, 25)
        Panel21.TabIndex = 123
        '
        'optGPRS1Nee
        '
        optGPRS1Nee.Checked = True
        optGPRS1Nee.Location = New System.Drawing.Point(80, 0)
        optGPRS1Nee.Name = "optGPRS1Nee"
        optGPRS1Nee.Size = New Size(80, 25)
        optGPRS1Nee.TabIndex = 39
        optGPRS1Nee.TabStop = True
        optGPRS1Nee.Text = "Nee"
        '
        'optGPRS1Ja
        '
        optGPRS1Ja.Location = New System.Drawing.Point(8, 0)
        optGPRS1Ja.Name = "optGPRS1Ja"
        optGPRS1Ja.Size = New Size(64, 25)
        optGPRS1Ja.TabIndex = 38
        optGPRS1Ja.Text = "Ja"
        '
        'lblGPRS1
        '
        lblGPRS1.Font = New Font("Microsoft Sans Serif", 11.0!)
        lblGPRS1.Location = New System.Drawing.Point(8, 165)
        lblGPRS1.Name = "lblGPRS1"
        lblGPRS1.Size = New Size(269, 23)
        lblGPRS1.TabIndex = 37
        lblGPRS1.Text = "Check Internet-verbinding bij opstarten"
        '
        'Label6
        '
        Label6.Location = New System.Drawing.Point(240, 125)
        Label6.Name = "Label6"
        Label6.Size = New Size(69, 20)
        Label6.TabIndex = 36
        Label6.Text = "sec"
        '
        'chkTCP1
        '
        chkTCP1.Font = New Font("Tahoma", 11.0!)
        chkTCP1.Location = New System.Drawing.Point(171, 204)
        chkTCP1.Name = "chkTCP1"
        chkTCP1.Size = New Size(375, 24)
        chkTCP1.TabIndex = 40
        chkTCP1.Text = "Resultaten verwijderen na verzenden"
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label10.Location = New System.Drawing.Point(6, 8)
        Label10.Name = "Label10"
        Label10.Size = New Size(372, 18)
        Label10.TabIndex = 19
        Label10.Text = "Communicatie instellingen uitwisselen resultaten"
        '
        'txtInspecteur
        '
        txtInspecteur.Location = New System.Drawing.Point(171, 94)
        txtInspecteur.Name = "txtInspecteur"
        txtInspecteur.Size = New Size(436, 26)
        txtInspecteur.TabIndex = 33
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.Black
        Label12.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label12.Location = New System.Drawing.Point(20, 18)
        Label12.Name = "Label12"
        Label12.Size = New Size(600, 1)
        Label12.TabIndex = 23
        '
        'lblInspecteur
        '
        lblInspecteur.Font = New Font("Microsoft Sans Serif", 11.0!)
        lblInspecteur.Location = New System.Drawing.Point(8, 95)
        lblInspecteur.Name = "lblInspecteur"
        lblInspecteur.Size = New Size(157, 20)
        lblInspecteur.TabIndex = 32
        lblInspecteur.Text = "Nickname comm.:"
        lblInspecteur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblServerIP
        '
        lblServerIP.Font = New Font("Microsoft Sans Serif", 11.0!)
        lblServerIP.Location = New System.Drawing.Point(8, 35)
        lblServerIP.Name = "lblServerIP"
        lblServerIP.Size = New Size(157, 20)
        lblServerIP.TabIndex = 23
        lblServerIP.Text = "Server IP:"
        lblServerIP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTimeOutAanmelden
        '
        lblTimeOutAanmelden.Font = New Font("Microsoft Sans Serif", 11.0!)
        lblTimeOutAanmelden.Location = New System.Drawing.Point(8, 125)
        lblTimeOutAanmelden.Name = "lblTimeOutAanmelden"
        lblTimeOutAanmelden.Size = New Size(157, 20)
        lblTimeOutAanmelden.TabIndex = 34
        lblTimeOutAanmelden.Text = "TimeOut aanmelding:"
        lblTimeOutAanmelden.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPPCPort
        '
        lblPPCPort.Font = New Font("Microsoft Sans Serif", 11.0!)
        lblPPCPort.Location = New System.Drawing.Point(8, 65)
        lblPPCPort.Name = "lblPPCPort"
        lblPPCPort.Size = New Size(157, 20)
        lblPPCPort.TabIndex = 28
        lblPPCPort.Text = "PPC port:"
        lblPPCPort.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPaden
        '
        TabPaden.BackColor = System.Drawing.Color.Transparent
        TabPaden.Controls.Add(btnRecycleComm)
        TabPaden.Controls.Add(ckhFotoButtonOnzichtbaar)
        TabPaden.Controls.Add(btnHelpDirUitwisselmapFotos)
        TabPaden.Controls.Add(txtDirUitwisselmapFotos)
        TabPaden.Controls.Add(txtDirConfigRALVORIAServer)
        TabPaden.Controls.Add(txtDirCommunicatie)
        TabPaden.Controls.Add(txtDirDatabase)
        TabPaden.Controls.Add(txtDirProjecten)
        TabPaden.Controls.Add(txtDirConfigCentraal)
        TabPaden.Controls.Add(btnDirUitwisselmapFotos)
        TabPaden.Controls.Add(lblDirUitwisselmapFotos)
        TabPaden.Controls.Add(btnDirConfigRALVORIAServer)
        TabPaden.Controls.Add(lblDirRALVORIAServer)
        TabPaden.Controls.Add(btnBrowseDirCommunicatie)
        TabPaden.Controls.Add(Label9)
        TabPaden.Controls.Add(btnBrowseDirDatabase)
        TabPaden.Controls.Add(Label2)
        TabPaden.Controls.Add(btnBrowseDirProjecten)
        TabPaden.Controls.Add(Label1)
        TabPaden.Controls.Add(btnBrowseDirConfigCentraal)
        TabPaden.Controls.Add(Label14)
        TabPaden.Controls.Add(Label11)
        TabPaden.Controls.Add(Line1)
        TabPaden.Location = New System.Drawing.Point(4, 27)
        TabPaden.Name = "TabPaden"
        TabPaden.Padding = New System.Windows.Forms.Padding(3)
        TabPaden.Size = New Size(645, 402)
        TabPaden.TabIndex = 0
        TabPaden.Text = "Paden"
        TabPaden.UseVisualStyleBackColor = True
        '
        'btnRecycleComm
        '
        btnRecycleComm.Image = CType(resources.GetObject("btnRecycleComm.Image"), System.Drawing.Image)
        btnRecycleComm.Location = New System.Drawing.Point(604, 119)
        btnRecycleComm.Name = "btnRecycleComm"
        btnRecycleComm.Size = New Size(30, 30)
        btnRecycleComm.TabIndex = 52
        btnRecycleComm.Text = ".."
        btnRecycleComm.UseVisualStyleBackColor = True
        '
        'ckhFotoButtonOnzichtbaar
        '
        ckhFotoButtonOnzichtbaar.AutoSize = True
        ckhFotoButtonOnzichtbaar.Enabled = False
        ckhFotoButtonOnzichtbaar.Location = New System.Drawing.Point(177, 207)
        ckhFotoButtonOnzichtbaar.Name = "ckhFotoButtonOnzichtbaar"
        ckhFotoButtonOnzichtbaar.Size = New Size(233, 22)
        ckhFotoButtonOnzichtbaar.TabIndex = 51
        ckhFotoButtonOnzichtbaar.Text = "Knop 'Foto' onzichtbaar maken"
        ckhFotoButtonOnzichtbaar.UseVisualStyleBackColor = True
        '
        'btnHelpDirUitwisselmapFotos
        '
        btnHelpDirUitwisselmapFotos.Location = New System.Drawing.Point(538, 179)
        btnHelpDirUitwisselmapFotos.Name = "btnHelpDirUitwisselmapFotos"
        btnHelpDirUitwisselmapFotos.Size = New Size(30, 30)
        btnHelpDirUitwisselmapFotos.TabIndex = 28
        btnHelpDirUitwisselmapFotos.Text = "?"
        btnHelpDirUitwisselmapFotos.UseVisualStyleBackColor = True
        '
        'txtDirUitwisselmapFotos
        '
        txtDirUitwisselmapFotos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDirUitwisselmapFotos.Location = New System.Drawing.Point(170, 181)
        txtDirUitwisselmapFotos.Name = "txtDirUitwisselmapFotos"
        txtDirUitwisselmapFotos.Size = New Size(362, 24)
        txtDirUitwisselmapFotos.TabIndex = 26
        '
        'txtDirConfigRALVORIAServer
        '
        txtDirConfigRALVORIAServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDirConfigRALVORIAServer.Location = New System.Drawing.Point(170, 151)
        txtDirConfigRALVORIAServer.Name = "txtDirConfigRALVORIAServer"
        txtDirConfigRALVORIAServer.Size = New Size(392, 24)
        txtDirConfigRALVORIAServer.TabIndex = 23
        '
        'txtDirCommunicatie
        '
        txtDirCommunicatie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDirCommunicatie.Location = New System.Drawing.Point(170, 121)
        txtDirCommunicatie.Name = "txtDirCommunicatie"
        txtDirCommunicatie.Size = New Size(392, 24)
        txtDirCommunicatie.TabIndex = 17
        '
        'txtDirDatabase
        '
        txtDirDatabase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDirDatabase.Location = New System.Drawing.Point(170, 93)
        txtDirDatabase.Name = "txtDirDatabase"
        txtDirDatabase.Size = New Size(392, 24)
        txtDirDatabase.TabIndex = 14
        '
        'txtDirProjecten
        '
        txtDirProjecten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDirProjecten.Location = New System.Drawing.Point(170, 63)
        txtDirProjecten.Name = "txtDirProjecten"
        txtDirProjecten.Size = New Size(392, 24)
        txtDirProjecten.TabIndex = 11
        '
        'txtDirConfigCentraal
        '
        txtDirConfigCentraal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDirConfigCentraal.Location = New System.Drawing.Point(170, 33)
        txtDirConfigCentraal.Name = "txtDirConfigCentraal"
        txtDirConfigCentraal.Size = New Size(392, 24)
        txtDirConfigCentraal.TabIndex = 8
        '
        'btnDirUitwisselmapFotos
        '
        btnDirUitwisselmapFotos.Location = New System.Drawing.Point(568, 179)
        btnDirUitwisselmapFotos.Name = "btnDirUitwisselmapFotos"
        btnDirUitwisselmapFotos.Size = New Size(30, 30)
        btnDirUitwisselmapFotos.TabIndex = 27
        btnDirUitwisselmapFotos.Text = ".."
        btnDirUitwisselmapFotos.UseVisualStyleBackColor = True
        '
        'lblDirUitwisselmapFotos
        '
        lblDirUitwisselmapFotos.BackColor = System.Drawing.Color.Transparent
        lblDirUitwisselmapFotos.Location = New System.Drawing.Point(6, 183)
        lblDirUitwisselmapFotos.Name = "lblDirUitwisselmapFotos"
        lblDirUitwisselmapFotos.Size = New Size(157, 18)
        lblDirUitwisselmapFotos.TabIndex = 25
        lblDirUitwisselmapFotos.Text = "Uitwisselmap foto's:"
        lblDirUitwisselmapFotos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnDirConfigRALVORIAServer
        '
        btnDirConfigRALVORIAServer.Location = New System.Drawing.Point(568, 149)
        btnDirConfigRALVORIAServer.Name = "btnDirConfigRALVORIAServer"
        btnDirConfigRALVORIAServer.Size = New Size(30, 30)
        btnDirConfigRALVORIAServer.TabIndex = 24
        btnDirConfigRALVORIAServer.Text = ".."
        btnDirConfigRALVORIAServer.UseVisualStyleBackColor = True
        '
        'lblDirRALVORIAServer
        '
        lblDirRALVORIAServer.BackColor = System.Drawing.Color.Transparent
        lblDirRALVORIAServer.Location = New System.Drawing.Point(6, 153)
        lblDirRALVORIAServer.Name = "lblDirRALVORIAServer"
        lblDirRALVORIAServer.Size = New Size(157, 18)
        lblDirRALVORIAServer.TabIndex = 22
        lblDirRALVORIAServer.Text = "Config RALVORIA Server:"
        lblDirRALVORIAServer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnBrowseDirCommunicatie
        '
        btnBrowseDirCommunicatie.Location = New System.Drawing.Point(568, 119)
        btnBrowseDirCommunicatie.Name = "btnBrowseDirCommunicatie"
        btnBrowseDirCommunicatie.Size = New Size(30, 30)
        btnBrowseDirCommunicatie.TabIndex = 18
        btnBrowseDirCommunicatie.Text = ".."
        btnBrowseDirCommunicatie.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.Transparent
        Label9.Location = New System.Drawing.Point(6, 123)
        Label9.Name = "Label9"
        Label9.Size = New Size(157, 18)
        Label9.TabIndex = 16
        Label9.Text = "Communicatie:"
        Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnBrowseDirDatabase
        '
        btnBrowseDirDatabase.Location = New System.Drawing.Point(568, 89)
        btnBrowseDirDatabase.Name = "btnBrowseDirDatabase"
        btnBrowseDirDatabase.Size = New Size(30, 30)
        btnBrowseDirDatabase.TabIndex = 15
        btnBrowseDirDatabase.Text = ".."
        btnBrowseDirDatabase.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.Transparent
        Label2.Location = New System.Drawing.Point(6, 93)
        Label2.Name = "Label2"
        Label2.Size = New Size(157, 18)
        Label2.TabIndex = 13
        Label2.Text = "Database overzicht:"
        Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnBrowseDirProjecten
        '
        btnBrowseDirProjecten.Location = New System.Drawing.Point(568, 59)
        btnBrowseDirProjecten.Name = "btnBrowseDirProjecten"
        btnBrowseDirProjecten.Size = New Size(30, 30)
        btnBrowseDirProjecten.TabIndex = 12
        btnBrowseDirProjecten.Text = ".."
        btnBrowseDirProjecten.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Location = New System.Drawing.Point(6, 63)
        Label1.Name = "Label1"
        Label1.Size = New Size(157, 18)
        Label1.TabIndex = 10
        Label1.Text = "Projecten:"
        Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnBrowseDirConfigCentraal
        '
        btnBrowseDirConfigCentraal.Location = New System.Drawing.Point(568, 29)
        btnBrowseDirConfigCentraal.Name = "btnBrowseDirConfigCentraal"
        btnBrowseDirConfigCentraal.Size = New Size(30, 30)
        btnBrowseDirConfigCentraal.TabIndex = 9
        btnBrowseDirConfigCentraal.Text = ".."
        btnBrowseDirConfigCentraal.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.Transparent
        Label14.Location = New System.Drawing.Point(6, 33)
        Label14.Name = "Label14"
        Label14.Size = New Size(157, 18)
        Label14.TabIndex = 7
        Label14.Text = "Centrale configmap:"
        Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.Location = New System.Drawing.Point(6, 8)
        Label11.Name = "Label11"
        Label11.Size = New Size(55, 18)
        Label11.TabIndex = 6
        Label11.Text = "Paden"
        '
        'Line1
        '
        Line1.BackColor = System.Drawing.Color.Black
        Line1.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Line1.Location = New System.Drawing.Point(18, 17)
        Line1.Name = "Line1"
        Line1.Size = New Size(600, 1)
        Line1.TabIndex = 21
        '
        'tabpageMonsterinvoer
        '
        tabpageMonsterinvoer.Controls.Add(lblAutoBronnummers4)
        tabpageMonsterinvoer.Controls.Add(chkAutoBronnummersKopieBronViaRuimteNieuweWaarde)
        tabpageMonsterinvoer.Controls.Add(chkAutoBronnummersKopieBronNieuweWaarde)
        tabpageMonsterinvoer.Controls.Add(lblAutoBronnummersHead)
        tabpageMonsterinvoer.Controls.Add(Label41)
        tabpageMonsterinvoer.Controls.Add(chkAutoBronnummers)
        tabpageMonsterinvoer.Controls.Add(txtAutoBronnummersAchtervoegsel)
        tabpageMonsterinvoer.Controls.Add(txtAutoBronnummersDigits)
        tabpageMonsterinvoer.Controls.Add(txtAutoBronnummersVoorvoegsel)
        tabpageMonsterinvoer.Controls.Add(txtMonsterInvoerAutoNrAchterv)
        tabpageMonsterinvoer.Controls.Add(txtMonsterInvoerAutoNrDigits)
        tabpageMonsterinvoer.Controls.Add(txtMonsterInvoerAutoNrVoorv)
        tabpageMonsterinvoer.Controls.Add(lblAutoBronnummers3)
        tabpageMonsterinvoer.Controls.Add(lblAutoBronnummers2)
        tabpageMonsterinvoer.Controls.Add(lblAutoBronnummers1)
        tabpageMonsterinvoer.Controls.Add(chkMonsterInvoerAutoNrActief)
        tabpageMonsterinvoer.Controls.Add(lblMonsterInvoer5)
        tabpageMonsterinvoer.Controls.Add(lblMonsterInvoer4)
        tabpageMonsterinvoer.Controls.Add(lblMonsterInvoer3)
        tabpageMonsterinvoer.Controls.Add(lblMonsterInvoerHead2)
        tabpageMonsterinvoer.Controls.Add(Label38)
        tabpageMonsterinvoer.Controls.Add(cmbMonsterInvoerTypeMonster)
        tabpageMonsterinvoer.Controls.Add(lblMonsterInvoer2)
        tabpageMonsterinvoer.Location = New System.Drawing.Point(4, 27)
        tabpageMonsterinvoer.Name = "tabpageMonsterinvoer"
        tabpageMonsterinvoer.Padding = New System.Windows.Forms.Padding(3)
        tabpageMonsterinvoer.Size = New Size(645, 402)
        tabpageMonsterinvoer.TabIndex = 10
        tabpageMonsterinvoer.Text = "Monsterinvoer"
        tabpageMonsterinvoer.UseVisualStyleBackColor = True
        '
        'lblAutoBronnummers4
        '
        lblAutoBronnummers4.BackColor = System.Drawing.Color.Transparent
        lblAutoBronnummers4.Location = New System.Drawing.Point(6, 340)
        lblAutoBronnummers4.Name = "lblAutoBronnummers4"
        lblAutoBronnummers4.Size = New Size(157, 18)
        lblAutoBronnummers4.TabIndex = 76
        lblAutoBronnummers4.Text = "Opties:"
        lblAutoBronnummers4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkAutoBronnummersKopieBronViaRuimteNieuweWaarde
        '
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.AutoSize = True
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Location = New System.Drawing.Point(173, 367)
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Name = "chkAutoBronnummersKopieBronViaRuimteNieuweWaarde"
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Size = New Size(271, 22)
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.TabIndex = 78
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Text = "Autonummering voor monsters actief"
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.UseVisualStyleBackColor = True
        '
        'chkAutoBronnummersKopieBronNieuweWaarde
        '
        chkAutoBronnummersKopieBronNieuweWaarde.AutoSize = True
        chkAutoBronnummersKopieBronNieuweWaarde.Location = New System.Drawing.Point(173, 339)
        chkAutoBronnummersKopieBronNieuweWaarde.Name = "chkAutoBronnummersKopieBronNieuweWaarde"
        chkAutoBronnummersKopieBronNieuweWaarde.Size = New Size(414, 22)
        chkAutoBronnummersKopieBronNieuweWaarde.TabIndex = 77
        chkAutoBronnummersKopieBronNieuweWaarde.Text = "Nieuw bronnummer toewijzen bij kopie van bestaande bron"
        chkAutoBronnummersKopieBronNieuweWaarde.UseVisualStyleBackColor = True
        '
        'lblAutoBronnummersHead
        '
        lblAutoBronnummersHead.AutoSize = True
        lblAutoBronnummersHead.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblAutoBronnummersHead.Location = New System.Drawing.Point(6, 189)
        lblAutoBronnummersHead.Name = "lblAutoBronnummersHead"
        lblAutoBronnummersHead.Size = New Size(57, 18)
        lblAutoBronnummersHead.TabIndex = 67
        lblAutoBronnummersHead.Text = "Opties"
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.Black
        Label41.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label41.Location = New System.Drawing.Point(19, 200)
        Label41.Name = "Label41"
        Label41.Size = New Size(600, 1)
        Label41.TabIndex = 68
        '
        'chkAutoBronnummers
        '
        chkAutoBronnummers.AutoSize = True
        chkAutoBronnummers.Location = New System.Drawing.Point(173, 209)
        chkAutoBronnummers.Name = "chkAutoBronnummers"
        chkAutoBronnummers.Size = New Size(301, 22)
        chkAutoBronnummers.TabIndex = 69
        chkAutoBronnummers.Text = "Autonummering voor bronnummers actief"
        chkAutoBronnummers.UseVisualStyleBackColor = True
        '
        'txtAutoBronnummersAchtervoegsel
        '
        txtAutoBronnummersAchtervoegsel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtAutoBronnummersAchtervoegsel.Location = New System.Drawing.Point(173, 299)
        txtAutoBronnummersAchtervoegsel.MaxLength = 25
        txtAutoBronnummersAchtervoegsel.Name = "txtAutoBronnummersAchtervoegsel"
        txtAutoBronnummersAchtervoegsel.Size = New Size(436, 24)
        txtAutoBronnummersAchtervoegsel.TabIndex = 75
        '
        'txtAutoBronnummersDigits
        '
        txtAutoBronnummersDigits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtAutoBronnummersDigits.Location = New System.Drawing.Point(173, 269)
        txtAutoBronnummersDigits.MaxLength = 2
        txtAutoBronnummersDigits.Name = "txtAutoBronnummersDigits"
        txtAutoBronnummersDigits.Size = New Size(436, 24)
        txtAutoBronnummersDigits.TabIndex = 73
        '
        'txtAutoBronnummersVoorvoegsel
        '
        txtAutoBronnummersVoorvoegsel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtAutoBronnummersVoorvoegsel.Location = New System.Drawing.Point(173, 239)
        txtAutoBronnummersVoorvoegsel.MaxLength = 15
        txtAutoBronnummersVoorvoegsel.Name = "txtAutoBronnummersVoorvoegsel"
        txtAutoBronnummersVoorvoegsel.Size = New Size(436, 24)
        txtAutoBronnummersVoorvoegsel.TabIndex = 71
        '
        'txtMonsterInvoerAutoNrAchterv
        '
        txtMonsterInvoerAutoNrAchterv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMonsterInvoerAutoNrAchterv.Location = New System.Drawing.Point(173, 153)
        txtMonsterInvoerAutoNrAchterv.MaxLength = 25
        txtMonsterInvoerAutoNrAchterv.Name = "txtMonsterInvoerAutoNrAchterv"
        txtMonsterInvoerAutoNrAchterv.Size = New Size(436, 24)
        txtMonsterInvoerAutoNrAchterv.TabIndex = 66
        '
        'txtMonsterInvoerAutoNrDigits
        '
        txtMonsterInvoerAutoNrDigits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMonsterInvoerAutoNrDigits.Location = New System.Drawing.Point(173, 123)
        txtMonsterInvoerAutoNrDigits.MaxLength = 2
        txtMonsterInvoerAutoNrDigits.Name = "txtMonsterInvoerAutoNrDigits"
        txtMonsterInvoerAutoNrDigits.Size = New Size(436, 24)
        txtMonsterInvoerAutoNrDigits.TabIndex = 64
        '
        'txtMonsterInvoerAutoNrVoorv
        '
        txtMonsterInvoerAutoNrVoorv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMonsterInvoerAutoNrVoorv.Location = New System.Drawing.Point(173, 93)
        txtMonsterInvoerAutoNrVoorv.MaxLength = 15
        txtMonsterInvoerAutoNrVoorv.Name = "txtMonsterInvoerAutoNrVoorv"
        txtMonsterInvoerAutoNrVoorv.Size = New Size(436, 24)
        txtMonsterInvoerAutoNrVoorv.TabIndex = 62
        '
        'lblAutoBronnummers3
        '
        lblAutoBronnummers3.BackColor = System.Drawing.Color.Transparent
        lblAutoBronnummers3.Location = New System.Drawing.Point(9, 301)
        lblAutoBronnummers3.Name = "lblAutoBronnummers3"
        lblAutoBronnummers3.Size = New Size(157, 18)
        lblAutoBronnummers3.TabIndex = 74
        lblAutoBronnummers3.Text = "Achtervoegsel:"
        lblAutoBronnummers3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAutoBronnummers2
        '
        lblAutoBronnummers2.BackColor = System.Drawing.Color.Transparent
        lblAutoBronnummers2.Location = New System.Drawing.Point(9, 271)
        lblAutoBronnummers2.Name = "lblAutoBronnummers2"
        lblAutoBronnummers2.Size = New Size(157, 18)
        lblAutoBronnummers2.TabIndex = 72
        lblAutoBronnummers2.Text = "Aantal digits:"
        lblAutoBronnummers2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAutoBronnummers1
        '
        lblAutoBronnummers1.BackColor = System.Drawing.Color.Transparent
        lblAutoBronnummers1.Location = New System.Drawing.Point(9, 241)
        lblAutoBronnummers1.Name = "lblAutoBronnummers1"
        lblAutoBronnummers1.Size = New Size(157, 18)
        lblAutoBronnummers1.TabIndex = 70
        lblAutoBronnummers1.Text = "Voorvoegsel:"
        lblAutoBronnummers1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkMonsterInvoerAutoNrActief
        '
        chkMonsterInvoerAutoNrActief.AutoSize = True
        chkMonsterInvoerAutoNrActief.Location = New System.Drawing.Point(173, 28)
        chkMonsterInvoerAutoNrActief.Name = "chkMonsterInvoerAutoNrActief"
        chkMonsterInvoerAutoNrActief.Size = New Size(271, 22)
        chkMonsterInvoerAutoNrActief.TabIndex = 59
        chkMonsterInvoerAutoNrActief.Text = "Autonummering voor monsters actief"
        chkMonsterInvoerAutoNrActief.UseVisualStyleBackColor = True
        '
        'lblMonsterInvoer5
        '
        lblMonsterInvoer5.BackColor = System.Drawing.Color.Transparent
        lblMonsterInvoer5.Location = New System.Drawing.Point(9, 155)
        lblMonsterInvoer5.Name = "lblMonsterInvoer5"
        lblMonsterInvoer5.Size = New Size(157, 18)
        lblMonsterInvoer5.TabIndex = 65
        lblMonsterInvoer5.Text = "Achtervoegsel:"
        lblMonsterInvoer5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMonsterInvoer4
        '
        lblMonsterInvoer4.BackColor = System.Drawing.Color.Transparent
        lblMonsterInvoer4.Location = New System.Drawing.Point(9, 125)
        lblMonsterInvoer4.Name = "lblMonsterInvoer4"
        lblMonsterInvoer4.Size = New Size(157, 18)
        lblMonsterInvoer4.TabIndex = 63
        lblMonsterInvoer4.Text = "Aantal digits:"
        lblMonsterInvoer4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMonsterInvoer3
        '
        lblMonsterInvoer3.BackColor = System.Drawing.Color.Transparent
        lblMonsterInvoer3.Location = New System.Drawing.Point(9, 95)
        lblMonsterInvoer3.Name = "lblMonsterInvoer3"
        lblMonsterInvoer3.Size = New Size(157, 18)
        lblMonsterInvoer3.TabIndex = 61
        lblMonsterInvoer3.Text = "Voorvoegsel:"
        lblMonsterInvoer3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMonsterInvoerHead2
        '
        lblMonsterInvoerHead2.AutoSize = True
        lblMonsterInvoerHead2.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblMonsterInvoerHead2.Location = New System.Drawing.Point(6, 8)
        lblMonsterInvoerHead2.Name = "lblMonsterInvoerHead2"
        lblMonsterInvoerHead2.Size = New Size(269, 18)
        lblMonsterInvoerHead2.TabIndex = 58
        lblMonsterInvoerHead2.Text = "Autonummering van monstercodes"
        '
        'Label38
        '
        Label38.BackColor = System.Drawing.Color.Black
        Label38.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label38.Location = New System.Drawing.Point(26, 19)
        Label38.Name = "Label38"
        Label38.Size = New Size(600, 1)
        Label38.TabIndex = 59
        '
        'cmbMonsterInvoerTypeMonster
        '
        cmbMonsterInvoerTypeMonster.Location = New System.Drawing.Point(173, 58)
        cmbMonsterInvoerTypeMonster.Name = "cmbMonsterInvoerTypeMonster"
        cmbMonsterInvoerTypeMonster.Size = New Size(436, 26)
        cmbMonsterInvoerTypeMonster.TabIndex = 60
        '
        'lblMonsterInvoer2
        '
        lblMonsterInvoer2.Font = New Font("Microsoft Sans Serif", 11.0!)
        lblMonsterInvoer2.Location = New System.Drawing.Point(9, 60)
        lblMonsterInvoer2.Name = "lblMonsterInvoer2"
        lblMonsterInvoer2.Size = New Size(157, 20)
        lblMonsterInvoer2.TabIndex = 59
        lblMonsterInvoer2.Text = "Type monster:"
        lblMonsterInvoer2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabInspecteurs
        '
        tabInspecteurs.AutoScroll = True
        tabInspecteurs.Controls.Add(chlbInspecteurDefault)
        tabInspecteurs.Controls.Add(lstInspecteurs)
        tabInspecteurs.Controls.Add(txtProjEmail)
        tabInspecteurs.Controls.Add(txtProjTelefoon)
        tabInspecteurs.Controls.Add(txtProjNaam)
        tabInspecteurs.Controls.Add(txtEmailAuteur)
        tabInspecteurs.Controls.Add(TOESTELTXT)
        tabInspecteurs.Controls.Add(AUTEURTXT)
        tabInspecteurs.Controls.Add(Label4)
        tabInspecteurs.Controls.Add(Label46)
        tabInspecteurs.Controls.Add(Label55)
        tabInspecteurs.Controls.Add(lblProjectleiderHead)
        tabInspecteurs.Controls.Add(Label60)
        tabInspecteurs.Controls.Add(Label62)
        tabInspecteurs.Controls.Add(Label63)
        tabInspecteurs.Controls.Add(Label64)
        tabInspecteurs.Controls.Add(Label65)
        tabInspecteurs.Controls.Add(Label66)
        tabInspecteurs.Controls.Add(Label7)
        tabInspecteurs.Controls.Add(Label15)
        tabInspecteurs.Controls.Add(Label18)
        tabInspecteurs.Location = New System.Drawing.Point(4, 27)
        tabInspecteurs.Name = "tabInspecteurs"
        tabInspecteurs.Padding = New System.Windows.Forms.Padding(3)
        tabInspecteurs.Size = New Size(645, 402)
        tabInspecteurs.TabIndex = 11
        tabInspecteurs.Text = "DIA's"
        tabInspecteurs.UseVisualStyleBackColor = True
        '
        'lstInspecteurs
        '
        lstInspecteurs.Location = New System.Drawing.Point(9, 56)
        lstInspecteurs.Name = "lstInspecteurs"
        lstInspecteurs.Size = New Size(157, 92)
        lstInspecteurs.TabIndex = 12
        '
        'chlbInspecteurDefault
        '
        chlbInspecteurDefault.CheckOnClick = True
        chlbInspecteurDefault.FormattingEnabled = True
        chlbInspecteurDefault.Location = New System.Drawing.Point(173, 30)
        chlbInspecteurDefault.MultiColumn = True
        chlbInspecteurDefault.Name = "chlbInspecteurDefault"
        chlbInspecteurDefault.Size = New Size(441, 118)
        chlbInspecteurDefault.TabIndex = 11
        '
        'txtProjEmail
        '
        txtProjEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtProjEmail.Location = New System.Drawing.Point(173, 363)
        txtProjEmail.Name = "txtProjEmail"
        txtProjEmail.Size = New Size(441, 24)
        txtProjEmail.TabIndex = 41
        '
        'txtProjTelefoon
        '
        txtProjTelefoon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtProjTelefoon.Location = New System.Drawing.Point(173, 333)
        txtProjTelefoon.Name = "txtProjTelefoon"
        txtProjTelefoon.Size = New Size(441, 24)
        txtProjTelefoon.TabIndex = 37
        '
        'txtProjNaam
        '
        txtProjNaam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtProjNaam.Location = New System.Drawing.Point(173, 303)
        txtProjNaam.Name = "txtProjNaam"
        txtProjNaam.Size = New Size(441, 24)
        txtProjNaam.TabIndex = 32
        '
        'txtEmailAuteur
        '
        txtEmailAuteur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmailAuteur.Location = New System.Drawing.Point(173, 250)
        txtEmailAuteur.Name = "txtEmailAuteur"
        txtEmailAuteur.Size = New Size(441, 24)
        txtEmailAuteur.TabIndex = 27
        '
        'TOESTELTXT
        '
        TOESTELTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TOESTELTXT.Location = New System.Drawing.Point(173, 220)
        TOESTELTXT.Name = "TOESTELTXT"
        TOESTELTXT.Size = New Size(441, 24)
        TOESTELTXT.TabIndex = 23
        '
        'AUTEURTXT
        '
        AUTEURTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        AUTEURTXT.Location = New System.Drawing.Point(173, 190)
        AUTEURTXT.Name = "AUTEURTXT"
        AUTEURTXT.Size = New Size(441, 24)
        AUTEURTXT.TabIndex = 19
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.Transparent
        Label4.Location = New System.Drawing.Point(9, 363)
        Label4.Name = "Label4"
        Label4.Size = New Size(157, 18)
        Label4.TabIndex = 40
        Label4.Text = "e-mail adres:"
        Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label46
        '
        Label46.BackColor = System.Drawing.Color.Transparent
        Label46.Location = New System.Drawing.Point(9, 333)
        Label46.Name = "Label46"
        Label46.Size = New Size(157, 18)
        Label46.TabIndex = 36
        Label46.Text = "Telefoonnummer:"
        Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label55
        '
        Label55.BackColor = System.Drawing.Color.Transparent
        Label55.Location = New System.Drawing.Point(9, 303)
        Label55.Name = "Label55"
        Label55.Size = New Size(157, 18)
        Label55.TabIndex = 31
        Label55.Text = "Naam en titel:"
        Label55.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProjectleiderHead
        '
        lblProjectleiderHead.AutoSize = True
        lblProjectleiderHead.Font = New Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblProjectleiderHead.Location = New System.Drawing.Point(6, 280)
        lblProjectleiderHead.Name = "lblProjectleiderHead"
        lblProjectleiderHead.Size = New Size(100, 17)
        lblProjectleiderHead.TabIndex = 30
        lblProjectleiderHead.Text = "Projectleider"
        '
        'Label60
        '
        Label60.BackColor = System.Drawing.Color.Black
        Label60.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label60.Location = New System.Drawing.Point(20, 290)
        Label60.Name = "Label60"
        Label60.Size = New Size(600, 1)
        Label60.TabIndex = 71
        '
        'Label62
        '
        Label62.BackColor = System.Drawing.Color.Transparent
        Label62.Location = New System.Drawing.Point(9, 250)
        Label62.Name = "Label62"
        Label62.Size = New Size(157, 18)
        Label62.TabIndex = 26
        Label62.Text = "e-mail adres:"
        Label62.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label63
        '
        Label63.BackColor = System.Drawing.Color.Transparent
        Label63.Location = New System.Drawing.Point(9, 220)
        Label63.Name = "Label63"
        Label63.Size = New Size(157, 18)
        Label63.TabIndex = 22
        Label63.Text = "Telefoonnummer:"
        Label63.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label64
        '
        Label64.BackColor = System.Drawing.Color.Transparent
        Label64.Location = New System.Drawing.Point(9, 190)
        Label64.Name = "Label64"
        Label64.Size = New Size(157, 18)
        Label64.TabIndex = 18
        Label64.Text = "Naam en titel:"
        Label64.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label65
        '
        Label65.AutoSize = True
        Label65.Font = New Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label65.Location = New System.Drawing.Point(6, 167)
        Label65.Name = "Label65"
        Label65.Size = New Size(56, 17)
        Label65.TabIndex = 15
        Label65.Text = "Auteur"
        '
        'Label66
        '
        Label66.BackColor = System.Drawing.Color.Black
        Label66.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label66.Location = New System.Drawing.Point(20, 177)
        Label66.Name = "Label66"
        Label66.Size = New Size(600, 1)
        Label66.TabIndex = 63
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Font = New Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.Location = New System.Drawing.Point(6, 8)
        Label7.Name = "Label7"
        Label7.Size = New Size(47, 18)
        Label7.TabIndex = 6
        Label7.Text = "DIA's"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.Black
        Label15.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label15.Location = New System.Drawing.Point(18, 19)
        Label15.Name = "Label15"
        Label15.Size = New Size(600, 1)
        Label15.TabIndex = 7
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.Transparent
        Label18.Location = New System.Drawing.Point(9, 30)
        Label18.Name = "Label18"
        Label18.Size = New Size(157, 18)
        Label18.TabIndex = 11
        Label18.Text = "Default DIA:"
        Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabNAW
        '
        tabNAW.Controls.Add(txtRALVORIABedrijfID)
        tabNAW.Controls.Add(BEDRIJFSNAAMTXT)
        tabNAW.Controls.Add(txtSCACode)
        tabNAW.Controls.Add(txtCertificaat)
        tabNAW.Controls.Add(txtWebsite)
        tabNAW.Controls.Add(txtEmail)
        tabNAW.Controls.Add(FAXTXT)
        tabNAW.Controls.Add(PHONETXT)
        tabNAW.Controls.Add(PBPOSTCODETXT)
        tabNAW.Controls.Add(PBNUMTXT)
        tabNAW.Controls.Add(POSTCODETXT)
        tabNAW.Controls.Add(STRAATNAAMTXT)
        tabNAW.Controls.Add(Label30)
        tabNAW.Controls.Add(Label3)
        tabNAW.Controls.Add(Label42)
        tabNAW.Controls.Add(Label13)
        tabNAW.Controls.Add(Label23)
        tabNAW.Controls.Add(Label24)
        tabNAW.Controls.Add(Label31)
        tabNAW.Controls.Add(Label37)
        tabNAW.Controls.Add(Label39)
        tabNAW.Controls.Add(Label40)
        tabNAW.Controls.Add(Label43)
        tabNAW.Controls.Add(Label45)
        tabNAW.Controls.Add(Label48)
        tabNAW.Controls.Add(Label54)
        tabNAW.Location = New System.Drawing.Point(4, 27)
        tabNAW.Name = "tabNAW"
        tabNAW.Padding = New System.Windows.Forms.Padding(3)
        tabNAW.Size = New Size(645, 402)
        tabNAW.TabIndex = 13
        tabNAW.Text = "NAW"
        tabNAW.UseVisualStyleBackColor = True
        '
        'txtRALVORIABedrijfID
        '
        txtRALVORIABedrijfID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtRALVORIABedrijfID.Location = New System.Drawing.Point(182, 67)
        txtRALVORIABedrijfID.Name = "txtRALVORIABedrijfID"
        txtRALVORIABedrijfID.Size = New Size(436, 24)
        txtRALVORIABedrijfID.TabIndex = 94
        '
        'BEDRIJFSNAAMTXT
        '
        BEDRIJFSNAAMTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        BEDRIJFSNAAMTXT.Location = New System.Drawing.Point(182, 37)
        BEDRIJFSNAAMTXT.Name = "BEDRIJFSNAAMTXT"
        BEDRIJFSNAAMTXT.Size = New Size(436, 24)
        BEDRIJFSNAAMTXT.TabIndex = 92
        '
        'txtSCACode
        '
        txtSCACode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtSCACode.Location = New System.Drawing.Point(182, 368)
        txtSCACode.Name = "txtSCACode"
        txtSCACode.Size = New Size(436, 24)
        txtSCACode.TabIndex = 132
        '
        'txtCertificaat
        '
        txtCertificaat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtCertificaat.Location = New System.Drawing.Point(182, 338)
        txtCertificaat.Name = "txtCertificaat"
        txtCertificaat.Size = New Size(436, 24)
        txtCertificaat.TabIndex = 128
        '
        'txtWebsite
        '
        txtWebsite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtWebsite.Location = New System.Drawing.Point(182, 308)
        txtWebsite.Name = "txtWebsite"
        txtWebsite.Size = New Size(436, 24)
        txtWebsite.TabIndex = 124
        '
        'txtEmail
        '
        txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtEmail.Location = New System.Drawing.Point(182, 278)
        txtEmail.Name = "txtEmail"
        txtEmail.Size = New Size(436, 24)
        txtEmail.TabIndex = 120
        '
        'FAXTXT
        '
        FAXTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        FAXTXT.Location = New System.Drawing.Point(182, 248)
        FAXTXT.Name = "FAXTXT"
        FAXTXT.Size = New Size(436, 24)
        FAXTXT.TabIndex = 116
        '
        'PHONETXT
        '
        PHONETXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PHONETXT.Location = New System.Drawing.Point(182, 218)
        PHONETXT.Name = "PHONETXT"
        PHONETXT.Size = New Size(436, 24)
        PHONETXT.TabIndex = 112
        '
        'PBPOSTCODETXT
        '
        PBPOSTCODETXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PBPOSTCODETXT.Location = New System.Drawing.Point(182, 188)
        PBPOSTCODETXT.Name = "PBPOSTCODETXT"
        PBPOSTCODETXT.Size = New Size(436, 24)
        PBPOSTCODETXT.TabIndex = 108
        '
        'PBNUMTXT
        '
        PBNUMTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PBNUMTXT.Location = New System.Drawing.Point(182, 158)
        PBNUMTXT.Name = "PBNUMTXT"
        PBNUMTXT.Size = New Size(436, 24)
        PBNUMTXT.TabIndex = 104
        '
        'POSTCODETXT
        '
        POSTCODETXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        POSTCODETXT.Location = New System.Drawing.Point(182, 128)
        POSTCODETXT.Name = "POSTCODETXT"
        POSTCODETXT.Size = New Size(436, 24)
        POSTCODETXT.TabIndex = 100
    End Sub

End Class

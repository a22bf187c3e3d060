' Loads and saves the program's settings and turns numbered text IDs into display strings. ReadIni
' reads the main ini file into module-level globals, creates the send/receive folders and the
' unsent-jobs folder, decrypts the mail password, clamps font sizes and applies them. WriteIni
' writes those globals back, encrypting the password, and then calls ReadIni so the derived paths,
' folders and fonts are rebuilt from the saved file. TEKST supplies every message text used here,
' and ControleerMappen checks that the project folder from the ini exists.
Imports MySql.Data.MySqlClient
Imports IxdeRa
Imports RALVORIA.Asbestos
Imports System.IO
Imports System.Data.SqlClient
Imports RALVORIA.Applications.General
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Email
Imports RALVORIA.APEX
Imports System.Windows.Forms
Imports MelleRia

Partial Module Opstarten



    ''' <summary>
    ''' Looks the ID up in TEKSTEN, swallowing any lookup error so an unknown ID gives an empty
    ''' string rather than an exception. When gsShowTranslationNumbers is "1", the bare number is
    ''' returned instead, so each text on screen shows its ID.
    ''' </summary>
    Public Function TEKST(TEKSTID As Integer) As String
        If gsShowTranslationNumbers = "1" Then
            Return TEKSTID.ToString
        End If
        Dim lsTekst As String = ""
        Try
            lsTekst = TEKSTEN(TEKSTID)
        Catch ex As Exception
        End Try
        ' A missing entry can come back as Nothing; it is turned into "" so the Trim and InStr
        ' calls below cannot fail.
        If IsNothing(lsTekst) Then lsTekst = ""
        ' The marker "[empty]" is matched after trimming and ignoring case, so a text can be
        ' deliberately blank while still having an entry.
        If lsTekst.Trim.ToLower = "[empty]" Then
            Return ""
        End If
        Dim pos As Integer
        ' Each pass replaces the first "[CRLF]" and rescans from the start until none is left.
        ' Example: "A[CRLF]B" gives pos 2, Left(...,1) = "A", Mid(...,8) = "B", so the result is
        ' "A", a newline, then "B". The 6 skipped is the marker's length.
        Do
            pos = InStr(lsTekst, "[CRLF]")
            If pos > 0 Then
                lsTekst = Left(lsTekst, pos - 1) + System.Environment.NewLine + Mid(lsTekst, pos + 6)
            Else
                Exit Do
            End If
        Loop
        ' Same loop for "[SPACE]", skipping its 7 characters. It lets a stored text keep leading
        ' or trailing spaces.
        Do
            pos = InStr(lsTekst, "[SPACE]")
            If pos > 0 Then
                lsTekst = Left(lsTekst, pos - 1) + " " + Mid(lsTekst, pos + 7)
            Else
                Exit Do
            End If
        Loop
        Return lsTekst
    End Function

    Public Sub ReadIni(lsModus As String)
        ' With no ini file every global keeps its current value, and no folders are created or
        ' fonts applied.
        If Not File.Exists(IniFileVelsaviaIni.FileName) Then
            Exit Sub
        End If

        Try

            ' ConfigCentraal, Database and SendReceive fall back to gsDirConfig, so gsDirConfig
            ' must be set before this runs. Project and RALVORIAServerConfig fall back to an empty
            ' path.
            gsDirProject = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "Project", ""))
            gsDirConfigCentraal = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "ConfigCentraal", gsDirConfig))
            gsDirDatabase = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "Database", gsDirConfig))
            gsDirTabTipKeyboard = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "TabTip", "C:\Program Files\Common Files\Microsoft Shared\ink\")) 'V4.0.19

            Dim lsDirCommunicatie As String

            lsDirCommunicatie = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "SendReceive", gsDirConfig))

            gsDirCommunicatie = lsDirCommunicatie

            ' The four subfolder names are appended directly to the SendReceive path, which is
            ' read through ProperPath first.
            gsDirSend = lsDirCommunicatie & "Send"
            gsDirSendArchive = lsDirCommunicatie & "Send\Archive"
            gsDirReceived = lsDirCommunicatie & "Received"
            gsDirReceivedArchive = lsDirCommunicatie & "Received\Archive"
            ' A failure here shows a notice and startup continues. The ProperPath calls on the
            ' four subfolders sit inside this Try, so they are skipped if any folder cannot be
            ' created.
            Try
                ' Nieuwe indeling voor communicatie mappen
                If Not (Directory.Exists(gsDirSend)) Then

                    Directory.CreateDirectory(gsDirSend)
                End If
                If Not (Directory.Exists(gsDirSendArchive)) Then

                    Directory.CreateDirectory(gsDirSendArchive)
                End If
                If Not (Directory.Exists(gsDirReceived)) Then

                    Directory.CreateDirectory(gsDirReceived)
                End If
                If Not (Directory.Exists(gsDirReceivedArchive)) Then

                    Directory.CreateDirectory(gsDirReceivedArchive)
                End If
                gsDirSend = ProperPath(gsDirSend)
                gsDirSendArchive = ProperPath(gsDirSendArchive)
                gsDirReceived = ProperPath(gsDirReceived)
                gsDirReceivedArchive = ProperPath(gsDirReceivedArchive)
            Catch ex As Exception
                MsgBox(TEKST(43), MsgBoxStyle.Information, gsSoftwareNaam) ' Controleren RALVORIA communicatie map
            End Try

            ' Unlike the communication folders, failing to create this folder shows a message and
            ' ends the program with End.
            Try
                If Not (Directory.Exists(gsDirConfigCentraal & "Niet verzonden opdrachten\")) Then
                    Directory.CreateDirectory(gsDirConfigCentraal & "Niet verzonden opdrachten\")
                End If

            Catch ex As Exception
                MsgBox(TEKST(2333) & " " & gsDirConfigCentraal & "Niet verzonden opdrachten\", MsgBoxStyle.Information, gsSoftwareNaam)
                End
            End Try

            gsDirRALVORIAServerConfig = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "RALVORIAServerConfig", ""))
            ' The inspectors' communication folders (one subfolder per name) that klaarzetten
            ' fills; its menus are offered only when it is set.
            gsDirRALVORIAServerInspectors = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "RALVORIAServerInspectors", ""))
            gbmnProjectKlaarzettenVoorVerzending = gsDirRALVORIAServerInspectors <> ""
            gbmnProjectKlaarzettenConfigprogram = gbmnProjectKlaarzettenVoorVerzending
            gsDirUitwisselmapFotos = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "UitwisselmapFotos", ""))

            gsButtonFotosNietTonen = IniFileVelsaviaIni.GetAppSetting("General", "ButtonFotosNietTonen", "0")
            gsToonKeyboardDynamisch = IniFileVelsaviaIni.GetAppSetting("General", "ToonSoftKeyboardDynamisch", "0") 'V.2022.1.2
            gsHoofdgroepAspectVerplicht = IniFileVelsaviaIni.GetAppSetting("General", "HoofdgroepAspectVerplicht", "VERPLICHT") 'V.2022.1.3
            gsDefaultInspecteur = IniFileVelsaviaIni.GetAppSetting("General", "DefaultInspecteur", "")
            gsDefaultInspecteurWerk = ""
            ' The default for CloseViaAfronden depends on gsFlagEindcontrole: "1" when it is set,
            ' otherwise "0". A value present in the ini wins either way.
            If gsFlagEindcontrole Then
                gsCloseViaAfronden = IniFileVelsaviaIni.GetAppSetting("General", "CloseViaAfronden", "1")
            Else
                gsCloseViaAfronden = IniFileVelsaviaIni.GetAppSetting("General", "CloseViaAfronden", "0")
            End If
            gsShowVerzendenEnOntvangen = IniFileVelsaviaIni.GetAppSetting("General", "ShowVerzendenEnOntvangen", "0")

            gsConfigRuimteKlapAltijdOpen = IniFileVelsaviaIni.GetAppSetting("General", "ConfigRuimteKlapAltijdOpen", "0")
            gsValideerVisueelMonsterBijDubbeleMonstercodes = IniFileVelsaviaIni.GetAppSetting("General", "ValideerVisueelMonsterBijDubbeleMonstercodes", "0")
            gsMonsterinvoerMethode = IniFileVelsaviaIni.GetAppSetting("General", "MonsterinvoerMethode", "1")
            ' Whatever MonsterinvoerMethode the ini holds, the value used in memory is always "1".
            gsMonsterinvoerMethode = "1" 'TaldaTo
            gsVoortgangOpenenProject = IniFileVelsaviaIni.GetAppSetting("General", "VoortgangOpenenProject", "1")
            gsVerwijsMateriaalmonstersAlsVMBijKopie = IniFileVelsaviaIni.GetAppSetting("General", "VerwijsMateriaalmonstersAlsVMBijKopie", "0") ' > 4.0.16
            gsHandhaafVMmonstersBijKopie = IniFileVelsaviaIni.GetAppSetting("General", "HandhaafVMmonstersBijKopie", "0") ' > 4.0.16
            gsValideerInvoerBijSluitenInventarisatie = IniFileVelsaviaIni.GetAppSetting("General", "ValideerInvoerBijSluitenInventarisatie", "0") ' > 4.0.16

            gsVerwijderUitArchiefDirectVolledigVerwijderen = IniFileVelsaviaIni.GetAppSetting("General", "VerwijderUitArchiefDirectVolledigVerwijderen", "0") ' # 4.0.12
            gsShowWebStatus = IniFileVelsaviaIni.GetAppSetting("General", "ShowWebStatus", "1") ' # 4.0.12

            gsEmailSMTP = IniFileVelsaviaIni.GetAppSetting("Email", "Algemeen_SMTP", "") ' Hoofd Mail server SMTP server  (Algemeen in ASBESTREP.ini)
            gsEmailSMTPPort = IniFileVelsaviaIni.GetAppSetting("Email", "Algemeen_SMTPPoort", "") ' Algemeen in ASBESTREP.ini)
            gsEmailVan = IniFileVelsaviaIni.GetAppSetting("Email", "Algemeen_Van", "") ' Algemeen in ASBESTREP.ini)
            gsEmailVanNaam = IniFileVelsaviaIni.GetAppSetting("Email", "Algemeen_VanNaam", "") ' Algemeen in ASBESTREP.ini)
            gsEmailMeldingsformulierTo = IniFileVelsaviaIni.GetAppSetting("Email", "Meldingsformulier_AanAlgemeen", "") ' Algemeen in ASBESTREP.ini)
            gsEmailUseSSL = IniFileVelsaviaIni.GetAppSetting("Email", "UseSSL", "0") ' Algemeen in ASBESTREP.ini)
            gsEmailUseAuthentication = IniFileVelsaviaIni.GetAppSetting("Email", "UseAuthentication", "0") ' Algemeen in ASBESTREP.ini)
            gsEmailCredentialsAccount = IniFileVelsaviaIni.GetAppSetting("Email", "CredentialsAccount", "") ' Algemeen in ASBESTREP.ini)
            gsEmailCredentialsPassword = IniFileVelsaviaIni.GetAppSetting("Email", "CredentialsPassword", "") ' Algemeen in ASBESTREP.ini)
            Dim lsWachtwoord As String
            Dim lsWachtwoordBackUp As String
            ' The backup keeps the stored text so it can be used as is if decryption does not
            ' succeed.
            lsWachtwoord = gsEmailCredentialsPassword
            lsWachtwoordBackUp = lsWachtwoord

            'Ontsleutel gsEmailCredentialsPassword, waarbij een fout wordt hersteld:
            InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
            lsWachtwoord = Trim(OntsleutelTekst(lsWachtwoord))
            ' OntsleutelTekst signals failure with the text "ERROR". In that case the stored value
            ' is kept unchanged as the password.
            If lsWachtwoord = "ERROR" Then
                lsWachtwoord = lsWachtwoordBackUp
            End If
            gsEmailCredentialsPassword = lsWachtwoord


            ' Authentication is switched off in memory when either the account or the password is
            ' empty. WriteIni later writes this in-memory value back to the ini.
            If (gsEmailCredentialsAccount = "" Or gsEmailCredentialsPassword = "") Then
                gsEmailUseAuthentication = "0" ' reset tijdelijk
            End If


            Dim RALVORIABedrijfsNaamVelsaviaRep As String
            Dim GCSGCSBedrijfIDVelsaviaRep As String
            ' Company name lookup order: Company/Naam in the main ini, then Bedrijf/Naam in
            ' Asbestrp.ini, then gsDefaultInspecteur. The ID follows the same order and ends in
            ' "".
            RALVORIABedrijfsNaamVelsaviaRep = gsDefaultInspecteur
            Dim lIniFile As iniFile
            lIniFile = New iniFile(gsDirConfig & "Asbestrp.ini")
            If File.Exists(lIniFile.FileName) Then
                RALVORIABedrijfsNaamVelsaviaRep = lIniFile.GetAppSetting("Bedrijf", "Naam", RALVORIABedrijfsNaamVelsaviaRep)
                GCSGCSBedrijfIDVelsaviaRep = lIniFile.GetAppSetting("Bedrijf", "RALVORIABedrijfID", "")
            End If


            gsCompanyTemp = IniFileVelsaviaIni.GetAppSetting("Company", "Naam", RALVORIABedrijfsNaamVelsaviaRep)
            gsCompanyRALVORIABedrijfIDTemp = IniFileVelsaviaIni.GetAppSetting("Company", "RALVORIABedrijfID", GCSGCSBedrijfIDVelsaviaRep)

            Dim lsFontsize As String
            lsFontsize = IniFileVelsaviaIni.GetAppSetting("FontsizeInventarisatie", "Algemeen", "13")
            ' -1 stays in place when the text is not a number, so the range check below replaces
            ' it. Example: "abc" or "25" both end as 13, while "15" is kept.
            Dim liFontsize As Integer = -1
            Try
                liFontsize = CType(lsFontsize, Integer)
            Catch ex As Exception

            End Try

            ' Every font size is limited to 11 through 21. The four blocks below follow the same
            ' pattern, each with its own default of 12 or 13.
            If (liFontsize < 11 Or liFontsize > 21) Then liFontsize = 13
            ShowHide.gsFontInventarisatie = liFontsize.ToString

            lsFontsize = IniFileVelsaviaIni.GetAppSetting("FontsizeInventarisatie", "Treeview", "12")
            liFontsize = -1
            Try
                liFontsize = CType(lsFontsize, Integer)
            Catch ex As Exception

            End Try

            If (liFontsize < 11 Or liFontsize > 21) Then liFontsize = 12
            ShowHide.gsFontInventarisatieTreeview = liFontsize.ToString

            lsFontsize = IniFileVelsaviaIni.GetAppSetting("FontsizeInventarisatie", "Grid", "12")
            liFontsize = -1
            Try
                liFontsize = CType(lsFontsize, Integer)
            Catch ex As Exception

            End Try

            If (liFontsize < 11 Or liFontsize > 21) Then liFontsize = 12
            ShowHide.gsFontInventarisatieGrid = liFontsize.ToString

            lsFontsize = IniFileVelsaviaIni.GetAppSetting("FontsizeInventarisatie", "Optionbutton", "13")
            liFontsize = -1
            Try
                liFontsize = CType(lsFontsize, Integer)
            Catch ex As Exception

            End Try

            If (liFontsize < 11 Or liFontsize > 21) Then liFontsize = 13
            ShowHide.gsFontInventarisatieCheckboxesOptions = liFontsize.ToString

            lsFontsize = IniFileVelsaviaIni.GetAppSetting("FontsizeInventarisatie", "Menu", "13")
            liFontsize = -1
            Try
                liFontsize = CType(lsFontsize, Integer)
            Catch ex As Exception

            End Try

            If (liFontsize < 11 Or liFontsize > 21) Then liFontsize = 13
            ShowHide.gsFontInventarisatieMenu = liFontsize.ToString

            ' Called only after all five ShowHide font sizes are set, so the controls receive the
            ' new values together.
            SetFontVoorFontSizeControls()

            gsDisableCommitmentFotos = IniFileVelsaviaIni.GetAppSetting("General", "VerplichtingFotosUitschakelen", "0")
            ' Anything other than "0" or "1" is treated as "0", so photos stay required unless the
            ' setting is exactly "1".
            If gsDisableCommitmentFotos <> "0" And gsDisableCommitmentFotos <> "1" Then
                gsDisableCommitmentFotos = "0"
            End If

            ' Opslagformaat is read as given, without range checks.
            gsFotoFileSize = IniFileVelsaviaIni.GetAppSetting("FotoFiles", "Opslagformaat", "0")

        Catch ex As Exception
            ' Nodig bij het bouwen van het laatste scherm 
        End Try


    End Sub

    ''' <summary>
    ''' Writes each setting global back to the main ini file. Any failure shows TEKST(5) with the
    ''' file name and skips the remaining writes. It then always calls ReadIni, so derived values
    ''' are rebuilt from the saved file even after a failure.
    ''' </summary>
    Public Sub WriteIni()
        Dim lsFontSize As String

        Try

            IniFileVelsaviaIni.WriteString("General", "ToonSoftKeyboardDynamisch", gsToonKeyboardDynamisch)
            IniFileVelsaviaIni.WriteString("General", "HoofdgroepAspectVerplicht", gsHoofdgroepAspectVerplicht)
            IniFileVelsaviaIni.WriteString("General", "DefaultInspecteur", gsDefaultInspecteur)
            IniFileVelsaviaIni.WriteString("General", "CloseViaAfronden", gsCloseViaAfronden)

            'gsDefaultInspecteurWerk wordt dynamisch aangepast en blijft in geheugen --> Niet wegbewaren

            IniFileVelsaviaIni.WriteString("General", "ConfigRuimteKlapAltijdOpen", gsConfigRuimteKlapAltijdOpen)
            IniFileVelsaviaIni.WriteString("General", "ValideerVisueelMonsterBijDubbeleMonstercodes", gsValideerVisueelMonsterBijDubbeleMonstercodes)

            ' Forced to "1" before saving, matching the override in ReadIni.
            gsMonsterinvoerMethode = "1" 'TaldaTo
            IniFileVelsaviaIni.WriteString("General", "MonsterinvoerMethode", gsMonsterinvoerMethode)

            IniFileVelsaviaIni.WriteString("General", "VoortgangOpenenProject", gsVoortgangOpenenProject)
            IniFileVelsaviaIni.WriteString("General", "VerwijsMateriaalmonstersAlsVMBijKopie", gsVerwijsMateriaalmonstersAlsVMBijKopie) ' > 4.0.16
            IniFileVelsaviaIni.WriteString("General", "HandhaafVMmonstersBijKopie", gsHandhaafVMmonstersBijKopie) ' > 4.0.16
            IniFileVelsaviaIni.WriteString("General", "ValideerInvoerBijSluitenInventarisatie", gsValideerInvoerBijSluitenInventarisatie) ' 4.0.16

            IniFileVelsaviaIni.WriteString("General", "VerwijderUitArchiefDirectVolledigVerwijderen", gsVerwijderUitArchiefDirectVolledigVerwijderen)
            ' Both default notification-form entries are cleared on every save.
            IniFileVelsaviaIni.WriteString("General", "DefaultMeldingsformulierObject", "")
            IniFileVelsaviaIni.WriteString("General", "DefaultMeldingsformulierOverig", "")
            IniFileVelsaviaIni.WriteString("General", "ShowVerzendenEnOntvangen", gsShowVerzendenEnOntvangen)

            IniFileVelsaviaIni.WriteString("Directories", "TabTip", gsDirTabTipKeyboard) ' directory naar TabTip.exe V.2021.9.1
            ' Only Project and ConfigCentraal go through ProperPath before saving. The other
            ' directories are written as they are held in memory.
            IniFileVelsaviaIni.WriteString("Directories", "Project", ProperPath(gsDirProject))
            IniFileVelsaviaIni.WriteString("Directories", "ConfigCentraal", ProperPath(gsDirConfigCentraal))
            IniFileVelsaviaIni.WriteString("Directories", "Database", gsDirDatabase)
            IniFileVelsaviaIni.WriteString("Directories", "SendReceive", gsDirCommunicatie)
            IniFileVelsaviaIni.WriteString("Directories", "RALVORIAServerConfig", gsDirRALVORIAServerConfig)
            IniFileVelsaviaIni.WriteString("Directories", "RALVORIAServerInspectors", gsDirRALVORIAServerInspectors)
            IniFileVelsaviaIni.WriteString("Directories", "UitwisselmapFotos", gsDirUitwisselmapFotos)
            IniFileVelsaviaIni.WriteString("General", "ButtonFotosNietTonen", gsButtonFotosNietTonen)

            IniFileVelsaviaIni.WriteString("General", "ShowWebStatus", gsShowWebStatus)

            Dim lsEditorPhoto As String

            ' EditorPhoto is not kept in a global. Reading it and writing it back makes sure the
            ' key exists, with mspaint.exe as the default.
            lsEditorPhoto = IniFileVelsaviaIni.GetAppSetting("Directories", "EditorPhoto", "mspaint.exe")
            IniFileVelsaviaIni.WriteString("Directories", "EditorPhoto", lsEditorPhoto)

            IniFileVelsaviaIni.WriteString("Email", "Algemeen_SMTP", gsEmailSMTP) ' Hoofd Mail server SMTP server  (Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "Algemeen_SMTPPoort", gsEmailSMTPPort) ' Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "Algemeen_Van", gsEmailVan) ' Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "Algemeen_VanNaam", gsEmailVanNaam) ' Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "Meldingsformulier_AanAlgemeen", gsEmailMeldingsformulierTo) ' Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "UseSSL", gsEmailUseSSL) ' Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "UseAuthentication", gsEmailUseAuthentication) ' Algemeen in ASBESTREP.ini)
            IniFileVelsaviaIni.WriteString("Email", "CredentialsAccount", gsEmailCredentialsAccount) ' Algemeen in ASBESTREP.ini)
            Dim lsWachtwoord As String = gsEmailCredentialsPassword
            Dim lsWachtwoordBackUp As String = lsWachtwoord

            'Stap 2: Versleutel gsEmailCredentialsPassword, waarbij een fout wordt hersteld:
            InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
            ' VersleutelTekst also signals failure with "ERROR". In that case the unencrypted
            ' password is written, and ReadIni's fallback then accepts it on the next read.
            lsWachtwoord = Trim(VersleutelTekst(lsWachtwoord))
            If lsWachtwoord = "ERROR" Then
                lsWachtwoord = lsWachtwoordBackUp
            End If
            IniFileVelsaviaIni.WriteString("Email", "CredentialsPassword", lsWachtwoord) ' Algemeen in ASBESTREP.ini)

            ' The company is saved from gsRALVORIAAlgemeen, not from gsCompanyTemp. If gsRALVORIAAlgemeen is
            ' Nothing, the catch below runs, and the font sizes and VerplichtingFotosUitschakelen
            ' are not written.
            IniFileVelsaviaIni.WriteString("Company", "Naam", gsRALVORIAAlgemeen.CompanyName)
            IniFileVelsaviaIni.WriteString("Company", "RALVORIABedrijfID", gsRALVORIAAlgemeen.CompanyGCSID)


            ' The font sizes are already limited to 11 through 21 by ReadIni, so they are written
            ' without further checks.
            lsFontSize = ShowHide.gsFontInventarisatie
            IniFileVelsaviaIni.WriteString("FontsizeInventarisatie", "Algemeen", lsFontSize)

            lsFontSize = ShowHide.gsFontInventarisatieTreeview
            IniFileVelsaviaIni.WriteString("FontsizeInventarisatie", "Treeview", lsFontSize)

            lsFontSize = ShowHide.gsFontInventarisatieGrid
            IniFileVelsaviaIni.WriteString("FontsizeInventarisatie", "Grid", lsFontSize)

            lsFontSize = ShowHide.gsFontInventarisatieCheckboxesOptions
            IniFileVelsaviaIni.WriteString("FontsizeInventarisatie", "Optionbutton", lsFontSize)

            lsFontSize = ShowHide.gsFontInventarisatieMenu
            IniFileVelsaviaIni.WriteString("FontsizeInventarisatie", "Menu", lsFontSize)


            IniFileVelsaviaIni.WriteString("General", "VerplichtingFotosUitschakelen", gsDisableCommitmentFotos)

        Catch ex As Exception
            ' Nodig bij het bouwen van het laatste scherm 
            MessageBox.Show(TEKST(5) & " " & IniFileVelsaviaIni.FileName, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Rereads everything just saved. This recreates the communication folders, decrypts the
        ' password again and reapplies fonts. It also clears gsDefaultInspecteurWerk, because
        ' ReadIni sets it to "".
        ReadIni("")
    End Sub

    ''' <summary>
    ''' Returns True when the project folder exists. Otherwise it shows TEKST(273) and TEKST(147)
    ''' around the path and returns False. Despite its name, lbMapError holds the success result and
    ''' starts as True, so the check always runs.
    ''' </summary>
    Public Function ControleerMappen(lsModus As String) As Boolean
        Dim lbMapError As Boolean = True

        If lbMapError Then

            If Not (Directory.Exists(gsDirProject)) Then
                MessageBox.Show(TEKST(273) & " '" & gsDirProject & "' " & TEKST(147), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                lbMapError = False
            End If
        End If
        Return lbMapError
    End Function

End Module

' Saves the configuration dialog when OK is pressed. The handler first checks the folders, e-mail
' settings, company name and laboratory data. At the first failure it shows a message, selects the
' matching tab and focuses the box, and then leaves. After validation it copies the dialog state
' into shared globals and into gsRALVORIAAlgemeen, then writes a chain of ini files:
' auto-numbering, TaldatoVelsavia.ini, the general settings, TCP/GPS, standard notes, the own
' project database link, the laboratory files, APEX and Reporting.ini. Each file picks the central
' or the local configuration folder by its own lookup order. The handler ends by either forcing a
' full program restart or just closing the dialog.
Imports RALVORIA.Applications
Imports TelneVio.HulpFuncties
Imports RALVORIA.Asbestos

Imports ICSharpCode.SharpZipLib
Imports AForge.Video.DirectShow

Imports RALVORIA.APEX

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation and saving happen in one pass. Every early exit except the PostcodeNL check
    ''' leaves before any file or global has been changed, so a rejected OK press loses nothing.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        ' Each exit point writes its own trace label (Exit A to Exit P), so a data dump shows
        ' exactly which check stopped the save.
        If gbMakeDataDump = True Then ToDump("btnSave_Click Start")

        ' Set to True by any change that cannot take effect while the program runs (server folder,
        ' send/receive menus, grid or menu font size). At the end it forces the restart branch.
        Dim lbNotAsRestart As Boolean = False
        Dim liSeconden As Integer
        Dim lIniCfgNummer As iniFile
        Dim lsValue As String
        Dim lIniFile As iniFile
        Dim lsFilePath As String
        Dim liIndex As Integer
        Dim lsLabo As String = ""
        Dim lbDoorgaan As Boolean

        ' Only elements 1 to 10 are used, to carry the laboratory contact values across the
        ' rewrite of TaldatoVelsavia.ini.
        Dim lsTemp(20) As String
        Dim ldBuffer As Double
        Dim lIniFileRapportageTemplate As iniFile
        Dim lsInspecteurRapportageTemplate As String
        Dim liNrOfInpectors As Integer
        Dim lilp As Integer
        Dim lsDirAPEXConfig As String

        liNrOfInpectors = 0
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' The four required folders are checked in this order: central config, projects, database,
        ' communication. Each must be non-blank and must exist on disk. The central folder may be
        ' the same as the local config folder.
        If Trim(txtDirConfigCentraal.Text) = "" OrElse Not System.IO.Directory.Exists(txtDirConfigCentraal.Text) Then
            MessageBox.Show("Centrale configuratiemap is niet ingevoerd of bestaat niet! Dit is verplicht voor de correcte werking van het programma, het mag gelijk zijn aan de locale configuratiemap. Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedTab = TabPaden
            ' The box is focused only when enabled, because Focus on a disabled control does
            ' nothing useful and the tab switch alone still guides the user.
            If txtDirConfigCentraal.Enabled = True Then
                txtDirConfigCentraal.Focus()
            End If
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit A")
            Exit Sub
        End If

        If Trim(txtDirProjecten.Text) = "" OrElse Not System.IO.Directory.Exists(txtDirProjecten.Text) Then
            MessageBox.Show("Projectmap is niet ingevoerd of bestaat niet! Dit is verplicht voor de correcte werking van het programma. Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedTab = TabPaden
            If txtDirProjecten.Enabled = True Then
                txtDirProjecten.Focus()
            End If
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit B")
            Exit Sub
        End If

        If Trim(txtDirDatabase.Text) = "" OrElse Not System.IO.Directory.Exists(txtDirDatabase.Text) Then
            MessageBox.Show("Map voor de projectendatabase is niet ingevoerd of bestaat niet! Dit is verplicht voor de correcte werking van het programma. Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedTab = TabPaden
            If txtDirDatabase.Enabled = True Then
                txtDirDatabase.Focus()
            End If
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit C")
            Exit Sub
        End If

        If Trim(txtDirCommunicatie.Text) = "" OrElse Not System.IO.Directory.Exists(txtDirCommunicatie.Text) Then
            MessageBox.Show("Map voor het uitvoeren van de communicatie is niet ingevoerd of bestaat niet! Dit is verplicht voor de correcte werking van het programma. Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedTab = TabPaden
            If txtDirCommunicatie.Enabled = True Then
                txtDirCommunicatie.Focus()
            End If
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit D")
            Exit Sub
        End If

        If Trim(txtDirConfigRALVORIAServer.Text) <> "" Then
            If gbModusVoorbereiding = True Then
                ' In preparation mode, a non-empty RALVORIA server folder must contain both
                ' RALVORIAServer.ini and Inspectors.ini. Outside that mode, the folder is not checked.
                If Not System.IO.File.Exists(ProperPath(txtDirConfigRALVORIAServer.Text) & "RALVORIAServer.ini") Or Not System.IO.File.Exists(ProperPath(txtDirConfigRALVORIAServer.Text) & "Inspectors.ini") Then
                    MessageBox.Show("In de ingevoerde map voor de configuratie van RALVORIA Server ontbreken de bestanden RALVORIAServer.ini en/of Inspectors.ini! Deze zijn nodig voor een correcte werking. Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TabControl1.SelectedTab = TabPaden
                    If txtDirConfigRALVORIAServer.Enabled = True Then
                        txtDirConfigRALVORIAServer.Focus()
                    End If
                    If gbMakeDataDump = True Then ToDump("btnSave_Click Exit E")
                    Exit Sub
                End If
            End If
        End If

        ' The photo exchange folder is optional: blank passes. A non-blank value is checked for
        ' existence only outside preparation mode.
        If Trim(txtDirUitwisselmapFotos.Text) <> "" Then
            If gbModusVoorbereiding = False Then
                If Not System.IO.Directory.Exists(ProperPath(txtDirUitwisselmapFotos.Text)) Then
                    If gbMakeDataDump = True Then ToDump("btnSave_Click Exit F")
                    MessageBox.Show("De ingevoerde map voor het uitwisselen van foto's bestaat niet. Pas dit aan of laat het leeg en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TabControl1.SelectedTab = TabPaden
                    If txtDirUitwisselmapFotos.CanFocus Then
                        txtDirUitwisselmapFotos.Focus()
                    End If
                    Exit Sub
                End If
            End If
        End If

        ' The APEX import folder is checked only when gsFlagAPEX is "1" or "2". A blank path is
        ' accepted even then.
        If gsFlagAPEX = "1" Or gsFlagAPEX = "2" Then
            If Not IsNothing(txtApexImportPath.Text) Then
                If Trim(txtApexImportPath.Text) <> "" Then
                    If Not System.IO.Directory.Exists(txtApexImportPath.Text) Then
                        If gbMakeDataDump = True Then ToDump("btnSave_Click Exit G")
                        MessageBox.Show("Map voor de import van APEX opdrachtbestanden bestaat niet! Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        TabControl1.SelectedTab = Me.tabpageAPEX
                        If txtApexImportPath.CanFocus Then
                            txtApexImportPath.Focus()
                        End If
                        Exit Sub
                    End If
                End If
            End If
        End If

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace A")

        ' Starts at -1 so that text which cannot convert to Long leaves it at -1 under On Error
        ' Resume Next. For example, "25" gives 25 and passes, while "abc" stays -1 and "0" gives
        ' 0, and both are rejected.
        Dim lPort As Long = -1
        On Error Resume Next
        lPort = txtEmailAlgSMTPPort.Text.Trim
        On Error GoTo 0
        ' An empty port box skips the check entirely. Only a non-empty value must convert to a
        ' positive number.
        If txtEmailAlgSMTPPort.Text <> "" AndAlso Not lPort > 0 Then
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit H")
            Cursor.Current = Cursors.Default
            MessageBox.Show(TEKST(405), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedTab = tabEmail
            If txtEmailAlgSMTPPort.Enabled Then
                txtEmailAlgSMTPPort.Focus()
            End If
            Exit Sub
        End If

        ' With authentication on, both account and password must be filled. Without it, both boxes
        ' may be blank.
        If chkEmailAuthentication.Checked Then
            If txtEmailCredentialsAccount.Text = "" Or txtEmailCredentialsPassword.Text = "" Then
                If gbMakeDataDump = True Then ToDump("btnSave_Click Exit I")
                Cursor.Current = Cursors.Default
                MessageBox.Show(TEKST(2931), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedTab = tabEmail
                If txtEmailCredentialsAccount.CanFocus Then
                    txtEmailCredentialsAccount.Focus()
                End If
                Exit Sub
            End If
        End If

        If txtEmailAlgAfzEmail.Text.Trim <> "" Then
            ' The sender field may hold several addresses separated by semicolons, and each is
            ' validated. A blank field is allowed.
            If Not Email.ValideerEmailadressen(txtEmailAlgAfzEmail.Text.Trim, ";") Then
                If gbMakeDataDump = True Then ToDump("btnSave_Click Exit J")
                Cursor.Current = Cursors.Default
                MessageBox.Show(TEKST(402), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedTab = tabEmail
                If txtEmailAlgAfzEmail.Enabled Then
                    txtEmailAlgAfzEmail.Focus()
                End If
                Exit Sub
            End If
        End If

        If txtEmailMeldingsformulierTo.Text.Trim <> "" Then
            If Not Email.ValideerEmailadressen(txtEmailMeldingsformulierTo.Text.Trim, ";") Then
                If gbMakeDataDump = True Then ToDump("btnSave_Click Exit K")
                Cursor.Current = Cursors.Default
                MessageBox.Show("De E-mail adressen voor de ontvangers zijn geen correcte geformuleerd e-mail adres! Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedTab = tabEmail
                If txtEmailMeldingsformulierTo.CanFocus Then
                    txtEmailMeldingsformulierTo.Focus()
                End If
                Exit Sub
            End If
        End If

        ' The company name is the only required field on the address tab.
        If BEDRIJFSNAAMTXT.Text.Trim = "" Then
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit L")
            MessageBox.Show("Naam bedrijf moet ingevuld zijn. Pas dit aan en probeer opnieuw.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedTab = tabNAW
            If BEDRIJFSNAAMTXT.CanFocus Then
                BEDRIJFSNAAMTXT.Focus()
            End If
            Exit Sub
        End If
        ' These two values are put on gsRALVORIAAlgemeen now but reach disk only through
        ' WriteIniAlgemeen further down. CompanyGCSID is also the value used to encrypt the
        ' PostcodeNL keys.
        gsRALVORIAAlgemeen.CompanyName = BEDRIJFSNAAMTXT.Text
        gsRALVORIAAlgemeen.CompanyGCSID = txtRALVORIABedrijfID.Text

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace B")

        If gsProjectNieuwEigenDatabase = "1" Then
        End If

        ' A blank XSD folder defaults to the central config folder before the laboratory check
        ' below tests that the folder exists.
        If txtLaboratoriumBasisXSD.Text = "" Then
            txtLaboratoriumBasisXSD.Text = ProperPath(txtDirConfigCentraal.Text)
        End If

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace B1")
        lsLabo = ""
        ' The laboratory checks run only when the list shows at least one laboratory. With an
        ' empty list, contact name, XSD folder and addresses are not required.
        If lstLaboratoria.Items.Count > 0 Then
            If gbMakeDataDump = True Then ToDump("btnSave_Click Validate labos = " & Trim(txtLaboratoriumContactpersoonNaam.Text))
            If Trim(txtLaboratoriumContactpersoonNaam.Text) = "" Then
                If gbMakeDataDump = True Then ToDump("btnSave_Click Exit M")
                MessageBox.Show(TEKST(2356), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedTab = tabpageLaboratorium
                If txtLaboratoriumContactpersoonNaam.CanFocus Then
                    txtLaboratoriumContactpersoonNaam.Focus()
                End If
                Exit Sub
            End If
            If gbMakeDataDump = True Then ToDump("btnSave_Click Validate labos B")
            If txtLaboratoriumBasisXSD.Text = "" OrElse Not System.IO.Directory.Exists(ProperPath(txtLaboratoriumBasisXSD.Text)) Then
                If gbMakeDataDump = True Then ToDump("btnSave_Click Exit N")
                MessageBox.Show(TEKST(2357), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedTab = tabpageLaboratorium
                If txtLaboratoriumBasisXSD.CanFocus Then
                    txtLaboratoriumBasisXSD.Focus()
                End If
                Exit Sub
            End If
            ' In preparation mode every laboratory 1 to liNrLaboratoria needs a non-blank address.
            ' A Nothing address counts as blank.
            If gbModusVoorbereiding = True Then
                For lilp = 1 To liNrLaboratoria
                    If IsNothing(lsLaboratoria(lilp).Adres) OrElse lsLaboratoria(lilp).Adres.Trim = "" Then
                        If gbMakeDataDump = True Then ToDump("btnSave_Click Exit O")
                        MessageBox.Show(TEKST(2915), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        TabControl1.SelectedTab = tabpageLaboratorium
                        Exit Sub
                    End If
                Next

            End If
            ' lsLabo is the report name written to Reporting.ini. It is the first laboratory
            ' flagged as default, or laboratory 1 when none is flagged. It stays empty when there
            ' are no laboratories.
            If gbMakeDataDump = True Then ToDump("btnSave_Click Find default LABO")
            If liNrLaboratoria > 0 Then
                For lilp = 1 To liNrLaboratoria
                    If lsLaboratoria(lilp).DefaultLabo = "1" Then
                        lsLabo = lsLaboratoria(lilp).NaamRapport
                        Exit For
                    End If
                Next
                If lsLabo = "" Then
                    lsLabo = lsLaboratoria(1).NaamRapport
                End If
            End If

        End If

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace C")

        ' The restart check compares the old globals with the dialog, so it must run before the
        ' RALVORIA server folder and the send/receive menu code are overwritten further down. Menu
        ' codes: neither box checked = "1", only send = "2", only receive = "3", both = "0".
        If gsDirRALVORIAServerConfig <> txtDirConfigRALVORIAServer.Text Then
            lbNotAsRestart = True
        End If
        If chkMenuVerzenden.Checked = False And chkMenuOntvangen.Checked = False Then
            If Not gsShowVerzendenEnOntvangen = "1" Then lbNotAsRestart = True
        End If
        If chkMenuVerzenden.Checked = True And chkMenuOntvangen.Checked = False Then
            If Not gsShowVerzendenEnOntvangen = "2" Then lbNotAsRestart = True
        End If
        If chkMenuVerzenden.Checked = False And chkMenuOntvangen.Checked = True Then
            If Not gsShowVerzendenEnOntvangen = "3" Then lbNotAsRestart = True
        End If
        If chkMenuVerzenden.Checked = True And chkMenuOntvangen.Checked = True Then
            If Not gsShowVerzendenEnOntvangen = "0" Then lbNotAsRestart = True
        End If

        ' The soft keyboard value is "0" by default, "1" for both, "2" for show-only. If both
        ' boxes were checked, the later test wins and the value is "2".
        gsToonKeyboardDynamisch = "0"
        If chkSoftKeyboardBoth.Checked = True Then
            gsToonKeyboardDynamisch = "1"
        End If
        If chkSoftKeyboardShowOnly.Checked = True Then
            gsToonKeyboardDynamisch = "2"
        End If

        gsHoofdgroepAspectVerplicht = "0"
        If chkVerplichtSelecterenHoofdgroepAspekt.Checked = True Then
            gsHoofdgroepAspectVerplicht = "1"
        End If

        gsValideerVisueelMonsterBijDubbeleMonstercodes = "0"
        If chkValideerVisueelMonsterBijDubbeleMonstercodes.Checked = True Then
            gsValideerVisueelMonsterBijDubbeleMonstercodes = "1"
        End If

        gsMonsterinvoerMethode = "1"
        If optMonsterinvoerMethodeGrid.Checked = True Then
            gsMonsterinvoerMethode = "0"
        End If

        gsMonsterinvoerMethode = "1"

        gsVoortgangOpenenProject = "1"
        If chkVoortgangTonenOpenenProjecten.Checked = False Then
            gsVoortgangOpenenProject = "0"
        End If

        gsVerwijsMateriaalmonstersAlsVMBijKopie = "0"
        If chkVerwijsMateriaalmonstersAlsVMBijKopie.Checked = True Then
            gsVerwijsMateriaalmonstersAlsVMBijKopie = "1"
        End If

        gsHandhaafVMmonstersBijKopie = "0"
        If chkHandhaafVMmonstersBijKopie.Checked = True Then
            gsHandhaafVMmonstersBijKopie = "1"
        End If

        gsVerwijderUitArchiefDirectVolledigVerwijderen = "0"
        If chkVerwijderUitArchiefDirectVolledigVerwijderen.Checked = True Then
            gsVerwijderUitArchiefDirectVolledigVerwijderen = "1"
        End If


        ' The edit boxes show only the format type last selected (liLastIndexMonsterInvoerAutoNr).
        ' Their values are copied into the arrays first, so the loop below writes all five types
        ' with current data. Index 0 or less means no type was selected and nothing is copied.
        If liLastIndexMonsterInvoerAutoNr > 0 Then
            lsMonsterAutoNrVoorloper(liLastIndexMonsterInvoerAutoNr) = txtMonsterInvoerAutoNrVoorv.Text
            liSeconden = -1
            On Error Resume Next
            liSeconden = txtMonsterInvoerAutoNrDigits.Text
            On Error GoTo 0
            ' The digit count falls back to 0 when outside 0 to 25 or not numeric. For example,
            ' "30" gives 0, "abc" stays -1 and gives 0, and "6" stays 6.
            If liSeconden < 0 Or liSeconden > 25 Then
                liSeconden = 0
            End If
            lsMonsterAutoNrNrDigits(liLastIndexMonsterInvoerAutoNr) = liSeconden.ToString
            lsMonsterAutoNrAchtervoegsel(liLastIndexMonsterInvoerAutoNr) = txtMonsterInvoerAutoNrAchterv.Text
        End If

        'Weg schrijven ConfigAutoNummering.ini
        lIniCfgNummer = New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
        'Weg schrijven ConfigAutoNummering.ini: ALGEMEEN

        lsValue = "1"
        If chkMonsterInvoerAutoNrActief.Checked = False Then
            lsValue = "0"
        End If
        lIniCfgNummer.WriteString("General", "Actief", lsValue)

        ' Format types are fixed at five, written as sections OpmaakType1 to OpmaakType5 with
        ' prefix, digit count and suffix.
        For liIndex = 1 To 5
            lIniCfgNummer.WriteString("OpmaakType" & liIndex.ToString, "Voorloper", lsMonsterAutoNrVoorloper(liIndex))
            lIniCfgNummer.WriteString("OpmaakType" & liIndex.ToString, "NrDigits", lsMonsterAutoNrNrDigits(liIndex))
            lIniCfgNummer.WriteString("OpmaakType" & liIndex.ToString, "Achtervoegsel", lsMonsterAutoNrAchtervoegsel(liIndex))
        Next

        ' A new iniFile object on the same path. The Bronnummers section goes into the same
        ' ConfigAutoNummering.ini as the sample formats.
        lIniCfgNummer = New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))

        lsValue = "1"
        If chkAutoBronnummers.Checked = False Then
            lsValue = "0"
        End If
        lIniCfgNummer.WriteString("Bronnummers", "Actief", lsValue)

        lsValue = "0"
        If chkAutoBronnummersKopieBronNieuweWaarde.Checked = True Then
            lsValue = "1"
        End If
        lIniCfgNummer.WriteString("Bronnummers", "KopieBronNieuweWaarde", lsValue)

        lsValue = "0"
        If chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Checked = True Then
            lsValue = "1"
        End If
        lIniCfgNummer.WriteString("Bronnummers", "KopieBronViaRuimteNieuweWaarde", lsValue)


        lIniCfgNummer.WriteString("Bronnummers", "Voorloper", txtAutoBronnummersVoorvoegsel.Text.Trim)
        liSeconden = -1
        On Error Resume Next
        liSeconden = txtAutoBronnummersDigits.Text.Trim
        On Error GoTo 0
        ' Same 0 to 25 rule as the sample numbering digits: anything outside that range or not
        ' numeric is saved as 0.
        If liSeconden < 0 Or liSeconden > 25 Then
            liSeconden = 0
        End If
        lIniCfgNummer.WriteString("Bronnummers", "NrDigits", liSeconden.ToString)
        lIniCfgNummer.WriteString("Bronnummers", "Achtervoegsel", txtAutoBronnummersAchtervoegsel.Text.Trim)



        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace D")


        ' The default differs per branch, but in both branches the value ends up "1" exactly when
        ' the box is checked.
        If gsFlagEindcontrole = True Then
            'Afronden locatie via Afronden Klassieke inventarisatie bij keuze Vigerend/ NIET vigerend.
            gsCloseViaAfronden = "1"
            If chkCloseViaAfronden.Checked = False Then
                gsCloseViaAfronden = "0"
            End If
        Else
            gsCloseViaAfronden = "0"
            If chkCloseViaAfronden.Checked = True Then
                gsCloseViaAfronden = "1"
            End If
        End If

        gsConfigRuimteKlapAltijdOpen = "0"
        If chkConfigRuimteKlapAltijdOpen.Checked = True Then
            gsConfigRuimteKlapAltijdOpen = "1"
        End If

        If chkMenuVerzenden.Checked = False And chkMenuOntvangen.Checked = False Then
            gsShowVerzendenEnOntvangen = "1"
        Else
            If chkMenuVerzenden.Checked = True And chkMenuOntvangen.Checked = False Then
                gsShowVerzendenEnOntvangen = "2"
            Else
                If chkMenuVerzenden.Checked = False And chkMenuOntvangen.Checked = True Then
                    gsShowVerzendenEnOntvangen = "3"
                Else
                    gsShowVerzendenEnOntvangen = "0"
                End If
            End If
        End If

        ' The folder globals are overwritten only here, after the restart check has compared the
        ' old server folder with the dialog.
        gsDirConfigCentraal = txtDirConfigCentraal.Text

        gsDirProject = txtDirProjecten.Text
        gsDirDatabase = txtDirDatabase.Text
        gsDirCommunicatie = txtDirCommunicatie.Text
        gsDirRALVORIAServerConfig = txtDirConfigRALVORIAServer.Text
        gsDirUitwisselmapFotos = txtDirUitwisselmapFotos.Text

        gsButtonFotosNietTonen = "0"
        ' The photo button can be hidden only when a photo exchange folder is set. Without that
        ' folder the flag stays "0" whatever the box says.
        If ckhFotoButtonOnzichtbaar.Checked = True AndAlso gsDirUitwisselmapFotos <> "" Then
            gsButtonFotosNietTonen = "1"
        End If


        gbUseTcpClient = optTCPJa.Checked

        gsTCPDelResAfterSend = "0"
        If chkTCP1.Checked = True Then gsTCPDelResAfterSend = "1"

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace E")


        gsTestWebAvailabilityStart = "0"
        If optGPRS1Ja.Checked = True Then
            gsTestWebAvailabilityStart = "1"
        End If

        gsServerIP = txtIPAdres.Text
        giPPCPort = TextBoxPPCPort.Text
        ' The default of 40 survives only if CInt fails on the box text. The result is then
        ' clamped to 10 to 120. For example, "5" becomes 10, "200" becomes 120, and "abc" keeps
        ' 40.
        gdTimeOutAccept = "40"

        On Error Resume Next
        gdTimeOutAccept = CInt(txtTimeOutAccept.Text)
        On Error GoTo 0
        If gdTimeOutAccept < 10 Then
            gdTimeOutAccept = 10
        End If
        If gdTimeOutAccept > 120 Then
            gdTimeOutAccept = 120
        End If

        gsNickName = txtInspecteur.Text
        gsEmailSMTP = txtEmailAlgSMTP.Text
        gsEmailSMTPPort = txtEmailAlgSMTPPort.Text
        gsEmailVan = txtEmailAlgAfzEmail.Text
        gsEmailVanNaam = txtEmailAlgAfzNaam.Text
        gsEmailMeldingsformulierTo = txtEmailMeldingsformulierTo.Text

        gsEmailUseSSL = "0"
        If chkEmailSSL.Checked Then
            gsEmailUseSSL = "1"
        End If

        gsEmailUseAuthentication = "0"
        If chkEmailAuthentication.Checked Then
            gsEmailUseAuthentication = "1"
        End If

        gsEmailCredentialsAccount = txtEmailCredentialsAccount.Text
        gsEmailCredentialsPassword = txtEmailCredentialsPassword.Text

        gsValideerInvoerBijSluitenInventarisatie = "0"
        If chkVerplichtheidValideerBijAfsluiten.Checked = True Then
            gsValideerInvoerBijSluitenInventarisatie = "1"
        End If


        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace F")

        '''''''''''''''''''''
        '   Inspecteur(s)   '
        '''''''''''''''''''''
        gsDefaultInspecteur = ""
        ' The checked default inspectors are joined with "#" in list order. For example, checked
        ' items A and C give "A#C". No check gives an empty string.
        If chlbInspecteurDefault.CheckedItems.Count > 0 Then
            For liIndex = 1 To chlbInspecteurDefault.CheckedItems.Count
                If gsDefaultInspecteur <> "" Then
                    gsDefaultInspecteur = gsDefaultInspecteur & "#"
                End If
                gsDefaultInspecteur = gsDefaultInspecteur & chlbInspecteurDefault.CheckedItems(liIndex - 1).ToString
            Next
        End If
        gsDefaultInspecteurWerk = ""

        If gbModusVoorbereiding = False Then
            ' Font sizes apply only outside preparation mode. Only a changed grid or menu size
            ' forces a restart. The general, treeview and option sizes take effect through
            ' SetFontVoorFontSizeControls.
            If gsFontInventarisatieGrid <> updFontsizeGrid.Value.ToString Or gsFontInventarisatieMenu <> updFontsizeMenus.Value.ToString Then
                lbNotAsRestart = True
            End If
            gsFontInventarisatie = updFontsizeAlgemeen.Value.ToString
            gsFontInventarisatieTreeview = updFontsizeTreeview.Value.ToString
            gsFontInventarisatieGrid = updFontsizeGrid.Value.ToString
            gsFontInventarisatieCheckboxesOptions = updFontsizeOptions.Value.ToString
            gsFontInventarisatieMenu = updFontsizeMenus.Value.ToString
            SetFontVoorFontSizeControls()
        End If

        'De waarden in de iniFileVelsaviaIni die onderstaand niet terug worden gezet in de ini file
        'gaan verloren omdat eerst iniFileVelsaviaIni.Sections.Clear() wordt uitgevoerd in WriteIni.
        'Dit betreft standaard de waarden van contactpersonen laboratorium.
        'Omdat deze contectpersonen door de gebruiker ingevuld kunnan worden in de wizard dienen we deze
        'waarden eerst op te vangen in variable en ze later weer terug te zetten in de iniFileVelsaviaIni.

        lsTemp(1) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastAdmContVoorletters", "")
        lsTemp(2) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastAdmContTussenvoegsel", "")
        lsTemp(3) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastAdmContNaam", "")
        lsTemp(4) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastAdmContEmail", "")
        lsTemp(5) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastAdmContTelefoon", "")
        lsTemp(6) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastTechContVoorletters", "")
        lsTemp(7) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastTechContTussenvoegsel", "")
        lsTemp(8) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastTechContNaam", "")
        lsTemp(9) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastTechContEmail", "")
        lsTemp(10) = iniFileVelsaviaIni.GetString("LabopdrachtDetect", "LastTechContTelefoon", "")

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace G")

        'Weg schrijven TaldatoVelsavia.ini
        System.IO.File.Delete(iniFileVelsaviaIni.FileName)
        ' The ten contact values in lsTemp were read just before this delete. They are written
        ' back after WriteIniAlgemeen, so they survive the rebuild.
        WriteIni()

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace H")

        'Weg schrijven TaldatoVelsavia.ini : Overige items
        If chkKleur1.Checked = True Then
            gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "geen"
        Else
            ' This preset value is what gets stored if reading the button colour raises an error.
            lsValue = "-10281"
            On Error Resume Next
            lsValue = btnKleur1.BackColor.ToArgb.ToString
            On Error GoTo 0
            gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = lsValue
        End If

        If chkKleur2.Checked = True Then
            gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "geen"
        Else
            lsValue = "-10281"
            On Error Resume Next
            lsValue = btnKleur2.BackColor.ToArgb.ToString
            On Error GoTo 0
            gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = lsValue
        End If

        If chkKleur3.Checked = True Then
            gsRALVORIAAlgemeen.lsBackcolorVerplichtRapportage = "geen"
        Else
            lsValue = "-10281"
            On Error Resume Next
            lsValue = btnKleur3.BackColor.ToArgb.ToString
            On Error GoTo 0
            gsRALVORIAAlgemeen.lsBackcolorVerplichtRapportage = lsValue
        End If

        ' ldBuffer is 1 if the disk space control cannot be read.
        ldBuffer = 1
        On Error Resume Next
        ldBuffer = txtDiskruimte.Value
        On Error GoTo 0
        ' CheckDiskSpace runs only when the critical disk space limit changed. It checks the
        ' project folder against the new limit, using the four message texts it is given.
        If ldBuffer <> gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte Then
            gsRALVORIAAlgemeen.CheckDiskSpace(gsDirProject, ldBuffer,
                                 TEKST(2951), TEKST(2952), TEKST(2953), TEKST(2954))
        End If
        gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte = ldBuffer


        If gsFlagPostcodeNLAPI = "1" And gbModusVoorbereiding Then
            If txtPostcodeNLAPIKey.Text.Trim <> "" AndAlso txtPostcodeNLAPISecret.Text.Trim <> "" Then
                ' This exit comes after the numbering file, TaldatoVelsavia.ini and several globals
                ' have already been written, so those changes stay saved even though the dialog
                ' stays open.
                If txtRALVORIABedrijfID2.Text.Trim = "" Then
                    MessageBox.Show(TEKST(4124), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TabControl1.SelectedTab = tabpagePostcodeNLAPI
                    If txtRALVORIABedrijfID2.CanFocus Then txtRALVORIABedrijfID2.Focus()
                    Exit Sub
                End If
                lsValue = txtPostcodeNLAPIKey.Text
                If Not lsValue.Trim = "" Then
                    ' The keys are encrypted with CompanyGCSID, which was set above from
                    ' txtRALVORIABedrijfID, not from txtRALVORIABedrijfID2. Changing the company ID changes
                    ' the encrypted form of the keys.
                    lsValue = PostcodeNLVersleutelKeys(lsValue, gsRALVORIAAlgemeen.CompanyGCSID)
                End If
                ' Only the encrypted forms are put on gsRALVORIAAlgemeen before WriteIniAlgemeen
                ' saves it. The plain text forms are assigned after the write.
                gsRALVORIAAlgemeen.PostcodeNLAPIKey = lsValue

                lsValue = txtPostcodeNLAPISecret.Text
                If Not lsValue.Trim = "" Then
                    lsValue = PostcodeNLVersleutelKeys(lsValue, gsRALVORIAAlgemeen.CompanyGCSID)
                End If
                gsRALVORIAAlgemeen.PostcodeNLAPISecret = lsValue
            End If
        End If
        ' Saves gsRALVORIAAlgemeen, which now holds the company name and ID, the three
        ' required-field colours, the disk limit and, if entered, the encrypted PostcodeNL keys.
        gsRALVORIAAlgemeen.WriteIniAlgemeen("")
        If gsFlagPostcodeNLAPI = "1" And gbModusVoorbereiding Then
            If Not txtPostcodeNLAPIKey.Text.Trim = "" AndAlso Not txtPostcodeNLAPISecret.Text.Trim = "" Then
                gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted = txtPostcodeNLAPIKey.Text
                gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted = txtPostcodeNLAPISecret.Text
                ' When the PostcodeNL helper already exists, it gets the plain keys at once, so
                ' lookups use them without a restart. When it is Nothing, only gsRALVORIAAlgemeen
                ' holds them.
                If Not IsNothing(gsRALVORIAPostcodeNLFunctions) Then
                    gsRALVORIAPostcodeNLFunctions.APIKey = gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted
                    gsRALVORIAPostcodeNLFunctions.APISecret = gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted
                End If
            End If
        End If

        'DE items die verloren zijn gegaan weer terugzetten
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastAdmContVoorletters", lsTemp(1))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastAdmContTussenvoegsel", lsTemp(2))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastAdmContNaam", lsTemp(3))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastAdmContEmail", lsTemp(4))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastAdmContTelefoon", lsTemp(5))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastTechContVoorletters", lsTemp(6))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastTechContTussenvoegsel", lsTemp(7))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastTechContNaam", lsTemp(8))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastTechContEmail", lsTemp(9))
        iniFileVelsaviaIni.WriteString("LabopdrachtDetect", "LastTechContTelefoon", lsTemp(10))


        'Weg schrijven TCP_Config.ini en GPS_Config.ini
        SaveTCPConfig()

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace I")

        'Weg schrijven NotitieAfsprakenDefault.ini
        lsFilePath = gsDirConfigCentraal & "NotitieAfsprakenDefault.ini"
        ' The notes file is taken from the central folder. If it is missing there but exists
        ' locally, the local copy is rewritten instead. If it exists nowhere, a new one goes in
        ' the central folder.
        If Not System.IO.File.Exists(lsFilePath) Then
            If System.IO.File.Exists(gsDirConfig & "NotitieAfsprakenDefault.ini") Then
                lsFilePath = gsDirConfig & "NotitieAfsprakenDefault.ini"
            End If
        End If
        ' The file is deleted and rebuilt from lsStandaardNotities. With zero notes it is not
        ' recreated at all. File.Delete does nothing for an absent file.
        System.IO.File.Delete(lsFilePath)
        If liNrStandaardNotities > 0 Then
            lIniFile = New iniFile(lsFilePath)
            For liIndex = 1 To liNrStandaardNotities
                lIniFile.WriteString("Item" & liIndex.ToString, "Titel", lsStandaardNotities(liIndex).Titel)
                lsValue = lsStandaardNotities(liIndex).Document
                ' Document paths under the local or central config folder are stored with a
                ' "[config]" prefix instead of the folder, compared without case. For example,
                ' with a config folder of C:\Cfg\, the path c:\cfg\Notes\a.docx is stored as
                ' [config]Notes\a.docx.
                If lsValue.ToLower.StartsWith(gsDirConfig.ToLower) Then
                    lsValue = "[config]" & lsValue.Substring(Len(gsDirConfig))
                End If
                If lsValue.ToLower.StartsWith(gsDirConfigCentraal.ToLower) Then
                    lsValue = "[config]" & lsValue.Substring(Len(gsDirConfigCentraal))
                End If
                lIniFile.WriteString("Item" & liIndex.ToString, "Document", lsValue)
                lIniFile.WriteString("Item" & liIndex.ToString, "Opmerking", ResolveCarigeReturns(lsStandaardNotities(liIndex).Opmerkingen))
            Next
        End If

        ' For the own project database link, the central file is used when present, otherwise an
        ' existing local one, otherwise a new central one.
        If gsProjectNieuwEigenDatabase = "1" Then
            lsFilePath = gsDirConfigCentraal & "KoppelEigenProjectdatabase.ini"
            If Not System.IO.File.Exists(lsFilePath) Then
                If System.IO.File.Exists(gsDirConfig & "KoppelEigenProjectdatabase.ini") Then
                    lsFilePath = gsDirConfig & "KoppelEigenProjectdatabase.ini"
                End If
            End If
            If Not System.IO.File.Exists(lsFilePath) Then
                lsFilePath = gsDirConfigCentraal & "KoppelEigenProjectdatabase.ini"
            End If
            lIniFile = New iniFile(lsFilePath)
            lIniFile.WriteString("General", "Tabel", txtKopDatabaseTabel.Text)
            lIniFile.WriteString("General", "KolomZichtbaar", txtKopDatabaseKolommenZichtbaar.Text)
            ' TypeDatabase codes: SQL Server = "2", Oracle = "3", ODBC = "4", and any other choice
            ' = "1" (the Access file stored under Database).
            If optDatabaseSQL.Checked Then
                lsValue = "2"
            Else
                If optDatabaseOracle.Checked Then
                    lsValue = "3"
                Else
                    If optDatabaseODBC.Checked Then
                        lsValue = "4"
                    Else
                        lsValue = "1"
                    End If
                End If
            End If
            lIniFile.WriteString("General", "TypeDatabase", lsValue)
            lIniFile.WriteString("General", "Database", txtKopDatabaseAccessBestand.Text)

            lIniFile.WriteString("General", "OracleDataSource", txtKopDatabaseOracleDatasource.Text)
            lIniFile.WriteString("General", "OracleUser", txtKopDatabaseOracleLogin.Text)
            ' The passwords are encrypted as the FTP passwords are; Configuratie_Load also reads a
            ' plain one.
            InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
            lIniFile.WriteString("General", "OraclePassword", VersleutelTekst(txtKopDatabaseOraclePassword.Text))

            lIniFile.WriteString("General", "SQLServerDataSource", txtKopDatabaseSQLServer.Text)
            lIniFile.WriteString("General", "SQLServerDatabase", txtKopDatabaseSQLDatabase.Text)
            lsValue = "0"
            ' SQLServerLoginType is "1" for a SQL Server login and "0" for the other login option.
            If optKopDatabaseSQLTypeLoginSQLServer.Checked Then
                lsValue = "1"
            End If
            lIniFile.WriteString("General", "SQLServerLoginType", lsValue)
            lIniFile.WriteString("General", "SQLServerLogin", txtKopDatabaseSQLLogin.Text)
            lIniFile.WriteString("General", "SQLServerPassword", VersleutelTekst(txtKopDatabaseSQLPassword.Text))

            lIniFile.WriteString("General", "ODBCDSN", txtKopDatabaseDSN.Text)

        End If

        'Weg schrijven LaboratoriumAlgemeen.ini
        lsFilePath = gsDirConfig & "LaboratoriumAlgemeen.ini"
        ' Unlike the notes and database files, the local LaboratoriumAlgemeen.ini is preferred,
        ' with the central one used only when there is no local file.
        If Not System.IO.File.Exists(lsFilePath) Then
            lsFilePath = gsDirConfigCentraal & "LaboratoriumAlgemeen.ini"
        End If
        lIniFile = New iniFile(lsFilePath)
        ' LastSelected is read before the delete and written back afterwards. It is the only
        ' earlier key kept, and every other key in the file is replaced by the dialog values.
        lsValue = lIniFile.GetString("General", "LastSelected", "")
        'Eerst weghalen!
        System.IO.File.Delete(lsFilePath)
        lIniFile = New iniFile(lsFilePath)
        lIniFile.WriteString("General", "ContactpersoonNaam", txtLaboratoriumContactpersoonNaam.Text)
        lIniFile.WriteString("General", "ContactpersoonFunctie", txtLaboratoriumContactpersoonFunctie.Text)
        lIniFile.WriteString("General", "ContactpersoonEmail", txtLaboratoriumContactpersoonEmail.Text)
        lIniFile.WriteString("General", "ContactpersoonTelefoon", txtLaboratoriumContactpersoonTelefoon.Text)
        lIniFile.WriteString("General", "XSDBestanden", ProperPath(txtLaboratoriumBasisXSD.Text))
        lIniFile.WriteString("General", "LastSelected", lsValue)


        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace J")

        'Weg schrijven LaboratoriumLogin.ini
        lsFilePath = gsDirConfig & "LaboratoriumLogin.ini"
        ' Local first, then central. The [LaboratoriumN] sections are removed and rebuilt from
        ' lsLaboratoria, so a laboratory removed in the dialog disappears from it. With zero
        ' laboratories, none is written. The other sections (the packages, code lists and schemas
        ' that the lab order form reads from this file) stay.
        If Not System.IO.File.Exists(lsFilePath) Then
            lsFilePath = gsDirConfigCentraal & "LaboratoriumLogin.ini"
        End If
        'Eerst weghalen!
        lIniFile = New iniFile(lsFilePath)
        ' The delete loop walks Laboratorium1, Laboratorium2 and so on, and stops at the first
        ' index whose Naam is empty.
        liIndex = 1
        Do While lIniFile.GetString("Laboratorium" & liIndex.ToString, "Naam", "") <> ""
            lIniFile.INIDelete("Laboratorium" & liIndex.ToString, Nothing)
            liIndex += 1
        Loop
        ' Exactly one laboratory must be default before writing. If none is flagged, laboratory 1
        ' becomes default.
        If liNrLaboratoria > 0 Then
            lbDoorgaan = False
            Dim liIndAcDefLabo As Integer = 0
            For liIndex = 1 To liNrLaboratoria
                If lsLaboratoria(liIndex).DefaultLabo = "1" Then
                    liIndAcDefLabo = liIndAcDefLabo + 1
                    lbDoorgaan = True
                End If
            Next
            If lbDoorgaan = False Then
                lsLaboratoria(1).DefaultLabo = "1"
            End If
            ' With more than one default: when liOnthoudDefaultLabo is -1, the first flagged
            ' laboratory keeps the flag. Otherwise only the laboratory at index
            ' liOnthoudDefaultLabo keeps it. For example, labs 2 and 3 flagged with
            ' liOnthoudDefaultLabo = 3 leaves only 3.
            If liIndAcDefLabo > 1 Then
                liIndAcDefLabo = 0
                If liOnthoudDefaultLabo = -1 Then
                    For liIndex = 1 To liNrLaboratoria
                        If lsLaboratoria(liIndex).DefaultLabo = "1" Then
                            liIndAcDefLabo = liIndAcDefLabo + 1
                            If liIndAcDefLabo > 1 Then
                                lsLaboratoria(liIndex).DefaultLabo = "0"
                            End If
                        End If
                    Next
                Else
                    For liIndex = 1 To liNrLaboratoria
                        If lsLaboratoria(liIndex).DefaultLabo = "1" Then
                            If liOnthoudDefaultLabo = liIndex Then
                                lsLaboratoria(liIndex).DefaultLabo = "1"
                            Else
                                lsLaboratoria(liIndex).DefaultLabo = "0"
                            End If
                        End If
                    Next
                End If
            End If

            ' Sections are renumbered 1 to liNrLaboratoria in array order. The offer file is
            ' stored without its folder, through RemovePath.
            For liIndex = 1 To liNrLaboratoria
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "Naam", lsLaboratoria(liIndex).Naam)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "NaamRapport", lsLaboratoria(liIndex).NaamRapport)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "Adres", lsLaboratoria(liIndex).Adres)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "Postcode", lsLaboratoria(liIndex).Postcode)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "Plaats", lsLaboratoria(liIndex).Plaats)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "DefaultLabo", lsLaboratoria(liIndex).DefaultLabo)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "KVKNummer", lsLaboratoria(liIndex).KVKNummer)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "VestigingID", lsLaboratoria(liIndex).Vestigingsnummer)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "VoegRuimtenaamToe", lsLaboratoria(liIndex).VoegRuimtenaamToe)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "DetectLaboratorium", lsLaboratoria(liIndex).DetectLaboratorium)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "Klantcode", lsLaboratoria(liIndex).Klantcode)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "Aanbodbestand", gsRALVORIAAlgemeen.RemovePath(lsLaboratoria(liIndex).Aanbodbestand))
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "AanbodbestandDateTimeStamp", lsLaboratoria(liIndex).AanbodbestandDateTime)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "UrgentieStandaard", lsLaboratoria(liIndex).UrgentieStandaard)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "AnalyseStandaard", lsLaboratoria(liIndex).AnalyseStandaard)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "AnalyseLuchtStandaard", lsLaboratoria(liIndex).AnalyseLuchtStandaard)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "AnalyseKleefStandaard", lsLaboratoria(liIndex).AnalyseKleefStandaard)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "XSDAanbod", lsLaboratoria(liIndex).XSDAanbod)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "XSDOpdracht", lsLaboratoria(liIndex).XSDOpdracht)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "XSDResultaat", lsLaboratoria(liIndex).XSDResultaat)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "CommunicatieMethode", lsLaboratoria(liIndex).CommunicatieMethode)
                ' Both communication folders are derived from the shared communication folder, not
                ' from the laboratory, so every laboratory section gets the same two values.
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "CommunicatieMap", gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Requests", gsDirCommunicatie))
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "CommunicatieMapResultaten", gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Results", gsDirCommunicatie))
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "FTPPath", lsLaboratoria(liIndex).FTPPath)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "FTPUser", lsLaboratoria(liIndex).FTPUser)
                Dim lsBuf As String = lsLaboratoria(liIndex).FTPPassword
                Dim lsBuf_Save As String = lsBuf
                InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
                lsBuf = Trim(VersleutelTekst(lsBuf))
                If lsBuf = "ERROR" Then
                    lsBuf = lsBuf_Save
                End If
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "FTPPassword", lsBuf)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "FTPFingerprint", lsLaboratoria(liIndex).FTPFingerprint)
                lIniFile.WriteString("Laboratorium" & liIndex.ToString, "FTPAddUserToPath", lsLaboratoria(liIndex).FTPAddUserToPath)
            Next
        End If

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace K")

        'Weg schrijven: APEX_Config.ini
        lsDirAPEXConfig = gsDirConfigCentraal
        ' The APEX file prefers the central folder, then an existing local file, else a new file
        ' in the central folder.
        If System.IO.File.Exists(gsDirConfigCentraal & "APEX_Config.ini") Then
            lsDirAPEXConfig = gsDirConfigCentraal
        Else
            If System.IO.File.Exists(gsDirConfig & "APEX_Config.ini") Then
                lsDirAPEXConfig = gsDirConfig
            Else
                lsDirAPEXConfig = gsDirConfigCentraal
            End If
        End If
        ' APEX_Config.ini is written only when both the server IP and the inspector name are
        ' filled. Otherwise the existing file is left as it is.
        If txtApexImportIPAdres.Text <> "" And txtApexImportInspecteur.Text <> "" Then
            lIniFile = New iniFile(lsDirAPEXConfig & "APEX_Config.ini")
            lIniFile.WriteString("ImportASB", "ServerIP", txtApexImportIPAdres.Text)
            lIniFile.WriteString("ImportASB", "Nickname", txtApexImportInspecteur.Text)

            liSeconden = -1
            On Error Resume Next
            liSeconden = txtApexImportPPCPort.Text
            On Error GoTo 0
            ' A port that is zero, negative or not numeric is saved as an empty value, not as a
            ' number.
            If liSeconden > 0 Then
                lIniFile.WriteString("ImportASB", "PPCPort", liSeconden.ToString)
            Else
                lIniFile.WriteString("ImportASB", "PPCPort", "")
            End If
            liSeconden = -1
            On Error Resume Next
            liSeconden = txtApexImportTimeOutAccept.Text
            On Error GoTo 0

            ' The timeout is clamped to 10 to 120, so text that is not numeric (still -1) is saved
            ' as 10.
            If liSeconden < 10 Then liSeconden = 10
            If liSeconden > 120 Then liSeconden = 120
            If liSeconden > 0 Then
                lIniFile.WriteString("ImportASB", "TimeOutAccept", liSeconden.ToString)
            Else
                lIniFile.WriteString("ImportASB", "TimeOutAccept", "10")
            End If
            lIniFile.WriteString("Directories", "ApexImport", ProperPath(txtApexImportPath.Text))
        End If


        'Weg schrijven Reporting.ini : ConfigCentraal
        lIniFileRapportageTemplate = New iniFile(gsDirConfig & "Reporting.ini")
        ' Every Reporting.ini write runs under On Error Resume Next until the On Error GoTo 0
        ' below, so a failing write is skipped and saving continues.
        On Error Resume Next
        lIniFileRapportageTemplate.WriteString("Directories", "ConfigCentraal", ProperPath(gsDirConfigCentraal))

        lsInspecteurRapportageTemplate = lIniFileRapportageTemplate.GetString("Directories", "GenereerWordDoc", "")

        lIniFileRapportageTemplate.WriteString("Bedrijf", "Naam", BEDRIJFSNAAMTXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "RALVORIABedrijfID", txtRALVORIABedrijfID.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "Adres", STRAATNAAMTXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "PCPlaats", POSTCODETXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "Telefoon", PHONETXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "Email", txtEmail.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "Website", txtWebsite.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "CertificaatNr", txtCertificaat.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "Fax", FAXTXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "Postbus", PBNUMTXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "PBPCPlaats", PBPOSTCODETXT.Text)
        lIniFileRapportageTemplate.WriteString("Bedrijf", "SCACode", txtSCACode.Text)

        lIniFileRapportageTemplate.WriteString("Auteur", "Naam", AUTEURTXT.Text)
        lIniFileRapportageTemplate.WriteString("Auteur", "Toestel", TOESTELTXT.Text)
        lIniFileRapportageTemplate.WriteString("Auteur", "Email", txtEmailAuteur.Text)


        lIniFileRapportageTemplate.WriteString("Projectleider", "Naam", txtProjNaam.Text)
        lIniFileRapportageTemplate.WriteString("Projectleider", "Toestel", txtProjTelefoon.Text)
        lIniFileRapportageTemplate.WriteString("Projectleider", "Email", txtProjEmail.Text)

        ' The laboratory name written here is lsLabo, picked before the default normalisation
        ' above. It is blank when the dialog had no laboratories.
        lIniFileRapportageTemplate.WriteString("Laboratorium", "Naam", lsLabo)
        lIniFileRapportageTemplate.WriteString("Laboratorium", "Boorbedrijf", BEDRIJFSNAAMTXT.Text)

        On Error GoTo 0

        If chbDisableCommitmentFotos.Checked = True Then
            gsDisableCommitmentFotos = "1"
        Else
            gsDisableCommitmentFotos = "0"
        End If
        ' This flag is written straight into TaldatoVelsavia.ini after WriteIni rebuilt it, so it
        ' is stored even though it is set this late.
        iniFileVelsaviaIni.WriteString("General", "VerplichtingFotosUitschakelen", gsDisableCommitmentFotos)

        If gbMakeDataDump = True Then ToDump("btnSave_Click Trace L")

        ' A restart is forced on a first-time configuration or when the RALVORIA server folder, the
        ' send/receive menus or the grid/menu font size changed. End stops the process at once
        ' after the licence is released, so no form closing code runs on this path.
        If gbConfigFromStart = True Or lbNotAsRestart = True Then
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit P")
            MessageBox.Show(TEKST(145), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim Instance3 As CryptoLicensingClass
            Instance3 = New CryptoLicensingClass
            Instance3.ReleaseLicense()
            End
        Else
            ' gbNietReageren is set before the form closes.
            gbNietReageren = True
            Me.Close()
            If gbMakeDataDump = True Then ToDump("btnSave_Click Exit")
            Exit Sub
Error1Configuratie:
            If gbMakeDataDump = True Then ToDump("btnSave_Click Error:" & Err.Description)
            liNrOfInpectors = 1
            Resume Next
        End If
    End Sub

End Class

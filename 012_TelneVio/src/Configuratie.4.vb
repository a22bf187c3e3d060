Imports RALVORIA.Reporting.Global

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form is first shown and must keep its order, because later steps read
    ''' what earlier ones set. The font-size layout is measured from the current position of
    ''' chkVerplichtheidValideerBijAfsluiten, the centred notes panel uses the form size set at the
    ''' top, and the Load's own sender and e are passed on to
    ''' chkMonsterInvoerAutoNrActief_CheckedChanged.
    ''' </summary>
    Private Sub Configuratie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Opstarten.gbNietReageren = False
        ' The fixed size is applied before CenterToScreen and before pnlStandaardNotitiesAfspraken
        ' is centred, because both calculations use the current Width and Height; changing this
        ' order would centre on the designer size instead.
        Me.Width = 685 '22 januari 2013.
        Me.Height = 540 '22 januari 2013.
        Me.Icon = Opstarten.frmHoofdmenu.Icon '20200213 GN2-83 Applicatie heeft RALVORIA app Icoons
        '-----------------------------
        Application.DoEvents()
        ' DoEvents on both sides of CenterToScreen lets the window handle the pending resize
        ' messages before it is centred and the resulting move before the captions are filled.
        Me.CenterToScreen()
        Application.DoEvents()
        '-----------------------------
        Me.Text = Opstarten.gsSoftwareNaam & " - " & Opstarten.TEKST(191) & " " & Opstarten.gsVersie
        btnOK.Text = Opstarten.TEKST(8)
        btnCancel.Text = Opstarten.TEKST(7)
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '------------------------ 16 juli 2009 ---------------------------------
        tabpageKoppelingEigenProjectdatabase.Text = Opstarten.TEKST(2254)
        lblKopDatabase1.Text = Opstarten.TEKST(2255)
        lblKopDatabase3.Text = Opstarten.TEKST(2256)
        lblKopDatabase4.Text = Opstarten.TEKST(2257)
        lblDatAcc9.Text = Opstarten.TEKST(2281)
        optDatabaseAccess.Text = Opstarten.TEKST(2282)
        optDatabaseSQL.Text = Opstarten.TEKST(2283)
        optDatabaseOracle.Text = Opstarten.TEKST(2284)
        lblKopDatabase2.Text = Opstarten.TEKST(2285)
        ToolTip1.SetToolTip(txtKopDatabaseAccessBestand, Opstarten.TEKST(2286))
        ToolTip1.SetToolTip(btnBrowseKopDatabaseBestand, Opstarten.TEKST(2286))
        lblDatAcc11.Text = Opstarten.TEKST(2287)
        ToolTip1.SetToolTip(txtKopDatabaseOracleDatasource, Opstarten.TEKST(2288))
        lblDatAcc12.Text = Opstarten.TEKST(2289)
        lblDatAcc13.Text = Opstarten.TEKST(2290)
        lblExpLRS3.Text = Opstarten.TEKST(2267)
        ToolTip1.SetToolTip(lblExpLRS3, Opstarten.TEKST(2268))
        ToolTip1.SetToolTip(txtKopDatabaseSQLServer, Opstarten.TEKST(2268))
        lblExpLRS4.Text = Opstarten.TEKST(2269)
        ToolTip1.SetToolTip(lblExpLRS4, Opstarten.TEKST(2270))
        ToolTip1.SetToolTip(txtKopDatabaseSQLDatabase, Opstarten.TEKST(2270))
        lblExpLRS5.Text = Opstarten.TEKST(2259)
        optKopDatabaseSQLTypeLoginWindows.Text = Opstarten.TEKST(2262)
        optKopDatabaseSQLTypeLoginSQLServer.Text = Opstarten.TEKST(2263)
        ToolTip1.SetToolTip(optKopDatabaseSQLTypeLoginWindows, Opstarten.TEKST(2260))
        ToolTip1.SetToolTip(optKopDatabaseSQLTypeLoginSQLServer, Opstarten.TEKST(2261))
        lblExpLRS6.Text = Opstarten.TEKST(2264)
        lblExpLRS7.Text = Opstarten.TEKST(2265)
        '-----------------------------------------------------------------------
        '----------------------------17 nov 2010--------------------------------
        lblKopDatabseODBC.Text = Opstarten.TEKST(3897)
        ToolTip1.SetToolTip(txtKopDatabaseDSN, Opstarten.TEKST(3898))
        optDatabaseODBC.Text = Opstarten.TEKST(3900)
        '-----------------------------------------------------------------------
        '----------------------------29 apr 2020--------------------------------
        If Opstarten.gsFlagPostcodeNLAPI = "1" AndAlso Opstarten.gbModusVoorbereiding Then
            tabpagePostcodeNLAPI.Text = Opstarten.TEKST(4119)
            lblPostcodeNLHead.Text = Opstarten.TEKST(4120)
            lblPostcodeNLAPIBedrijfID.Text = Opstarten.TEKST(3375)
            lblPostcodeNLAPIKey.Text = Opstarten.TEKST(4121)
            lblPostcodeNLAPISecret.Text = Opstarten.TEKST(4122)
            btnPostcodeNLAPITest.Text = Opstarten.TEKST(4123)
        Else
            Me.TabControl1.TabPages.Remove(Me.tabpagePostcodeNLAPI)
        End If

        '-----------------------------------------------------------------------
        '---------------- 20 okt 2011 ------------------------------------------
        lblVerplichtheidVeldenHead.Text = Opstarten.TEKST(2791)
        lblVerplichtVelden1.Text = Opstarten.TEKST(2792)
        lblKleur1.Text = Opstarten.TEKST(2793)
        ToolTip1.SetToolTip(btnKleur1, Opstarten.TEKST(2794))
        chkKleur1.Text = Opstarten.TEKST(2795)
        lblKleur2.Text = Opstarten.TEKST(2796)
        ToolTip1.SetToolTip(btnKleur2, Opstarten.TEKST(2797))
        ' Caption 2795 is shared by all three colour checkboxes, which each switch one
        ' required-field colour off.
        chkKleur2.Text = Opstarten.TEKST(2795)
        lblKleur3.Text = Opstarten.TEKST(2798)
        ToolTip1.SetToolTip(btnKleur3, Opstarten.TEKST(2799))
        chkKleur3.Text = Opstarten.TEKST(2795)
        '-----------------------------------------------------------------------
        '---------------- 06 dec 2011 -- Grid monsterinvoer --------------------
        tabpageMonsterinvoer.Text = Opstarten.TEKST(2856)
        lblMonsterInvoerHead1.Text = Opstarten.TEKST(2842)
        lblMonsterInvoer1.Text = Opstarten.TEKST(2843)
        optMonsterinvoerMethodeScherm.Text = Opstarten.TEKST(2844)
        ToolTip1.SetToolTip(optMonsterinvoerMethodeScherm, Opstarten.TEKST(2830)) '6 dec 2011 - mdb.
        optMonsterinvoerMethodeGrid.Text = Opstarten.TEKST(2845)
        ToolTip1.SetToolTip(optMonsterinvoerMethodeGrid, Opstarten.TEKST(2846)) '6 dec 2011 - mdb.
        '----------------------
        lblMonsterInvoerHead2.Text = Opstarten.TEKST(2847)
        chkMonsterInvoerAutoNrActief.Text = Opstarten.TEKST(2848)
        lblMonsterInvoer2.Text = Opstarten.TEKST(2849)
        lblMonsterInvoer3.Text = Opstarten.TEKST(2850)
        lblMonsterInvoer4.Text = Opstarten.TEKST(2851)
        lblMonsterInvoer5.Text = Opstarten.TEKST(2852)
        '----------------------------------------------------------------------------
        '---------------- 17 jan 2012 -- Bronnummering --------------------
        lblAutoBronnummersHead.Text = Opstarten.TEKST(2857)
        chkAutoBronnummers.Text = Opstarten.TEKST(2861)
        ' The source-numbering labels reuse captions 2850 to 2852 from the sample-number section,
        ' so editing those texts changes both tabs.
        lblAutoBronnummers1.Text = Opstarten.TEKST(2850)
        lblAutoBronnummers2.Text = Opstarten.TEKST(2851)
        lblAutoBronnummers3.Text = Opstarten.TEKST(2852)
        lblAutoBronnummers4.Text = Opstarten.TEKST(2858)
        chkAutoBronnummersKopieBronNieuweWaarde.Text = Opstarten.TEKST(2859)
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Text = Opstarten.TEKST(2860)
        '---------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------
        '------------------- 26 jan 2012 -- diskruimte --------------------------
        lblDiskruimte.Text = Opstarten.TEKST(2971)
        lblDiskruimte2.Text = Opstarten.TEKST(2972)
        '------------------------------------------------------
        lblFontsizeHead.Text = Opstarten.TEKST(2973)
        lblFontsizeAlgemeen.Text = Opstarten.TEKST(2974)
        lblFontsizeOptions.Text = Opstarten.TEKST(2975)
        lblFontsizeMenus.Text = Opstarten.TEKST(2976)
        lblFontsizeTreeview.Text = Opstarten.TEKST(2977)
        lblFontsizeGrid.Text = Opstarten.TEKST(2978)
        lblFontsizePt.Text = Opstarten.TEKST(2979)
        ' Only lblFontsizePt is looked up; the four other unit labels copy its text, so a single
        ' caption number drives all five.
        lblFontsizePt1.Text = lblFontsizePt.Text
        lblFontsizePt2.Text = lblFontsizePt.Text
        lblFontsizePt3.Text = lblFontsizePt.Text
        lblFontsizePt4.Text = lblFontsizePt.Text
        '------------------------------------------------------
        Dim loop1, j, k, l As Integer
        Dim sint, tekst, sNaam, sDefault, sActief, sDir, sDatum, sType, sSave As String
        '------------------------------------------------------
        '------------------------------------------------------
        Dim buis As Boolean = True
        If Opstarten.gbModusVoorbereiding Then
            buis = False
        End If
        lblFontsizeHead.Visible = buis
        lblFontsizeAlgemeen.Visible = buis
        lblFontsizeOptions.Visible = buis
        lblFontsizeMenus.Visible = buis
        lblFontsizeTreeview.Visible = buis
        lblFontsizeGrid.Visible = buis
        lblFontsizePt.Visible = buis
        lblFontsizePt1.Visible = buis
        lblFontsizePt2.Visible = buis
        lblFontsizePt3.Visible = buis
        lblFontsizePt4.Visible = buis
        updFontsizeAlgemeen.Visible = buis
        updFontsizeGrid.Visible = buis
        updFontsizeMenus.Visible = buis
        updFontsizeOptions.Visible = buis
        updFontsizeTreeview.Visible = buis
        lblFontsizeLine.Visible = buis
        btnFontsizeReset.Visible = buis
        '------------------------------------------------------
        If buis Then
            j = chkVerplichtheidValideerBijAfsluiten.Top + chkVerplichtheidValideerBijAfsluiten.Height + 35
            lblFontsizeHead.Top = j
            lblFontsizeLine.Top = j + 11
            j = j + 24
            lblFontsizeAlgemeen.Top = j + 2
            updFontsizeAlgemeen.Top = j
            lblFontsizePt.Top = j + 2
            lblFontsizeTreeview.Top = j + 2
            updFontsizeTreeview.Top = j
            lblFontsizePt3.Top = j + 2
            j = j + 30
            lblFontsizeOptions.Top = j + 2
            updFontsizeOptions.Top = j
            lblFontsizePt1.Top = j + 2
            lblFontsizeGrid.Top = j + 2
            updFontsizeGrid.Top = j
            lblFontsizePt4.Top = j + 2
            j = j + 30
            lblFontsizeMenus.Top = j + 2
            updFontsizeMenus.Top = j
            lblFontsizePt2.Top = j + 2
            btnFontsizeReset.Top = j
        End If
        '---------------------------------------------------------------------------------
        '------------------------ 13 jan 2011 ------------- tab verbergen bij abo 1 -----
        If Opstarten.gsProjectNieuwEigenDatabase = "0" Then Me.TabControl1.TabPages.Remove(Me.tabpageKoppelingEigenProjectdatabase)
        '---------------------------------------------------------------------------------
        With Me.pnlKopDatabaseAccess
            .Left = 0
            .Top = 160
            .Visible = False
        End With
        With Me.pnlKopDatabaseSQL
            .Left = 0
            .Top = 160
            .Visible = False
        End With
        With Me.pnlKopDatabaseOracle
            .Left = 0
            .Top = 160
            .Visible = False
        End With
        With Me.pnlKopDatabseODBC
            .Left = 0
            .Top = 160
            .Visible = False
        End With

        With Me.pnlStandaardNotitiesAfspraken
            ' Centring uses the form size set at the top. Because / yields a Double, an odd
            ' difference is rounded when stored in Left: a 400 px panel gives (685 - 400) / 2 =
            ' 142.5, and VB rounds half to even, so Left becomes 142.
            .Left = (Me.Width - .Width) / 2
            .Top = (Me.Height - .Height) / 2
            .Visible = False
        End With
        '------------------------------------------------------------------------------
        '------------------------------------------------------------------------------
        ToolTip1.SetToolTip(txtEmailMeldingsformulierTo, "Voer één of meer e-mail adressen in van ontvangers die het meldingsformulier per mail moeten ontvangen. Meerdere adressen gescheiden door komma's")
        '------------------------------------------------------------------------------
        chkSoftKeyboardShowNo.Checked = True
        If Opstarten.gsToonKeyboardDynamisch = "1" Then chkSoftKeyboardBoth.Checked = True
        If Opstarten.gsToonKeyboardDynamisch = "2" Then chkSoftKeyboardShowOnly.Checked = True
        '------------------------------------------------------------------------------
        chkVerplichtSelecterenHoofdgroepAspekt.Checked = False
        If Opstarten.gsHoofdgroepAspectVerplicht = "1" Then chkVerplichtSelecterenHoofdgroepAspekt.Checked = True
        chkValideerVisueelMonsterBijDubbeleMonstercodes.Checked = False
        If Opstarten.gsValideerVisueelMonsterBijDubbeleMonstercodes = "1" Then chkValideerVisueelMonsterBijDubbeleMonstercodes.Checked = True
        '------------------------------------------------------------------------------
        optMonsterinvoerMethodeScherm.Checked = True
        If Opstarten.gsMonsterinvoerMethode = "0" Then optMonsterinvoerMethodeGrid.Checked = True
        optMonsterinvoerMethodeScherm.Checked = True
        '------------------------------------------------------------------------------
        chkVoortgangTonenOpenenProjecten.Text = Opstarten.TEKST(2867)
        ' This one uses the opposite pattern: the box starts checked and only exactly "0" clears
        ' it, so an empty value reads as on.
        chkVoortgangTonenOpenenProjecten.Checked = True
        If Opstarten.gsVoortgangOpenenProject = "0" Then chkVoortgangTonenOpenenProjecten.Checked = False
        chkVerwijsMateriaalmonstersAlsVMBijKopie.Text = Opstarten.TEKST(2874)
        chkVerwijsMateriaalmonstersAlsVMBijKopie.Checked = False
        If Opstarten.gsVerwijsMateriaalmonstersAlsVMBijKopie = "1" Then chkVerwijsMateriaalmonstersAlsVMBijKopie.Checked = True
        chkHandhaafVMmonstersBijKopie.Text = Opstarten.TEKST(2875)
        chkHandhaafVMmonstersBijKopie.Checked = False
        If Opstarten.gsHandhaafVMmonstersBijKopie = "1" Then chkHandhaafVMmonstersBijKopie.Checked = True

        chkVerwijderUitArchiefDirectVolledigVerwijderen.Text = Opstarten.TEKST(2956)
        ' The full-delete option is hidden in preparation mode but its Checked state is still
        ' loaded in both modes.
        chkVerwijderUitArchiefDirectVolledigVerwijderen.Visible = False
        chkVerwijderUitArchiefDirectVolledigVerwijderen.Checked = False
        If Opstarten.gbModusVoorbereiding = False Then chkVerwijderUitArchiefDirectVolledigVerwijderen.Visible = True
        If Opstarten.gsVerwijderUitArchiefDirectVolledigVerwijderen = "1" Then chkVerwijderUitArchiefDirectVolledigVerwijderen.Checked = True
        '------------------------------------------------------------------------------
        If Not Opstarten.gbModusVoorbereiding Then
            ' Each font size is read the same way: k is primed with -1, the read runs with errors
            ' suppressed, and any result outside 11 to 21 (including the -1 left by a failed read)
            ' falls back to a default. Example: a stored 9 or a failed read gives 13 here, while
            ' 15 is kept.
            k = -1
            On Error Resume Next
            k = ShowHide.gsFontInventarisatie
            On Error GoTo 0
            If k < 11 Or k > 21 Then k = 13 '20180504
            If Opstarten.gbModusVoorbereiding Then k = 13 '20180504
            updFontsizeAlgemeen.Value = k

            k = -1
            On Error Resume Next
            k = ShowHide.gsFontInventarisatieTreeview
            On Error GoTo 0
            ' The treeview and grid fall back to 12, the general, options and menu sizes to 13.
            If k < 11 Or k > 21 Then k = 12
            updFontsizeTreeview.Value = k

            k = -1
            On Error Resume Next
            k = ShowHide.gsFontInventarisatieGrid
            On Error GoTo 0
            If k < 11 Or k > 21 Then k = 12
            updFontsizeGrid.Value = k

            k = -1
            On Error Resume Next
            k = ShowHide.gsFontInventarisatieCheckboxesOptions
            On Error GoTo 0
            If k < 11 Or k > 21 Then k = 13
            updFontsizeOptions.Value = k

            k = -1
            On Error Resume Next
            k = ShowHide.gsFontInventarisatieMenu
            On Error GoTo 0
            If k < 11 Or k > 21 Then k = 13
            updFontsizeMenus.Value = k
        End If
        '---------------------------------------
        Dim oIniFile As iniFile
        ' oAPEXIniFile starts as Nothing and is only assigned in the APEX section when one of the
        ' two APEX_Config.ini files exists.
        Dim oAPEXIniFile As iniFile = Nothing

        ' When ConfigAutoNummering.ini exists in neither the local nor the central config folder,
        ' a default copy is created in the central folder through
        ' Algemeen.MaakIniFileDefaultAutoMonsternummeringBronnummering before anything is read
        ' from it.
        If Not System.IO.File.Exists(Opstarten.gsDirConfig & "ConfigAutoNummering.ini") And Not System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "ConfigAutoNummering.ini") Then
            oIniFile = New iniFile(Opstarten.gsDirConfigCentraal & "ConfigAutoNummering.ini")
            '-20161209 call to function added 
            Algemeen.MaakIniFileDefaultAutoMonsternummeringBronnummering(oIniFile)
            '-20161209 end
        End If
        On Error Resume Next
        ' The file actually read is the path returned by Opstarten.CheckCfgMap, with errors during
        ' opening suppressed.
        oIniFile = New iniFile(Opstarten.CheckCfgMap("ConfigAutoNummering.ini"))
        On Error GoTo 0
        ' Actief defaults to "1", so only an explicit "0" switches automatic sample numbering off.
        sActief = oIniFile.GetString("General", "Actief", "1")
        chkMonsterInvoerAutoNrActief.Checked = True
        If sActief = "0" Then chkMonsterInvoerAutoNrActief.Checked = False
        ' The handler is called directly because assigning Checked its current value raises no
        ' CheckedChanged event; calling it here makes the dependent controls follow the loaded
        ' state either way.
        chkMonsterInvoerAutoNrActief_CheckedChanged(sender, e)
        ' Five formats are read from sections OpmaakType1 to OpmaakType5 into indexes 1 to 5 of
        ' the form-level arrays, each with a prefix, a digit count and a suffix.
        For loop1 = 1 To 5
            lsMonsterAutoNrVoorloper(loop1) = oIniFile.GetString("OpmaakType" & loop1.ToString, "Voorloper", "")
            sint = oIniFile.GetString("OpmaakType" & loop1.ToString, "NrDigits", "0")
            ' NrDigits is parsed with the -1 sentinel: a value CInt cannot convert leaves -1,
            ' which becomes 0, and anything above 25 is capped at 25. Examples: "abc" gives "0",
            ' "30" gives "25", "6" stays "6". The result is stored back as text.
            k = -1
            On Error Resume Next
            k = CInt(sint)
            On Error GoTo 0
            If k = -1 Then k = 0
            If k > 25 Then k = 25
            sint = k.ToString
            lsMonsterAutoNrNrDigits(loop1) = sint
            lsMonsterAutoNrAchtervoegsel(loop1) = oIniFile.GetString("OpmaakType" & loop1.ToString, "Achtervoegsel", "")
        Next
        With cmbMonsterInvoerTypeMonster.Items
            .Clear()
            .Add("Materiaalmonster")
            .Add("Luchtmonster")
            .Add("Kleefmonster")
            .Add("Veegmonster")
            .Add("Visueel monster")
        End With
        ' The sample-type list is rebuilt from fixed Dutch names each time and the first entry is
        ' selected.
        cmbMonsterInvoerTypeMonster.SelectedIndex = 0
        '-------------------
        On Error Resume Next
        oIniFile = New iniFile(Opstarten.CheckCfgMap("ConfigAutoNummering.ini"))
        ' Source numbering follows the same rule as sample numbering: active unless the stored
        ' value is exactly "0".
        sActief = oIniFile.GetString("Bronnummers", "Actief", "1")
        chkAutoBronnummers.Checked = True
        If sActief = "0" Then chkAutoBronnummers.Checked = False
        '------
        sActief = oIniFile.GetString("Bronnummers", "KopieBronNieuweWaarde", "0")
        chkAutoBronnummersKopieBronNieuweWaarde.Checked = False
        If sActief = "1" Then chkAutoBronnummersKopieBronNieuweWaarde.Checked = True
        '------
        sActief = oIniFile.GetString("Bronnummers", "KopieBronViaRuimteNieuweWaarde", "0")
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Checked = False
        If sActief = "1" Then chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Checked = True
        '------
        txtAutoBronnummersVoorvoegsel.Text = oIniFile.GetString("Bronnummers", "Voorloper", "")
        txtAutoBronnummersAchtervoegsel.Text = oIniFile.GetString("Bronnummers", "Achtervoegsel", "")
        ' The digit count for source numbers goes through the same -1 sentinel, 0 fallback and cap
        ' at 25 as the sample formats.
        sint = oIniFile.GetString("Bronnummers", "NrDigits", "0")
        k = -1
        On Error Resume Next
        k = CInt(sint)
        On Error GoTo 0
        If k = -1 Then k = 0
        If k > 25 Then k = 25
        sint = k.ToString
        txtAutoBronnummersDigits.Text = sint
        '-------------------
        If Opstarten.gsShowVerzendenEnOntvangen = "1" Then
            chkMenuVerzenden.Checked = False
            chkMenuOntvangen.Checked = False
        ElseIf Opstarten.gsShowVerzendenEnOntvangen = "2" Then
            chkMenuVerzenden.Checked = True
            chkMenuOntvangen.Checked = False
        ElseIf Opstarten.gsShowVerzendenEnOntvangen = "3" Then
            chkMenuVerzenden.Checked = False
            chkMenuOntvangen.Checked = True
        Else
            chkMenuVerzenden.Checked = True
            chkMenuOntvangen.Checked = True
        End If
        '------------------------------ 5 sept 2013 -----------------------------
        chkCloseViaAfronden.Checked = False
        If Opstarten.gsCloseViaAfronden = "1" Then chkCloseViaAfronden.Checked = True
        ' This caption is a fixed Dutch text, not a numbered caption.
        chkConfigRuimteKlapAltijdOpen.Text = "Ruimten openklappen bij openen inspectiescherm" '31 jan 2017
        chkConfigRuimteKlapAltijdOpen.Checked = False
        If Opstarten.gsConfigRuimteKlapAltijdOpen = "1" Then chkConfigRuimteKlapAltijdOpen.Checked = True
        '------------------------------------------------------------------------

        '-------directories---------
        txtDirConfigCentraal.Text = Opstarten.gsDirConfigCentraal
        txtDirProjecten.Text = Opstarten.gsDirProject
        txtDirDatabase.Text = Opstarten.gsDirDatabase
        txtDirCommunicatie.Text = Opstarten.gsDirCommunicatie
        txtDirConfigRALVORIAServer.Text = Opstarten.gsDirRALVORIAServerConfig
        txtDirUitwisselmapFotos.Text = Opstarten.gsDirUitwisselmapFotos '20230803 GN3-129 changed from {gsDirUitwisselmap} to {gsDirUitwisselmapFotos}

        ckhFotoButtonOnzichtbaar.Checked = False
        If Opstarten.gsButtonFotosNietTonen = "1" Then ckhFotoButtonOnzichtbaar.Checked = True
        '----------------------------------
        If Not Opstarten.gbModusVoorbereiding Then 'Buis en buis op pda
            ' Outside preparation mode the RALVORIA server folder is hidden, and the photo exchange
            ' controls move up into its place. The checkbox goes 26 px below the text box.
            txtDirConfigRALVORIAServer.Visible = False
            btnDirConfigRALVORIAServer.Visible = False
            lblDirRALVORIAServer.Visible = False
            lblDirUitwisselmapFotos.Top = lblDirRALVORIAServer.Top
            txtDirUitwisselmapFotos.Top = txtDirConfigRALVORIAServer.Top
            btnDirUitwisselmapFotos.Top = btnDirConfigRALVORIAServer.Top
            btnHelpDirUitwisselmapFotos.Top = btnDirUitwisselmapFotos.Top
            ckhFotoButtonOnzichtbaar.Top = txtDirUitwisselmapFotos.Top + 26

            lblDirUitwisselmapFotos.Visible = True
            txtDirUitwisselmapFotos.Visible = True
            btnDirUitwisselmapFotos.Visible = True
            btnHelpDirUitwisselmapFotos.Visible = True
            ckhFotoButtonOnzichtbaar.Visible = True
        Else 'Voorbereiding
            ' In preparation mode the photo exchange controls are hidden but keep their designer
            ' positions, and the server config folder controls are shown.
            txtDirConfigRALVORIAServer.Visible = True
            btnDirConfigRALVORIAServer.Visible = True
            lblDirRALVORIAServer.Visible = True
            lblDirUitwisselmapFotos.Visible = False
            txtDirUitwisselmapFotos.Visible = False
            btnDirUitwisselmapFotos.Visible = False
            btnHelpDirUitwisselmapFotos.Visible = False
            ckhFotoButtonOnzichtbaar.Visible = False
        End If
        '----------------------------------------------------------------
        '---- verzenden ----
        'naar tabpagegprs
        optTCPJa.Checked = Opstarten.gbUseTcpClient

        chkTCP1.Checked = False
        ' The delete-after-send option is checked only for exactly "1".
        If Opstarten.gsTCPDelResAfterSend = "1" Then chkTCP1.Checked = True

        '17 jan 2012
        If Opstarten.gsTestWebAvailabilityStart = "1" Then
            optGPRS1Ja.Checked = True
        Else
            optGPRS1Nee.Checked = True
        End If
        txtIPAdres.Text = Opstarten.gsServerIP
        TextBoxPPCPort.Text = Opstarten.giPPCPort
        ' "40" is placed first as the fallback; if copying gdTimeOutAccept into the text fails,
        ' the error is skipped and "40" remains.
        txtTimeOutAccept.Text = "40"
        On Error Resume Next
        txtTimeOutAccept.Text = Opstarten.gdTimeOutAccept
        On Error GoTo 0

        ' The inspector combo is filled from gsInspecteurs at indexes 0 to giNrInspecteurs,
        ' skipping empty names; the text is then set to gsNickName, which need not be one of the
        ' list entries, and VulLijstInspecteurs runs afterwards.
        txtInspecteur.Items.Clear()
        If Opstarten.giNrInspecteurs > 0 Then
            k = Opstarten.giNrInspecteurs
            For loop1 = 0 To k
                sNaam = Opstarten.gsInspecteurs(loop1)
                If sNaam <> "" Then 'dit is nodig vanwege de nieuwe subroutine uitleggen()
                    txtInspecteur.Items.Add(sNaam)
                End If
            Next
        End If
        txtInspecteur.Text = Opstarten.gsNickName 'laatste gebruiktte naam
        VulLijstInspecteurs()
        'Hier de inspecteurs toevoegen die default moeten worden afgedrukt op rapport bij Naam projectleider
        With Me.chlbInspecteurDefault
            .Items.Clear()
            If Opstarten.giNrInspecteurs > 0 Then
                k = Opstarten.giNrInspecteurs
                For j = 1 To k
                    .Items.Add(Opstarten.gsInspecteurs(j))
                Next
            End If
        End With
        '-------
        chlbInspecteurDefault.ColumnWidth = 10
        If chlbInspecteurDefault.Items.Count > 0 Then
            Opstarten.frmHoofdmenu.lblTestSize.Font = chlbInspecteurDefault.Font
            For loop1 = 0 To chlbInspecteurDefault.Items.Count - 1
                tekst = chlbInspecteurDefault.Items.Item(loop1).ToString
                Opstarten.frmHoofdmenu.lblTestSize.Text = tekst
                If (Opstarten.frmHoofdmenu.lblTestSize.Width + 20) > chlbInspecteurDefault.ColumnWidth Then chlbInspecteurDefault.ColumnWidth = Opstarten.frmHoofdmenu.lblTestSize.Width + 20
            Next
        End If
        '-------------------
        With Me.chlbInspecteurDefault
            .Items.Clear()
            If Opstarten.giNrInspecteurs > 0 Then
                k = Opstarten.giNrInspecteurs
                For j = 1 To k
                    If Opstarten.gsInspecteursUitDienst(j) <> "1" Then 'NIET uit dienst
                        .Items.Add(Opstarten.gsInspecteurs(j))
                    End If
                Next
            End If
        End With
        '-------
        sNaam = ""
        ' gsDefaultInspecteur can hold several names separated by "#"; after replacing "#" with
        ' "|", fields are fetched through Opstarten.GetField from 1 upward until one comes back
        ' empty. Each field is compared case-insensitively with the list entries and only the
        ' first match is checked. Example: "A#B" becomes "A|B", giving fields "A" and "B", then an
        ' empty third field ends the loop; a name not in the list, such as one out of service, is
        ' simply not checked.
        sNaam = Opstarten.gsDefaultInspecteur
        If IsNothing(sNaam) Then sNaam = ""
        sNaam = sNaam.Replace("#", "|")
        If sNaam = "#" Then sNaam = ""
        If sNaam <> "" Then
            l = 0
            Do
                l = l + 1
                sDefault = Opstarten.GetField(sNaam, l)
                If sDefault = "" Then Exit Do
                If chlbInspecteurDefault.Items.Count > 0 Then
                    k = chlbInspecteurDefault.Items.Count
                    For j = 1 To k
                        If chlbInspecteurDefault.Items.Item(j - 1).ToString.ToLower = sDefault.ToLower Then
                            chlbInspecteurDefault.SetItemChecked(j - 1, True)
                            Exit For
                        End If
                    Next
                End If
            Loop
        End If
        ' Assigning ctxNone replaces the list's right-click menu.
        chlbInspecteurDefault.ContextMenuStrip = Me.ctxNone 'disable de menuopties mbv rightclick
        '  20 jan 2014------- EMAIL --------------
        lblMailHead1.Text = Opstarten.TEKST(2932)
        lblEmailAlg2.Text = Opstarten.TEKST(2934)
        lblEmailAlg3.Text = Opstarten.TEKST(2935)
        chkEmailSSL.Text = Opstarten.TEKST(2936)
        chkEmailAuthentication.Text = Opstarten.TEKST(2937)
        lblEmailCredentialsAccount.Text = Opstarten.TEKST(2938)
        lblEmailCredentialsPassword.Text = Opstarten.TEKST(2939)
        lblMailHead2.Text = Opstarten.TEKST(2940)
        lblEmailAlg5.Text = Opstarten.TEKST(2941)
        lblEmailAlg4.Text = Opstarten.TEKST(2942)
        lblMailHead3.Text = Opstarten.TEKST(2943)
        lblEmailAlg6.Text = Opstarten.TEKST(2944)

        ' The email fields are copied from the globals as held, including the password; SSL and
        ' authentication are checked only for exactly "1".
        txtEmailAlgSMTP.Text = Opstarten.gsEmailSMTP
        txtEmailAlgSMTPPort.Text = Opstarten.gsEmailSMTPPort
        txtEmailAlgAfzEmail.Text = Opstarten.gsEmailVan
        txtEmailAlgAfzNaam.Text = Opstarten.gsEmailVanNaam
        txtEmailMeldingsformulierTo.Text = Opstarten.gsEmailMeldingsformulierTo
        chkEmailSSL.Checked = False
        If Opstarten.gsEmailUseSSL = "1" Then chkEmailSSL.Checked = True
        chkEmailAuthentication.Checked = False
        If Opstarten.gsEmailUseAuthentication = "1" Then chkEmailAuthentication.Checked = True
        txtEmailCredentialsAccount.Text = Opstarten.gsEmailCredentialsAccount
        txtEmailCredentialsPassword.Text = Opstarten.gsEmailCredentialsPassword

        '  ---------- verplichtheid ------------------------------------------
        lblVerplichtheidOpties.Text = Opstarten.TEKST(2946)
        chkVerplichtheidValideerBijAfsluiten.Text = Opstarten.TEKST(2947)
        chkVerplichtheidValideerBijAfsluiten.Checked = False
        ' Validation on closing is checked only for exactly "1".
        If Opstarten.gsValideerInvoerBijSluitenInventarisatie = "1" Then chkVerplichtheidValideerBijAfsluiten.Checked = True


        '-------------------
        Me.lstStandaardNotities.Items.Clear()
        liNrStandaardNotities = 0 '4 maart 2013.
        ReDim lsStandaardNotities(0 To liNrStandaardNotities) ' 4 maart 2013.

        ' For this file the central copy wins over the local one when both exist.
        If System.IO.File.Exists(Opstarten.gsDirConfig & "NotitieAfsprakenDefault.ini") Or System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "NotitieAfsprakenDefault.ini") Then
            If System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "NotitieAfsprakenDefault.ini") Then
                oIniFile = New iniFile(Opstarten.gsDirConfigCentraal & "NotitieAfsprakenDefault.ini")
            Else
                oIniFile = New iniFile(Opstarten.gsDirConfig & "NotitieAfsprakenDefault.ini")
            End If
            '---------------------------------------------
            k = 0
lusstandaardnotities:
            ' Sections Item1, Item2 and so on are read until a Titel comes back empty, so
            ' numbering must be continuous: with Item1, Item2 and Item4 only two notes load. Each
            ' found item grows the array by one with ReDim Preserve and stores title, document and
            ' remark.
            k = k + 1
            tekst = oIniFile.GetString("Item" & k.ToString, "Titel", "")
            If tekst = "" Then GoTo uitstandaardnotities
            liNrStandaardNotities = liNrStandaardNotities + 1 '4 maart 2013.
            ReDim Preserve lsStandaardNotities(0 To liNrStandaardNotities) ' 4 maart 2013.
            lsStandaardNotities(liNrStandaardNotities).Titel = tekst
            Me.lstStandaardNotities.Items.Add(tekst)
            tekst = oIniFile.GetString("Item" & k.ToString, "Document", "")
            lsStandaardNotities(liNrStandaardNotities).Document = tekst
            tekst = oIniFile.GetString("Item" & k.ToString, "Opmerking", "")
            lsStandaardNotities(liNrStandaardNotities).Opmerkingen = tekst
            GoTo lusstandaardnotities
        End If
' This label is reached both when the notes loop ends and when neither notes file exists.
uitstandaardnotities:
        '-------------------------------------------------------

        If Opstarten.gsProjectNieuwEigenDatabase = "1" Then
            ' The link settings file is looked for in the central folder first and in the local
            ' folder second; when neither exists the central path is kept and read anyway.
            sDir = Opstarten.gsDirConfigCentraal & "KoppelEigenProjectdatabase.ini"
            If Not System.IO.File.Exists(sDir) Then
                If System.IO.File.Exists(Opstarten.gsDirConfig & "KoppelEigenProjectdatabase.ini") Then
                    sDir = Opstarten.gsDirConfig & "KoppelEigenProjectdatabase.ini"
                End If
            End If
            If Not System.IO.File.Exists(sDir) Then sDir = Opstarten.gsDirConfigCentraal & "KoppelEigenProjectdatabase.ini"
            oIniFile = New iniFile(sDir)

            txtKopDatabaseTabel.Text = oIniFile.GetString("General", "Tabel", "")
            txtKopDatabaseKolommenZichtbaar.Text = oIniFile.GetString("General", "KolomZichtbaar", "")
            ' The database type maps "2" to SQL Server, "3" to Oracle, "4" to ODBC, and any other
            ' value, including the default "1", to Access.
            sType = oIniFile.GetString("General", "TypeDatabase", "1")
            If sType = "2" Then
                optDatabaseSQL.Checked = True
            ElseIf sType = "3" Then
                optDatabaseOracle.Checked = True
            ElseIf sType = "4" Then
                optDatabaseODBC.Checked = True
            Else
                optDatabaseAccess.Checked = True
            End If
            txtKopDatabaseAccessBestand.Text = oIniFile.GetString("General", "Database", "")
            txtKopDatabaseOracleDatasource.Text = oIniFile.GetString("General", "OracleDataSource", "")
            txtKopDatabaseOracleLogin.Text = oIniFile.GetString("General", "OracleUser", "")
            ' The passwords are stored encrypted. When decryption gives "ERROR", the stored value
            ' is used as it is, so a password kept in plain text still reads.
            Opstarten.InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
            sSave = oIniFile.GetString("General", "OraclePassword", "")
            sDatum = Opstarten.OntsleutelTekst(sSave)
            If sDatum = "ERROR" Then sDatum = sSave
            txtKopDatabaseOraclePassword.Text = sDatum
            txtKopDatabaseSQLServer.Text = oIniFile.GetString("General", "SQLServerDataSource", "")
            txtKopDatabaseSQLDatabase.Text = oIniFile.GetString("General", "SQLServerDatabase", "")
            sType = oIniFile.GetString("General", "SQLServerLoginType", "0")
            ' Only "1" selects SQL Server login; any other value, including the default "0",
            ' selects Windows login.
            If sType = "1" Then
                optKopDatabaseSQLTypeLoginSQLServer.Checked = True
            Else
                optKopDatabaseSQLTypeLoginWindows.Checked = True
            End If
            txtKopDatabaseSQLLogin.Text = oIniFile.GetString("General", "SQLServerLogin", "")
            ' The SQL Server password follows the same decrypt-or-keep rule as the Oracle one,
            ' without trimming the result.
            sSave = oIniFile.GetString("General", "SQLServerPassword", "")
            sDatum = Opstarten.OntsleutelTekst(sSave)
            If sDatum = "ERROR" Then sDatum = sSave
            txtKopDatabaseSQLPassword.Text = sDatum
            txtKopDatabaseDSN.Text = oIniFile.GetString("General", "ODBCDSN", "")
        End If
        '-------------------------------------------------------------------------------------------------------
        '------------------------------------------Laboratoria----------------------------------------------------
        '------------------------------------------------------------------------------------------------------- 
        tabpageLaboratorium.Text = Opstarten.TEKST(2341)
        lblLaboratoriumHead1.Text = Opstarten.TEKST(2342)
        lblLabo1.Text = Opstarten.TEKST(2343)
        lblLabo2.Text = Opstarten.TEKST(2344)
        lblLabo3.Text = Opstarten.TEKST(2345)
        lblLabo4.Text = Opstarten.TEKST(2346)
        lblLabo5.Text = Opstarten.TEKST(2347)
        ToolTip1.SetToolTip(txtLaboratoriumBasisXSD, Opstarten.TEKST(2348))
        ToolTip1.SetToolTip(btnLaboratoriumBasisXSD, Opstarten.TEKST(2348))
        lblLaboratoriumHead2.Text = Opstarten.TEKST(2349)
        btnLaboratoriaAdd.Text = Opstarten.TEKST(2350)
        btnLaboratoriaDetectAdd.Text = Opstarten.TEKST(2351)
        btnLaboratoriaEdit.Text = Opstarten.TEKST(2352)
        btnLaboratoriaDelete.Text = Opstarten.TEKST(2353)
        ' The laboratory list and array are reset to the unused slot 0 and the contact fields
        ' cleared, so they stay empty when no LaboratoriumAlgemeen.ini exists.
        Me.lstLaboratoria.Items.Clear()
        liNrLaboratoria = 0
        ReDim lsLaboratoria(0 To liNrLaboratoria)
        txtLaboratoriumContactpersoonNaam.Text = ""
        txtLaboratoriumContactpersoonFunctie.Text = ""
        txtLaboratoriumContactpersoonEmail.Text = ""
        txtLaboratoriumContactpersoonTelefoon.Text = ""
        txtLaboratoriumBasisXSD.Text = ""
        ' The conversion runs before any laboratory file is checked, so the existence checks below
        ' see the files as it leaves them.
        Opstarten.gsRALVORIAAlgemeen.ConvertLaboratoryINI(Opstarten.gsDirCommunicatie, Opstarten.gsDirConfig, Opstarten.gsDirConfigCentraal)
        '-------------------------
        If System.IO.File.Exists(Opstarten.gsDirConfig & "LaboratoriumAlgemeen.ini") Or System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "LaboratoriumAlgemeen.ini") Then
            ' For the laboratory files the local copy wins over the central one, the reverse of
            ' the notes and APEX files.
            If System.IO.File.Exists(Opstarten.gsDirConfig & "LaboratoriumAlgemeen.ini") Then
                oIniFile = New iniFile(Opstarten.gsDirConfig & "LaboratoriumAlgemeen.ini")
            Else
                oIniFile = New iniFile(Opstarten.gsDirConfigCentraal & "LaboratoriumAlgemeen.ini")
            End If
            txtLaboratoriumContactpersoonNaam.Text = oIniFile.GetString("General", "ContactpersoonNaam", "")
            txtLaboratoriumContactpersoonFunctie.Text = oIniFile.GetString("General", "ContactpersoonFunctie", "")
            txtLaboratoriumContactpersoonEmail.Text = oIniFile.GetString("General", "ContactpersoonEmail", "")
            txtLaboratoriumContactpersoonTelefoon.Text = oIniFile.GetString("General", "ContactpersoonTelefoon", "")
            ' When the key is missing, the XSD folder defaults to the central config folder.
            txtLaboratoriumBasisXSD.Text = oIniFile.GetString("General", "XSDBestanden", Opstarten.gsDirConfigCentraal)
        End If
        '------------------------------
        If System.IO.File.Exists(Opstarten.gsDirConfig & "LaboratoriumLogin.ini") Or System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "LaboratoriumLogin.ini") Then
            If System.IO.File.Exists(Opstarten.gsDirConfig & "LaboratoriumLogin.ini") Then
                oIniFile = New iniFile(Opstarten.gsDirConfig & "LaboratoriumLogin.ini")
            Else
                oIniFile = New iniFile(Opstarten.gsDirConfigCentraal & "LaboratoriumLogin.ini")
            End If
            k = 0

Laboratoriatopvullen:
            ' Sections Laboratorium1, Laboratorium2 and so on are read until a Naam is empty. With
            ' the Fibrecount flag "0" every laboratory loads; with "1" only one named Fibrecount
            ' (any case) loads and the loop then stops; with any other value sections are scanned
            ' but none load. Example: flag "1" and sections X, fibrecount, Y give a single entry,
            ' and Y is never read.
            k = k + 1
            tekst = oIniFile.GetString("Laboratorium" & k.ToString, "Naam", "")
            If tekst = "" Then GoTo uitLaboratoriatopvullen
            If Opstarten.gsFlagFibrecount = "0" OrElse (Opstarten.gsFlagFibrecount = "1" And tekst.ToLower = "Fibrecount".ToLower) Then
                liNrLaboratoria += 1
                ReDim Preserve lsLaboratoria(0 To liNrLaboratoria)
                lsLaboratoria(liNrLaboratoria).Naam = tekst
                ' The name for reports defaults to the laboratory's own name when NaamRapport is
                ' missing.
                lsLaboratoria(liNrLaboratoria).NaamRapport = oIniFile.GetString("Laboratorium" & k.ToString, "NaamRapport", tekst)
                lsLaboratoria(liNrLaboratoria).Adres = oIniFile.GetString("Laboratorium" & k.ToString, "Adres", "")
                lsLaboratoria(liNrLaboratoria).Postcode = oIniFile.GetString("Laboratorium" & k.ToString, "Postcode", "")
                lsLaboratoria(liNrLaboratoria).Plaats = oIniFile.GetString("Laboratorium" & k.ToString, "Plaats", "")
                lsLaboratoria(liNrLaboratoria).DefaultLabo = oIniFile.GetString("Laboratorium" & k.ToString, "DefaultLabo", "0")
                lsLaboratoria(liNrLaboratoria).KVKNummer = oIniFile.GetString("Laboratorium" & k.ToString, "KVKNummer", "")
                lsLaboratoria(liNrLaboratoria).Vestigingsnummer = oIniFile.GetString("Laboratorium" & k.ToString, "VestigingID", "")
                lsLaboratoria(liNrLaboratoria).VoegRuimtenaamToe = oIniFile.GetString("Laboratorium" & k.ToString, "VoegRuimtenaamToe", "0")
                lsLaboratoria(liNrLaboratoria).DetectLaboratorium = oIniFile.GetString("Laboratorium" & k.ToString, "DetectLaboratorium", "")
                lsLaboratoria(liNrLaboratoria).Klantcode = oIniFile.GetString("Laboratorium" & k.ToString, "Klantcode", "")
                lsLaboratoria(liNrLaboratoria).Aanbodbestand = Opstarten.gsRALVORIAAlgemeen.RemovePath(oIniFile.GetString("Laboratorium" & k.ToString, "Aanbodbestand", ""))
                lsLaboratoria(liNrLaboratoria).AanbodbestandDateTime = oIniFile.GetString("Laboratorium" & k.ToString, "AanbodbestandDateTimeStamp", "")

                lsLaboratoria(liNrLaboratoria).UrgentieStandaard = oIniFile.GetString("Laboratorium" & k.ToString, "UrgentieStandaard", "")
                lsLaboratoria(liNrLaboratoria).AnalyseStandaard = oIniFile.GetString("Laboratorium" & k.ToString, "AnalyseStandaard", "")
                lsLaboratoria(liNrLaboratoria).AnalyseLuchtStandaard = oIniFile.GetString("Laboratorium" & k.ToString, "AnalyseLuchtStandaard", "")
                lsLaboratoria(liNrLaboratoria).AnalyseKleefStandaard = oIniFile.GetString("Laboratorium" & k.ToString, "AnalyseKleefStandaard", "")
                '----------------------------------------------------------
                lsLaboratoria(liNrLaboratoria).XSDAanbod = oIniFile.GetString("Laboratorium" & k.ToString, "XSDAanbod", "")
                lsLaboratoria(liNrLaboratoria).XSDOpdracht = oIniFile.GetString("Laboratorium" & k.ToString, "XSDOpdracht", "")
                lsLaboratoria(liNrLaboratoria).XSDResultaat = oIniFile.GetString("Laboratorium" & k.ToString, "XSDResultaat", "")

                lsLaboratoria(liNrLaboratoria).CommunicatieMethode = oIniFile.GetString("Laboratorium" & k.ToString, "CommunicatieMethode", "1")

                ' The request and result folders are not read from the ini; both come from
                ' GetLaboratoryCommunicationFolder with gsDirCommunicatie, so every laboratory
                ' gets the same pair.
                lsLaboratoria(liNrLaboratoria).CommunicatieMapOpdrachten = Opstarten.gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Requests", Opstarten.gsDirCommunicatie)
                lsLaboratoria(liNrLaboratoria).CommunicatieMapResultaten = Opstarten.gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Results", Opstarten.gsDirCommunicatie)

                lsLaboratoria(liNrLaboratoria).FTPPath = oIniFile.GetString("Laboratorium" & k.ToString, "FTPPath", "")
                lsLaboratoria(liNrLaboratoria).FTPUser = oIniFile.GetString("Laboratorium" & k.ToString, "FTPUser", "")
                sDatum = oIniFile.GetString("Laboratorium" & k.ToString, "FTPPassword", "")
                sSave = sDatum
                Opstarten.InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
                ' The FTP password is decrypted and trimmed; when decryption reports "ERROR" the
                ' stored text is used untrimmed.
                sDatum = Trim(Opstarten.OntsleutelTekst(sDatum))
                If sDatum = "ERROR" Then sDatum = sSave
                lsLaboratoria(liNrLaboratoria).FTPPassword = sDatum

                lsLaboratoria(liNrLaboratoria).FTPFingerprint = oIniFile.GetString("Laboratorium" & k.ToString, "FTPFingerprint", "")
                lsLaboratoria(liNrLaboratoria).FTPAddUserToPath = oIniFile.GetString("Laboratorium" & k.ToString, "FTPAddUserToPath", "0")

                Me.lstLaboratoria.Items.Add(tekst)
                If Opstarten.gsFlagFibrecount = "1" Then GoTo uitLaboratoriatopvullen
            End If
            GoTo Laboratoriatopvullen
        End If
uitLaboratoriatopvullen:
        ' In Fibrecount mode, when no matching section was found, a minimal Fibrecount entry with
        ' only Naam and NaamRapport is added, so the list is not empty in that mode.
        If Opstarten.gsFlagFibrecount = "1" And (liNrLaboratoria = 0) Then
            liNrLaboratoria += 1
            ReDim Preserve lsLaboratoria(0 To liNrLaboratoria)
            lsLaboratoria(liNrLaboratoria).Naam = "Fibrecount"
            lsLaboratoria(liNrLaboratoria).NaamRapport = "Fibrecount"
            Me.lstLaboratoria.Items.Add(lsLaboratoria(liNrLaboratoria).Naam)
        End If

        btnLaboratoriaDetectAdd.Visible = False              '    '6 dec 2009 toegevoegd. Maar Normaal = geen DETECT --> invisible
        ' With DETECT registration on, the DETECT button takes the Edit button's slot and Edit and
        ' Delete each move down by the height above plus 5 px. Example: Edit at Top 100 with
        ' Height 25 gives DETECT 100, Edit 130, Delete 160, and the list height is fixed at 166.
        If Opstarten.gsDetectAanmeldingFlag = "1" Then
            'Default Labo's zijn toegestaan : dus hetgene zichtbaar maken
            btnLaboratoriaDetectAdd.Top = btnLaboratoriaEdit.Top
            btnLaboratoriaEdit.Top = btnLaboratoriaDetectAdd.Top + btnLaboratoriaDetectAdd.Height + 5
            btnLaboratoriaDelete.Top = btnLaboratoriaEdit.Top + btnLaboratoriaEdit.Height + 5
            lstLaboratoria.Height = 166
            btnLaboratoriaDetectAdd.Visible = True
        End If
        ' This runs after the DETECT block, so in Fibrecount mode it hides that button again along
        ' with Add and Delete, and Edit moves up to Add's slot.
        If Opstarten.gsFlagFibrecount = "1" Then
            btnLaboratoriaAdd.Visible = False
            btnLaboratoriaEdit.Top = btnLaboratoriaAdd.Top
            btnLaboratoriaDelete.Visible = False
            btnLaboratoriaDetectAdd.Visible = False
        End If
        '-------------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------
        '------------------------------------------APEX-----------------------------------------------
        '22 nov 2018 Import APEX ASB - PRISMA
        tabpageAPEX.Text = Opstarten.TEKST(3277)
        lblApexImportCommHeader.Text = Opstarten.TEKST(3276)
        lblApexImportServerIP.Text = Opstarten.TEKST(3272)
        lblApexImportPPCPort.Text = Opstarten.TEKST(3273)
        lblApexImportInspecteur.Text = Opstarten.TEKST(3274)
        lblApexImportTimeOutAanmelden.Text = Opstarten.TEKST(3275)

        lblApexPathsHeader.Text = Opstarten.TEKST(3593)
        lblApexImportPath.Text = Opstarten.TEKST(3594)

        ' The APEX fields are cleared first so they stay empty when no APEX_Config.ini exists.
        txtApexImportIPAdres.Text = ""
        txtApexImportTimeOutAccept.Text = ""
        txtApexImportInspecteur.Text = ""
        txtApexImportPPCPort.Text = ""
        txtApexImportPath.Text = ""
        '----------------------------------------------------------------------------------------------------

        If System.IO.File.Exists(Opstarten.gsDirConfig & "APEX_Config.ini") Or System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "APEX_Config.ini") Then
            ' For the APEX file the central copy wins; values are read with GetAppSetting, and the
            ' timeout defaults to "10".
            If System.IO.File.Exists(Opstarten.gsDirConfigCentraal & "APEX_Config.ini") Then
                oAPEXIniFile = New iniFile(Opstarten.gsDirConfigCentraal & "APEX_Config.ini")
            Else
                If System.IO.File.Exists(Opstarten.gsDirConfig & "APEX_Config.ini") Then
                    oAPEXIniFile = New iniFile(Opstarten.gsDirConfig & "APEX_Config.ini")
                End If
            End If
            '---------APEX----------------------
            txtApexImportPPCPort.Text = oAPEXIniFile.GetAppSetting("ImportASB", "PPCPort", "")
            txtApexImportIPAdres.Text = oAPEXIniFile.GetAppSetting("ImportASB", "ServerIP", "")
            txtApexImportInspecteur.Text = oAPEXIniFile.GetAppSetting("ImportASB", "Nickname", "")
            txtApexImportTimeOutAccept.Text = oAPEXIniFile.GetAppSetting("ImportASB", "TimeOutAccept", "10")
            txtApexImportPath.Text = oAPEXIniFile.GetAppSetting("Directories", "ApexImport", "")
        End If
        ' The APEX tab is kept only for flag "1" or "2"; it is removed after its fields were
        ' filled, so the text boxes hold values even when the tab is gone.
        If Not (Opstarten.gsFlagAPEX = "1" Or Opstarten.gsFlagAPEX = "2") Then
            Me.TabControl1.TabPages.Remove(Me.tabpageAPEX)
        End If


        '----------------------------------------------------------------------------------
        '21 apr 2021 GN2-270
        chkKleur1.Checked = False

        ' Each required-field colour is stored as text: "geen" checks the matching checkbox and
        ' disables the colour button; otherwise the button starts from a fallback colour and tries
        ' Color.FromArgb on the stored value, keeping the fallback if that fails. ForeColor and
        ' BackColor are set alike so the button shows as a plain colour swatch.
        If Opstarten.gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding <> "geen" Then
            Dim verplichtVBKleur As Color = Color.FromArgb(-10281)
            On Error Resume Next
            verplichtVBKleur = Color.FromArgb(Opstarten.gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)
            On Error GoTo 0
            btnKleur1.ForeColor = verplichtVBKleur
            btnKleur1.BackColor = verplichtVBKleur
            btnKleur1.Enabled = True
        Else
            chkKleur1.Checked = True
            btnKleur1.Enabled = False
        End If

        chkKleur2.Checked = False

        ' The inventory colour follows the same "geen" or colour rule as the preparation colour.
        If Opstarten.gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie <> "geen" Then
            Dim verplichtInvKleur As Color = Color.FromArgb(-10281)
            On Error Resume Next
            verplichtInvKleur = Color.FromArgb(Opstarten.gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)
            On Error GoTo 0
            btnKleur2.ForeColor = verplichtInvKleur
            btnKleur2.BackColor = verplichtInvKleur
            btnKleur2.Enabled = True
        Else
            chkKleur2.Checked = True
            btnKleur2.Enabled = False
        End If

        chkKleur3.Checked = False

        ' The report colour follows the same "geen" or colour rule as the two above.
        If Opstarten.gsRALVORIAAlgemeen.lsBackcolorVerplichtRapportage <> "geen" Then
            Dim verplichtRapKleur As Color = Color.FromArgb(-10281)
            On Error Resume Next
            verplichtRapKleur = Color.FromArgb(Opstarten.gsRALVORIAAlgemeen.lsBackcolorVerplichtRapportage)
            On Error GoTo 0
            btnKleur3.ForeColor = verplichtRapKleur
            btnKleur3.BackColor = verplichtRapKleur
            btnKleur3.Enabled = True
        Else
            chkKleur3.Checked = True
            btnKleur3.Enabled = False
        End If
        '------------------------------------------------------------------------------------------------------------
        If Opstarten.gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte < 0.5 Or Opstarten.gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte > 100 Then Opstarten.gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte = 1

        '------------------------------------------------------------------------------------------------------------

        txtDiskruimte.Value = Convert.ToDecimal(Opstarten.gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte)
        ' A caller can ask for the laboratory tab by setting gsConfigschermSelecttab; the match
        ' ignores case, and the value is cleared straight after, so the request applies to this
        ' opening only.
        If Opstarten.gsConfigschermSelecttab.ToLower = "tabpageLaboratorium".ToLower Then Me.TabControl1.SelectedTab = tabpageLaboratorium
        Opstarten.gsConfigschermSelecttab = ""
        '--------------------------------------------------------------------------------------------------------------
        '--------------------------------------------------------------------------------------------------------------
        '--------------------------------------------------------------------------------------------------------------
        '--------------------------------------------------------------------------------------------------------------
        Label48.Text = Opstarten.TEKST(3373)
        Label3.Text = Opstarten.TEKST(3374)
        Label30.Text = Opstarten.TEKST(3375)
        Label45.Text = Opstarten.TEKST(3376)
        Label43.Text = Opstarten.TEKST(3377)
        Label40.Text = Opstarten.TEKST(3378)
        Label39.Text = Opstarten.TEKST(3379)
        Label37.Text = Opstarten.TEKST(3380)
        Label31.Text = Opstarten.TEKST(3381)
        Label24.Text = Opstarten.TEKST(3382)
        Label23.Text = Opstarten.TEKST(3383)
        Label13.Text = Opstarten.TEKST(3384)
        Label42.Text = Opstarten.TEKST(3385)
        Label65.Text = Opstarten.TEKST(3386)
        Label64.Text = Opstarten.TEKST(3387)
        Label63.Text = Opstarten.TEKST(3380)
        Label62.Text = Opstarten.TEKST(3382)
        lblProjectleiderHead.Text = Opstarten.TEKST(3388)
        Label55.Text = Opstarten.TEKST(3387)
        Label46.Text = Opstarten.TEKST(3380)
        Label4.Text = Opstarten.TEKST(3382)

        ' All company, author and project leader fields are cleared first, so they stay empty when
        ' Reporting.ini is missing; the company name and ID then come from gsRALVORIAAlgemeen, and
        ' both ID boxes show the same value.
        BEDRIJFSNAAMTXT.Text = ""
        txtRALVORIABedrijfID.Text = ""
        txtRALVORIABedrijfID2.Text = ""
        STRAATNAAMTXT.Text = ""
        POSTCODETXT.Text = ""
        PHONETXT.Text = ""
        FAXTXT.Text = ""
        PBNUMTXT.Text = ""
        PBPOSTCODETXT.Text = ""
        txtEmail.Text = ""
        txtWebsite.Text = ""
        txtCertificaat.Text = ""
        txtSCACode.Text = ""

        AUTEURTXT.Text = ""
        TOESTELTXT.Text = ""
        txtEmailAuteur.Text = ""

        txtProjNaam.Text = ""
        txtProjTelefoon.Text = ""
        txtProjEmail.Text = ""

        BEDRIJFSNAAMTXT.Text = Opstarten.gsRALVORIAAlgemeen.CompanyName
        txtRALVORIABedrijfID.Text = Opstarten.gsRALVORIAAlgemeen.CompanyGCSID
        txtRALVORIABedrijfID2.Text = Opstarten.gsRALVORIAAlgemeen.CompanyGCSID

        ' Reporting.ini is read only from the local config folder, and opening the form writes the
        ' current central config path into it before anything is read; errors in the whole block
        ' are skipped statement by statement.
        If System.IO.File.Exists(Opstarten.gsDirConfig & "Reporting.ini") Then
            oIniFile = New iniFile(Opstarten.gsDirConfig & "Reporting.ini")
            On Error Resume Next
            oIniFile.WriteString("Directories", "ConfigCentraal", Opstarten.ProperPath(Opstarten.gsDirConfigCentraal))
            sDir = oIniFile.GetString("Directories", "GenereerWordDoc", "")
            STRAATNAAMTXT.Text = oIniFile.GetString("Bedrijf", "Adres", "")
            POSTCODETXT.Text = oIniFile.GetString("Bedrijf", "PCPlaats", "")
            PHONETXT.Text = oIniFile.GetString("Bedrijf", "Telefoon", "")
            FAXTXT.Text = oIniFile.GetString("Bedrijf", "Fax ", "")
            PBNUMTXT.Text = oIniFile.GetString("Bedrijf", "Postbus", "")
            PBPOSTCODETXT.Text = oIniFile.GetString("Bedrijf", "PBPCPlaats", "")
            txtEmail.Text = oIniFile.GetString("Bedrijf", "Email", "")
            txtWebsite.Text = oIniFile.GetString("Bedrijf", "Website", "")
            txtCertificaat.Text = oIniFile.GetString("Bedrijf", "CertificaatNr", "")
            txtSCACode.Text = oIniFile.GetString("Bedrijf", "SCACode", "")
            AUTEURTXT.Text = oIniFile.GetString("Auteur", "Naam", "")
            TOESTELTXT.Text = oIniFile.GetString("Auteur", "Toestel", "")
            txtEmailAuteur.Text = oIniFile.GetString("Auteur", "Email", "")
            txtProjNaam.Text = oIniFile.GetString("Projectleider", "Naam", "")
            txtProjTelefoon.Text = oIniFile.GetString("Projectleider", "Toestel", "")
            txtProjEmail.Text = oIniFile.GetString("Projectleider", "Email", "")
            On Error GoTo 0
        End If
        ' The same test as for keeping the PostcodeNL API tab, so the key and secret are only
        ' shown on a tab that exists.
        If Opstarten.gsFlagPostcodeNLAPI = "1" AndAlso Opstarten.gbModusVoorbereiding Then
            ' Decryption happens only while no decrypted value is cached and an encrypted value
            ' exists. The result is kept in gsRALVORIAAlgemeen and reused on later openings. The
            ' company ID is an input to the decryption.
            If Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted = "" AndAlso Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPIKey <> "" Then Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted = Opstarten.PostcodeNLOntsleutelKeys(Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPIKey, Opstarten.gsRALVORIAAlgemeen.CompanyGCSID)
            txtPostcodeNLAPIKey.Text = Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted
            If Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted = "" AndAlso Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPISecret <> "" Then Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted = Opstarten.PostcodeNLOntsleutelKeys(Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPISecret, Opstarten.gsRALVORIAAlgemeen.CompanyGCSID)
            txtPostcodeNLAPISecret.Text = Opstarten.gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted
        End If

        btnResetRALVORIAService.Text = Opstarten.TEKST(4565)
        ' The reset button starts disabled and is enabled only when a Semaphore folder exists
        ' under the communication folder; the checked path and the outcome are both logged through
        ' Opstarten.ToDump.
        btnResetRALVORIAService.Enabled = False
        Opstarten.ToDump("RALVORIA service RESET: " & Opstarten.gsDirCommunicatie & "Semaphore")
        If System.IO.Directory.Exists(Opstarten.gsDirCommunicatie & "Semaphore") Then
            btnResetRALVORIAService.Enabled = True
            Opstarten.ToDump("RALVORIA service RESET: GEVONDEN")
        Else
            Opstarten.ToDump("RALVORIA service RESET: NIET GEVONDEN")
        End If

        ' Only exactly "1" checks the option to disable commitment photos.
        If Opstarten.gsDisableCommitmentFotos = "1" Then
            chbDisableCommitmentFotos.Checked = True
        Else
            chbDisableCommitmentFotos.Checked = False
        End If

        '----ToolTip's----'
        Dim buttonstrip As New ToolTip(Me.components)

        buttonstrip.SetToolTip(btnRecycleComm, "Maak de archieffolders leeg.")
    End Sub
End Class

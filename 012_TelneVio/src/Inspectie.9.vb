' Sets up the Inspectie form when it loads. It sizes and places the window, then fills the
' captions of menus, toolbar buttons, tab pages, labels, option buttons and checkboxes from the
' numbered TEKST and TEKSTEN entries. Global mode flags such as gsProjectNEN2991,
' gsFlagEindcontrole and the Pre2017 marker of the selected investigation plan choose other text
' numbers. Optional features are shown, hidden, enabled or disabled from global flags,
' IniFileShowHide keys and central ini files. The planning tab controls are stacked vertically,
' and the complex status context menus are built. Several captions are assigned more than once, so
' the later assignment is the one that shows and the order of the blocks matters.
Imports System.IO
Imports System.Math
Imports BRABEVIO
Imports System.Data.SqlClient
Imports WinFormAnimation

Partial Public Class Inspectie

    ''' <summary>
    ''' Runs once through Handles MyBase.Load, before the form is first shown. It reads many globals
    ''' (text tables, flags, gsInvestigationPlan with giInvestigationPlanSelected, IniFileShowHide),
    ''' so these must be filled before the form is created and shown.
    ''' </summary>
    Private Sub Inspectie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmHoofdmenu.Icon
        ' The title is the software name, a dash, TEKST(191) and the version, joined with spaces.
        Me.Text = gsSoftwareNaam & " - " & TEKST(191) & " " & gsVersie

        ' Set before the size is computed. WinForms raises any smaller Width or Height to this
        ' minimum. For example, a smallest screen of 1024x600 gives 819x480, which ends up as
        ' 850x500.
        Me.MinimumSize = New System.Drawing.Size(850, 500)
        Dim rect As Rectangle
        Dim gidx As Integer
        ' Index of the screen the form starts on. Its bounds are used only for the position below,
        ' not for the size.
        gidx = gsRALVORIAGeneral.StartUpPositionFormGetIndex(Me)
        rect = Screen.AllScreens(gidx).Bounds
        Dim sizemain As Size
        ' The size comes from the smallest screen, so an 80% window fits on every attached screen.
        ' The position is then centred on the screen chosen above.
        sizemain = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen
        ' The Double result is converted to Integer on assignment and rounded. For example, 1366 *
        ' 0.8 = 1092.8 gives Width 1093.
        Me.Width = sizemain.Width * 0.8
        Me.Height = sizemain.Height * 0.8
        ' The offset is a tenth of the chosen screen's width and height, measured from that
        ' screen's own origin. For example, a screen at X 1920 with width 2560 and Y 0 with height
        ' 1440 gives Location (2176, 144).
        Me.Location = New System.Drawing.Point(rect.X + (rect.Width - rect.Width * 0.8) / 2, rect.Y + (rect.Height - rect.Height * 0.8) / 2)

        ' The alternative menu font is applied only outside preparation mode, and only when the
        ' alternative inventory font is switched on.
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            Me.MenuStrip1.Font = gfFontInventarisatieMenu
        End If

        Me.BestandToolStripMenuItem.Text = TEKST(500)
        Me.OpslaanEnDoorgaanToolStripMenuItem.Text = TEKST(501)
        Me.mnBestandSluitenMETOplsaan.Text = TEKST(502)
        Me.mnBestandSluitenZonderOpslaan.Text = TEKST(503)
        Me.mnProject.Text = TEKST(504)
        Me.mnValideerInvoerConformShowHide.Text = TEKST(2912)
        Me.tstrpValideerInvoerConformShowHide.ToolTipText = Me.mnValideerInvoerConformShowHide.Text
        Me.mnRuimteToevoegen.Text = TEKST(505)
        Me.mnCreateWordDocument.Text = TEKST(506)
        Me.mnRuimte.Text = TEKST(507)
        Me.mnRuimteVerwijderen.Text = TEKST(508)
        Me.mnRuimteKopieren.Text = TEKST(509)
        Me.mnRuimtenSorteren.Text = TEKST(510)
        ' Projects with gsProjectNEN2991 = "1" use text numbers 4050-4058 for the object/source
        ' menus and buttons, and other projects use 511-532. The later block for the same flag
        ' replaces mnRuimteAddBron and tstrpMnObjectToevoegen again.
        If gsProjectNEN2991 = "1" Then
            Me.mnRuimteAddBron.Text = TEKST(4050)
            Me.mnRuimteAddBronViaChecklist.Text = TEKST(4051)
            Me.mnObjectplakken.Text = TEKST(4052)
            Me.mnObject.Text = TEKST(4053)
            Me.tstrpMnRuimtePasteObject.Text = TEKST(4054)
            Me.tstrpMnObjectToevoegen.Text = TEKST(4055)
            Me.tstrpMnObjectCopy.ToolTipText = TEKST(4056)
            Me.tstrpMnObjectDelete.Text = TEKST(4057)
            Me.tstrpMnObjectDelete.ToolTipText = TEKST(4058)
        Else
            Me.mnRuimteAddBron.Text = TEKST(511)
            Me.mnRuimteAddBronViaChecklist.Text = TEKST(512)
            Me.mnObjectplakken.Text = TEKST(513)
            Me.mnObject.Text = TEKST(514)
            Me.tstrpMnRuimtePasteObject.Text = TEKST(527)
            Me.tstrpMnObjectToevoegen.Text = TEKST(528)
            Me.tstrpMnObjectCopy.ToolTipText = TEKST(530)
            Me.tstrpMnObjectDelete.Text = TEKST(531)
            Me.tstrpMnObjectDelete.ToolTipText = TEKST(532)
        End If

        Me.mnObjectVerwijder.Text = TEKST(515)
        Me.mnObjectKopieren.Text = TEKST(516)
        Me.tstrpSaveAndClose.Text = TEKST(518)
        Me.tstrpMnSave.Text = TEKST(519)
        Me.tstrpMnPrintGegevens.Text = TEKST(520)
        Me.tstrpMnMeldingsformulier.Text = TEKST(521)
        Me.tstrpMnRuimteToevoegen.Text = TEKST(522)
        Me.tstrpMnRuimteVerwijderen.Text = TEKST(523)
        Me.tstrpMnRuimteVerwijderen.ToolTipText = TEKST(524)
        Me.tstrpMnRuimteKopieren.Text = TEKST(525)
        Me.tstrpMnRuimteKopieren.ToolTipText = TEKST(526)
        Me.tstrpMnObjectCopy.Text = TEKST(529)
        Me.tstrpScanSearchBarcode.Text = TEKST(3282)
        Me.tstrpShowBarcodesAndScan.Text = TEKST(3301)
        ' Both barcode buttons start hidden and disabled. They become visible only when
        ' gsFlagBarcode is "1" and their IniFileShowHide key is not "0". They become enabled only
        ' when there is data for them.
        Me.tstrpScanSearchBarcode.Visible = False
        Me.tstrpScanSearchBarcode.Enabled = False
        Me.tstrpShowBarcodesAndScan.Visible = False
        Me.tstrpShowBarcodesAndScan.Enabled = False
        If gsFlagBarcode = "1" Then
            ' The read uses gsShowHideMenuBarcode(1) as its default. The write stores that same
            ' default value, not the value that was read, so the key always exists and holds the
            ' default after this point.
            If IniFileShowHide.GetString("BarcodeSearch", "Show", gsShowHideMenuBarcode(1)) <> "0" Then
                Me.tstrpScanSearchBarcode.Visible = True
                IniFileShowHide.WriteString("BarcodeSearch", "Show", gsShowHideMenuBarcode(1))
                ' The array is declared with upper bound aantalbarcodes = 0, which gives it one
                ' element. The search button is enabled only when GetBarcodes leaves nrrecord
                ' above zero.
                Dim aantalbarcodes As Integer = 0
                Dim nrrecord As Integer = 0
                Dim barcode(aantalbarcodes) As String
                GetBarcodes(barcode, aantalbarcodes, nrrecord, "", "")
                If nrrecord > 0 Then
                    Me.tstrpScanSearchBarcode.Enabled = True
                End If
            End If
            ' Same read-then-write pattern as the search button, with gsShowHideMenuBarcode(2) as
            ' the default.
            If IniFileShowHide.GetString("BarcodeShowAndScan", "Show", gsShowHideMenuBarcode(2)) <> "0" Then
                Me.tstrpShowBarcodesAndScan.Visible = True
                IniFileShowHide.WriteString("BarcodeShowAndScan", "Show", gsShowHideMenuBarcode(2))
                ' The show-and-scan button is enabled only when the global giNr14Records count is
                ' positive.
                If giNr14Records > 0 Then
                    Me.tstrpShowBarcodesAndScan.Enabled = True
                End If
            End If
        End If

        Me.mnProjectConverteer.Text = gsRALVORIAGeneral.SetText(3872, TEKSTEN(3872), gsShowTranslationNumbers)
        Me.mnProjectConverteerAdres.Text = gsRALVORIAGeneral.SetText(3873, TEKSTEN(3873), gsShowTranslationNumbers)
        Me.mnProjectConverteerComplex.Text = gsRALVORIAGeneral.SetText(3874, TEKSTEN(3874), gsShowTranslationNumbers)
        ' All three convert items start hidden. Only the first two are shown, and only for Pre2017
        ' plans; mnProjectConverteerComplex stays hidden in this handler whatever the plan.
        Me.mnProjectConverteer.Visible = False
        Me.mnProjectConverteerAdres.Visible = False
        Me.mnProjectConverteerComplex.Visible = False
        If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
            Me.mnProjectConverteer.Visible = True
            Me.mnProjectConverteerAdres.Visible = True
        End If

        Me.mnProjectImportUitProject.Visible = False
        Me.tstrImportUitProject.Visible = False
        ' The import-from-project menu item and its toolbar button are shown together. The
        ' button's tooltip copies the menu text, so both show TEKST(4505).
        If gsFlagImportVanBestaandProject = "1" Then
            Me.mnProjectImportUitProject.Text = TEKST(4505)
            Me.tstrImportUitProject.ToolTipText = Me.mnProjectImportUitProject.Text
            Me.mnProjectImportUitProject.Visible = True
            Me.tstrImportUitProject.Visible = True
        End If

        Me.ToolStripLabel1.Text = TEKST(533)
        ' In final-check mode the general inspection tab and its inspector, date and time labels
        ' use 3389-3391 and 4066. Otherwise they use 534, 3924, 536 and 4067.
        If gsFlagEindcontrole Then
            Me.tabpageInventarisatieGegevens.Text = TEKST(3389)
            Me.lblInspecteurUitvoerend.Text = TEKST(3390)
            Me.lblDatumInspectie.Text = TEKST(3391)
            Me.lblTijdstipInspectie.Text = TEKST(4066)
        Else
            Me.tabpageInventarisatieGegevens.Text = TEKST(534)
            Me.lblInspecteurUitvoerend.Text = TEKST(3924)
            Me.lblDatumInspectie.Text = TEKST(536)
            Me.lblTijdstipInspectie.Text = TEKST(4067)
        End If

        Me.lblTechVerantwoordelijke.Text = gsRALVORIAGeneral.SetText(3824, TEKSTEN(3824), gsShowTranslationNumbers)
        ' The second technical-responsible label copies the first one's text, so both show the
        ' same SetText result for 3824.
        Me.lblTechVerantwoordelijke1.Text = Me.lblTechVerantwoordelijke.Text
        Me.lblWerkplanVoldoet.Text = TEKST(3832)
        ' TEKST(3828) and TEKST(3829) serve as the yes/no captions of several questions (work
        ' plan, protective means and, further on, the preliminary survey).
        Me.optWerkplanVoldoetJa.Text = TEKST(3828)
        Me.optWerkplanVoldoetNee.Text = TEKST(3829)
        Me.lblWerkplanVoldoetToel.Text = TEKST(3833)
        Me.lblArboMiddelenVoldoen.Text = TEKST(3834)
        Me.optArboMiddelenVoldoenJa.Text = TEKST(3828)
        Me.optArboMiddelenVoldoenNee.Text = TEKST(3829)
        Me.lblArboMiddelenVoldoenToel.Text = TEKST(3835)

        Me.tabpageComplex.Text = gsRALVORIAGeneral.SetText(3806, TEKSTEN(3806), gsShowTranslationNumbers)
        Me.lblComplexName.Text = gsRALVORIAGeneral.SetText(3807, TEKSTEN(3807), gsShowTranslationNumbers)
        Me.lblComplexCode1.Text = gsRALVORIAGeneral.SetText(3859, TEKSTEN(3859), gsShowTranslationNumbers)
        Me.lblComplexAddressDescription.Text = gsRALVORIAGeneral.SetText(3808, TEKSTEN(3808), gsShowTranslationNumbers)
        Me.lblComplexZip.Text = gsRALVORIAGeneral.SetText(3816, TEKSTEN(3816), gsShowTranslationNumbers)
        Me.lblComplexPlace.Text = gsRALVORIAGeneral.SetText(3817, TEKSTEN(3817), gsShowTranslationNumbers)
        Me.lblComplexDescription.Text = gsRALVORIAGeneral.SetText(3809, TEKSTEN(3809), gsShowTranslationNumbers) '"Complex omschrijving:"
        Me.lblComplexAddresses.Text = gsRALVORIAGeneral.SetText(3810, TEKSTEN(3810), gsShowTranslationNumbers) ' "Adres(sen): "
        Me.tabpageComplexInventory.Text = gsRALVORIAGeneral.SetText(3811, TEKSTEN(3811), gsShowTranslationNumbers)

        Me.tabpageAfronding.Text = TEKST(537)
        Me.tabpageAnalyseopdrachten.Text = TEKST(2299)
        Me.chkType0Advies.Text = TEKST(538)
        Me.lblType0Advies.Text = TEKST(539)
        Me.lblAfwOnregelm.Text = TEKST(540)
        Me.lblMotOnvol.Text = TEKST(541)
        Me.lblBeperkingen.Text = TEKST(542)
        Me.tabpageProjectidentificatie.Text = TEKST(543)
        Me.lblBeperkteDoelRuimte.Text = TEKST(544)
        ' This text stays only for Pre2017 plans. Every other plan overwrites it just below with
        ' TEKST(3878).
        Me.lblDoelRapport.Text = TEKST(545)

        If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 <> "1" Then
            Me.lblDoelRapport.Text = TEKST(3878)
        End If


        Me.lblDoelRapportToelichting.Text = TEKST(3825)
        ' Pre2017 plans use TEKST(2754) for the scope label and other plans TEKST(3839). The
        ' explanation and "namely" labels are the same for both.
        If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
            Me.lblOmvang.Text = TEKST(2754)
        Else
            Me.lblOmvang.Text = TEKST(3839)
        End If
        Me.lblOmvangToelichting.Text = TEKST(3841)
        Me.lblOmvangNamelijk.Text = TEKST(3922)
        Me.btnProjectSelectFoto.Text = TEKST(546)
        Me.btnProjectMaakFoto.Text = TEKST(547)
        Me.lblOpmerkingAlgemeen.Text = TEKST(548)
        Me.lblOnderwerpOpmerking.Text = TEKST(549)

        Me.lblOpdrachtOmschrijving.Text = TEKST(2752)
        Me.lblOpdrachtDestructiefWerkToegestaan.Text = TEKST(3159)
        Me.optOpdrachtDestructiefWerkToegestaanJa.Text = TEKST(3160)
        Me.optOpdrachtDestructiefWerkToegestaanNee.Text = TEKST(3161)
        Me.lblDestructiefWerkUitgevoerd.Text = TEKST(3162)
        Me.lblDestructiefWerkUitgevoerd1.Text = TEKST(3163)
        ' Destructive-work-done and top-layer-inspection share the no/yes captions 3177/3178. Note
        ' the order: No is set before Yes.
        Me.optDestructiefWerkUitgevoerdNee.Text = TEKST(3177)
        Me.optDestructiefWerkUitgevoerdJa.Text = TEKST(3178)

        Me.lblToplaagInspectie.Text = TEKST(3176)
        Me.optToplaagInspectieNee.Text = TEKST(3177)
        Me.optToplaagInspectieJa.Text = TEKST(3178)

        Me.lblSafetyPrecautions.Text = TEKST(3349)
        Me.lblSafetyPrecautionsRemarks.Text = TEKST(3350)
        ' The safety and remediation conclusion rows each have an OK and a NOT OK option with
        ' their own text numbers, 3351-3356.
        Me.optSafetyPrecautionsOK.Text = TEKST(3351)
        Me.optSafetyPrecautionsNOTOK.Text = TEKST(3352)
        Me.lblRemediationConclusionEnd.Text = TEKST(3353)
        Me.lblRemediationConclusionEndRemarks.Text = TEKST(3354)
        Me.optRemediationConclusionEndOK.Text = TEKST(3355)
        Me.optRemediationConclusionEndNOTOK.Text = TEKST(3356)
        Me.lblRemedationConclusionNotInspected.Text = TEKST(3469)

        Me.lblAanleiding.Text = TEKST(2753)
        Me.lblOnderwerp.Text = TEKST(550)

        Me.lblStraatnaam.Text = gsRALVORIAGeneral.SetText(3820, TEKSTEN(3820), gsShowTranslationNumbers)
        Me.lblNumber.Text = gsRALVORIAGeneral.SetText(3821, TEKSTEN(3821), gsShowTranslationNumbers)
        Me.lblNumberLetter.Text = gsRALVORIAGeneral.SetText(3822, TEKSTEN(3822), gsShowTranslationNumbers)
        Me.lblNumberAddition.Text = gsRALVORIAGeneral.SetText(3823, TEKSTEN(3823), gsShowTranslationNumbers)

        Me.lblPostcodePlaats.Text = TEKST(552)
        Me.lblOnderzoekOpzet.Text = gsRALVORIAGeneral.SetText(3805, TEKSTEN(3805), gsShowTranslationNumbers)
        Me.lblUitgevoerdeInventarisaties.Text = gsRALVORIAGeneral.SetText(3880, TEKSTEN(3880), gsShowTranslationNumbers)

        Me.lblGUIDLabel.Text = gsRALVORIAGeneral.SetText(4144, TEKSTEN(4144), gsShowTranslationNumbers)
        ' A local ToolTip holds the tooltips of the three GUID/QR buttons. It is not stored in a
        ' field, so these three tooltips are set only here.
        Dim strToolTip As New System.Windows.Forms.ToolTip
        strToolTip.SetToolTip(Me.btnGUIDRefresh, TEKST(4151))
        strToolTip.SetToolTip(Me.btnGUIDCreateQRSticker, TEKST(4152))
        strToolTip.SetToolTip(Me.btnGUIDPrintQRSticker, TEKST(4153))


        Me.lblProjectAfbeelding.Text = TEKST(559)
        Me.lblProjectnaam.Text = TEKST(2908)
        Me.lblGemeentenaam.Text = TEKST(2916)
        Me.lblComplexcode.Text = TEKST(2449)

        Me.lblOrdernummer.Text = TEKST(2420)

        'eindcontrole
        Me.tabpageEindcontrole.Text = TEKST(3341) 'was Eindcontrole
        ' The final-check tab and its sub tabs get their captions here, whether or not final-check
        ' mode is on.
        Me.tabpageEindcontroleSub1.Text = TEKST(3370) 'was Aanvang
        Me.tabpageEindcontroleSub2.Text = TEKST(3371)
        Me.tabpageEindcontroleInrichting.Text = TEKST(3418) 'was Inrichting
        Me.lblECDateStart.Text = TEKST(3328) 'was Datum ECV
        Me.lblECDateEnd.Text = TEKST(3330) 'Datum afval verwijderd
        Me.lblECTimeStart.Text = TEKST(3329) 'was Tijdstip ECV
        ' The end-time label copies the start-time label, so both show TEKST(3329).
        Me.lblECTimeEnd.Text = Me.lblECTimeStart.Text

        Me.lblECSaneringsbedrijf.Text = TEKST(3331)
        Me.lblECSaneringsbedrijfAdres.Text = TEKST(3359)
        Me.lblECSaneringsbedrijfPlaats.Text = TEKST(3360)
        Me.lblECSaneringsbedrijfContactpersoon.Text = TEKST(3361)
        Me.lblECRemediationHandbookCode.Text = TEKST(3332)
        Me.lblECRemediationHandboekInOvereenstemming.Text = TEKST(3509)
        Me.lblECRemediationHandbookRemarks.Text = TEKST(3394)
        Me.lblEerderUitgevoerdOnderzoekEC.Text = TEKST(3372)
        Me.lblECRemediationExplanation.Text = TEKST(3334)
        Me.lblECDocumentsApproved.Text = TEKST(3335)
        Me.chkECDocumentsApprovedOK.Text = TEKST(3336)
        Me.chkECDocumentsApprovedNOTOK.Text = TEKST(3337)
        Me.lblECDocumentsRemarks.Text = TEKST(3338)
        Me.lblECRemediationRiskClass.Text = TEKST(3362)
        Me.lblECRemediationVrijgaveDTA.Text = TEKST(3363)
        ' The DTA release and DTA present questions share the yes/no captions 3364/3365. The
        ' demolition notice and SC530 questions share 3368/3369.
        Me.optECRemediationVrijgaveDTAYes.Text = TEKST(3364)
        Me.optECRemediationVrijgaveDTANo.Text = TEKST(3365)
        Me.lblECRemediationDTAAanwezig.Text = TEKST(3597)
        Me.optECRemediationDTAAanwezigJa.Text = TEKST(3364)
        Me.optECRemediationDTAAanwezigNee.Text = TEKST(3365)
        Me.lblECRemediationWeather.Text = TEKST(3366)
        Me.lblECRemediationSloopmeldingAanwezig.Text = TEKST(3367)
        Me.optECRemediationSloopmeldingAanwezigYes.Text = TEKST(3368)
        Me.optECRemediationSloopmeldingAanwezigNo.Text = TEKST(3369)
        Me.lblECRemediationAreaSizeSite.Text = TEKST(3437)
        Me.lblECRemediationAreaSizeSite2.Text = TEKST(3438)
        Me.lblECRemediationSituation.Text = TEKST(3439)
        Me.lblECRemediationWeatherTemperature.Text = TEKST(3450)
        Me.lblECRemediationWeatherTemperature2.Text = TEKST(3451)
        Me.lblECRemediationSC530.Text = TEKST(3596)
        Me.optECRemediationSC530Yes.Text = TEKST(3368)
        Me.optECRemediationSC530No.Text = TEKST(3369)

        Me.lblECDecontaminationUnit.Text = TEKST(3419)
        ' The decontamination unit, marks and waste storage rows all use the same three captions:
        ' 3420 for not available, 3421 for not OK and 3422 for OK.
        Me.optECDecontaminationUnitNotAvailable.Text = TEKST(3420)
        Me.optECDecontaminationUnitNOTOK.Text = TEKST(3421)
        Me.optECDecontaminationUnitOK.Text = TEKST(3422)
        Me.lblECMarks.Text = TEKST(3423)
        Me.optECMarksNotAvailable.Text = TEKST(3420)
        Me.optECMarksNOTOK.Text = TEKST(3421)
        Me.optECMarksOK.Text = TEKST(3422)
        Me.lblECStorageOfWaste.Text = TEKST(3424)
        Me.optECStorageOfWasteNotAvailable.Text = TEKST(3420)
        Me.optECStorageOfWasteNOTOK.Text = TEKST(3421)
        Me.optECStorageOfWasteOK.Text = TEKST(3422)

        Me.tabpageNotitiesAfspraken.Text = TEKST(561)
        Me.Label34.Text = TEKST(562)

        Me.tabpageNAWGegevens.Text = TEKST(563)
        Me.lblEigenaarKop.Text = TEKST(564)
        ' The owner telephone and e-mail labels reuse 2450/2451, the same numbers used for the
        ' client's telephone and e-mail below.
        Me.Label62.Text = TEKST(565)
        Me.lblEigenaarTelefoon.Text = TEKST(2450)
        Me.lblEigenaarEmail.Text = TEKST(2451)

        Me.lblOpdrachtgeverAdres.Text = TEKST(567)
        ' The client and owner address labels share TEKST(567). Both KIS buttons share TEKST(571).
        Me.lblEigenaarAdres.Text = TEKST(567)
        Me.lblOpdrachtgeverPostcodePlaats.Text = TEKST(568)
        Me.lblOpdrachtgeverTelefoon.Text = TEKST(2450)
        Me.lblOpdrachtgeverEmail.Text = TEKST(2451)
        Me.lblOpdrachtgeverKlantcode.Text = TEKST(3960)
        Me.lblOpdrachtgeverContactpersoon.Text = TEKST(570)
        Me.btnKISOpdrachgever.Text = TEKST(571)
        Me.btnKISEigenaar.Text = TEKST(571)
        Me.lblEigenaarPostcodePlaats.Text = TEKST(572)
        Me.lblOpdrachtgeverNaam.Text = TEKST(573)
        Me.lblEigenaarNaam.Text = TEKST(574)

        Me.tabpageTekeningenProject.Text = TEKST(3995)
        Me.lblTekeningenProject.Text = TEKST(3996)
        Me.tstrProjectTekeningenShowOnScreen.Text = TEKST(4131)

        Me.tabpageLocatiegegevens.Text = TEKST(4282)
        Me.lblLocatieCalamiteiten.Text = TEKST(576)
        Me.lblLocatieToegangsvoorwaarden.Text = TEKST(577)
        Me.lblLocatieOverig.Text = TEKST(578)


        ' The building-type checkboxes and the in-use/not-in-use options of the location tab get
        ' their captions here.
        Me.chkBouwwerkSchool.Text = TEKST(579)
        Me.chkBouwwerkKantoor.Text = TEKST(580)
        Me.chkBouwwerkFlats.Text = TEKST(581)
        Me.chkBouwwerkAgrarischeGeb.Text = TEKST(582)
        Me.chkBouwwerkOverige.Text = TEKST(583)
        Me.lblLocatieObject.Text = TEKST(584)
        Me.lblBouwwerk.Text = TEKST(585)
        Me.optLocatieNietInGebruik.Text = TEKST(586)
        Me.optLocatieInGebruik.Text = TEKST(587)
        Me.chkBouwwerkWoningen.Text = TEKST(588)
        Me.chkBouwwerkUtiliteit.Text = TEKST(589)
        Me.lblInGebruik.Text = TEKST(590)

        Me.lblLocatieTelefoon.Text = TEKST(591)

        Me.TabPagePlanning.Text = TEKST(592)
        Me.btnMeldingsfomulier.Text = TEKST(4283)
        Me.btnTimewaxAddCalendarItem.Text = TEKST(3956)
        ' The calendar-item button, its label and the hard-booking checkbox start hidden. They are
        ' shown only when gsFlagTimewax is "1", a few lines down.
        Me.btnTimewaxAddCalendarItem.Visible = False
        Me.lblTimewaxAddCalendarItem.Visible = False
        ' This caption does not last. It is replaced just below with the value read from the
        ' central ini file.
        Me.chkTimewaxSetHardeBoeking.Text = TEKST(4217)
        Me.chkTimewaxSetHardeBoeking.Visible = False

        Me.lblAlleRuimtesBezocht.Text = TEKST(4569)

        If gsFlagTimewax = "1" Then
            Me.btnTimewaxAddCalendarItem.Visible = True
            Me.lblTimewaxAddCalendarItem.Visible = True
            Me.chkTimewaxSetHardeBoeking.Visible = True
        End If

        ' The report-date panel stays hidden, and its button disabled, unless the ShowReportDate
        ' block further down turns them on.
        Me.pnlTimewaxAddReportDateTime.Visible = False
        Me.btnTimewaxAddReportDateTime.Enabled = False

        ' The ini file sits in gsDirConfigCentraal. It supplies the two hard-booking checkbox
        ' captions and the ShowReportDate switch.
        Dim IniFileTimewax As New iniFile(gsDirConfigCentraal & "Timewax.ini")
        Me.chkTimewaxSetHardeBoeking.Text = IniFileTimewax.GetString("General", "LabelCheckboxHardeBoeking", "Harde boeking")
        ' A key that exists but has an empty value would leave the checkbox without a caption, so
        ' it falls back to the same literal that the GetString default supplies.
        If Me.chkTimewaxSetHardeBoeking.Text = "" Then Me.chkTimewaxSetHardeBoeking.Text = "Harde boeking"
        Me.chkTimewaxReportSetHardeBoeking.Text = IniFileTimewax.GetString("General", "LabelCheckboxHardeBoekingReport", "Harde boeking")
        If Me.chkTimewaxReportSetHardeBoeking.Text = "" Then Me.chkTimewaxReportSetHardeBoeking.Text = "Harde boeking"
        ' The default is "0", so the report panel appears only when the ini explicitly holds "1"
        ' and the flag is on as well.
        Dim showreportdate As String = IniFileTimewax.GetString("General", "ShowReportDate", "0")

        ' The list gets a fixed height, and the controls below it are stacked from its bottom edge
        ' with gaps of 7 and 3 pixels. For example, a list Top of 10 gives ypos 219. Button height
        ' 23 then puts the checkbox at 245, checkbox height 24 puts the label at 272, and label
        ' height 13 leaves ypos at 292 for the panel.
        Me.lstPlanningUitvoerenDoor.Height = 202 'Default hoogte
        Dim ypos As Integer = (Me.lstPlanningUitvoerenDoor.Top + Me.lstPlanningUitvoerenDoor.Height) + 7
        Me.btnMeldingsfomulier.Top = ypos
        Me.btnTimewaxAddCalendarItem.Top = ypos
        ypos = ypos + (Me.btnMeldingsfomulier.Height + 3)
        Me.chkTimewaxSetHardeBoeking.Top = ypos
        ypos = ypos + (Me.chkTimewaxSetHardeBoeking.Height + 3)
        Me.lblTimewaxAddCalendarItem.Top = ypos
        ypos = ypos + (Me.lblTimewaxAddCalendarItem.Height + 7)

        ' Both conditions must hold: the flag must be "1" and the ini must have ShowReportDate =
        ' "1".
        If gsFlagTimewax = "1" And showreportdate = "1" Then
            Me.btnTimewaxAddReportDateTime.Text = TEKST(4110)
            Me.lblTimewaxAddReportDateTimeDoor.Text = TEKST(4112)
            Me.lblTimewaxAddReportDateTimeDatum.Text = TEKST(4113)
            Me.lblTimewaxAddReportDateTimeTijd.Text = TEKST(4132)

            ' The person list in the report panel is made as tall as the planning list, so the two
            ' lists line up.
            Me.lstTimewaxAddReportDateTimeDoor.Height = Me.lstPlanningUitvoerenDoor.Height

            ' The panel takes the running ypos from the planning stack. ypos then restarts at 0,
            ' because the positions that follow are measured from the top of the panel and their
            ' sum becomes the panel's height.
            Me.pnlTimewaxAddReportDateTime.Top = ypos
            ypos = 0
            Me.lstTimewaxAddReportDateTimeDoor.Height = Me.lstPlanningUitvoerenDoor.Height
            Me.lstTimewaxAddReportDateTimeDoor.Top = ypos
            ' The label sits 2 pixels lower than the list so its text lines up with the list's
            ' first row. The date and time labels below are offset the same way, by 2 and 1
            ' pixels.
            Me.lblTimewaxAddReportDateTimeDoor.Top = ypos + 2
            ypos = ypos + (Me.lstTimewaxAddReportDateTimeDoor.Height + 7)

            Me.dtpTimewaxAddReportDateTimeDatum.Top = ypos
            Me.lblTimewaxAddReportDateTimeDatum.Top = ypos + 2
            Me.lblTimewaxAddReportDateTimeTijd.Top = ypos + 1
            Me.cmbTimewaxAddReportDateTimeTijd.Top = ypos
            ' The date picker's height sets the spacing for the whole date/time row, including the
            ' time combo.
            ypos = ypos + ((Me.dtpTimewaxAddReportDateTimeDatum.Height) + 7)
            Me.btnTimewaxAddReportDateTime.Top = ypos
            ypos = ypos + (Me.btnTimewaxAddReportDateTime.Height + 3)
            Me.chkTimewaxReportSetHardeBoeking.Top = ypos
            ypos = ypos + (Me.chkTimewaxReportSetHardeBoeking.Height + 3)
            Me.lblTimewaxAddReportDateTime.Top = ypos
            ypos = ypos + (Me.lblTimewaxAddCalendarItem.Height + 1)
            ' The accumulated ypos becomes the panel height, so the panel just encloses its
            ' stacked controls.
            Me.pnlTimewaxAddReportDateTime.Height = ypos
            Me.pnlTimewaxAddReportDateTime.Visible = True
            ' The panel is shown even when gsTimewaxExport is empty. Its button is enabled only
            ' when gsTimewaxExport has a value.
            If gsTimewaxExport <> "" Then
                Me.btnTimewaxAddReportDateTime.Enabled = True
            End If
        End If

        Me.btnMailPlanning.Text = TEKST(4218)
        Me.btnMailPlanning.Visible = False
        ' The mail button appears only when MailPlanning.ini exists in the central config folder.
        ' It sits 25 pixels to the right of the calendar button when that button is shown, and
        ' otherwise 25 pixels to the right of the notification-form button, always at that
        ' button's Top. For example, a notification button at Left 20, Width 150 puts it at 195.
        If System.IO.File.Exists(gsDirConfigCentraal & "MailPlanning.ini") Then
            With Me.btnMailPlanning
                If gsFlagTimewax = "1" Then
                    .Left = Me.btnTimewaxAddCalendarItem.Left + Me.btnTimewaxAddCalendarItem.Width + 25
                Else
                    .Left = Me.btnMeldingsfomulier.Left + Me.btnMeldingsfomulier.Width + 25
                End If
                .Top = Me.btnMeldingsfomulier.Top
                .Visible = True
            End With
        End If

        ' The two status context menus are built only for complex projects. For other projects
        ' they keep whatever items the designer gave them.
        If gbComplex Then
            'contextmenu complex status adressen
            With Me.ctxComplexStatusAdressen
                ' Removes existing items so the menu holds only the generated entries.
                .Items.Clear()
                ' Entries are generated only when StatusAdresComplex has items and
                ' StatusAdresComplexActive is "1". In any other case the menu stays empty.
                If gsRALVORIAAlgemeen.StatusAdresComplex.Count > 0 Then
                    If gsRALVORIAAlgemeen.StatusAdresComplexActive = "1" Then
                        Dim mnuItem As ToolStripMenuItem
                        For x As Integer = 0 To gsRALVORIAAlgemeen.StatusAdresComplex.Count - 1
                            mnuItem = New ToolStripMenuItem
                            ' Name and Tag use a 1-based index; 0 is kept for the reset entry
                            ' added after the loop. The Tag also carries the status colour, so
                            ' mnuCplxStatAdressenItem_Clicked can read index and colour from one
                            ' string. For example, the first status with Color "255,0,0" gets Tag
                            ' "StatusAdres|1|255,0,0".
                            mnuItem.Name = "StatusAdres|" & (x + 1).ToString
                            mnuItem.Tag = "StatusAdres|" & (x + 1).ToString & "|" & gsRALVORIAAlgemeen.StatusAdresComplex(x).Color
                            mnuItem.Text = gsRALVORIAAlgemeen.StatusAdresComplex(x).Name
                            AddHandler mnuItem.Click, AddressOf mnuCplxStatAdressenItem_Clicked
                            .Items.Add(mnuItem)
                        Next
                        If .Items.Count > 0 Then
                            ' The closing entry uses index 0 and the colour "0,0,0". It is added
                            ' last with caption TEKST(4270) and shares the click handler with the
                            ' numbered entries.
                            Dim kleur As String = "0,0,0"
                            mnuItem = New ToolStripMenuItem
                            mnuItem.Name = "StatusAdres|0"
                            mnuItem.Tag = "StatusAdres|0|" & kleur
                            mnuItem.Text = TEKST(4270)
                            AddHandler mnuItem.Click, AddressOf mnuCplxStatAdressenItem_Clicked
                            .Items.Add(mnuItem)
                        End If
                    End If
                End If
            End With

            'contextmenu complex status ruimte bron
            With Me.ctxComplexStatusRuimteBron
                ' Same construction as the address menu, for room/source statuses. The prefix is
                ' "StatusRuimteBron", the handler is mnuCplxStatRuimteBronItem_Clicked, and the
                ' index-0 entry has caption TEKST(4271).
                .Items.Clear()
                If gsRALVORIAAlgemeen.StatusRuimteBronComplex.Count > 0 Then
                    If gsRALVORIAAlgemeen.StatusRuimteBronComplexActive = "1" Then
                        Dim mnuItem As ToolStripMenuItem
                        For x As Integer = 0 To gsRALVORIAAlgemeen.StatusRuimteBronComplex.Count - 1
                            mnuItem = New ToolStripMenuItem
                            mnuItem.Name = "StatusRuimteBron|" & (x + 1).ToString
                            mnuItem.Tag = "StatusRuimteBron|" & (x + 1).ToString & "|" & gsRALVORIAAlgemeen.StatusRuimteBronComplex(x).Color
                            mnuItem.Text = gsRALVORIAAlgemeen.StatusRuimteBronComplex(x).Name
                            AddHandler mnuItem.Click, AddressOf mnuCplxStatRuimteBronItem_Clicked
                            .Items.Add(mnuItem)
                        Next
                        If .Items.Count > 0 Then
                            Dim kleur As String = "0,0,0"
                            mnuItem = New ToolStripMenuItem
                            mnuItem.Name = "StatusRuimteBron|0"
                            mnuItem.Tag = "StatusRuimteBron|0|" & kleur
                            mnuItem.Text = TEKST(4271)
                            AddHandler mnuItem.Click, AddressOf mnuCplxStatRuimteBronItem_Clicked
                            .Items.Add(mnuItem)
                        End If
                    End If
                End If
            End With
        End If

        Me.lblPlanningEindeVerwachtTijd.Text = TEKST(594)
        ' Label59 shares TEKST(594) with the expected-end time label.
        Me.Label59.Text = TEKST(594)
        Me.lblPlanningUitvoerenDoor.Text = TEKST(595)
        Me.lblPlanningAanvang.Text = TEKST(596)
        Me.lblPlanningEindeVerwacht.Text = TEKST(597)
        Me.chkMeldingCalamiteit.Text = TEKST(4550)

        Me.TabPageRuimte.Text = TEKST(598)
        Me.lblRuimteAantalruimtes.Text = TEKST(599)
        Me.lblRuimteVermoedenAanwezigheidVelsavia.Text = TEKST(600)
        Me.lblRuimteBijzondereOmstandigheden.Text = TEKST(601)
        Me.btnRuimteMaakFoto.Text = TEKST(602)
        Me.lblRuimteAfmetingen.Text = TEKST(603)
        Me.lblRuimteVerdieping.Text = TEKST(3222)
        Me.lblRuimteBarcode.Text = TEKST(3279)
        ' The visual observation labels and their potential-risk no/yes options use 4030 and
        ' 4086-4088. The minimum-samples labels use 4252-4254.
        Me.lblRuimteVisueleWaarnemingen.Text = TEKST(4030)
        Me.lblRuimteVisueleWaarnemingenPotRisico.Text = TEKST(4086)
        Me.optRuimteVisueleWaarnemingenPotRisicoNee.Text = TEKST(4087)
        Me.optRuimteVisueleWaarnemingenPotRisicoJa.Text = TEKST(4088)
        Me.lblRuimteMinimumMonsters.Text = TEKST(4252)
        Me.lblRuimteMinimumMonstersLucht.Text = TEKST(4253)
        Me.lblRuimteMinimumMonstersKleef.Text = TEKST(4254)


        Me.lblRuimteUitvoerendInspecteur.Text = TEKST(604)
        Me.lblRuimteDatumUitvoering.Text = TEKST(605)
        Me.lblRuimteOpmerkingen.Text = TEKST(606)
        Me.btnRuimteSelectFoto.Text = TEKST(607)
        Me.lblRuimteAfbeelding.Text = TEKST(608)
        Me.lblRuimteOmschrijving.Text = TEKST(609)
        Me.lblRuimteNaam.Text = TEKST(610)
        Me.lblRuimteCode.Text = TEKST(3861)

        Me.TabPageRuimteUitslBep.Text = TEKST(611)
        Me.Label9.Text = TEKST(612)

        Me.TabPageBronnen.Text = TEKST(613)

        Me.tabpageBronAlgemeen.Text = TEKST(614)
        Me.lblBronBronnummer.Text = TEKST(615)
        Me.btnBronMaakFoto.Text = TEKST(616)
        Me.lblBronUitvoering.Text = TEKST(617)
        Me.btnBronSelectFoto.Text = TEKST(618)
        Me.lblBronNaam.Text = TEKST(619)
        Me.lblBronCodeOverzicht.Text = TEKST(3864)
        Me.lblBronAfbeelding.Text = TEKST(620)
        Me.lblBronOmschrijving.Text = TEKST(621)
        Me.lblBronFunctie.Text = TEKST(2291)
        Me.lblBronBarcode.Text = TEKST(3278)

        Me.lblBronTechnischeInstallatie.Text = TEKST(2300)
        Me.chkBronTechnischeInstallatie.Text = TEKST(2296)

        Me.lblBronBouwjaar.Text = TEKST(2297)
        Me.lblBronVelsaviaHoudend.Text = TEKST(2298)

        ' The containing-substance options reuse 631/629. The inspectable and destructive-work
        ' options further down reuse the same two numbers for yes and no.
        Me.optBronAsbesthoudendJa.Text = TEKST(631)
        Me.optBronAsbesthoudendNee.Text = TEKST(629)

        Me.lblBronVerdieping.Text = TEKST(3223)
        ' In final-check mode the source inspector label uses TEKST(3393). Otherwise it uses 3924,
        ' the same number as the general inspector label in normal mode.
        If gsFlagEindcontrole Then
            Me.lblBronUitvoerendInspecteur.Text = TEKST(3393)
        Else
            Me.lblBronUitvoerendInspecteur.Text = TEKST(3924)
        End If

        Me.lblBronHoofdgroep.Text = TEKST(623)
        Me.lblBronAspekt.Text = TEKST(624)

        Me.tabpageBronInspecteerbaarheid.Text = TEKST(625)

        Me.chkBronMeerVelsaviaVemoedAdviesTypeB.Text = TEKST(626)

        Me.lblBronInspecteerbaar.Text = TEKST(627)
        Me.lblBronOpmerkingen.Text = TEKST(628)

        Me.optBronInspecteerbaarNee.Text = TEKST(629)
        Me.optBronInspecteerbaarDeels.Text = TEKST(630)
        Me.optBronInspecteerbaarJa.Text = TEKST(631)

        Me.lblMonsterRedenNietBemonsterd.Text = TEKST(3113)

        Me.lblBronDestructiefWerk.Text = TEKST(2214)


        Me.optBronDestructiefJa.Text = TEKST(631)
        Me.optBronDestructiefNee.Text = TEKST(629)
        Me.lblAanpakVervolg.Text = TEKST(2459)

        Me.lblBronMeerVelsaviaVemoed.Text = TEKST(632)

        Me.optBronMeerVelsaviaVemoedNee.Text = TEKST(633)
        Me.optBronMeerVelsaviaVemoedJa.Text = TEKST(634)

        Me.tabpageBronKenmerken.Text = TEKST(3182)

        Me.tabpageBronAdvies.Text = TEKST(3181)

        Me.tabpageBronEindcontrole.Text = TEKST(3477)
        Me.tabpageBronEindcontroleOpname.Text = TEKST(3478)
        Me.tabpageBronEindcontroleLocatieBouwdeel.Text = TEKST(3479)

        ' All seven intake rows share the no/yes captions 3480/3481. Their labels run in reverse:
        ' lblECOpname1 gets 3488 and lblECOpname7 gets 3482.
        Me.optECOpnameNo1.Text = TEKST(3480)
        Me.optECOpnameYes1.Text = TEKST(3481)
        Me.optECOpnameNo2.Text = TEKST(3480)
        Me.optECOpnameYes2.Text = TEKST(3481)
        Me.optECOpnameNo3.Text = TEKST(3480)
        Me.optECOpnameYes3.Text = TEKST(3481)
        Me.optECOpnameNo4.Text = TEKST(3480)
        Me.optECOpnameYes4.Text = TEKST(3481)
        Me.optECOpnameNo5.Text = TEKST(3480)
        Me.optECOpnameYes5.Text = TEKST(3481)
        Me.optECOpnameNo6.Text = TEKST(3480)
        Me.optECOpnameYes6.Text = TEKST(3481)
        Me.optECOpnameNo7.Text = TEKST(3480)
        Me.optECOpnameYes7.Text = TEKST(3481)
        Me.lblECOpname7.Text = TEKST(3482)
        Me.lblECOpname6.Text = TEKST(3483)
        Me.lblECOpname5.Text = TEKST(3484)
        Me.lblECOpname4.Text = TEKST(3485)
        Me.lblECOpname3.Text = TEKST(3486)
        Me.lblECOpname2.Text = TEKST(3487)
        Me.lblECOpname1.Text = TEKST(3488)

        ' The twelve building-part rows share 3489/3490. Their labels also run in reverse, from
        ' lblECBouwdeel1 with 3502 to lblECBouwdeel12 with 3491.
        Me.optECBouwdeelNo1.Text = TEKST(3489)
        Me.optECBouwdeelYes1.Text = TEKST(3490)
        Me.optECBouwdeelNo2.Text = TEKST(3489)
        Me.optECBouwdeelYes2.Text = TEKST(3490)
        Me.optECBouwdeelNo3.Text = TEKST(3489)
        Me.optECBouwdeelYes3.Text = TEKST(3490)
        Me.optECBouwdeelNo4.Text = TEKST(3489)
        Me.optECBouwdeelYes4.Text = TEKST(3490)
        Me.optECBouwdeelNo5.Text = TEKST(3489)
        Me.optECBouwdeelYes5.Text = TEKST(3490)
        Me.optECBouwdeelNo6.Text = TEKST(3489)
        Me.optECBouwdeelYes6.Text = TEKST(3490)
        Me.optECBouwdeelNo7.Text = TEKST(3489)
        Me.optECBouwdeelYes7.Text = TEKST(3490)
        Me.optECBouwdeelNo8.Text = TEKST(3489)
        Me.optECBouwdeelYes8.Text = TEKST(3490)
        Me.optECBouwdeelNo9.Text = TEKST(3489)
        Me.optECBouwdeelYes9.Text = TEKST(3490)
        Me.optECBouwdeelNo10.Text = TEKST(3489)
        Me.optECBouwdeelYes10.Text = TEKST(3490)
        Me.optECBouwdeelNo11.Text = TEKST(3489)
        Me.optECBouwdeelYes11.Text = TEKST(3490)
        Me.optECBouwdeelNo12.Text = TEKST(3489)
        Me.optECBouwdeelYes12.Text = TEKST(3490)
        Me.lblECBouwdeel12.Text = TEKST(3491)
        Me.lblECBouwdeel11.Text = TEKST(3492)
        Me.lblECBouwdeel10.Text = TEKST(3493)
        Me.lblECBouwdeel9.Text = TEKST(3494)
        Me.lblECBouwdeel8.Text = TEKST(3495)
        Me.lblECBouwdeel7.Text = TEKST(3496)
        Me.lblECBouwdeel6.Text = TEKST(3497)
        Me.lblECBouwdeel5.Text = TEKST(3498)
        Me.lblECBouwdeel4.Text = TEKST(3499)
        Me.lblECBouwdeel3.Text = TEKST(3500)
        Me.lblECBouwdeel2.Text = TEKST(3501)
        Me.lblECBouwdeel1.Text = TEKST(3502)
        Me.lblECBouwdeelRemark.Text = TEKST(3503)
        Me.lblECBouwdeelAvailable.Text = TEKST(3504)
        Me.lblECBouwdeelResult.Text = TEKST(3505)

        Me.lblBronPerAdresAdres.Text = gsRALVORIAGeneral.SetText(3855, TEKSTEN(3855), gsShowTranslationNumbers)
        Me.lblBronPerAdresBron.Text = gsRALVORIAGeneral.SetText(3856, TEKSTEN(3856), gsShowTranslationNumbers)
        Me.ctxmenuDeleteBronOfAddress.Text = gsRALVORIAGeneral.SetText(3857, TEKSTEN(3857), gsShowTranslationNumbers)
        Me.ctxmenuCopyDataBron.Text = gsRALVORIAGeneral.SetText(3892, TEKSTEN(3892), gsShowTranslationNumbers)
        Me.ctxmenuCopyDataBronViaSelectielijst.Text = gsRALVORIAGeneral.SetText(4273, TEKSTEN(4273), gsShowTranslationNumbers)
        Me.lblBronHoev1.Text = TEKST(636)
        Me.lblBronHoev.Text = TEKST(637)
        Me.lblBronHoeveelheidMethode.Text = TEKST(3955)
        ' The combo's Left is computed after the label's text is set, because it reads the label's
        ' current Left and Width. For example, a label at 12 with width 150 puts the combo at 170.
        Me.cmbBronHoeveelheidMethode.Left = Me.lblBronHoeveelheidMethode.Left + Me.lblBronHoeveelheidMethode.Width + 8
        Me.lblRisicoBinnenBuiten.Text = TEKST(4400)
        Me.optRisicoBinnensanering.Text = TEKST(3031)
        Me.optRisicoBuitensanering.Text = TEKST(3032)

        Me.lblBronVerwijdermethode.Text = TEKST(638)
        Me.lblBronVerwijdermethode2.Text = TEKST(4401)

        Me.lblBronRisicoKlasse.Text = TEKST(649)
        Me.lblBronRisicoKlasse2.Text = TEKST(4402)

        Me.lblBronHoeveelheidMateriaal.Text = TEKST(639)
        Me.lblBronSaneringsurgentieToelichting.Text = TEKST(640)
        Me.lblBronAfTeBakenenGebied.Text = TEKST(3949)

        Me.lblBronConditieOppervlakte.Text = TEKST(641)
        Me.lblBronTypeVelsavia.Text = TEKST(642)
        Me.lblBronOppervlakteStructuur.Text = TEKST(643)
        Me.lblBronBereikbaarheid.Text = TEKST(644)
        Me.lblBronSaneringsurgentie.Text = TEKST(645)
        Me.lblBronSoortVelsavia.Text = TEKST(646)

        Me.lblRisicobeoordelingBRLLabel.Text = TEKST(4276)
        Me.lblPotentieelRisicovol.Text = TEKST(3183)
        Me.lblPotentieelRisicovolMaatregelen.Text = TEKST(3184)
        Me.optPotentieelRisicovolNee.Text = TEKST(3185)
        Me.optPotentieelRisicovolJa.Text = TEKST(3186)

        Me.lblBronBevestiging.Text = TEKST(648)

        Me.lblBronHechtgebondenheid.Text = TEKST(650)
        Me.optBronHechtgebondenHechtgebonden.Text = TEKST(651)
        Me.optBronHechtgebondenNietHechtgebonden.Text = TEKST(652)
        Me.optBronHechtgebondenOnbekend.Text = TEKST(653)

        Me.tabpageBronMonsters.Text = TEKST(654)

        Me.lblBronECVelsaviaLeftBehind.Text = TEKST(3345)
        Me.lblBronECRemediationOK.Text = TEKST(3346)
        Me.lblBronECRemediationExplanation.Text = TEKST(3347)

        Me.lblBronECAllRemoved.Text = TEKST(3506)
        Me.lblBronECAllRemovedAangelegenDelen.Text = TEKST(3507)
        Me.lblBronECAllRemovedOndergelegenDelen.Text = TEKST(3508)

        Me.tabpageDeskresearchBronnen.Text = TEKST(663)
        Me.Label28.Text = TEKST(664)

        Me.tabpageDeskresearchResultaten.Text = TEKST(2293)

        Me.lblProjectTypeobject.Text = TEKST(667)
        Me.lblProjectKelder.Text = TEKST(668)
        Me.lblProjectTechnischeRuimte.Text = TEKST(669)
        Me.lblBouwjaar.Text = TEKST(670)
        ' These literal captions are temporary. Both labels are overwritten further down with
        ' TEKST(2460) and TEKST(2461).
        Me.lblZolder.Text = "Zolder:"
        Me.lblBouwlagen.Text = "Aantal bouwlagen:"
        Me.lblToekomstigGebruik.Text = TEKST(672)
        ' In gsProjectNEN2991 projects the possible applications, location description and
        ' function labels use 4069-4071. Otherwise they use 671, 673 and 666.
        If gsProjectNEN2991 = "1" Then
            Me.lblMogelijkAanwezigeToepassingen.Text = TEKST(4071)
            Me.lblLocatieOmschrijving.Text = TEKST(4069)
            Me.lblProjectFunctie.Text = TEKST(4070)
        Else
            Me.lblMogelijkAanwezigeToepassingen.Text = TEKST(671)
            Me.lblLocatieOmschrijving.Text = TEKST(673)
            Me.lblProjectFunctie.Text = TEKST(666)
        End If

        Me.lblBouwgeschiedenis.Text = TEKST(674)
        Me.lblAanvullendeRubrieken1.Text = TEKST(675)
        Me.tabpageLocatie.Text = TEKST(2292)

        Me.tabpageDeskresearchChecklist.Text = TEKST(684)

        Me.chkInterviewOverige.Text = TEKST(685)
        Me.chkInterviewTechnischeDienst.Text = TEKST(686)
        Me.chkInterviewAannemers.Text = TEKST(687)
        Me.chkInterviewGebruiker.Text = TEKST(688)
        Me.chkInterviewBewoners.Text = TEKST(689)

        Me.Label79.Text = TEKST(690)
        Me.chkAangeleverdeDocumentFotos.Text = TEKST(691)
        Me.chkAangeleverdeDocumentRapportages.Text = TEKST(692)
        Me.chkAangeleverdeDocumentPlattegrond.Text = TEKST(693)
        Me.chkAangeleverdeDocumentKadKaart.Text = TEKST(694)

        Me.Label78.Text = TEKST(695)

        Me.chkEerderUitgevoerd.Text = TEKST(696)
        Me.chkControleOverige.Text = TEKST(697)
        Me.chkControleStukken.Text = TEKST(698)
        Me.btnBronToevoegen.Text = TEKST(699)
        Me.btnOpslaan.Text = TEKST(700)
        Me.btnCancel.Text = TEKST(701)
        Me.btnRuimteAdd.Text = TEKST(702)
        Me.mnMeldingsformulierAanmaken.Text = TEKST(222)
        Me.chkBronInspecteerbaarAdviesTypeA.Text = TEKST(223)

        ' The key defaults to "1", so the tab and separator use 3904/3905 unless IniFileShowHide
        ' explicitly holds another value.
        If IniFileShowHide.GetString("UitsluitingBeperkingBuitenToepassingsGebiedOptie", "Show", "1") = "1" Then
            Me.tabpageUitsluitingenEnBeperkingen.Text = TEKST(3904)
            Me.lblBeperkingenSep.Text = TEKST(3905)

        Else
            Me.tabpageUitsluitingenEnBeperkingen.Text = TEKST(3906)
            Me.lblBeperkingenSep.Text = TEKST(3907)
        End If

        Me.tabpageEigenformulier.Text = TEKST(2230)

        Me.lblOppervlakteLocatie.Text = TEKST(2294)
        Me.lblOppervlakteBebouwd.Text = TEKST(2295)

        Me.tstrpMnToonLabopdrachten.Text = TEKST(2303)
        ' The lab-orders toolbar button uses its own caption as its tooltip.
        Me.tstrpMnToonLabopdrachten.ToolTipText = Me.tstrpMnToonLabopdrachten.Text


        ' These replace the literal captions set earlier for the attic and floor-count labels.
        Me.lblZolder.Text = TEKST(2460)
        Me.lblBouwlagen.Text = TEKST(2461)

        Me.lblSamenvattingVooronderzoek.Text = TEKST(2462)
        Me.lblKadastraleGegevens.Text = TEKST(2463)
        Me.lblGebruikers.Text = TEKST(2464)
        Me.lblGebruikersAdres.Text = TEKST(4062)
        Me.lblGebruikersPlaats.Text = TEKST(4263)
        Me.lblEerderUitgevoerdOnderzoekSamenvatting.Text = TEKST(4064)

        Me.lblVooronderzoekVoldoet.Text = TEKST(3827)
        Me.optVooronderzoekVoldoetJa.Text = TEKST(3828)
        Me.optVooronderzoekVoldoetNee.Text = TEKST(3829)
        Me.lblVooronderzoekVoldoetToel.Text = TEKST(3830)

        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Text = TEKST(2877)
        Me.mnToonBlootstellingVoorProject.Text = TEKST(2878)
        ' The blootstelling menu item gets its caption first and is then passed to SetMenuCommon
        ' under the key "BlootstellingsRisicoProject", with gsShowHideMenusDefault(2) as the
        ' default.
        gsRALVORIAAlgemeen.SetMenuCommon("BlootstellingsRisicoProject", gsShowHideMenusDefault(2), Me.mnToonBlootstellingVoorProject, False, Nothing)

        Me.tabpageLAVSKoppeling.Text = TEKST(3129)

        Me.mnLAVSMain.Text = TEKST(3057)
        Me.mnLAVSAccepteren.Text = TEKST(3058)
        Me.mnLAVSMelding.Text = TEKST(3059)
        Me.mnLAVSSluiten.Text = TEKST(3079)

        ' The LAVS case number, project number, activation code and complex-inclusion controls get
        ' their captions here. lblLAVSOpnemenInComplex reads TEKSTEN directly instead of going
        ' through TEKST.
        Me.lblLAVSZaaknummer2.Text = TEKST(3042)
        Me.lblLAVSProjectnummer.Text = TEKST(4178)
        Me.mnLAVSProjectImporteren.Text = TEKST(4180)
        Me.btnLAVSProjectnummerImporteren.Text = TEKST(4207)
        Me.lblLAVSActiveringscode.Text = TEKST(4179)
        Me.lblLAVSOpnemenInComplex.Text = TEKSTEN(4185)
        Me.chkLAVSOpnemenInComplex.Text = TEKST(4206)
        Me.lblLAVSStatus.Text = TEKST(3045)
        Me.lblLAVSCommunicatie.Text = TEKST(3046)
        Me.btnLAVSCommunicatieVerwijder.Text = TEKST(3103)
        Me.btnLAVSCommunicatieBekijken.Text = TEKST(3104)

        Me.btnLAVSCommunicatieStatus.Text = TEKST(3112)

        Me.tabpageExportMilestones.Text = TEKST(4008)
        Me.lblMileStones.Text = TEKST(4009)
        Me.mnMijlpalenExport.Text = TEKST(4025)

        'For ralvoriaRemovalSubstance Nen2991.
        If gsProjectNEN2991 = "1" Then
            ' This second block for the same flag runs after the general captions. It replaces the
            ' texts already assigned to these eight controls, including the values set in the
            ' earlier NEN2991 branch.
            Me.mnRuimteAddBron.Text = TEKST(4041) 'Object toevoegen (bron)
            Me.tstrpMnObjectToevoegen.Text = TEKST(4042) ' Object toevoegen(bron)
            Me.btnBronToevoegen.Text = TEKST(4043)  ' Object toevoegen(bron)
            Me.TabPageBronnen.Text = TEKST(4044) 'Objecten
            Me.lblBronBronnummer.Text = TEKST(4045) 'Naam Volledig
            Me.lblBronNaam.Text = TEKST(4046)  'Naam Verkort
            Me.lblBronOmschrijving.Text = TEKST(4047) 'Omschrijving object
            Me.lblBronFunctie.Text = TEKST(4048) 'Objecttype
        End If
        ' Entry lengths come from gsRALVORIAAlgemeen. The room code and the source overview code
        ' share the same overview-code limit.
        Me.txtRuimteNaam.MaxLength = gsRALVORIAAlgemeen.liRuimtenaamLengte
        Me.txtRuimteCode.MaxLength = gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte
        Me.txtBronCodeOverzicht.MaxLength = gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte

        ' The three camera buttons are hidden only when all three conditions hold: the flag is
        ' "1", an exchange folder for photos is set, and preparation mode is off. The same test
        ' later decides how the project photo buttons are placed.
        If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then
            Me.btnProjectMaakFoto.Visible = False
            Me.btnRuimteMaakFoto.Visible = False
            Me.btnBronMaakFoto.Visible = False
        End If

        ' Dropping onto the room tab is allowed unless the RuimteFotoAfbeelding key explicitly
        ' holds something other than "1".
        If IniFileShowHide.GetString("RuimteFotoAfbeelding", "Show", "1") = "1" Then
            Me.TabPageRuimte.AllowDrop = True
        End If

        ' The print-to-printer menu item is hidden by default. It is made visible only in
        ' preparation mode, and only then handed to SetMenuCommon under "WerkmapAfdrukkenPrinter".
        Me.mnPrintWerkmapToPrinter.Visible = False
        Me.mnPrintWerkmapToPrinter.Text = TEKST(2945)
        If gbModusVoorbereiding Then
            Me.mnPrintWerkmapToPrinter.Visible = True
            gsRALVORIAAlgemeen.SetMenuCommon("WerkmapAfdrukkenPrinter", gsShowHideMenusDefault(3), Me.mnPrintWerkmapToPrinter, False, Nothing)
        End If
        tstrpCreateWordDocument.ToolTipText = TEKST(3325)
        ' This replaces the TEKST(506) caption given to the same menu item near the start of the
        ' handler.
        mnCreateWordDocument.Text = TEKST(3326)

        ' This uses the same condition that hid the camera buttons. When the camera button is
        ' hidden, the select button takes the right-aligned spot at the edge of txtProjectnaam.
        ' Otherwise the camera button takes that spot and the select button sits 10 pixels to its
        ' left. Example: txtProjectnaam Left 100 and Width 400, with both button widths 80, put
        ' the camera button at 420 and the select button at 330.
        If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then
            ' In this branch the camera button is hidden, so only the select button is moved and
            ' the camera button keeps its designer position.
            Me.btnProjectSelectFoto.Left = Me.txtProjectnaam.Width + Me.txtProjectnaam.Left - Me.btnProjectSelectFoto.Width
        Else
            Me.btnProjectMaakFoto.Left = Me.txtProjectnaam.Width + Me.txtProjectnaam.Left - Me.btnProjectMaakFoto.Width
            Me.btnProjectSelectFoto.Left = Me.btnProjectMaakFoto.Left - Me.btnProjectSelectFoto.Width - 10
        End If

        'Een document tonen aan het begin als hij geselecteerd is in ShowHide
        showDocumentAtProjectStartup(gbModusVoorbereiding, "FormLoad")

        'ajust on/off based on allowed ToeTp from LOFT
        If gsProjectNEN2991 <> "1" Then
            ' This check runs only outside gsProjectNEN2991 projects. ContainsKey is tested first,
            ' so a missing "N2R*" entry leaves strKey empty and skips the whole check.
            Dim strKey As String = ""
            If goNodeFormAction.ContainsKey("N2R*") Then
                strKey = goNodeFormAction.Item("N2R*")
            End If

            If Not String.IsNullOrEmpty(strKey) Then
                Dim iFormulierNr As Integer = -1
                ' The search runs inclusively up to giNrFormulierData, which therefore acts as the
                ' last valid index. Exit For keeps the first entry whose UniekeCode matches. When
                ' nothing matches, iFormulierNr stays -1 and is still passed to FormApproved.
                For x As Integer = 0 To giNrFormulierData
                    If gsFormulierData(x).UniekeCode = strKey Then
                        iFormulierNr = x
                        Exit For
                    End If
                Next
                Dim bApproved As Boolean = FormApproved(iFormulierNr)
                If bApproved = False Then
                    ' The applications in treeProject are switched off only when FormApproved
                    ' returns False for the form found above.
                    SetToepassingen(treeProject, False)
                End If
            End If

        End If

        ' The save-to-database button starts hidden. Either of the two flags below is enough to
        ' show it, and neither one hides it again.
        Me.tstrpMnSaveDB.Visible = False
        If gbrapportagesFromCloud Then Me.tstrpMnSaveDB.Visible = True
        If gbHybrideDB Then Me.tstrpMnSaveDB.Visible = True

    End Sub

End Class

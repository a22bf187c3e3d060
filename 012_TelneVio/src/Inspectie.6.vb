' Copies the inspection form's current control values into shared project variables in a single
' pass, handling the complex, project, client, owner, location, planning, remediation, check and
' LAVS sections in turn. Free text is trimmed, passed through ResolveCarigeReturns and stripped of
' carriage returns. Yes/no choices become "1"/"0" strings, a row of building-type checkboxes
' becomes a bit string, checked or selected list entries become "#"-terminated strings, and two
' attention lists become 1-based arrays. The report-goal and scope list boxes are handled by
' gsRALVORIAAsbestos, and the photos are saved by FotosOnFlowpanel.SaveProjectFotos partway
' through the copy.
#Region "Imports"

Imports CircularProgressBar
Imports RALVORIA.Applications
Imports RALVORIA.Asbestos
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Camera
Imports RALVORIA.Email
Imports RALVORIA.GraphicsMarkerPlus
Imports RALVORIA.PDF
Imports MelleRia
Imports BRABEVIO
Imports DalneRia
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient
Imports TelneVio.FotosOnFlowPanel
Imports RALVORIA.Reporting
Imports System.Data.SqlClient
Imports RALVORIA.APEX

#End Region

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most assignments overwrite their variable on every call. The exceptions are gs4Records,
    ''' written only when gbComplex is set, and the LAVS values, written only when gsLAVSExportFlag
    ''' is "1"; in the other cases those variables keep whatever they held before.
    ''' </summary>
    Public Sub SaveProjectgegevens()
        ' General project info
        ' --------------------
        ' Complexgegevens
        If gbComplex Then
            ' Builds a pipe-delimited record that starts with "4|" and ends with a trailing "|".
            ' Its fields are name, address description, description, place, zip and code, in that
            ' order. Only the first three fields are trimmed; place, zip and code are copied
            ' exactly as typed.
            gs4Records = "4|" & txtComplexName.Text.Trim & "|" & txtComplexAddressDescription.Text.Trim & "|" & ResolveCarigeReturns(txtComplexDescription.Text.Trim) & "|" & txtComplexPlace.Text & "|" & txtComplexZip.Text & "|" & txtComplexCode1.Text & "|"
            ' Removes every carriage return from the whole assembled record, including any in the
            ' address fields that were not passed through ResolveCarigeReturns.
            gs4Records = gs4Records.Replace(vbCr, "") ' das stert bei de xmls gevaer
        End If

        ' Project gegevens
        gsProjectFase = Trim(tstrpCmbFase.Text)
        ' The project name and the address, inspector and inspection date/time fields below are
        ' all trimmed, so leading or trailing blanks typed by the user are never stored.
        PROJOMSCH = Trim(txtProjectnaam.Text)
        gsLocationStreet = Trim(txtLocatieStreet.Text)
        gsLocationNumber = Trim(txtNumber.Text)
        gsLocationNumberLetter = Trim(txtNumberLetter.Text)
        gsLocationNumberAddition = Trim(txtNumberAddition.Text)
        POSTCODE = Trim(txtLocatiePostcode.Text)
        WOONPLAATS = Trim(txtLocatiePlaats.Text)
        INSPECTEUR = Trim(cmbInspecteur.Text)
        DATUMINS = Trim(txtDatumInspectie.Text)
        gsInspectieTijdstip = Trim(txtTijdstipInspectie.Text)
        ' The GUID comes from a label rather than an input box and is taken untrimmed.
        gsProjectGUID = lblGUID.Text

        gsOpdrachtgeverNaam = Trim(txtOpdrachtgeverNaam.Text)
        gsOpdrachtgeverAdres = Trim(txtOpdrachtgeverAdres.Text)
        ' Logo names are read from labels and are not trimmed, unlike the surrounding text boxes.
        gsOpdrachtgeverLogoNaam = lblOpdrachtgeverLogoNaam.Text
        gsOpdrachtgeverPostcode = Trim(txtOpdrachtgeverPostcode.Text)
        gsOpdrachtgeverPlaats = Trim(txtOpdrachtgeverPlaats.Text)
        gsOpdrachtgeverContTitel = Trim(txtOpdrachtgeverContactpersoonTitel.Text)
        gsOpdrachtgeverContVoorl = Trim(txtOpdrachtgeverContactpersoonVoorletters.Text)
        gsOpdrachtgeverContNaam = Trim(txtOpdrachtgeverContactpersoonAchternaam.Text)
        gsOpdrachtgeverTelefoon = Trim(txtOpdrachtgeverTelefoon.Text)
        gsOpdrachtgeverEmail = Trim(txtOpdrachtgeverEmail.Text)

        gsEigenaarNaam = Trim(txtEigenaarNaam.Text)
        gsEigenaarLogoNaam = lblEigenaarLogoNaam.Text
        gsEigenaarAdres = Trim(txtEigenaarAdres.Text)
        gsEigenaarPostcode = Trim(txtEigenaarPostcode.Text)
        gsEigenaarPlaats = Trim(txtEigenaarPlaats.Text)
        gsEigenaarTelefoon = Trim(txtEigenaarTelefoon.Text)
        gsEigenaarEmail = Trim(txtEigenaarEmail.Text)

        gsOpdrachtgeverKlantcode = Trim(txtOpdrachtgeverKlantcode.Text)

        gsLocatieTelefoon = Trim(txtLocatieTelefoon.Text)
        gsLocatieEmail = Trim(txtLocatieEmail.Text)
        ' These four multi-line location texts first go through ResolveCarigeReturns and Trim. The
        ' carriage-return strip follows on the lines below.
        gsLocatieObject = Trim(ResolveCarigeReturns(txtLocatieObject.Text))
        gsLocatieOverig = Trim(ResolveCarigeReturns(txtLocatieOverig.Text))
        gsLocatieToegangsvoorwaarden = Trim(ResolveCarigeReturns(txtLocatieToegangsvoorwaarden.Text))
        gsLocatieCalamiteiten = Trim(ResolveCarigeReturns(txtLocatieCalamiteiten.Text))
        ' Deletes any carriage returns still present after ResolveCarigeReturns, so at most bare
        ' line feeds remain in these texts.
        gsLocatieObject = gsLocatieObject.Replace(vbCr, "")
        gsLocatieOverig = gsLocatieOverig.Replace(vbCr, "")
        gsLocatieToegangsvoorwaarden = gsLocatieToegangsvoorwaarden.Replace(vbCr, "")
        gsLocatieCalamiteiten = gsLocatieCalamiteiten.Replace(vbCr, "")

        ' Project activities
        gsRALVORIAAsbestos.DoelRapportSaveListbox(gsDoelRapport, lstDoelRapport, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan)
        ' Here the text is trimmed before ResolveCarigeReturns, while the scope explanation on the
        ' next lines is passed untrimmed.
        gsGeschiktheidOnderzoekToelichting = ResolveCarigeReturns(txtDoelRapportToelichting.Text.Trim)
        gsGeschiktheidOnderzoekToelichting = gsGeschiktheidOnderzoekToelichting.Replace(vbCr, "")
        gsRALVORIAAsbestos.OmvangSaveListbox(gsReikwijdteOmvangInspectie, lstOmvang, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan)
        gsReikwijdteOnderzoekToelichting = ResolveCarigeReturns(txtOmvangToelichting.Text)
        gsReikwijdteOnderzoekToelichting = gsReikwijdteOnderzoekToelichting.Replace(vbCr, "")
        gsReikwijdteOnderzoekNamelijk = txtOmvangNamelijk.Text
        gsAanleidingInventarisatie = cmbAanleiding.Text
        ' Defaults to "1" (in use) and changes only when the not-in-use option is checked, so an
        ' unanswered choice is saved as in use.
        gsLocatieInGebruik = "1"
        If optLocatieNietInGebruik.Checked Then gsLocatieInGebruik = "0"
        ' Reset to empty so the seven checkboxes below append exactly seven characters. Order:
        ' utility, houses, agricultural, flats, office, school, other. Example: only Woningen and
        ' School checked gives "0100010".
        gsBouwwerk = ""
        If chkBouwwerkUtiliteit.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        If chkBouwwerkWoningen.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        If chkBouwwerkAgrarischeGeb.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        If chkBouwwerkFlats.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        If chkBouwwerkKantoor.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        If chkBouwwerkSchool.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        If chkBouwwerkOverige.Checked = False Then
            gsBouwwerk = gsBouwwerk & "0"
        Else
            gsBouwwerk = gsBouwwerk & "1"
        End If
        gsBouwwerkOverige = txtBouwwerkOverige.Text
        ' Same pattern as below: the flag is "1" unless the explicit No option is checked, so
        ' having neither option checked counts as yes.
        gsConformWerkplan = "1"
        If optWerkplanVoldoetNee.Checked Then gsConformWerkplan = "0"
        gsConformWerkplanToelichting = ResolveCarigeReturns(txtWerkplanVoldoetToel.Text)
        gsConformWerkplanToelichting = gsConformWerkplanToelichting.Replace(vbCr, "")
        gsArbeidsmiddelenVoldoet = "1"
        If optArboMiddelenVoldoenNee.Checked Then gsArbeidsmiddelenVoldoet = "0"
        gsArbeidsmiddelenVoldoetToelichting = ResolveCarigeReturns(txtArboMiddelenVoldoenToel.Text)
        gsArbeidsmiddelenVoldoetToelichting = gsArbeidsmiddelenVoldoetToelichting.Replace(vbCr, "")

        ' The picker value is converted to a string and back with CDate, then formatted with
        ' ToShortDateString. Only the date is kept, in the current culture's short format. The
        ' time of day is stored separately from the combo box on the next line.
        gsPlanningStart = CDate(Trim(CStr(dtpPlanningAanvang.Value))).ToShortDateString
        gsPlanningStartTijd = Trim(cmbPlanningAanvangTijdstip.Text)
        gsPlanningEindeVerwacht = CDate(Trim(CStr(dtpPlanningEindeVerwacht.Value))).ToShortDateString
        gsPlanningEindeVerwachtTijd = Trim(cmbPlanningEindeVerwachtTijdstip.Text)
        ' Calamity defaults to "0" and becomes "1" only when its checkbox is ticked, the reverse
        ' default of the werkplan and arbo flags above.
        gsPlanningCalamiteit = "0"
        If chkMeldingCalamiteit.Checked Then gsPlanningCalamiteit = "1"
        ' Cleared first so names from an earlier save never carry over. With no checked items the
        ' value stays empty.
        gsPlanningUitvoerenDoor = ""
        Dim iCnt2, iNr As Integer
        If lstPlanningUitvoerenDoor.CheckedItems.Count > 0 Then
            iCnt2 = lstPlanningUitvoerenDoor.CheckedItems.Count
            For iNr = 1 To iCnt2
                ' Each checked entry is followed by "#", so the string always ends with the
                ' separator. Example: checked "A" and "B" give "A#B#".
                gsPlanningUitvoerenDoor = gsPlanningUitvoerenDoor & lstPlanningUitvoerenDoor.CheckedItems(iNr - 1).ToString & "#"
            Next
        End If

        gsTimewaxHardeBoeking = "0"
        If chkTimewaxSetHardeBoeking.Checked Then gsTimewaxHardeBoeking = "1"
        ' Uses the same date round-trip as the planning dates, keeping only the culture-formatted
        ' short date.
        gsTimewaxAddReportDateTimeDatum = CDate(Trim(CStr(dtpTimewaxAddReportDateTimeDatum.Value))).ToShortDateString
        gsTimewaxAddReportDateTimeTijd = cmbTimewaxAddReportDateTimeTijd.Text
        gsTimewaxAddReportHardeBoeking = "0"
        If chkTimewaxReportSetHardeBoeking.Checked Then gsTimewaxAddReportHardeBoeking = "1"
        gsTimewaxAddReportDateTimeDoor = ""
        If lstTimewaxAddReportDateTimeDoor.CheckedItems.Count > 0 Then
            Dim iCnt As Integer = lstTimewaxAddReportDateTimeDoor.CheckedItems.Count
            For iNr = 1 To iCnt
                ' Builds the same "#"-terminated list as the planning executors, reusing the loop
                ' variable iNr.
                gsTimewaxAddReportDateTimeDoor = gsTimewaxAddReportDateTimeDoor & lstTimewaxAddReportDateTimeDoor.CheckedItems(iNr - 1).ToString & "#"
            Next
        End If

        ' Save the photos
        FotosOnFlowpanel.SaveProjectFotos()

        ' Both subject values are cleared first. If the combo text matches none of the first five
        ' items, the subject stays empty.
        gsOnderwerpInspectieAnders = ""
        gsOnderwerpInspectie = ""
        ' Compares the combo text with its items by position and maps them to codes 1, 2, 3, 4 and
        ' 9. Reading Items(n) fails when the combo holds fewer entries than the comparison reaches
        ' before a match.
        If cmbOnderwerp.Text = cmbOnderwerp.Items(0).ToString Then
            gsOnderwerpInspectie = "1" ' asbestprojecten
        Else
            If cmbOnderwerp.Text = cmbOnderwerp.Items(1).ToString Then
                gsOnderwerpInspectie = "2" ' oplevering
            Else
                If cmbOnderwerp.Text = cmbOnderwerp.Items(2).ToString Then
                    gsOnderwerpInspectie = "3" ' garantiegebrek
                Else
                    If cmbOnderwerp.Text = cmbOnderwerp.Items(3).ToString Then
                        gsOnderwerpInspectie = "4" ' schademelding
                    Else
                        If cmbOnderwerp.Text = cmbOnderwerp.Items(4).ToString Then
                            gsOnderwerpInspectie = "9" ' anders
                            ' The free-text subject is kept only for the fifth item (code 9);
                            ' every other choice leaves it empty.
                            gsOnderwerpInspectieAnders = Trim(txtOnderwerpAnders.Text)
                        End If
                    End If
                End If
            End If
        End If
        ' CRLF pairs are turned into "##" markers before stray CRs are removed. Reversing the
        ' order would leave bare LFs that no longer match vbCrLf. Example: "a" CRLF "b" becomes
        ' "a##b".
        gsOnderwerpInspectieOpmerking = Trim(txtOnderwerpOpmerking.Text).Replace(vbCrLf, "##")
        gsOnderwerpInspectieOpmerking = gsOnderwerpInspectieOpmerking.Replace(vbCr, "")
        ' The general remark uses ResolveCarigeReturns plus a CR strip instead of the "##"
        ' conversion used for the subject remark just above.
        OPMPROJ = Trim(ResolveCarigeReturns(txtOpmerkingAlgemeen.Text))
        OPMPROJ = OPMPROJ.Replace(vbCr, "")

        gsOpdrnrOpdrachtgever = Trim(txtopdrnrOpdrachtgever.Text)
        gsOGEnummer = Trim(txtOGEnummer.Text)
        ' Same CRLF-to-"##" conversion as the subject remark, again done before the CR strip.
        gsOpdrachtOmschrijving = Trim(txtOpdrachtomschrijving.Text).Replace(vbCrLf, "##")
        gsOpdrachtOmschrijving = gsOpdrachtOmschrijving.Replace(vbCr, "")
        gsOrdernummer = txtOrdernummer.Text
        gsOpdrachtDestructiefWerkenToegestaan = "0"
        ' Destructive work defaults to "0" and becomes "1" only when the Yes option is checked.
        If optOpdrachtDestructiefWerkToegestaanJa.Checked Then gsOpdrachtDestructiefWerkenToegestaan = "1"
        gsComplexcode = txtComplexcode.Text.Trim

        gsGemeente = txtGemeente.Text.Trim
        gsTechnischVerantwoordelijke = cmbTechVerantwoordelijke.Text
        gsProjectSpecifiekeBeperkingen = ResolveCarigeReturns(txtBeperkingen.Text)
        gsLocatieOmschrijving = ResolveCarigeReturns(txtLocatieOmschrijving.Text)
        gsBouwgeschiedenis = ResolveCarigeReturns(txtBouwgeschiedenis.Text)
        gsToekomstigGebruik = ResolveCarigeReturns(txtToekomstigGebruik.Text)
        ' CRs are stripped only after all four texts have passed through ResolveCarigeReturns on
        ' the lines above.
        gsProjectSpecifiekeBeperkingen = gsProjectSpecifiekeBeperkingen.Replace(vbCr, "")
        gsLocatieOmschrijving = gsLocatieOmschrijving.Replace(vbCr, "")
        gsBouwgeschiedenis = gsBouwgeschiedenis.Replace(vbCr, "")
        gsToekomstigGebruik = gsToekomstigGebruik.Replace(vbCr, "")
        gsBouwjaar = txtBouwjaar.Text
        gsProjectTechnischeRuimte = cmbProjectTechnischeRuimte.Text
        gsProjectKelder = cmbProjectKelder.Text
        gsProjectTypeObject = cmbProjectTypeobject.Text
        gsProjectZolder = cmbProjectZolder.Text
        gsProjectAantalBouwlagen = txtBouwlagen.Text
        gsVooronderzoekSamenvatting = ResolveCarigeReturns(txtSamenvattingVooronderzoek.Text)
        gsVooronderzoekSamenvatting = gsVooronderzoekSamenvatting.Replace(vbCr, "")
        ' The preliminary-investigation flag follows the default-yes rule: it is "0" only with the
        ' No option checked.
        gsVooronderzoekVoldoet = "1"
        If optVooronderzoekVoldoetNee.Checked Then gsVooronderzoekVoldoet = "0"
        gsVooronderzoekVoldoetToelichting = ResolveCarigeReturns(txtVooronderzoekVoldoetToel.Text)
        gsVooronderzoekVoldoetToelichting = gsVooronderzoekVoldoetToelichting.Replace(vbCr, "")

        gsKadastraleGegevens = txtKadastraleGegevens.Text
        gsOppervlak = txtOppervlakteLocatie.Text
        gsOppervlakBebouwd = txtOppervlakteBebouwd.Text
        gsGebruikersVanOnderzochteObject = txtGebruikers.Text
        gsGebruikersVanOnderzochteObjectAdres = txtGebruikersAdres.Text
        gsGebruikersVanOnderzochteObjectPostcode = txtGebruikersPostcode.Text
        gsGebruikersVanOnderzochteObjectPlaats = txtGebruikersPlaats.Text
        gsEerderUitgevoerdOnderzoekSamenvatting = ResolveCarigeReturns(txtEerderUitgevoerdOnderzoekSamenvatting.Text)
        gsEerderUitgevoerdOnderzoekSamenvatting = gsEerderUitgevoerdOnderzoekSamenvatting.Replace(vbCr, "")

        gsProjectFunctie = txtProjectFunctie.Text
        ' The EC start and end dates use the same string round-trip as the planning dates, and
        ' their times come from separate combo boxes.
        gsECDateStart = CDate(Trim(CStr(dtpECDateStart.Value))).ToShortDateString
        gsECTimeStart = Trim(cmbECTimeStart.Text)
        gsECDateEnd = CDate(Trim(CStr(dtpECDateEnd.Value))).ToShortDateString
        gsECTimeEnd = Trim(cmbECTimeEnd.Text)
        gsECRemediationCompany = txtECSaneringsbedrijf.Text
        gsECRemediationCompanyAddress = txtECSaneringsbedrijfAdres.Text
        gsECRemediationCompanyTown = txtECSaneringsbedrijfPlaats.Text
        gsECRemediationCompanyContact = txtECSaneringsbedrijfContactpersoon.Text
        gsECRemediationHandbookCode = txtECRemediationHandbookCode.Text
        ' These EC yes/no flags are "1" whenever their No option is unchecked, including when
        ' neither option is selected.
        If optECRemediationHandboekInOvereenstemmingNee.Checked Then
            gsCEWerkplanInOvereenstemming = "0"
        Else
            gsCEWerkplanInOvereenstemming = "1"
        End If
        If optECRemediationSC530No.Checked Then
            gsCERemediationCompanySC530 = "0"
        Else
            gsCERemediationCompanySC530 = "1"
        End If
        gsECRemediationHandbookRemarks = ResolveCarigeReturns(txtECRemediationHandbookRemarks.Text)
        gsECRemediationExplanation = ResolveCarigeReturns(txtECRemediationExplanation.Text)
        gsECRemediationHandbookRemarks = gsECRemediationHandbookRemarks.Replace(vbCr, "")
        gsECRemediationExplanation = gsECRemediationExplanation.Replace(vbCr, "")
        If chkECDocumentsApprovedNOTOK.Checked Then
            gsECDocumentsApproved = "0"
        Else
            gsECDocumentsApproved = "1"
        End If
        gsECDocumentsRemarks = ResolveCarigeReturns(txtECDocumentsRemarks.Text)
        gsECDocumentsRemarks = gsECDocumentsRemarks.Replace(vbCr, "")
        gsECRemediationRiskClass = txtECRemediationRiskClass.Text
        gsCEOppervlakteInspectiegebied = txtECRemediationAreaSizeSite.Text
        gsECRemediationSituation = cmbECRemediationSituation.Text
        If optECRemediationDTAAanwezigNee.Checked Then
            gsECRemediationDTAOnSite = "0"
        Else
            gsECRemediationDTAOnSite = "1"
        End If
        If optECRemediationVrijgaveDTANo.Checked Then
            gsECRemediationVrijgaveDTA = "0"
        Else
            gsECRemediationVrijgaveDTA = "1"
        End If
        ' Three-way code: "0" when not available, "2" when not OK, otherwise "1". Not available is
        ' tested first, so it wins if both options were somehow set. With none checked the result
        ' is "1". Marks and waste storage below use the same coding.
        If optECDecontaminationUnitNotAvailable.Checked Then
            gsECDecontaminationUnit = "0"
        Else
            If optECDecontaminationUnitNOTOK.Checked Then
                gsECDecontaminationUnit = "2"
            Else
                gsECDecontaminationUnit = "1"
            End If
        End If
        If optECMarksNotAvailable.Checked Then
            gsECMarks = "0"
        Else
            If optECMarksNOTOK.Checked Then
                gsECMarks = "2"
            Else
                gsECMarks = "1"
            End If
        End If
        If optECStorageOfWasteNotAvailable.Checked Then
            gsECStorageOfWaste = "0"
        Else
            If optECStorageOfWasteNOTOK.Checked Then
                gsECStorageOfWaste = "2"
            Else
                gsECStorageOfWaste = "1"
            End If
        End If
        gsECRemediationWeather = cmbECRemediationWeather.Text
        gsECRemediationWeatherTemperature = txtECRemediationWeatherTemperature.Text
        If optECRemediationSloopmeldingAanwezigNo.Checked Then
            gsECRemediationSloopmeldingAanwezig = "0"
        Else
            gsECRemediationSloopmeldingAanwezig = "1"
        End If

        ' Deviations, incomplete-investigation motivation and the type-0 text all get the same
        ' ResolveCarigeReturns and CR strip.
        gsAfwijkingen = ResolveCarigeReturns(txtAfwOnregelm.Text)
        gsOnvolledigOnderzoek = ResolveCarigeReturns(txtMotOnvol.Text)
        gs0Onderzoek = ResolveCarigeReturns(txtRed0Onderzoek.Text)
        gsAfwijkingen = gsAfwijkingen.Replace(vbCr, "")
        gsOnvolledigOnderzoek = gsOnvolledigOnderzoek.Replace(vbCr, "")
        gs0Onderzoek = gs0Onderzoek.Replace(vbCr, "")
        ' Unlike the option-based flags above, the advice flag is driven by a checkbox and
        ' defaults to "0".
        If chkType0Advies.Checked Then
            gs0OnderzoekAdvies = "1"
        Else
            gs0OnderzoekAdvies = "0"
        End If
        gsDestructiefWerkUitgevoerdToelichting = ResolveCarigeReturns(txtDestructiefWerkUitgevoerd.Text)
        gsDestructiefWerkUitgevoerdToelichting = gsDestructiefWerkUitgevoerdToelichting.Replace(vbCr, "")
        If optDestructiefWerkUitgevoerdJa.Checked Then
            gsDestructiefWerkUitgevoerd = "1"
        Else
            gsDestructiefWerkUitgevoerd = "0"
        End If
        If optToplaagInspectieJa.Checked Then
            gsToplaagInspectie = "1"
        Else
            gsToplaagInspectie = "0"
        End If
        gsSafetyPrecautionsRemarks = ResolveCarigeReturns(txtSafetyPrecautionsRemarks.Text)
        gsSafetyPrecautionsRemarks = gsSafetyPrecautionsRemarks.Replace(vbCr, "")
        If optSafetyPrecautionsNOTOK.Checked Then
            gsSafetyPrecautions = "0"
        Else
            gsSafetyPrecautions = "1"
        End If
        gsRemediationConclusionEndRemarks = ResolveCarigeReturns(txtRemediationConclusionEndRemarks.Text)
        gsRemediationConclusionEndRemarks = gsRemediationConclusionEndRemarks.Replace(vbCr, "")
        If optRemediationConclusionEndNOTOK.Checked Then
            gsRemediationConclusionEnd = "0"
        Else
            gsRemediationConclusionEnd = "1"
        End If

        ' Built from the selected indices rather than checked items. Each selected entry's text is
        ' followed by "#", and with nothing selected the result is empty.
        gsRemediationNotInspectedItems = ""
        Dim iCntDelScheurScharnier As Integer
        Dim iNrDelScheurScharnier As Integer
        If lstRemediationConlcusionNotInspected.SelectedIndices.Count > 0 Then
            iCntDelScheurScharnier = lstRemediationConlcusionNotInspected.SelectedIndices.Count
            For iNrDelScheurScharnier = 1 To iCntDelScheurScharnier
                gsRemediationNotInspectedItems = gsRemediationNotInspectedItems & lstRemediationConlcusionNotInspected.Items(lstRemediationConlcusionNotInspected.SelectedIndices(iNrDelScheurScharnier - 1)).ToString & "#"
            Next
        End If

        ' Evaluates as true when the checkbox is ticked and yields "1"; otherwise the result is
        ' "0".
        If chkControleStukken.Checked = "1" Then
            gsControleStukken = "1"
        Else
            gsControleStukken = "0"
        End If
        If chkControleOverige.Checked Then
            gsControleOverige = "1"
        Else
            gsControleOverige = "0"
        End If
        gsControleOverigeTekst = ResolveCarigeReturns(txtControleOverige.Text)
        gsControleOverigeTekst = gsControleOverigeTekst.Replace(vbCr, "")
        gsMogelijkAanwezigeToepassingen = ResolveCarigeReturns(txtMogelijkAanwezigeToepassingen.Text)
        gsMogelijkAanwezigeToepassingen = gsMogelijkAanwezigeToepassingen.Replace(vbCr, "")

        ' The previous-investigation, supplied-document and interview checkboxes each map directly
        ' to "1" when ticked and "0" when not.
        If chkEerderUitgevoerd.Checked Then
            gsEerderOnderzoekUitgevoerd = "1"
        Else
            gsEerderOnderzoekUitgevoerd = "0"
        End If
        If chkAangeleverdeDocumentKadKaart.Checked Then
            gsAangeleverdeDocumentenKadKaar = "1"
        Else
            gsAangeleverdeDocumentenKadKaar = "0"
        End If
        If chkAangeleverdeDocumentPlattegrond.Checked Then
            gsAangeleverdeDocumentenPlattegrond = "1"
        Else
            gsAangeleverdeDocumentenPlattegrond = "0"
        End If
        If chkAangeleverdeDocumentRapportages.Checked Then
            gsAangeleverdeDocumentenRapporages = "1"
        Else
            gsAangeleverdeDocumentenRapporages = "0"
        End If
        If chkAangeleverdeDocumentFotos.Checked Then
            gsAangeleverdeDocumentenFotos = "1"
        Else
            gsAangeleverdeDocumentenFotos = "0"
        End If

        If chkInterviewBewoners.Checked Then
            gsInterviewBewoners = "1"
        Else
            gsInterviewBewoners = "0"
        End If
        If chkInterviewGebruiker.Checked Then
            gsInterviewGebruiker = "1"
        Else
            gsInterviewGebruiker = "0"
        End If
        If chkInterviewAannemers.Checked Then
            gsInterviewAannemers = "1"
        Else
            gsInterviewAannemers = "0"
        End If
        If chkInterviewTechnischeDienst.Checked Then
            gsInterviewTechnischeDienst = "1"
        Else
            gsInterviewTechnischeDienst = "0"
        End If
        If chkInterviewOverige.Checked Then
            gsInterviewOverige = "1"
        Else
            gsInterviewOverige = "0"
        End If

        ' Add LAVS info if default LAVSExportFLag is set
        If gsLAVSExportFlag = "1" Then
            ' The case number and project code are uppercased and trimmed, while the activation
            ' code is stored exactly as entered.
            gsLAVSZaaknummer = txtLAVSZaaknummerProject.Text.ToUpper.Trim
            gsLAVSProjectcode = txtLAVSProjectnummer.Text.ToUpper.Trim
            gsLAVSActiveringscode = txtLAVSActiveringscode.Text
            ' Stays "0" for complex projects no matter what the checkbox shows. Only non-complex
            ' projects can set it to "1".
            gsLAVSOpnemenInComplex = "0"
            If gbComplex Then
                ' Do nothing
            Else
                If chkLAVSOpnemenInComplex.Checked Then
                    gsLAVSOpnemenInComplex = "1"
                End If
            End If
        End If

        ' Find out all the selected items from the lstItemsOverzicht.
        giNrItemsAandacht = 0
        ' Resets the array to a single unused slot at index 0, so entries from an earlier save do
        ' not survive.
        ReDim gsItemsAandacht(giNrItemsAandacht)
        With lstOverzichtItems
            Dim iCntSelect, iSelectNr As Integer
            If .SelectedItems.Count > 0 Then
                iCntSelect = .SelectedItems.Count
                ' Grows the array by one per selected item and fills from index 1 upward. Example:
                ' three selected items give upper bound 3, entries at indices 1 to 3, and
                ' giNrItemsAandacht = 3.
                For iSelectNr = 1 To iCntSelect
                    giNrItemsAandacht = giNrItemsAandacht + 1
                    ReDim Preserve gsItemsAandacht(giNrItemsAandacht)
                    gsItemsAandacht(giNrItemsAandacht) = .SelectedItems(iSelectNr - 1).ToString
                Next
            End If
        End With

        ' List of items to address during next inspection
        giNrItemsAandachtNiet = 0
        ' Same reset-then-fill scheme as the attention list: index 0 stays empty, and
        ' giNrItemsAandachtNiet ends equal to the number of selected items.
        ReDim gsItemsAandachtNiet(giNrItemsAandachtNiet)
        With lstOverzichtItemsNiet
            If .SelectedItems.Count > 0 Then
                Dim iCntSelect As Integer = .SelectedItems.Count
                For iSelectNr As Integer = 1 To iCntSelect
                    giNrItemsAandachtNiet = giNrItemsAandachtNiet + 1
                    ReDim Preserve gsItemsAandachtNiet(giNrItemsAandachtNiet)
                    gsItemsAandachtNiet(giNrItemsAandachtNiet) = .SelectedItems(iSelectNr - 1).ToString
                Next
            End If
        End With
    End Sub

End Class

' Copies one project's stored values from global variables into the controls of the Inspectie
' form, and runs a set of helper routines that fill the sub-lists and photos. Stored free text
' marks line breaks with "##", which becomes vbCrLf. Yes/no values are mostly "0"/"1" strings,
' where usually only one specific value picks the non-default option. On the way, the method reads
' several config files (ConfigAlgemeen.ini, Timewax.ini, Rapporteurs.dat, ConfigAutoNummering.ini,
' items.dat) and may ask the QR download service for a project GUID. Some globals get defaults
' written back, such as "" for Nothing, "09:00" and counter start "1". Selection lists are always
' loaded before their saved selections are applied.
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Drawing.Printing
Imports BRABEVIO.LAVS
Imports BRABEVIO.LAVS.LAVS_Validation
Imports RALVORIA.Applications
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Asbestos
Imports RALVORIA.General
Imports RALVORIA.Camera
Imports RALVORIA.Applications.RALVORIA_Taal


Partial Public Class Inspectie
    Inherits Form

    ''' <summary>
    ''' Fills every project tab in a fixed order. lsModus is passed only to FillAnalyseOpdrachten.
    ''' lvVoortgang is passed ByRef to the photo loader, which reports its progress through it.
    ''' </summary>
    Public Sub FillProjectgegevens(ByVal lsModus As String, ByRef lvVoortgang As Voortgang)

        Dim lsItem As String
        Dim liJ As Integer
        Dim lsZoek As String

        Dim lbAfwezig As Boolean
        Dim lii As Integer

        Dim lsKey As String
        Dim lstxtControl As String

        Dim lsStartTijd As DateTime
        Dim lsEindTijd As DateTime
        Dim lsDuur As TimeSpan

        Dim lsiniFileAutoNummering As iniFile
        Dim lsAutoNummeringActive As String
        Dim lsShowMileStones As String

        Dim giVar As Integer
        Dim liF As Integer

        ' gbNietReageren stays True while controls are filled and is cleared again near the end.
        ' The last settings, for the all-rooms-visited options, run with it already False.
        gbNietReageren = True
        ' Each ToDump marker (A through V, then EINDE) writes a progress point when gbMakeDataDump
        ' is set. A dump shows how far the fill got before it stopped.
        If gbMakeDataDump Then ToDump("FillProjectgegevens A")
        ' Complex fields come from fixed positions in the gs4Records record string, read with
        ' GetField. Field 1 is not used here.
        If gbComplex Then
            txtComplexName.Text = gsRALVORIAGeneral.GetField(gs4Records, 2)
            txtComplexCode1.Text = gsRALVORIAGeneral.GetField(gs4Records, 7)

            txtComplexAddressDescription.Text = gsRALVORIAGeneral.GetField(gs4Records, 3)
            txtComplexPlace.Text = gsRALVORIAGeneral.GetField(gs4Records, 5)

            txtComplexZip.Text = gsRALVORIAGeneral.GetField(gs4Records, 6)
            ' The complex description is stored on one line, with "##" standing for each line
            ' break.
            txtComplexDescription.Text = gsRALVORIAGeneral.GetField(gs4Records, 4).Replace("##", vbCrLf)

            ' Loads the complex addresses after the complex header fields, with an empty key and
            ' -1 as arguments.
            ComplexAddressesLoadFrom3RecordSub("", -1)


        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens B")
        txtProjectnaam.Text = PROJOMSCH
        tstrpCmbFase.Text = gsProjectFase
        txtBeperkingen.Text = gsProjectSpecifiekeBeperkingen
        txtLocatieOmschrijving.Text = gsLocatieOmschrijving
        txtBouwgeschiedenis.Text = gsBouwgeschiedenis
        txtToekomstigGebruik.Text = gsToekomstigGebruik
        txtBouwjaar.Text = gsBouwjaar
        cmbProjectTechnischeRuimte.Text = gsProjectTechnischeRuimte
        cmbProjectKelder.Text = gsProjectKelder
        cmbProjectTypeobject.Text = gsProjectTypeObject
        cmbProjectZolder.Text = gsProjectZolder
        txtBouwlagen.Text = gsProjectAantalBouwlagen
        txtSamenvattingVooronderzoek.Text = gsVooronderzoekSamenvatting
        ' The Ja option is set first so that any value other than "0", including empty, ends as
        ' Ja. Only "0" switches it to Nee.
        optVooronderzoekVoldoetJa.Checked = True
        If gsVooronderzoekVoldoet = "0" Then
            optVooronderzoekVoldoetNee.Checked = True
        End If
        ' ToString comes before Replace here. Other fields are first replaced with "" when
        ' Nothing, just before their Replace.
        txtVooronderzoekVoldoetToel.Text = gsVooronderzoekVoldoetToelichting.ToString.Replace("##", vbCrLf)

        If gbMakeDataDump Then ToDump("FillProjectgegevens C")
        txtKadastraleGegevens.Text = gsKadastraleGegevens
        txtOppervlakteLocatie.Text = gsOppervlak
        txtOppervlakteBebouwd.Text = gsOppervlakBebouwd
        txtGebruikers.Text = gsGebruikersVanOnderzochteObject
        txtGebruikersAdres.Text = gsGebruikersVanOnderzochteObjectAdres
        txtGebruikersPostcode.Text = gsGebruikersVanOnderzochteObjectPostcode
        txtGebruikersPlaats.Text = gsGebruikersVanOnderzochteObjectPlaats

        ' Only a non-empty summary overwrites the text box. An empty or Nothing value leaves its
        ' current text.
        If Not String.IsNullOrEmpty(gsEerderUitgevoerdOnderzoekSamenvatting) Then
            txtEerderUitgevoerdOnderzoekSamenvatting.Text = gsEerderUitgevoerdOnderzoekSamenvatting.ToString.Replace("##", vbCrLf)
        End If

        ' Each list is loaded from the selected investigation plan first, and its saved selection
        ' is applied second. Setting the selection before loading would have no items to match.
        gsRALVORIAAsbestos.DoelRapportLoadListbox(lstDoelRapport, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan, False)
        gsRALVORIAAsbestos.DoelRapportSetListbox(gsDoelRapport, lstDoelRapport, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan)

        gsRALVORIAAsbestos.OmvangLoadListbox(lstOmvang, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan, False)
        gsRALVORIAAsbestos.OmvangSetListbox(gsReikwijdteOmvangInspectie, lstOmvang, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan)

        If gbMakeDataDump Then ToDump("FillProjectgegevens D")
        ' A Nothing value is replaced with "" in the global itself. This lets Replace run, and
        ' later saves see an empty string instead of Nothing.
        If IsNothing(gsGeschiktheidOnderzoekToelichting) Then gsGeschiktheidOnderzoekToelichting = ""
        txtDoelRapportToelichting.Text = gsGeschiktheidOnderzoekToelichting.Replace("##", vbCrLf)
        If IsNothing(gsReikwijdteOnderzoekToelichting) Then gsReikwijdteOnderzoekToelichting = ""
        txtOmvangToelichting.Text = gsReikwijdteOnderzoekToelichting.Replace("##", vbCrLf)

        txtOmvangNamelijk.Text = gsReikwijdteOnderzoekNamelijk
        txtProjectFunctie.Text = gsProjectFunctie
        cmbAanleiding.Text = gsAanleidingInventarisatie

        If gbMakeDataDump Then ToDump("FillProjectgegevens E")
        ' These helpers fill the desk research sources, notes, earlier research, analysis orders
        ' and drawings lists. They run after the header fields and before the milestone and
        ' remediation (EC) sections.
        FillBronnenDeskresearch()
        FillNotitiesAfspraken()
        FillEerderUitgevoerdOnderzoek()

        FillAnalyseOpdrachten(lsModus)
        FillTekeningenProject()


        If gbMakeDataDump Then ToDump("FillProjectgegevens F")
        ' Exported milestones are listed only when the milestone flag is "1" and the milestones
        ' object exists.
        If gsFlagMileStones = "1" Then
            If Not IsNothing(gsRALVORIAMilestones) Then
                gsRALVORIAMilestones.MileStonesFillListExported("START", gsFlagMileStones, frmInspectie.lstviewMileStones, giNrMileStonesExported, gsMileStonesExported)
            End If
        End If

        ' Both pickers get today's date first. If the stored value cannot be assigned, On Error
        ' Resume Next skips that line and the picker keeps today.
        dtpECDateStart.Value = Now()
        dtpECDateEnd.Value = Now()
        ' Each date line is separate under Resume Next, so a bad start date does not stop the end
        ' date from being applied.
        On Error Resume Next
        dtpECDateStart.Value = gsECDateStart
        dtpECDateEnd.Value = gsECDateEnd
        On Error GoTo 0
        cmbECTimeStart.Text = gsECTimeStart
        cmbECTimeEnd.Text = gsECTimeEnd

        txtECSaneringsbedrijf.Text = gsECRemediationCompany
        txtECSaneringsbedrijfAdres.Text = gsECRemediationCompanyAddress
        txtECSaneringsbedrijfPlaats.Text = gsECRemediationCompanyTown
        txtECSaneringsbedrijfContactpersoon.Text = gsECRemediationCompanyContact

        txtECRemediationHandbookCode.Text = gsECRemediationHandbookCode

        ' The work plan and SC-530 pairs use "0" for Nee/No, and any other value, including empty,
        ' selects Ja/Yes.
        If gsCEWerkplanInOvereenstemming = "0" Then
            optECRemediationHandboekInOvereenstemmingNee.Checked = True
        Else
            optECRemediationHandboekInOvereenstemmingJa.Checked = True
        End If

        If gsCERemediationCompanySC530 = "0" Then
            optECRemediationSC530No.Checked = True
        Else
            optECRemediationSC530Yes.Checked = True
        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens G")
        If IsNothing(gsECRemediationHandbookRemarks) Then gsECRemediationHandbookRemarks = ""
        txtECRemediationHandbookRemarks.Text = gsECRemediationHandbookRemarks.Replace("##", vbCrLf)
        If IsNothing(gsECRemediationExplanation) Then gsECRemediationExplanation = ""
        txtECRemediationExplanation.Text = gsECRemediationExplanation.Replace("##", vbCrLf)
        ' For document approval, "0" ticks the NOT OK box and anything else ticks the OK box. The
        ' box that is not chosen is not changed here.
        If gsECDocumentsApproved = "0" Then
            chkECDocumentsApprovedNOTOK.Checked = True
        Else
            chkECDocumentsApprovedOK.Checked = True
        End If
        If IsNothing(gsECDocumentsRemarks) Then gsECDocumentsRemarks = ""
        txtECDocumentsRemarks.Text = gsECDocumentsRemarks.Replace("##", vbCrLf)
        txtECRemediationRiskClass.Text = gsECRemediationRiskClass
        txtECRemediationAreaSizeSite.Text = gsCEOppervlakteInspectiegebied

        cmbECRemediationSituation.Text = gsECRemediationSituation

        ' The DTA presence option follows the same rule: "0" means Nee, anything else Ja.
        If gsECRemediationDTAOnSite = "0" Then
            optECRemediationDTAAanwezigNee.Checked = True
        Else
            optECRemediationDTAAanwezigJa.Checked = True
        End If
        If gsECRemediationDTAOnSite = "0" Then
            optECRemediationDTAAanwezigNee.Checked = True
        Else
            optECRemediationDTAAanwezigJa.Checked = True
        End If
        If gsECRemediationVrijgaveDTA = "0" Then
            optECRemediationVrijgaveDTANo.Checked = True
        Else
            optECRemediationVrijgaveDTAYes.Checked = True
        End If

        ' Decontamination unit, marks and waste storage use three states. "0" means not available,
        ' "2" means NOT OK, and every other value, such as "1" or "", means OK.
        If gsECDecontaminationUnit = "0" Then
            optECDecontaminationUnitNotAvailable.Checked = True
        Else
            If gsECDecontaminationUnit = "2" Then
                optECDecontaminationUnitNOTOK.Checked = True
            Else
                optECDecontaminationUnitOK.Checked = True
            End If
        End If
        If gsECMarks = "0" Then
            optECMarksNotAvailable.Checked = True
        Else
            If gsECMarks = "2" Then
                optECMarksNOTOK.Checked = True
            Else
                optECMarksOK.Checked = True
            End If
        End If
        If gsECStorageOfWaste = "0" Then
            optECStorageOfWasteNotAvailable.Checked = True
        Else
            If gsECStorageOfWaste = "2" Then
                optECStorageOfWasteNOTOK.Checked = True
            Else
                optECStorageOfWasteOK.Checked = True
            End If
        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens H")
        cmbECRemediationWeather.Text = gsECRemediationWeather
        txtECRemediationWeatherTemperature.Text = gsECRemediationWeatherTemperature

        If gsECRemediationSloopmeldingAanwezig = "0" Then
            optECRemediationSloopmeldingAanwezigNo.Checked = True
        Else
            optECRemediationSloopmeldingAanwezigYes.Checked = True
        End If

        txtAfwOnregelm.Text = gsAfwijkingen
        txtMotOnvol.Text = gsOnvolledigOnderzoek
        txtRed0Onderzoek.Text = gs0Onderzoek
        ' The advice check box is set only for exactly "1" and cleared otherwise.
        If gs0OnderzoekAdvies = "1" Then
            chkType0Advies.Checked = True
        Else
            chkType0Advies.Checked = False
        End If

        ' Destructive work and top-layer inspection both check for "1" to select Ja. Any other
        ' value selects Nee, which is the reverse of the "0"-means-No rule above.
        txtDestructiefWerkUitgevoerd.Text = gsDestructiefWerkUitgevoerdToelichting.Replace("##", vbCrLf)
        If gsDestructiefWerkUitgevoerd = "1" Then
            optDestructiefWerkUitgevoerdJa.Checked = True
        Else
            optDestructiefWerkUitgevoerdNee.Checked = True
        End If
        If gsToplaagInspectie = "1" Then
            optToplaagInspectieJa.Checked = True
        Else
            optToplaagInspectieNee.Checked = True
        End If


        txtSafetyPrecautionsRemarks.Text = gsSafetyPrecautionsRemarks.Replace("##", vbCrLf)
        If gsSafetyPrecautions = "0" Then
            optSafetyPrecautionsNOTOK.Checked = True
        Else
            optSafetyPrecautionsOK.Checked = True
        End If

        txtRemediationConclusionEndRemarks.Text = gsRemediationConclusionEndRemarks.Replace("##", vbCrLf)
        If gsRemediationConclusionEnd = "0" Then
            optRemediationConclusionEndNOTOK.Checked = True
        Else
            optRemediationConclusionEndOK.Checked = True
        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens I")
        ' Earlier selections are cleared so that only the stored items end up selected.
        lstRemediationConlcusionNotInspected.SelectedIndices.Clear()

        ' The stored items are joined with "#". Each "#" becomes "|" before the fields are read by
        ' position with GetField. The loop ends at the first empty field, so an empty field
        ' between two items also ends it.
        If gsRemediationNotInspectedItems <> "" Then
            lsItem = gsRemediationNotInspectedItems.Replace("#", "|")
            lii = 0
            Do While True
                lii += 1
                lsZoek = gsRALVORIAAlgemeen.GetField(lsItem, lii)
                If lsZoek = "" Then
                    Exit Do
                End If

                ' The match ignores case. For example, stored "Kelder" selects a list item
                ' "kelder" instead of adding a second entry.
                lbAfwezig = False
                If lstRemediationConlcusionNotInspected.Items.Count > 0 Then
                    lij = lstRemediationConlcusionNotInspected.Items.Count
                    For ljj As Integer = 1 To lij
                        If lstRemediationConlcusionNotInspected.Items(ljj - 1).ToString.ToLower = lsZoek.ToLower Then
                            lstRemediationConlcusionNotInspected.SelectedIndices.Add(ljj - 1)
                            lbAfwezig = True
                            Exit For
                        End If
                    Next
                End If

                ' A stored item with no match in the list is appended and selected. This keeps a
                ' saved free entry visible even when the standard list lacks it.
                If Not lbAfwezig Then
                    lstRemediationConlcusionNotInspected.Items.Add(lsZoek)
                    lstRemediationConlcusionNotInspected.SelectedIndices.Add(lstRemediationConlcusionNotInspected.Items.Count - 1)

                End If
            Loop
        End If


        If gbMakeDataDump Then ToDump("FillProjectgegevens J")
        ' chkControleStukken gets the strings "1" or "0", which VB converts to True or False.
        If gsControleStukken = "1" Then
            chkControleStukken.Checked = "1"
        Else
            chkControleStukken.Checked = "0"
        End If
        ' The free-text box for other checks is enabled only while its check box is ticked.
        If gsControleOverige = "1" Then
            chkControleOverige.Checked = True
            txtControleOverige.Enabled = True
        Else
            chkControleOverige.Checked = False
            txtControleOverige.Enabled = False
        End If
        txtControleOverige.Text = gsControleOverigeTekst.Replace("##", vbCrLf)
        txtMogelijkAanwezigeToepassingen.Text = gsMogelijkAanwezigeToepassingen.Replace("##", vbCrLf)

        ' Every document and interview box is cleared first and then ticked only for a stored "1".
        ' Without this, ticks from a previously loaded project would remain.
        chkAangeleverdeDocumentKadKaart.Checked = False
        chkAangeleverdeDocumentPlattegrond.Checked = False
        chkAangeleverdeDocumentRapportages.Checked = False
        chkAangeleverdeDocumentFotos.Checked = False
        If gsAangeleverdeDocumentenKadKaar = "1" Then chkAangeleverdeDocumentKadKaart.Checked = True
        If gsAangeleverdeDocumentenPlattegrond = "1" Then chkAangeleverdeDocumentPlattegrond.Checked = True
        If gsAangeleverdeDocumentenRapporages = "1" Then chkAangeleverdeDocumentRapportages.Checked = True
        If gsAangeleverdeDocumentenFotos = "1" Then chkAangeleverdeDocumentFotos.Checked = True

        chkInterviewBewoners.Checked = False
        chkInterviewGebruiker.Checked = False
        chkInterviewAannemers.Checked = False
        chkInterviewTechnischeDienst.Checked = False
        chkInterviewOverige.Checked = False
        If gsInterviewBewoners = "1" Then chkInterviewBewoners.Checked = True
        If gsInterviewGebruiker = "1" Then chkInterviewGebruiker.Checked = True
        If gsInterviewAannemers = "1" Then chkInterviewAannemers.Checked = True
        If gsInterviewTechnischeDienst = "1" Then chkInterviewTechnischeDienst.Checked = True
        If gsInterviewOverige = "1" Then chkInterviewOverige.Checked = True

        txtLocatieStreet.Text = gsLocationStreet
        txtNumber.Text = gsLocationNumber
        txtNumberLetter.Text = gsLocationNumberLetter
        txtNumberAddition.Text = gsLocationNumberAddition


        If gbMakeDataDump Then ToDump("FillProjectgegevens K")
        txtLocatiePostcode.Text = POSTCODE
        txtLocatiePlaats.Text = WOONPLAATS

        ' With no inspector stored, the default list is shown, with each "#" separator written as
        ' ", ".
        cmbInspecteur.Text = INSPECTEUR
        If cmbInspecteur.Text = "" Then
            cmbInspecteur.Text = gsDefaultInspecteur.Replace("#", ", ")
        End If
        txtDatumInspectie.Text = DATUMINS
        txtTijdstipInspectie.Text = gsInspectieTijdstip

        ' A GUID is requested only when the project has none stored, the QR download object exists
        ' and its flag is "1". A stored GUID is never replaced here.
        lblGUID.Text = gsProjectGUID
        If lblGUID.Text = "" Then
            If Not IsNothing(gsGCSQRDownload) AndAlso gsFlagQRDownload = "1" Then

                Dim lbLocationOK As Boolean
                lbLocationOK = False

                Dim liNrQRCodes As Integer = 1
                Dim lsiniFileQRDownload As New RALVORIA.General.iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
                ' The technique is read from section "QRCode1" of the central ConfigAlgemeen.ini,
                ' with "1" as the default. liNrQRCodes is fixed at 1, so only that section is
                ' used.
                Dim lsGUIDTechnique As String = lsiniFileQRDownload.GetString("QRCode" & liNrQRCodes, "GUIDTechnique", "1")
                ' Any value other than "2" is treated as "1". For example, "3" or "" becomes "1".
                If lsGUIDTechnique <> "2" Then
                    lsGUIDTechnique = "1"
                End If

                Dim lsGuid As String
                Dim liResult As RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Result

                ' The location sent to the service is built from the form fields just filled
                ' above, not from the globals directly.
                Dim lsDataLocation As RALVORIA_QRDownload_Functions.GetGuidQRDownload_Location
                ' A complex has only a street description and a place. Number, letter, addition
                ' and postcode are sent empty. The location counts as complete when street and
                ' city are both filled.
                If gbComplex Then
                    lsDataLocation.IsComplex = True
                    lsDataLocation.Street = txtComplexAddressDescription.Text
                    lsDataLocation.Number = ""
                    lsDataLocation.Letter = ""
                    lsDataLocation.Addition = ""
                    lsDataLocation.Postcode = ""
                    lsDataLocation.City = txtComplexPlace.Text
                    If lsDataLocation.Street <> "" Then
                        If lsDataLocation.City <> "" Then
                            lbLocationOK = True
                        End If
                    End If
                Else
                    ' A single address counts as complete only when street, number, postcode and
                    ' city are all non-empty. Letter and addition are optional.
                    lsDataLocation.IsComplex = False
                    lsDataLocation.Street = txtLocatieStreet.Text
                    lsDataLocation.Number = txtNumber.Text
                    lsDataLocation.Letter = txtNumberLetter.Text
                    lsDataLocation.Addition = txtNumberAddition.Text
                    lsDataLocation.Postcode = txtLocatiePostcode.Text
                    lsDataLocation.City = txtLocatiePlaats.Text
                    If lsDataLocation.Street <> "" Then
                        If lsDataLocation.Number <> "" Then
                            If lsDataLocation.Postcode <> "" Then
                                If lsDataLocation.City <> "" Then
                                    lbLocationOK = True
                                End If
                            End If
                        End If
                    End If
                End If

                ' Technique "1" always requests a GUID. Technique "2" requests one only for a
                ' complete location. For example, technique "2" with an empty postcode makes no
                ' request.
                If lbLocationOK Or lsGUIDTechnique <> "2" Then
                    lsGuid = gsGCSQRDownload.GetGUIDQRDownload(gsDirConfigCentraal & "ConfigAlgemeen.ini", liResult, lsDataLocation, gsOpdrachtgeverNaam, False)
                    ' The label changes only on an OK result with a non-empty GUID. Any failure
                    ' leaves it empty.
                    If liResult.Code = RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.OK Then
                        If lsGuid <> "" Then
                            lblGUID.Text = lsGuid
                        End If
                    End If

                End If
            End If

        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens L")
        txtOpdrachtgeverNaam.Text = gsOpdrachtgeverNaam
        txtOpdrachtgeverAdres.Text = gsOpdrachtgeverAdres
        lblOpdrachtgeverLogoNaam.Text = gsOpdrachtgeverLogoNaam
        txtOpdrachtgeverPostcode.Text = gsOpdrachtgeverPostcode
        txtOpdrachtgeverPlaats.Text = gsOpdrachtgeverPlaats
        txtOpdrachtgeverContactpersoonTitel.Text = gsOpdrachtgeverContTitel
        txtOpdrachtgeverContactpersoonVoorletters.Text = gsOpdrachtgeverContVoorl
        txtOpdrachtgeverContactpersoonAchternaam.Text = gsOpdrachtgeverContNaam
        txtOpdrachtgeverTelefoon.Text = gsOpdrachtgeverTelefoon
        txtOpdrachtgeverEmail.Text = gsOpdrachtgeverEmail
        txtOpdrachtgeverKlantcode.Text = gsOpdrachtgeverKlantcode
        txtEigenaarNaam.Text = gsEigenaarNaam
        lblEigenaarLogoNaam.Text = gsEigenaarLogoNaam
        txtEigenaarAdres.Text = gsEigenaarAdres
        txtEigenaarPostcode.Text = gsEigenaarPostcode
        txtEigenaarPlaats.Text = gsEigenaarPlaats
        txtEigenaarTelefoon.Text = gsEigenaarTelefoon
        txtEigenaarEmail.Text = gsEigenaarEmail
        txtLocatieTelefoon.Text = gsLocatieTelefoon
        txtLocatieEmail.Text = gsLocatieEmail
        txtLocatieObject.Text = gsLocatieObject.Replace("##", vbCrLf)
        txtLocatieOverig.Text = gsLocatieOverig.Replace("##", vbCrLf)
        txtLocatieToegangsvoorwaarden.Text = gsLocatieToegangsvoorwaarden.Replace("##", vbCrLf)
        txtLocatieCalamiteiten.Text = gsLocatieCalamiteiten.Replace("##", vbCrLf)

        ' The location is in use unless the stored value is exactly "0".
        optLocatieInGebruik.Checked = True
        If gsLocatieInGebruik = "0" Then optLocatieNietInGebruik.Checked = True


        ' gsBouwwerk is a positional flag string with one character per building type, in the
        ' order Utiliteit, Woningen, AgrarischeGeb, Flats, Kantoor, School, Overige. Each length
        ' check keeps Substring inside the string. For example, "0100001" ticks Woningen and
        ' Overige, and "1" ticks only Utiliteit and leaves the six others cleared.
        chkBouwwerkUtiliteit.Checked = False
        If gsBouwwerk.Length > 0 Then
            If gsBouwwerk.Substring(0, 1) = "1" Then
                chkBouwwerkUtiliteit.Checked = True
            End If
        End If
        chkBouwwerkWoningen.Checked = False
        If gsBouwwerk.Length > 1 Then
            If gsBouwwerk.Substring(1, 1) = "1" Then
                chkBouwwerkWoningen.Checked = True
            End If
        End If
        chkBouwwerkAgrarischeGeb.Checked = False
        If gsBouwwerk.Length > 2 Then
            If gsBouwwerk.Substring(2, 1) = "1" Then
                chkBouwwerkAgrarischeGeb.Checked = True
            End If
        End If
        chkBouwwerkFlats.Checked = False
        If gsBouwwerk.Length > 3 Then
            If gsBouwwerk.Substring(3, 1) = "1" Then
                chkBouwwerkFlats.Checked = True
            End If
        End If
        chkBouwwerkKantoor.Checked = False
        If gsBouwwerk.Length > 4 Then
            If gsBouwwerk.Substring(4, 1) = "1" Then
                chkBouwwerkKantoor.Checked = True
            End If
        End If
        chkBouwwerkSchool.Checked = False
        If gsBouwwerk.Length > 5 Then
            If gsBouwwerk.Substring(5, 1) = "1" Then
                chkBouwwerkSchool.Checked = True
            End If
        End If

        chkBouwwerkOverige.Checked = False
        If gsBouwwerk.Length > 6 Then
            If gsBouwwerk.Substring(6, 1) = "1" Then
                chkBouwwerkOverige.Checked = True
            End If
        End If
        ' The text box for other building types is editable only when its check box ended up
        ' ticked.
        txtBouwwerkOverige.Enabled = False
        If chkBouwwerkOverige.Checked = True Then
            txtBouwwerkOverige.Enabled = True
        End If
        txtBouwwerkOverige.Text = gsBouwwerkOverige

        If gbMakeDataDump Then ToDump("FillProjectgegevens M")
        ' Work plan and work equipment each default to Ja, and only "0" selects Nee. Their
        ' explanations are trimmed before "##" is converted.
        optWerkplanVoldoetJa.Checked = True
        If gsConformWerkplan = "0" Then optWerkplanVoldoetNee.Checked = True

        txtWerkplanVoldoetToel.Text = gsConformWerkplanToelichting.ToString.Trim.Replace("##", vbCrLf)
        optArboMiddelenVoldoenJa.Checked = True
        If gsArbeidsmiddelenVoldoet = "0" Then optArboMiddelenVoldoenNee.Checked = True

        txtArboMiddelenVoldoenToel.Text = gsArbeidsmiddelenVoldoetToelichting.ToString.Trim.Replace("##", vbCrLf)

        ' These planning dates use the same today-first pattern as the EC dates above.
        dtpPlanningAanvang.Value = Now()
        dtpPlanningEindeVerwacht.Value = Now()
        On Error Resume Next
        dtpPlanningAanvang.Value = gsPlanningStart
        dtpPlanningEindeVerwacht.Value = gsPlanningEindeVerwacht
        On Error GoTo 0
        cmbPlanningAanvangTijdstip.Text = gsPlanningStartTijd
        cmbPlanningEindeVerwachtTijdstip.Text = gsPlanningEindeVerwachtTijd

        chkMeldingCalamiteit.Checked = False
        If gsPlanningCalamiteit = "1" Then chkMeldingCalamiteit.Checked = True
        ' A value of just "#" counts as empty. Saved names are matched without case against the
        ' items already in the check list. Unlike the remediation list, a name with no match is
        ' skipped, not added.
        If gsPlanningUitvoerenDoor <> "" And gsPlanningUitvoerenDoor <> "#" Then
            lsItem = gsPlanningUitvoerenDoor.Replace("#", "|")
            liJ = 0
            Do While True
                liJ += 1
                lsZoek = GetField(lsItem, liJ)
                If lsZoek = "" Then
                    Exit Do
                End If

                If lstPlanningUitvoerenDoor.Items.Count > 0 Then
                    Dim maxi As Integer = lstPlanningUitvoerenDoor.Items.Count
                    For j As Integer = 1 To maxi
                        If lstPlanningUitvoerenDoor.Items(j - 1).ToString.ToLower = lsZoek.ToLower Then
                            lstPlanningUitvoerenDoor.SetItemChecked(j - 1, True)
                            Exit For
                        End If
                    Next
                End If

            Loop
        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens N")
        ' Before any export, the label shows the base text. When an export value is stored, it is
        ' appended after a second text.
        lblTimewaxAddCalendarItem.Text = TEKST(3977)
        If gsTimewaxExport <> "" Then lblTimewaxAddCalendarItem.Text = TEKST(3978) & " " & gsTimewaxExport
        If gsTimewaxHardeBoeking = "1" Then
            chkTimewaxSetHardeBoeking.Checked = True
        Else
            chkTimewaxSetHardeBoeking.Checked = False
        End If

        lblTimewaxAddReportDateTime.Text = TEKST(3977)
        If gsTimewaxAddReportDateTimeExport <> "" Then lblTimewaxAddReportDateTime.Text = TEKST(3978) & " " & gsTimewaxAddReportDateTimeExport
        dtpTimewaxAddReportDateTimeDatum.Value = Now()
        On Error Resume Next
        dtpTimewaxAddReportDateTimeDatum.Value = gsTimewaxAddReportDateTimeDatum
        On Error GoTo 0

        ' With no stored report time, StartTime from section ActivityReport of the central
        ' Timewax.ini is used, with "09:00" as the default. The result is written back to the
        ' global.
        If gsTimewaxAddReportDateTimeTijd = "" Then
            If File.Exists(gsDirConfigCentraal & "Timewax.ini") Then
                Dim lsiniFileTimewax As New iniFile(gsDirConfigCentraal & "Timewax.ini")
                gsTimewaxAddReportDateTimeTijd = "09:00"
                gsTimewaxAddReportDateTimeTijd = lsiniFileTimewax.GetAppSetting("ActivityReport", "StartTime", gsTimewaxAddReportDateTimeTijd)
            End If
        End If
        ' This catches both a missing Timewax.ini and an empty StartTime, so the combo always gets
        ' a time.
        If gsTimewaxAddReportDateTimeTijd = "" Then
            gsTimewaxAddReportDateTimeTijd = "09:00"
        End If
        cmbTimewaxAddReportDateTimeTijd.Text = gsTimewaxAddReportDateTimeTijd

        If gsTimewaxAddReportHardeBoeking = "1" Then
            chkTimewaxReportSetHardeBoeking.Checked = True
        Else
            chkTimewaxReportSetHardeBoeking.Checked = False
        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens O")
        ' The reporter list is rebuilt from scratch on each fill, so it never keeps names from an
        ' earlier project.
        With lstTimewaxAddReportDateTimeDoor
            .Items.Clear()
            ' Rapporteurs.dat is opened with FileShare.ReadWrite so it can be read while another
            ' process has it open. Under Resume Next, a failing open or read skips the rest of
            ' these steps.
            If File.Exists(gsDirConfigCentraal & "Rapporteurs.dat") = True Then
                On Error Resume Next
                Dim fs As System.IO.FileStream
                fs = New System.IO.FileStream(gsDirConfigCentraal & "Rapporteurs.dat", System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                Dim sr As System.IO.StreamReader
                sr = New System.IO.StreamReader(fs, System.Text.Encoding.Default)
                ' The file is split on CRLF only, so a line ending in a bare LF is not split
                ' there.
                Dim strArray As String() = Split(sr.ReadToEnd, vbCrLf, , CompareMethod.Binary)
                sr.Close()
                fs.Close()
                On Error GoTo 0
                If IsNothing(strArray) = False Then
                    If strArray.Length > 0 Then
                        Dim max As Integer = strArray.Length - 1
                        For i As Integer = 0 To max
                            If IsNothing(strArray(i)) = False Then
                                If strArray(i) <> "" Then
                                    ' A line is used only when its first two fields are both
                                    ' non-empty. The first field, with every "#" and "|" removed,
                                    ' becomes the list entry.
                                    If gsRALVORIAGeneral.GetField(strArray(i), 1) <> "" Then
                                        If gsRALVORIAGeneral.GetField(strArray(i), 2) <> "" Then
                                            lsZoek = gsRALVORIAGeneral.GetField(strArray(i), 1)
                                            lsZoek = lsZoek.Replace("#", "")
                                            lsZoek = lsZoek.Replace("|", "")
                                            .Items.Add(lsZoek)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            ' When the file gave no names, the list falls back to the inspector array, read from
            ' index 1 through giNrInspecteurs.
            If .Items.Count < 1 Then
                If giNrInspecteurs > 0 Then
                    Dim maxi As Integer = giNrInspecteurs
                    For i = 1 To maxi
                        .Items.Add(gsInspecteurs(i))
                    Next
                End If
            End If
            ' The column width is measured by putting each item into lblTestSize with the list's
            ' font. It grows to the widest item plus 20 pixels. Example: starting at 10, an item
            ' measuring 85 plus 20 is more than 10, so the width becomes 105. A following item of
            ' 70 plus 20 is not more than 105, so the width stays 105.
            .ColumnWidth = 10
            If .Items.Count > 0 Then
                frmHoofdmenu.lblTestSize.Font = .Font
                Dim maxi As Integer = .Items.Count - 1
                Dim lsItemx As String
                For i As Integer = 0 To maxi
                    lsItemx = .Items(i).ToString
                    frmHoofdmenu.lblTestSize.Text = lsItemx
                    If frmHoofdmenu.lblTestSize.Width + 20 > .ColumnWidth Then
                        .ColumnWidth = frmHoofdmenu.lblTestSize.Width + 20
                    End If
                Next
            End If
        End With


        If gbMakeDataDump Then ToDump("FillProjectgegevens P")
        ' Saved Timewax reporters are checked by the same rule as the planning list. Matching
        ' ignores case, and unknown names are skipped.
        If gsTimewaxAddReportDateTimeDoor <> "" And gsTimewaxAddReportDateTimeDoor <> "#" Then
            lsItem = gsTimewaxAddReportDateTimeDoor.Replace("#", "|")
            liJ = 0
            Do While True
                liJ += 1
                lsZoek = GetField(lsItem, liJ)
                If lsZoek = "" Then
                    Exit Do
                End If
                If lstTimewaxAddReportDateTimeDoor.Items.Count > 0 Then
                    Dim maxi As Integer = lstTimewaxAddReportDateTimeDoor.Items.Count
                    For j As Integer = 1 To maxi
                        If lstTimewaxAddReportDateTimeDoor.Items(j - 1).ToString.ToLower = lsZoek.ToLower Then
                            lstTimewaxAddReportDateTimeDoor.SetItemChecked(j - 1, True)
                            Exit For
                        End If
                    Next
                End If
            Loop
        End If

        If gbMakeDataDump Then ToDump("FillProjectgegevens Q")
        ' The start and end time are taken around the photo load only.
        lsStartTijd = Now()

        ' Loads the project photos into the flow panel, with -1 as first argument and the progress
        ' object passed through.
        FotosOnFlowpanel.FillFotosProject(-1, lvVoortgang)

        lsEindTijd = Now()
        lsDuur = lsEindTijd - lsStartTijd

        ' Sets the inventory type label and the research setup combo from the selected
        ' investigation plan and TYPESINV.
        gsRALVORIAAsbestos.SetTypeInventarisaties(lblInspectieTypeInventarisaties, cmbOnderzoekOpzet, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan, TYPESINV)

        If gbMakeDataDump Then ToDump("FillProjectgegevens R")
        cmbOnderwerp.Text = ""
        txtOnderwerpAnders.Text = ""
        txtOnderwerpAnders.Enabled = False

        ' The five subject texts are appended in a fixed order, followed by an empty entry. The
        ' code mapping below relies on that order.
        cmbOnderwerp.Items.Add(TEKST(224))
        cmbOnderwerp.Items.Add(TEKST(225))
        cmbOnderwerp.Items.Add(TEKST(226))
        cmbOnderwerp.Items.Add(TEKST(227))
        cmbOnderwerp.Items.Add(TEKST(228))
        cmbOnderwerp.Items.Add("")

        txtOnderwerpAnders.Enabled = False
        cmbOnderwerp.Text = ""
        ' Codes "1" to "4" select items 0 to 3, and "9" selects item 4. Only "9" fills and enables
        ' the free "other subject" text. Any other code leaves the combo empty.
        Select Case gsOnderwerpInspectie
            Case "1"
                cmbOnderwerp.Text = cmbOnderwerp.Items(0).ToString
            Case "2"
                cmbOnderwerp.Text = cmbOnderwerp.Items(1).ToString
            Case "3"
                cmbOnderwerp.Text = cmbOnderwerp.Items(2).ToString
            Case "4"
                cmbOnderwerp.Text = cmbOnderwerp.Items(3).ToString
            Case "9"
                cmbOnderwerp.Text = cmbOnderwerp.Items(4).ToString
                txtOnderwerpAnders.Text = gsOnderwerpInspectieAnders
                txtOnderwerpAnders.Enabled = True
        End Select

        ' These remarks and descriptions follow the same pattern: Nothing becomes "", then "##"
        ' becomes a line break.
        If IsNothing(gsOnderwerpInspectieOpmerking) Then gsOnderwerpInspectieOpmerking = ""
        txtOnderwerpOpmerking.Text = gsOnderwerpInspectieOpmerking.Replace("##", vbCrLf)

        If IsNothing(OPMPROJ) Then OPMPROJ = ""
        txtOpmerkingAlgemeen.Text = OPMPROJ.Replace("##", vbCrLf)

        If IsNothing(gsOpdrachtOmschrijving) Then gsOpdrachtOmschrijving = ""
        txtOpdrachtomschrijving.Text = gsOpdrachtOmschrijving.Replace("##", vbCrLf)

        txtOrdernummer.Text = gsOrdernummer

        txtopdrnrOpdrachtgever.Text = gsOpdrnrOpdrachtgever
        txtOGEnummer.Text = gsOGEnummer

        ' Only "1" allows destructive work, and any other value selects Nee.
        If gsOpdrachtDestructiefWerkenToegestaan = "1" Then
            optOpdrachtDestructiefWerkToegestaanJa.Checked = True
        Else
            optOpdrachtDestructiefWerkToegestaanNee.Checked = True
        End If

        ' The yes/no flag picks only the leading text. The remark that follows is the same in both
        ' cases. The outer Trim drops the joining space when the remark is empty, so the text box
        ' holds just the key text.
        If gsBeperkteDoelruimteJaNee = "1" Then
            lsKey = TEKST(267)
            If IsNothing(gsBeperkteDoelruimte) Then gsBeperkteDoelruimte = ""
            lstxtControl = Trim(lsKey & " " & gsBeperkteDoelruimte.Trim.Replace("##", vbCrLf))

        Else
            lsKey = TEKST(268)
            If IsNothing(gsBeperkteDoelruimte) Then gsBeperkteDoelruimte = ""
            lstxtControl = Trim(lsKey & " " & gsBeperkteDoelruimte.Trim.Replace("##", vbCrLf))

        End If
        txtBeperkteDoelRuimte.Text = lstxtControl

        txtComplexcode.Text = gsComplexcode
        txtGemeente.Text = gsGemeente

        ' Both technical-responsible combos show the same stored name.
        cmbTechVerantwoordelijke.Text = gsTechnischVerantwoordelijke
        cmbTechVerantwoordelijke1.Text = gsTechnischVerantwoordelijke

        If gbMakeDataDump Then ToDump("FillProjectgegevens S")
        ' An empty or "0" start number becomes "1" and is written back to the global. The menu
        ' then always shows a start of at least 1 when the value was unset.
        If gsProjectMonsterTellerStart = "" Or gsProjectMonsterTellerStart = "0" Then
            gsProjectMonsterTellerStart = "1"
        End If
        mnMonstercoderingAutonummeringStartnummer.Text = TEKST(2832) & " " & gsProjectMonsterTellerStart
        mnMonstercoderingAutonummeringStartnummer.Visible = True
        ' The menu stays visible unless ConfigAutoNummering.ini, from either config folder, has
        ' Actief = "0" under General. The path used is resolved by CheckCfgMap.
        If File.Exists(gsDirConfig & "ConfigAutoNummering.ini") Or File.Exists(gsDirConfigCentraal & "ConfigAutoNummering.ini") Then
            lsiniFileAutoNummering = New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
            lsAutoNummeringActive = lsiniFileAutoNummering.GetAppSetting("General", "Actief", "1")
            If lsAutoNummeringActive = "0" Then
                mnMonstercoderingAutonummeringStartnummer.Visible = False
            End If
        End If

        ' The source-number counter follows the same rules, but its switch is Actief under section
        ' Bronnummers.
        If gsProjectBronnummerTellerStart = "" Or gsProjectBronnummerTellerStart = "0" Then
            gsProjectBronnummerTellerStart = "1"
        End If
        mnBronnummerAutonummeringStartnummer.Text = TEKST(2862) & " " & gsProjectBronnummerTellerStart
        mnBronnummerAutonummeringStartnummer.Visible = True
        If File.Exists(gsDirConfig & "ConfigAutoNummering.ini") Or File.Exists(gsDirConfigCentraal & "ConfigAutoNummering.ini") Then
            lsiniFileAutoNummering = New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
            lsAutoNummeringActive = lsiniFileAutoNummering.GetAppSetting("Bronnummers", "Actief", "1")
            If lsAutoNummeringActive = "0" Then
                mnBronnummerAutonummeringStartnummer.Visible = False
            End If
        End If

        ' Fills the project exclusions and restrictions before the end-of-inspection lists are
        ' built.
        FillUitsluitingenBeperkingenProject()

        'Einde inspectie formulier
        lstOverzichtItems.Items.Clear()
        lstOverzichtItemsNiet.Items.Clear()
        ' items.dat feeds both the attention list and the not-attention list. The file is read
        ' twice, one read per list.
        If File.Exists(gsDirConfigCentraal & "items.dat") = True OrElse File.Exists(gsDirConfig & "items.dat") Then
            giVar = 0
            liF = FreeFile()
            ' If opening or reading fails, the Itemsniet handler sets giVar to 1 and resumes at
            ' the next statement. The giVar = 0 check then leaves the list empty.
            On Error GoTo Itemsniet
            Dim strread As FileStream
            strread = New FileStream(CheckCfgMap("items.dat"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim strreadString As StreamReader
            strreadString = New StreamReader(strread, System.Text.Encoding.Default)
            Dim strArray As String() = Split(strreadString.ReadToEnd, vbCrLf, , CompareMethod.Binary)
            strreadString.Close()
            strread.Close()
            On Error GoTo 0
            With lstOverzichtItems
                .Items.Clear()
                ' Each non-blank line is added trimmed. Blank lines and lines with only spaces are
                ' skipped.
                If giVar = 0 Then
                    If strArray.Length > 0 Then
                        Dim maxi = strArray.Length - 1
                        For j As Integer = 0 To maxi
                            If Trim(strArray(j)) <> "" Then
                                .Items.Add(Trim(strArray(j)))
                            End If
                        Next
                    End If
                End If
            End With
            ' giVar is reset before the second read, so a failure in the first read does not block
            ' the second list.
            giVar = 0
            liF = FreeFile()
            On Error GoTo Itemsniet
            strread = New FileStream(CheckCfgMap("items.dat"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            strreadString = New StreamReader(strread, System.Text.Encoding.Default)
            strArray = Split(strreadString.ReadToEnd, vbCrLf, , CompareMethod.Binary)
            strreadString.Close()
            strread.Close()
            On Error GoTo 0
            With lstOverzichtItemsNiet
                .Items.Clear()
                If giVar = 0 Then
                    If strArray.Length > 0 Then
                        Dim maxi = strArray.Length - 1
                        For j As Integer = 0 To maxi
                            If Trim(strArray(j)) <> "" Then
                                .Items.Add(Trim(strArray(j)))
                            End If
                        Next
                    End If
                End If
            End With

        End If

        ' Saved attention items are matched to list entries without case and selected. An item
        ' with no match is appended and selected. This happens only while the list already holds
        ' entries, so with an empty list nothing is added.
        With lstOverzichtItems
            .SelectedIndices.Clear()
            If giNrItemsAandacht > 0 Then
                For i = 1 To giNrItemsAandacht
                    If .Items.Count > 0 Then
                        lbAfwezig = False
                        Dim maxi As Integer = .Items.Count
                        For j As Integer = 1 To maxi
                            If .Items(j - 1).ToString.ToLower = gsItemsAandacht(i).ToLower Then
                                .SelectedIndices.Add(j - 1)
                                lbAfwezig = True
                                Exit For
                            End If
                        Next
                        If lbAfwezig = False Then
                            .Items.Add(gsItemsAandacht(i))
                            .SelectedIndices.Add(.Items.Count - 1)
                        End If
                    End If
                Next
            End If
        End With

        ' The not-attention list gets the same matching and append rule from its own saved array.
        With lstOverzichtItemsNiet
            .SelectedIndices.Clear()
            If giNrItemsAandachtNiet > 0 Then
                For i = 1 To giNrItemsAandachtNiet
                    If .Items.Count > 0 Then
                        lbAfwezig = False
                        Dim maxi As Integer = .Items.Count
                        For j As Integer = 1 To maxi
                            If .Items(j - 1).ToString.ToLower = gsItemsAandachtNiet(i).ToLower Then
                                .SelectedIndices.Add(j - 1)
                                lbAfwezig = True
                                Exit For
                            End If
                        Next
                        If lbAfwezig = False Then
                            .Items.Add(gsItemsAandachtNiet(i))
                            .SelectedIndices.Add(.Items.Count - 1)
                        End If
                    End If
                Next
            End If
        End With

        If gbMakeDataDump Then ToDump("FillProjectgegevens T")
        ' KISMODE -1 turns off both KIS buttons, and any other value turns them on.
        If KISMODE = -1 Then
            btnKISEigenaar.Enabled = False
            btnKISOpdrachgever.Enabled = False
        Else
            btnKISEigenaar.Enabled = True
            btnKISOpdrachgever.Enabled = True
        End If

        ' Fills the LAVS part of the project data after all other tabs.
        FillProjectGegevensLAVS()

        If gbMakeDataDump Then ToDump("FillProjectgegevens U")
        ' The milestones tab counts as shown when ShowTab/Mijlpalen in the show/hide ini is
        ' anything other than "0".
        lsShowMileStones = "0"
        If IniFileShowHide.GetString("ShowTab", "Mijlpalen", "0") <> "0" Then lsShowMileStones = "1"

        If gbMakeDataDump Then ToDump("FillProjectgegevens U1")
        ' Outside preparation mode the milestone export menus are set with "INV", and in
        ' preparation mode with "WVB".
        If Not gbModusVoorbereiding Then
            If gbMakeDataDump Then ToDump("FillProjectgegevens U2")
            MilestonesExport.MileStonesSetMenus(mnMijlpalenExport, gsFlagMileStones, "INV", lsShowMileStones)
        Else
            If gbMakeDataDump Then ToDump("FillProjectgegevens U3")
            MilestonesExport.MileStonesSetMenus(mnMijlpalenExport, gsFlagMileStones, "WVB", lsShowMileStones)
        End If
        If gbMakeDataDump Then ToDump("FillProjectgegevens U4")

        ' Scrolls the desk research results page back to its top left after filling.
        tabpageDeskresearchResultaten.AutoScrollPosition = New Point(0, 0)

        ' scroll to zero

        If gbMakeDataDump Then ToDump("FillProjectgegevens V")
        gbNietReageren = False
        If gbMakeDataDump Then ToDump("FillProjectgegevens EINDE")
        ' "1" selects Ja. Any other value clears both options, so neither is selected.
        If gsAlleRuimtesBezocht = "1" Then
            optAlleRuimtesBezochtJa.Checked = True
            optAlleRuimtesBezochtNee.Checked = False
        Else
            optAlleRuimtesBezochtJa.Checked = False
            optAlleRuimtesBezochtNee.Checked = False
        End If

        ' Exit Sub stops normal flow from falling through into the error handler below.
        Exit Sub

' Reached only through On Error GoTo Itemsniet during the items.dat reads. Resume Next continues
' with the statement after the one that failed.
Itemsniet:
        giVar = 1
        Resume Next

    End Sub
End Class

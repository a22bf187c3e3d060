' Checks, field by field, that the project-level inspection data held in module-wide globals is
' complete, and stops at the first field that fails. ValidateControlsProject runs one of two
' parallel sequences. With no Inspectie form it checks the global values alone. With a form it
' also passes each field's control, a tree node key and the form's project tree to the helpers.
' Which groups are checked depends on INI settings read through IniFileShowHide, on flags such as
' gbComplex, gsFlagEindcontrole, gsLAVSExportFlag and gsProjectNEN2991, and on how many photo
' records gs10Records holds. Each helper returns a Boolean: a False ends the function with False,
' and only a run in which no check fails returns True.
Imports System.Data.SqlClient
Imports RALVORIA_Algemene_Modules.iniFile
Imports RALVORIA.Barcode.clsRALVORIA_Barcode
Imports RALVORIA.General.RALVORIAGeneral


Imports RALVORIA.Application

Partial Module ShowHide
#Region "Validaties"

    ''' <summary>
    ''' Returns True only when every applicable check passes. Each failing helper call is followed
    ''' by Exit Function without assigning the result, so the Boolean return keeps its default of
    ''' False. The order of the calls decides which failing field stops the check first, so moving a
    ''' block changes which field is reported. The two branches below are separate sequences: a
    ''' field added to one is not checked in the other unless it is added there too.
    ''' </summary>
    Public Function ValidateControlsProject(ByRef lvForm As Inspectie) As Boolean

        'frmTaldatoPF
        gsValidateControlsAlgemaanStatus = "0"
        'define TreeView
        Dim treeProjectLocal As TreeView
        'Textblok1-22 Projectgegevens (Tabnr1)
        Dim lvDoelRapport As String
        ' Holds gsReikwijdteOmvangInspectie after an optional "F=" prefix is removed. It is also
        ' searched for the partial-building option further down.
        Dim lvOmvang As String
        ' Tree node key for the location telephone, e-mail and checkbox checks in the form branch.
        ' It starts as "N1T5" and may be switched to the deskresearch location node.
        Dim lvNodeID As String
        ' Required photo count. It stays 0 when the setting is "0", "1" or empty, and is forced to
        ' at least 1 for any other setting.
        Dim giNumberOfPicturesNecessary As Integer
        ' Raw INI text for the photo requirement. "0" and "1" are handled as special values and
        ' any other text as an exact count.
        Dim sNumberOfPicturesNecessary As String
        ' Set True once enough qualifying photo records have been found in gs10Records.
        Dim lbFotoAvailable As Boolean
        ' Running count of qualifying photo records found so far in the scan.
        Dim giExPictures As Integer

        ' Without a form only the global values are checked, and no control or node key is passed.
        ' With a form, the Else branch repeats the checks and adds the control and node for each
        ' field. The branches are not identical: Projectfase is checked only here, while the
        ' earlier-investigation loop under end control exists only in the form branch.
        If IsNothing(lvForm) Then
            'Project validation
            '...algemeen
            'Projectfase
            If Not ValidateControlsAlgemeenExt(gsProjectFase, "Projectfase", "1", TEKST(533)) Then Exit Function

            'Projectgegevens (tab 1)
            If gbComplex Then
                'bij Complex: velden complexcode, postcode, omschrijving van type 4-record
                'Textbox inschakelen: N1T22 'complexgegevens'

                'code
                If Not ValidateControlsAlgemeenExt(gsRALVORIAGeneral.GetField(gs4Records, 7), "ComplexComplexCode", "1", gsRALVORIAGeneral.SetText(3859, TEKSTEN(3859), gsShowTranslationNumbers)) Then Exit Function
                'Postcode
                If Not ValidateControlsAlgemeenExt(gsRALVORIAGeneral.GetField(gs4Records, 6), "ComplexPostcode", "1", gsRALVORIAGeneral.SetText(3816, TEKSTEN(3816), gsShowTranslationNumbers)) Then Exit Function

                'omschrijving
                If Not ValidateControlsAlgemeenExt(gsRALVORIAGeneral.GetField(gs4Records, 4), "ComplexDescription", "1", gsRALVORIAGeneral.SetText(3809, TEKSTEN(3809), gsShowTranslationNumbers)) Then Exit Function
            End If

            'projectnaam /beschrijving
            If Not ValidateControlsAlgemeenExt(PROJOMSCH, "Projectnaam", "YY1", TEKST(560)) Then Exit Function

            ' The locality check runs only for non-complex projects. For complex projects the
            ' complex code, postcode and description, read from fields 7, 6 and 4 of gs4Records
            ' above, are checked instead.
            If Not gbComplex Then
                ' Vraag 15820 - Postcode niet verplicht
                ' Verplichte velden: Complexcode (bij complex), Projectnaam, Technische verantwoordelijke

                'Woonplaats
                If Not ValidateControlsAlgemeenExt(WOONPLAATS, "99999", "1", TEKST(552)) Then Exit Function
            End If

            'Technisch verantwoordelijke
            If Not ValidateControlsAlgemeenExt(gsTechnischVerantwoordelijke, "TechnischVerantwoordelijke", "1", TEKST(3824)) Then Exit Function
            'Gemeentenaam
            If Not ValidateControlsAlgemeenExt(gsGemeente, "Gemeentenaam", "0", TEKST(2916)) Then Exit Function
            'Complexcode
            If Not ValidateControlsAlgemeenExt(gsComplexcode, "Complexcode", "0", TEKST(2449)) Then Exit Function

            'doelrapport(nummer)
            lvDoelRapport = gsDoelRapport
            ' Strips a leading "F=" before validating. ToUpper is used only for the test, so "f=3"
            ' also matches, and Substring(2) works on the original text, giving "3". A value
            ' without the prefix passes through unchanged, and gsDoelRapport itself is not
            ' modified.
            If lvDoelRapport.ToUpper.StartsWith("F=") Then lvDoelRapport = lvDoelRapport.Substring(2)
            If Not ValidateControlsAlgemeenExt(lvDoelRapport, "DoelRapport", "0", TEKST(545)) Then Exit Function

            ' The report-purpose explanation is checked only when the DoelRapport/Show key in the
            ' show-hide INI is "1". A missing key reads as "0" and skips the check.
            If IniFileShowHide.GetString("DoelRapport", "Show", "0") = "1" Then
                If Not ValidateControlsAlgemeenExt(gsGeschiktheidOnderzoekToelichting, "DoelRapportToelichting", "1", TEKST(3825)) Then Exit Function
            End If

            'reikwijdte onderzoek(nummer)
            lvOmvang = gsReikwijdteOmvangInspectie
            ' Same prefix handling as for the report purpose. The result in lvOmvang feeds both
            ' the scope check and the partial-building test below.
            If lvOmvang.ToUpper.StartsWith("F=") Then lvOmvang = lvOmvang.Substring(2)
            If Not ValidateControlsAlgemeenExt(lvOmvang, "Reikwijdte", "0", TEKST(3839)) Then Exit Function

            'omvang/gebouwdeel(tekstblok)
            If ("|" & lvOmvang.ToLower.Replace("#", "|") & "|").IndexOf("|" & "Gedeelte van bouwwerk of object".ToLower & "|") > -1 Then
                ' Reached only when the scope list contains the partial-building option as a whole
                ' item. The value is lowered, "#" separators become "|", and pipes are added at
                ' both ends. For example, "A#Gedeelte van bouwwerk of object#B" becomes
                ' "|a|gedeelte van bouwwerk of object|b|", which contains "|gedeelte van bouwwerk
                ' of object|". An item that only starts with that text, such as "... object
                ' extra", does not match.
                If Not ValidateControlsAlgemeenExt(gsReikwijdteOnderzoekNamelijk, "ReikwijdteNamelijk", "0", TEKST(3922)) Then Exit Function
            End If
            ' The scope explanation is checked whatever the scope value, unlike the "namelijk"
            ' field above.
            If Not ValidateControlsAlgemeenExt(gsReikwijdteOnderzoekToelichting, "ReikwijdteToelichting", "0", TEKST(3841)) Then Exit Function

            'Opdrachtgegevens/opdrachtomschrijving'
            If Not ValidateControlsAlgemeenExt(gsOpdrachtOmschrijving, "OpdrachtOmschrijving", gsShowHideControlsProjectgegevensDefault(1), TEKST(2752)) Then Exit Function
            'Ordernummer inventarisatie
            If Not ValidateControlsAlgemeenExt(gsOrdernummer, "Ordernummer", "0", TEKST(2420)) Then Exit Function
            'Aanleiding inventarisatie
            If Not ValidateControlsAlgemeenExt(gsAanleidingInventarisatie, "Aanleiding", gsShowHideControlsProjectgegevensDefault(2), TEKST(2753)) Then Exit Function
            'Onderwerp inspectie
            If Not ValidateControlsAlgemeenExt(gsOnderwerpInspectie, "Onderwerp", gsShowHideControlsProjectgegevensDefault(3), TEKST(550)) Then Exit Function
            'Onderwerp inspectie Opmerking
            If Not ValidateControlsAlgemeenExt(gsOnderwerpInspectieOpmerking, "OnderwerpOpmerking", gsShowHideControlsProjectgegevensDefault(4), TEKST(549)) Then Exit Function
            'opmerking algemeen
            If Not ValidateControlsAlgemeenExt(OPMPROJ, "OpmerkingAlgemeen", gsShowHideControlsProjectgegevensDefault(5), TEKST(548)) Then Exit Function

            'OGE-nummer(afdruk 1e pagina)
            If Not ValidateControlsAlgemeenExt(gsOGEnummer, "OGEnummer", "0", "OGE-nummer") Then Exit Function


            If gsLAVSExportFlag = "1" Then

            End If
            ' End-control projects check two extra groups, each only when its ShowTab key reads
            ' exactly "1". Any other value skips the group, including a default other than "1" for
            ' a missing key. Most tab tests elsewhere in this function instead run on anything but
            ' "0".
            If gsFlagEindcontrole Then
                If IniFileShowHide.GetString("ShowTab", "EindControleGegevens", gsShowHideTabsDefault(17)) = "1" Then

                    'Eindcontrole Tijd van/tot
                    If Not ValidateControlsAlgemeenExt(gsECTimeStart, "EindcontroleAankomst", "1", TEKST(3342)) Then Exit Function
                    ' Arrival and end times are checked as two separate fields, so a missing end
                    ' time is reported only after the start time passes.
                    If Not ValidateControlsAlgemeenExt(gsECTimeEnd, "EindcontroleEinde", "1", TEKST(3343)) Then Exit Function
                    'Saneringscontrole, saneringsbedrijf, ...
                    If Not ValidateControlsAlgemeenExt(gsECRemediationCompany, "Saneringsbedrijf", "1", TEKST(3331)) Then Exit Function
                    ' Address, town and contact of the remediation company share the key
                    ' "Saneringsbedrijf" with the company name; only the value and the message
                    ' differ.
                    If Not ValidateControlsAlgemeenExt(gsECRemediationCompanyAddress, "Saneringsbedrijf", "1", TEKST(3359)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsECRemediationCompanyTown, "Saneringsbedrijf", "1", TEKST(3360)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsECRemediationCompanyContact, "Saneringsbedrijf", "1", TEKST(3361)) Then Exit Function

                    ' The handbook code and its remarks each pass "1" and belong to the same
                    ' end-control data tab as the company fields.
                    If Not ValidateControlsAlgemeenExt(gsECRemediationHandbookCode, "SaneringHandboekCode", "1", TEKST(3332)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsECRemediationHandbookRemarks, "SaneringHandboekToelichting", "1", TEKST(3394)) Then Exit Function
                End If
                If IniFileShowHide.GetString("ShowTab", "EindControleSanering", gsShowHideTabsDefault(18)) = "1" Then

                    ' The second end-control tab checks remediation explanation, document remarks,
                    ' risk class, weather, inspection area, situation and temperature, in that
                    ' order.
                    If Not ValidateControlsAlgemeenExt(gsECRemediationExplanation, "SaneringToelichting", "1", TEKST(3334)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsECDocumentsRemarks, "DocumentenSaneringToelichting", "1", TEKST(3338)) Then Exit Function
                    'Saneringscontrole, saneringrisicoklasse, ...
                    If Not ValidateControlsAlgemeenExt(gsECRemediationRiskClass, "SaneringRisicoKlasse", "1", TEKST(3362)) Then Exit Function
                    ' The inspection-area value comes from gsCEOppervlakteInspectiegebied, whose
                    ' prefix differs from the surrounding gsEC globals; it is used as it stands.
                    If Not ValidateControlsAlgemeenExt(gsECRemediationWeather, "SaneringWeersomstandigheden", "1", TEKST(3366)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsCEOppervlakteInspectiegebied, "SaneringOppervlakteInspectiegebied", "1", TEKST(3437)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsECRemediationSituation, "SaneringSituatie", "1", TEKST(3439)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsECRemediationWeatherTemperature, "SaneringWeersomstandighedenTemperatuur", "1", TEKST(3450)) Then Exit Function


                End If
            End If


            'projectlabnr(labnr)
            If gsLAVSExportFlag = "1" Then
                ' When gsLAVSExportFlag is "1", the LAVS project code, case number and activation
                ' code are checked in that order. Otherwise none of the three is checked.
                If Not ValidateControlsAlgemeenExt(gsLAVSProjectcode, "LAVSProjectcode", "1", TEKST(4178)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsLAVSZaaknummer, "LAVSOpdrachtnummer", "1", TEKST(3042)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsLAVSActiveringscode, "LAVSActiveringscode", "1", TEKST(4179)) Then Exit Function
            End If

            'opdrachtgever(naam, adres, ...)
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverNaam, "99999", "1", TEKST(573)) Then Exit Function
            ' In this branch the client and owner fields use fixed quoted message strings rather
            ' than TEKST entries; the form branch uses TEKST entries for the same fields. Postcode
            ' and town share one key.
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverAdres, "OpdrachtgeverAdres", "1", "'adres' van de opdrachtgever") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverPostcode, "OpdrachtgeverPostcodePlaats", "1", "'postcode' van de opdrachtgever") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverPlaats, "OpdrachtgeverPostcodePlaats", "1", "'woonplaats' van de opdrachtgever") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverContNaam, "OpdrachtgeverContactpersoon", "1", "'contactpersoon' van de opdrachtgever") Then Exit Function
            ' The client code is the only field in the client group passed "0" rather than "1".
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverKlantcode, "OpdrachtgeverKlantcode", "0", "'klantcode' van de opdrachtgever") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverTelefoon, "OpdrachtgeverTelefoon", "1", "'telefoon' van de opdrachtgever") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverEmail, "OpdrachtgeverEmail", "1", "'E-mail' van de opdrachtgever") Then Exit Function

            'eigenaar/beheerder(naam, adres, ...)
            If Not ValidateControlsAlgemeenExt(gsEigenaarNaam, "EigenaarNaam", "YY1", "'naam' van de eigenaar") Then Exit Function
            ' The owner's address, postcode, town, telephone and e-mail follow the owner-name
            ' check, which is passed "YY1" like the project name.
            If Not ValidateControlsAlgemeenExt(gsEigenaarAdres, "EigenaarAdres", "1", "'adres' van de eigenaar") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsEigenaarPostcode, "EigenaarPostcodePlaats", "1", "'postcode' van de eigenaar") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsEigenaarPlaats, "EigenaarPostcodePlaats", "1", "'woonplaats' van de eigenaar") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsEigenaarTelefoon, "EigenaarTelefoon", "1", "'Telefoon' van de eigenaar") Then Exit Function
            If Not ValidateControlsAlgemeenExt(gsEigenaarEmail, "EigenaarEmail", "1", "'E-mail' van de eigenaar") Then Exit Function

            'objectlocatie(verrichtingen/meldingsformulier)
            'Locatie van het meldingsformulier is handmatig
            If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Meldingsformulier", gsShowHideTabsDefault(3)) <> "0" Then
                ' These four notification-form fields are checked only outside end control and
                ' when the Meldingsformulier tab is not "0". Not binds tighter than And, and And
                ' does not short-circuit, so the INI is read even when gsFlagEindcontrole is set.
                If Not ValidateControlsAlgemeenExt(gsLocatieObject, "MeldingsformulierObject", "1", TEKST(584)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsLocatieOverig, "MeldingsformulierOverige", "1", TEKST(578)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsLocatieToegangsvoorwaarden, "MeldingsformulierToegangsvoorwaarden", "1", TEKST(577)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsLocatieCalamiteiten, "MeldingsformulierCalamiteiten", "1", TEKST(576)) Then Exit Function
            End If
            'aanvangoplevering(verrichtingen/planning)
            If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Planning", gsShowHideTabsDefault(4)) <> "0" Then
                ' Planning fields follow the same outside-end-control rule, gated by the Planning
                ' tab instead.
                If Not ValidateControlsAlgemeenExt(gsPlanningStartTijd, "PlanningAanvang", "1", TEKST(596)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsPlanningEindeVerwachtTijd, "PlanningEinde", "1", TEKST(597)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsPlanningUitvoerenDoor, "PlanningUitvoerenDoor", "1", TEKST(595)) Then Exit Function
                ' Timewax.ini is opened from gsDirConfigCentraal on every call. A missing
                ' General/ShowReportDate key reads as "0". The local variable's gs prefix does not
                ' make it a module global.
                Dim iniShowHide As New iniFile(gsDirConfigCentraal & "Timewax.ini")
                Dim gsShowReportDate As String = iniShowHide.GetString("General", "ShowReportDate", "0")
                ' The reporting-by field is required only when gsFlagTimewax and the
                ' ShowReportDate setting are both "1".
                If gsFlagTimewax = "1" And gsShowReportDate = "1" Then
                    If Not ValidateControlsAlgemeenExt(gsTimewaxAddReportDateTimeDoor, "PlanningRapporterenDoor", "1", TEKST(4112)) Then Exit Function
                End If
            End If

            ' The inspection time is checked only when gsProjectNEN2991 is "1".
            If gsProjectNEN2991 = "1" Then
                If Not ValidateControlsAlgemeenExt(gsInspectieTijdstip, "InventarisatieGegevensTijdstipInspectie", "1", TEKST(4067)) Then Exit Function
            End If

            ' The work-plan and safety-means explanations are checked on every run. Their third
            ' argument comes from entries 3 and 4 of gsShowHideControlsDeskresearchDefault rather
            ' than a literal.
            If Not ValidateControlsAlgemeenExt(gsConformWerkplanToelichting, "ConformWerkplan", gsShowHideControlsDeskresearchDefault(3), TEKST(3832)) Then Exit Function

            If Not ValidateControlsAlgemeenExt(gsArbeidsmiddelenVoldoetToelichting, "VeiligheidsmiddelenVoldoet", gsShowHideControlsDeskresearchDefault(4), TEKST(3834)) Then Exit Function

            'Afronden
            If IniFileShowHide.GetString("ShowTab", "Afronden", gsShowHideTabsDefault(9)) <> "0" Then
                'Beperkingen/beperkingen 
                If Not ValidateControlsAlgemeenExt(gsProjectSpecifiekeBeperkingen, "AfrondenBeperkingen", gsShowHideControlsAfrondenDefault(1), TEKST(542)) Then Exit Function
                'Afwijkingen en onregelmatigheden?/afw en onregelm 
                If Not ValidateControlsAlgemeenExt(gsAfwijkingen, "AfrondenAfwijkingenEnOnregelmatigheden", gsShowHideControlsAfrondenDefault(2), TEKST(540)) Then Exit Function
                'Motivatie onvolledig onderzoek/mot onvol 
                If Not ValidateControlsAlgemeenExt(gsOnvolledigOnderzoek, "AfrondenMotivatieOnvolledigOnderzoek", gsShowHideControlsAfrondenDefault(3), TEKST(541)) Then Exit Function
                ' The safety-measures remark is checked only when gsSafetyPrecautions is "0", and
                ' the end-conclusion remark only when gsRemediationConclusionEnd is "0". The
                ' not-inspected-parts check always runs while this tab is shown.
                If gsSafetyPrecautions = "0" Then
                    'Veiligheidsmaatregelen
                    If Not ValidateControlsAlgemeenExt(gsSafetyPrecautionsRemarks, "Veiligheidsmaatregelen", gsShowHideControlsAfrondenDefault(8), TEKST(3349)) Then Exit Function
                End If

                If gsRemediationConclusionEnd = "0" Then
                    'Saneringseindconclusie
                    If Not ValidateControlsAlgemeenExt(gsRemediationConclusionEndRemarks, "SaneringEindconclusie", gsShowHideControlsAfrondenDefault(9), TEKST(3353)) Then Exit Function
                End If

                'Niet binnengegane delen
                If Not ValidateControlsAlgemeenExt(gsRemediationNotInspectedItems, "SaneringNietGeinspecteerdeDelen", gsShowHideControlsAfrondenDefault(10), TEKST(3469)) Then Exit Function
            End If
            'Deskresearch
            'Omgevingsomstandigheden (tab 2)
            If IniFileShowHide.GetString("ShowTab", "DeskresearchGebruik", gsShowHideTabsDefault(5)) <> "0" Then
                ' When gsProjectNEN2991 is "1", the three environment fields are checked under
                ' their own keys and all are passed "1". Otherwise the other keys are used, and
                ' only the location description is passed "1".
                If gsProjectNEN2991 = "1" Then
                    If Not ValidateControlsAlgemeenExt(gsMogelijkAanwezigeToepassingen, "OmgevingsOmstandigheden", "1", TEKST(4071)) Then Exit Function
                    'Activiteiten op locatie(omschrijving tekstblok)
                    If Not ValidateControlsAlgemeenExt(gsLocatieOmschrijving, "ActiviteitOpLocatie", "1", TEKST(4069)) Then Exit Function
                    'Gebruikssituatie(samenstelling)
                    If Not ValidateControlsAlgemeenExt(gsProjectFunctie, "Gebruikssituatie", "1", TEKST(4070)) Then Exit Function
                Else
                    If Not ValidateControlsAlgemeenExt(gsMogelijkAanwezigeToepassingen, "MogelijkAanwezigeToepassingen", "0", TEKST(671)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLocatieOmschrijving, "LocatieOmschrijving", "1", TEKST(673)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsProjectFunctie, "ProjectFunctie", "0", TEKST(666)) Then Exit Function

                End If
                ' Building year, storeys, technical room, cellar, attic and object type are
                ' checked under this tab whatever gsProjectNEN2991 holds.
                If Not ValidateControlsAlgemeenExt(gsBouwjaar, "Bouwjaar", "0", TEKST(670)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsProjectAantalBouwlagen, "Bouwlagen", "0", TEKST(2461)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsProjectTechnischeRuimte, "ProjectTechnischeRuimte", "0", TEKST(669)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsProjectKelder, "ProjectKelder", "0", TEKST(668)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsProjectZolder, "ProjectZolder", "0", TEKST(2460)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsProjectTypeObject, "ProjectTypeobject", "0", TEKST(667)) Then Exit Function
                'Bouwgeschiedenis


                If Not ValidateControlsAlgemeenExt(gsBouwgeschiedenis, "Bouwgeschiedenis", "1", TEKST(674)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsToekomstigGebruik, "ToekomstigGebruik", "0", TEKST(672)) Then Exit Function

            End If

            'Deskresearch(bronnen) 
            'Samenvatting van de bronnen(Bestudeerde documentatie toelichting') 
            If IniFileShowHide.GetString("ShowTab", "DeskresearchBronnen", "1") <> "0" Then


                ' treeProjectLocal is assigned only in the form branch, so Nothing is passed as
                ' the tree here. This tab's INI default is the literal "1" rather than a
                ' gsShowHideTabsDefault entry, so a missing key keeps the group checked.
                If Not ValidateControlsAlgemeenExt(gsVooronderzoekSamenvatting, "SamenvattingVooronderzoek", gsShowHideControlsDeskresearchDefault(1), TEKST(2462), treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsVooronderzoekVoldoetToelichting, "VooronderzoekVoldoet", gsShowHideControlsDeskresearchDefault(2), TEKST(3827), treeProjectLocal) Then Exit Function
            End If



            ' Cadastral data, areas and users are checked when the DeskresearchLocatie tab is not
            ' "0". The users' address, place and the earlier-investigation summary are added only
            ' when gsProjectNEN2991 is "1".
            If IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) <> "0" Then
                'Kadastrale gegevens, oppervlakte, gebruikers
                If Not ValidateControlsAlgemeenExt(gsKadastraleGegevens, "KadastraleGegevens", "0", TEKST(2463)) Then Exit Function

                If Not ValidateControlsAlgemeenExt(gsOppervlak, "OppervlakteLocatie", "0", TEKST(2294)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOppervlakBebouwd, "OppervlakteBebouwd", "0", TEKST(2295)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsGebruikersVanOnderzochteObject, "GebruikersLocatie", "0", TEKST(2464)) Then Exit Function
                If gsProjectNEN2991 = "1" Then
                    ' Users' address and place share the key "GebruikersLocatieAdres"; only the
                    ' value and message differ.
                    If Not ValidateControlsAlgemeenExt(gsGebruikersVanOnderzochteObjectAdres, "GebruikersLocatieAdres", "1", TEKST(4062)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsGebruikersVanOnderzochteObjectPlaats, "GebruikersLocatieAdres", "1", TEKST(4063)) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsEerderUitgevoerdOnderzoekSamenvatting, "EerderUitgevoerdOnderzoekSamenvatting", "1", TEKST(4064)) Then Exit Function
                End If

            End If

            'locatie(tekstblok7) 
            'met uitzondering van het meldingformulier(nog niet handmatig, maar met een vlag die aangeeft locatie) 
            If (IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) <> "0") Or (Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Meldingsformulier", gsShowHideTabsDefault(3)) <> "0") Then
                ' This block runs when either the deskresearch location tab is shown or the
                ' notification form applies, so these fields are checked in both layouts.
                ' Telephone and e-mail share the key "TelefoonEmailLocatie" and the same message.
                If Not ValidateControlsAlgemeenExt(gsLocatieTelefoon, "TelefoonEmailLocatie", "1", TEKST(591)) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsLocatieEmail, "TelefoonEmailLocatie", "1", TEKST(591)) Then Exit Function
                Dim lblnValidate As String = "1"
                ' gsBouwwerk is compared with the literal "0000000". On a match, an empty string
                ' instead of "1" is passed as the value to the checkbox check.
                If gsBouwwerk = "0000000" Then lblnValidate = ""
                If Not ValidateControlsAlgemeenCheckboxesExt(lblnValidate, "Bouwwerk", "1", TEKST(585)) Then Exit Function
            End If

            'flowlayoutProject
            'Foto's
            giNumberOfPicturesNecessary = 0                                         'initialiseer aantal benodigde foto's
            ' The photo-requirement key depends on gbModusVoorbereiding: VerplWvb in that mode,
            ' VerplInv otherwise. In this branch a missing key defaults to "0".
            sNumberOfPicturesNecessary = ""                                         'sNumberOfPicturesNecessary
            If gbModusVoorbereiding Then
                sNumberOfPicturesNecessary = IniFileShowHide.GetString("FotoProject", "VerplWvb", "0")
            Else
                sNumberOfPicturesNecessary = IniFileShowHide.GetString("FotoProject", "VerplInv", "0")
            End If
            ' An empty setting is treated as "0".
            If sNumberOfPicturesNecessary = "" Then sNumberOfPicturesNecessary = "0"
            ' Only values other than "0" and "1" are parsed. For example, "3" gives a count of 3
            ' and "2.6" rounds to 3. "-2" parses to -2 and is raised to 1. Non-numeric text such
            ' as "x" makes CInt throw; the exception is ignored, the count stays 0 and is then
            ' raised to 1.
            If sNumberOfPicturesNecessary <> "0" And sNumberOfPicturesNecessary <> "1" Then      'bepaal het aantal benodigde foto's ("0": geen foto's verplicht; "1": minimaal 1 foto)
                Try
                    giNumberOfPicturesNecessary = CInt(sNumberOfPicturesNecessary)          'exact aantal foto's
                Catch ex As Exception

                End Try
                If giNumberOfPicturesNecessary < 1 Then giNumberOfPicturesNecessary = 1
            End If
            '   aantal benodigde foto's is 1 of meer dan 1
            lbFotoAvailable = False
            ' Both scan results are reset here so that the loop below starts from nothing found.
            giExPictures = 0
            'Kijk of er voldoende foto's beschikbaar zijn
            If giNr10Records > 0 Then
                ' Scans gs10Records from index 1 through giNr10Records. A record counts only when
                ' it starts with "10|0|" and its field 10 is empty. With giNr10Records at 0 the
                ' scan is skipped and lbFotoAvailable stays False.
                For i = 1 To giNr10Records
                    If gs10Records(i).StartsWith("10|0|") Then
                        If gsRALVORIAGeneral.GetField(gs10Records(i), 10) = "" Then
                            giExPictures = giExPictures + 1
                            ' With an exact count, the scan stops as soon as the running count
                            ' reaches it. For a count of 3, the first two qualifying records leave
                            ' lbFotoAvailable False and the third sets it. With "0" or "1", the
                            ' first qualifying record is enough.
                            If sNumberOfPicturesNecessary <> "1" And sNumberOfPicturesNecessary <> "0" Then
                                If giExPictures < giNumberOfPicturesNecessary Then

                                Else
                                    lbFotoAvailable = True 'Er zijn voldoende foto's beschikbaar
                                    Exit For
                                End If
                            Else

                                lbFotoAvailable = True                                          'er is minimaal 1 foto beschikbaar
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            'gebruik gevonden resultaat(lbFotoAvailable)
            If Not lbFotoAvailable Then                                             'Er zijn niet voldoende foto's beschikbaar
                ' If too few photos were found and more than one is required, a message is shown
                ' and False is returned at once. Otherwise the decision goes to
                ' ValidateControlsAlgemeenFotosGemaakt. That covers the settings "0" and "1" and
                ' any parsed count of 1.
                If giNumberOfPicturesNecessary > 1 Then
                    Dim sWord As String = TEKST(2467)
                    ' Trims the photo text for the message. A trailing ":" is dropped, then a
                    ' leading "voor" is removed together with the character after it, so a text
                    ' shaped like "voor X:" becomes "X".
                    If sWord.EndsWith(":") Then sWord = sWord.Substring(0, sWord.Length - 1)
                    If sWord.StartsWith("voor") Then sWord = sWord.Substring(5)
                    ' The message includes gsProjnaam and the required count, and is shown with
                    ' vbInformation under the gsSoftwareNaam caption.
                    MsgBox(TEKST(2456) & " " & sWord & " " & TEKST(2469) & " '" & gsProjnaam & "' " & TEKST(3884) & " " & giNumberOfPicturesNecessary.ToString & " " & TEKST(3885), vbInformation, gsSoftwareNaam)
                    Return False
                Else
                    ' No photo panel is passed in this branch, only Nothing.
                    If Not ValidateControlsAlgemeenFotosGemaakt("FotoProject", "YY1", TEKST(2467), Nothing) Then Exit Function          'TEKST(2467): foto's voor project genomen
                End If
            End If

            'Saneren/afronden
            If IniFileShowHide.GetString("ShowTab", "Afronden", gsShowHideTabsDefault(9)) <> "0" Then
                'Alle ruimtes bezocht
                If Not ValidateControlsAlgemeenExt(gsAlleRuimtesBezocht, "AfrondenAlleRuimtesBezocht", gsShowHideControlsAfrondenDefault(11), TEKST(4570)) Then Exit Function
            End If

        Else
            'Project validation
            'define TreeView
            Try
                ' Reading the tree is wrapped in a Try. If it throws, treeProjectLocal stays
                ' Nothing and the checks still run without a tree.
                treeProjectLocal = lvForm.treeProject
            Catch ex As Exception
            End Try

            'Projectgegevens (tab 1)
            With lvForm
                ' From here on each call also passes the form control holding the field, a node
                ' key such as "N1T22" or "N1T1", and the tree. The complex fields are tied to
                ' .txtComplexCode1, .txtComplexZip and .txtComplexDescription.
                If gbComplex Then
                    'bij Complex: velden complexcode, postcode, omschrijving van type 4-record
                    'Textbox inschakelen: N1T22 'complexgegevens'

                    'code
                    If Not ValidateControlsAlgemeenExt(gsRALVORIAGeneral.GetField(gs4Records, 7), "ComplexComplexCode", "1", gsRALVORIAGeneral.SetText(3859, TEKSTEN(3859), gsShowTranslationNumbers), .txtComplexCode1, Nothing, Nothing, "N1T22", treeProjectLocal) Then Exit Function
                    'Postcode
                    If Not ValidateControlsAlgemeenExt(gsRALVORIAGeneral.GetField(gs4Records, 6), "ComplexPostcode", "1", gsRALVORIAGeneral.SetText(3816, TEKSTEN(3816), gsShowTranslationNumbers), .txtComplexZip, Nothing, Nothing, "N1T22", treeProjectLocal) Then Exit Function

                    'omschrijving
                    If Not ValidateControlsAlgemeenExt(gsRALVORIAGeneral.GetField(gs4Records, 4), "ComplexDescription", "1", gsRALVORIAGeneral.SetText(3809, TEKSTEN(3809), gsShowTranslationNumbers), .txtComplexDescription, Nothing, Nothing, "N1T22", treeProjectLocal) Then Exit Function
                End If

                'projectnaam /beschrijving
                If Not ValidateControlsAlgemeenExt(PROJOMSCH, "Projectnaam", "YY1", TEKST(560), .txtProjectnaam, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function

                ' Gemeentenaam is checked before Technisch verantwoordelijke here, the reverse of
                ' the form-less branch, so when both fail a different field stops the check first.
                If Not gbComplex Then
                    ' Vraag 15820 - Postcode niet verplicht
                    ' Verplichte velden: Complexcode (bij complex), Projectnaam, Technische verantwoordelijke
                    'Woonplaats
                    If Not ValidateControlsAlgemeenExt(WOONPLAATS, "99999", "1", TEKST(552), .txtLocatiePostcode, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                End If

                'Gemeentenaam
                If Not ValidateControlsAlgemeenExt(gsGemeente, "Gemeentenaam", "0", TEKST(2916), .txtGemeente, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function

                'Technisch verantwoordelijke
                If Not ValidateControlsAlgemeenExt(gsTechnischVerantwoordelijke, "TechnischVerantwoordelijke", "1", TEKST(3824), .cmbTechVerantwoordelijke, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function

                'Complexcode
                If Not ValidateControlsAlgemeenExt(gsComplexcode, "Complexcode", "0", TEKST(2449), .txtComplexcode, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function

                'doelrapport(nummer)
                lvDoelRapport = gsDoelRapport
                ' Same "F=" stripping as in the form-less branch; the list control .lstDoelRapport
                ' is passed with the stripped value.
                If lvDoelRapport.ToUpper.StartsWith("F=") Then lvDoelRapport = lvDoelRapport.Substring(2)
                If Not ValidateControlsAlgemeenExt(lvDoelRapport, "DoelRapport", "0", TEKST(545), .lstDoelRapport, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function

                If IniFileShowHide.GetString("DoelRapport", "Show", "0") = "1" Then
                    If Not ValidateControlsAlgemeenExt(gsGeschiktheidOnderzoekToelichting, "DoelRapportToelichting", "1", TEKST(3825), .txtDoelRapportToelichting, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                End If

                'reikwijdte onderzoek(nummer)
                lvOmvang = gsReikwijdteOmvangInspectie
                If lvOmvang.ToUpper.StartsWith("F=") Then lvOmvang = lvOmvang.Substring(2)
                ' The label .lblOmvang is passed where other calls pass a TEKST string. The same
                ' holds for the partial-building and explanation fields below, and all three use
                ' node "N3T1".
                If Not ValidateControlsAlgemeenExt(lvOmvang, "Reikwijdte", "0", .lblOmvang, .lstOmvang, Nothing, Nothing, "N3T1", treeProjectLocal) Then Exit Function

                'omvang/gebouwdeel(tekstblok)
                If ("|" & lvOmvang.Replace("#", "|").ToLower & "|").IndexOf("|" & "Gedeelte van bouwwerk of object".ToLower & "|") > -1 Then
                    ' Same whole-item test as in the form-less branch, except that Replace runs
                    ' before ToLower; the resulting text is the same.
                    If Not ValidateControlsAlgemeenExt(gsReikwijdteOnderzoekNamelijk, "ReikwijdteNamelijk", "0", .lblOmvangNamelijk, .txtOmvangNamelijk, Nothing, Nothing, "N3T1", treeProjectLocal) Then Exit Function
                End If
                If Not ValidateControlsAlgemeenExt(gsReikwijdteOnderzoekToelichting, "ReikwijdteToelichting", "0", .lblOmvangToelichting, .txtOmvangToelichting, Nothing, Nothing, "N3T1", treeProjectLocal) Then Exit Function


                'Opdrachtgegevens/opdrachtomschrijving'
                If Not ValidateControlsAlgemeenExt(gsOpdrachtOmschrijving, "OpdrachtOmschrijving", gsShowHideControlsProjectgegevensDefault(1), TEKST(2752), .txtOpdrachtomschrijving, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                'Ordernummer inventarisatie
                If Not ValidateControlsAlgemeenExt(gsOrdernummer, "Ordernummer", "0", .lblOrdernummer, .txtOrdernummer, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                'Aanleiding inventarisatie
                If Not ValidateControlsAlgemeenExt(gsAanleidingInventarisatie, "Aanleiding", gsShowHideControlsProjectgegevensDefault(2), TEKST(2753), .cmbAanleiding, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                'Onderwerp inspectie
                If Not ValidateControlsAlgemeenExt(gsOnderwerpInspectie, "Onderwerp", gsShowHideControlsProjectgegevensDefault(3), TEKST(550), .cmbOnderwerp, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                'Onderwerp inspectie Opmerking
                If Not ValidateControlsAlgemeenExt(gsOnderwerpInspectieOpmerking, "OnderwerpOpmerking", gsShowHideControlsProjectgegevensDefault(4), TEKST(549), .txtOnderwerpOpmerking, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function
                'opmerking algemeen
                If Not ValidateControlsAlgemeenExt(OPMPROJ, "OpmerkingAlgemeen", gsShowHideControlsProjectgegevensDefault(5), TEKST(548), .txtOpmerkingAlgemeen, Nothing, Nothing, "N1T1", treeProjectLocal) Then Exit Function

                If gsLAVSExportFlag = "1" Then

                End If

                ' The two end-control tabs use nodes "N1T8a" and "N1T8b" in the form branch.
                If gsFlagEindcontrole Then
                    If IniFileShowHide.GetString("ShowTab", "EindControleGegevens", gsShowHideTabsDefault(17)) = "1" Then

                        'Eindcontrole Tijd van
                        If Not ValidateControlsAlgemeenExt(gsECTimeStart, "EindcontroleAankomst", "1", TEKST(3342), .cmbECTimeStart, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function
                        'Eindcontrole Tijd tot
                        If Not ValidateControlsAlgemeenExt(gsECTimeEnd, "EindcontroleEinde", "1", TEKST(3343), .cmbECTimeEnd, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function
                        'Saneringscontrole, saneringsbedrijf, ...
                        If Not ValidateControlsAlgemeenExt(gsECRemediationCompany, "Saneringsbedrijf", "1", TEKST(3331), .txtECSaneringsbedrijf, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function
                        ' Address, town and contact of the remediation company again share the key
                        ' "Saneringsbedrijf" but each has its own text box.
                        If Not ValidateControlsAlgemeenExt(gsECRemediationCompanyAddress, "Saneringsbedrijf", "1", TEKST(3359), .txtECSaneringsbedrijfAdres, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsECRemediationCompanyTown, "Saneringsbedrijf", "1", TEKST(3360), .txtECSaneringsbedrijfPlaats, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsECRemediationCompanyContact, "Saneringsbedrijf", "1", TEKST(3361), .txtECSaneringsbedrijfContactpersoon, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function

                        If Not ValidateControlsAlgemeenExt(gsECRemediationHandbookCode, "SaneringHandboekCode", "1", TEKST(3332), .txtECRemediationHandbookCode, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsECRemediationHandbookRemarks, "SaneringHandboekToelichting", "1", TEKST(3394), .txtECRemediationHandbookRemarks, Nothing, Nothing, "N1T8a", treeProjectLocal) Then Exit Function

                        ' When the SaneringGegevensInventarisaties/Show key is not "0" (a missing
                        ' key reads as "1"), each earlier investigation from index 1 to
                        ' giNrEerderUitgevoerdOnderzoek is validated in order. Each call passes
                        ' mode "EINDCONTROLE", the entry, the form and its index, and the first
                        ' failure ends the function. This loop has no counterpart in the form-less
                        ' branch.
                        If IniFileShowHide.GetString("SaneringGegevensInventarisaties", "Show", "1") <> "0" Then
                            If giNrEerderUitgevoerdOnderzoek > 0 Then
                                Dim lvKey As Integer
                                For lvKey = 1 To giNrEerderUitgevoerdOnderzoek
                                    If Not ValidateControlsEerderUitgevoerdOnderzoek("EINDCONTROLE", gsEerderUitgevoerdOnderzoek(lvKey), Nothing, lvForm, lvKey) Then Exit Function
                                Next lvKey
                            End If
                        End If
                    End If
                    If IniFileShowHide.GetString("ShowTab", "EindControleSanering", gsShowHideTabsDefault(18)) = "1" Then

                        If Not ValidateControlsAlgemeenExt(gsECRemediationExplanation, "SaneringToelichting", "1", TEKST(3334), .txtECRemediationExplanation, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsECDocumentsRemarks, "DocumentenSaneringToelichting", "1", TEKST(3338), .txtECDocumentsRemarks, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                        'Saneringscontrole, saneringrisicoklasse, ...
                        If Not ValidateControlsAlgemeenExt(gsECRemediationRiskClass, "SaneringRisicoKlasse", "1", TEKST(3362), .txtECRemediationRiskClass, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                        ' Weather and situation are checked through combo boxes, while risk class,
                        ' area and temperature use text boxes.
                        If Not ValidateControlsAlgemeenExt(gsECRemediationWeather, "SaneringWeersomstandigheden", "1", TEKST(3366), .cmbECRemediationWeather, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsCEOppervlakteInspectiegebied, "SaneringOppervlakteInspectiegebied", "1", TEKST(3437), .txtECRemediationAreaSizeSite, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsECRemediationSituation, "SaneringSituatie", "1", TEKST(3439), .cmbECRemediationSituation, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsECRemediationWeatherTemperature, "SaneringWeersomstandighedenTemperatuur", "1", TEKST(3450), .txtECRemediationWeatherTemperature, Nothing, Nothing, "N1T8b", treeProjectLocal) Then Exit Function
                    End If
                End If


                'projectlabnr(labnr)
                If gsLAVSExportFlag = "1" Then
                    ' LAVS fields are tied to node "N1T7".
                    If Not ValidateControlsAlgemeenExt(gsLAVSProjectcode, "LAVSProjectcode", "1", TEKST(4178), .txtLAVSProjectnummer, Nothing, Nothing, "N1T7", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLAVSZaaknummer, "LAVSOpdrachtnummer", "1", TEKST(3042), .txtLAVSZaaknummerProject, Nothing, Nothing, "N1T7", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLAVSActiveringscode, "LAVSActiveringscode", "1", TEKST(4179), .txtLAVSActiveringscode, Nothing, Nothing, "N1T7", treeProjectLocal) Then Exit Function
                End If

                'opdrachtgever(naam, adres, ...)
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverNaam, "99999", "1", TEKST(573), .txtOpdrachtgeverNaam, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                ' Client and owner messages here come from TEKST entries. TEKST(567) serves as the
                ' address message for both parties, and within each party the postcode and place
                ' share one message.
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverAdres, "OpdrachtgeverAdres", "1", TEKST(567), .txtOpdrachtgeverAdres, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverPostcode, "OpdrachtgeverPostcodePlaats", "1", TEKST(568), .txtOpdrachtgeverPostcode, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverPlaats, "OpdrachtgeverPostcodePlaats", "1", TEKST(568), .txtOpdrachtgeverPlaats, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverContNaam, "OpdrachtgeverContactpersoon", "1", TEKST(570), .txtOpdrachtgeverContactpersoonAchternaam, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverKlantcode, "OpdrachtgeverKlantcode", "0", TEKST(3960), .txtOpdrachtgeverKlantcode, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverTelefoon, "OpdrachtgeverTelefoon", "1", TEKST(2450), .txtOpdrachtgeverTelefoon, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsOpdrachtgeverEmail, "OpdrachtgeverEmail", "1", TEKST(2451), .txtOpdrachtgeverEmail, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function

                'eigenaar/beheerder(naam, adres, ...)
                If Not ValidateControlsAlgemeenExt(gsEigenaarNaam, "EigenaarNaam", "YY1", TEKST(574), .txtEigenaarNaam, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                ' Owner fields use node "N1T2", like the client fields above.
                If Not ValidateControlsAlgemeenExt(gsEigenaarAdres, "EigenaarAdres", "1", TEKST(567), .txtEigenaarAdres, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsEigenaarPostcode, "EigenaarPostcodePlaats", "1", TEKST(572), .txtEigenaarPostcode, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsEigenaarPlaats, "EigenaarPostcodePlaats", "1", TEKST(572), .txtEigenaarPlaats, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsEigenaarTelefoon, "EigenaarTelefoon", "1", TEKST(2450), .txtEigenaarTelefoon, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function
                If Not ValidateControlsAlgemeenExt(gsEigenaarEmail, "EigenaarEmail", "1", TEKST(2451), .txtEigenaarEmail, Nothing, Nothing, "N1T2", treeProjectLocal) Then Exit Function

                'objectlocatie(verrichtingen/meldingsformulier)
                'Locatie van het meldingsformulier is handmatig
                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Meldingsformulier", gsShowHideTabsDefault(3)) <> "0" Then
                    ' Notification-form fields are tied to node "N1T5", the same initial value
                    ' used for lvNodeID further down.
                    If Not ValidateControlsAlgemeenExt(gsLocatieObject, "MeldingsformulierObject", "1", TEKST(584), .txtLocatieObject, Nothing, Nothing, "N1T5", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLocatieOverig, "MeldingsformulierOverige", "1", TEKST(578), .txtLocatieOverig, Nothing, Nothing, "N1T5", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLocatieToegangsvoorwaarden, "MeldingsformulierToegangsvoorwaarden", "1", TEKST(577), .txtLocatieToegangsvoorwaarden, Nothing, Nothing, "N1T5", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLocatieCalamiteiten, "MeldingsformulierCalamiteiten", "1", TEKST(576), .txtLocatieCalamiteiten, Nothing, Nothing, "N1T5", treeProjectLocal) Then Exit Function
                End If
                'aanvangoplevering(verrichtingen/planning)
                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Planning", gsShowHideTabsDefault(4)) <> "0" Then
                    ' Planning fields use node "N1T3", and the Timewax reporting-by check below
                    ' uses it too.
                    If Not ValidateControlsAlgemeenExt(gsPlanningStartTijd, "PlanningAanvang", "1", TEKST(596), .cmbPlanningAanvangTijdstip, Nothing, Nothing, "N1T3", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsPlanningEindeVerwachtTijd, "PlanningEinde", "1", TEKST(597), .cmbPlanningEindeVerwachtTijdstip, Nothing, Nothing, "N1T3", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsPlanningUitvoerenDoor, "PlanningUitvoerenDoor", "1", TEKST(595), .lstPlanningUitvoerenDoor, Nothing, Nothing, "N1T3", treeProjectLocal) Then Exit Function
                    ' Timewax.ini is opened again on every call here, with the same "0" default as
                    ' in the form-less branch.
                    Dim iniShowHide As New iniFile(gsDirConfigCentraal & "Timewax.ini")
                    Dim gsShowReportDate As String = iniShowHide.GetString("General", "ShowReportDate", "0")
                    If gsFlagTimewax = "1" And gsShowReportDate = "1" Then
                        If Not ValidateControlsAlgemeenExt(gsTimewaxAddReportDateTimeDoor, "PlanningRapporterenDoor", "1", TEKST(4112), .lstTimewaxAddReportDateTimeDoor, Nothing, Nothing, "N1T3", treeProjectLocal) Then Exit Function
                    End If
                End If

                ' The inspection time and the work-plan and safety-means explanations are tied to
                ' node "N2T1".
                If gsProjectNEN2991 = "1" Then
                    If Not ValidateControlsAlgemeenExt(gsInspectieTijdstip, "InventarisatieGegevensTijdstipInspectie", "1", TEKST(4067), .txtTijdstipInspectie, Nothing, Nothing, "N2T1", treeProjectLocal) Then Exit Function
                End If

                If Not ValidateControlsAlgemeenExt(gsConformWerkplanToelichting, "ConformWerkplan", gsShowHideControlsDeskresearchDefault(3), TEKST(3832), .txtWerkplanVoldoetToel, Nothing, Nothing, "N2T1", treeProjectLocal) Then Exit Function

                If Not ValidateControlsAlgemeenExt(gsArbeidsmiddelenVoldoetToelichting, "VeiligheidsmiddelenVoldoet", gsShowHideControlsDeskresearchDefault(4), TEKST(3834), .txtArboMiddelenVoldoenToel, Nothing, Nothing, "N2T1", treeProjectLocal) Then Exit Function

                'Afronden

                If IniFileShowHide.GetString("ShowTab", "Afronden", gsShowHideTabsDefault(9)) <> "0" Then
                    'Beperkingen/beperkingen 
                    If Not ValidateControlsAlgemeenExt(gsProjectSpecifiekeBeperkingen, "AfrondenBeperkingen", gsShowHideControlsAfrondenDefault(1), TEKST(542), .txtBeperkingen, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function
                    'Afwijkingen en onregelmatigheden?/afw en onregelm 
                    If Not ValidateControlsAlgemeenExt(gsAfwijkingen, "AfrondenAfwijkingenEnOnregelmatigheden", gsShowHideControlsAfrondenDefault(2), TEKST(540), .txtAfwOnregelm, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function
                    'Motivatie onvolledig onderzoek/mot onvol 
                    If Not ValidateControlsAlgemeenExt(gsOnvolledigOnderzoek, "AfrondenMotivatieOnvolledigOnderzoek", gsShowHideControlsAfrondenDefault(3), TEKST(541), .txtMotOnvol, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function

                    ' The label controls .lblSafetyPrecautions, .lblRemediationConclusionEnd and
                    ' .lblRemedationConclusionNotInspected are passed in the message position for
                    ' these three fields.
                    If gsSafetyPrecautions = "0" Then
                        'Veiligheidsmaatregelen 
                        If Not ValidateControlsAlgemeenExt(gsSafetyPrecautionsRemarks, "Veiligheidsmaatregelen", gsShowHideControlsAfrondenDefault(8), .lblSafetyPrecautions, .txtSafetyPrecautionsRemarks, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function
                    End If

                    If gsRemediationConclusionEnd = "0" Then
                        'Saneringseindconclusie
                        If Not ValidateControlsAlgemeenExt(gsRemediationConclusionEndRemarks, "SaneringEindconclusie", gsShowHideControlsAfrondenDefault(9), .lblRemediationConclusionEnd, .txtRemediationConclusionEndRemarks, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function
                    End If

                    'Niet binnengegane delen
                    If Not ValidateControlsAlgemeenExt(gsRemediationNotInspectedItems, "SaneringNietGeinspecteerdeDelen", gsShowHideControlsAfrondenDefault(10), .lblRemedationConclusionNotInspected, .lstRemediationConlcusionNotInspected, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function
                End If

                'Deskresearch
                'Omgevingsomstandigheden (tab 2)
                If IniFileShowHide.GetString("ShowTab", "DeskresearchGebruik", gsShowHideTabsDefault(5)) <> "0" Then
                    ' All environment and building fields of this tab use node "N2T2AS2",
                    ' whichever key set gsProjectNEN2991 selects.
                    If gsProjectNEN2991 = "1" Then
                        If Not ValidateControlsAlgemeenExt(gsMogelijkAanwezigeToepassingen, "OmgevingsOmstandigheden", "1", TEKST(4071), .txtMogelijkAanwezigeToepassingen, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                        'Activiteiten op locatie(omschrijving tekstblok)
                        If Not ValidateControlsAlgemeenExt(gsLocatieOmschrijving, "ActiviteitOpLocatie", "1", TEKST(4069), .txtLocatieOmschrijving, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                        'Gebruikssituatie(samenstelling)
                        If Not ValidateControlsAlgemeenExt(gsProjectFunctie, "Gebruikssituatie", "1", TEKST(4070), .txtProjectFunctie, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    Else
                        If Not ValidateControlsAlgemeenExt(gsMogelijkAanwezigeToepassingen, "MogelijkAanwezigeToepassingen", "0", TEKST(671), .txtMogelijkAanwezigeToepassingen, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsLocatieOmschrijving, "LocatieOmschrijving", "1", TEKST(673), .txtLocatieOmschrijving, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsProjectFunctie, "ProjectFunctie", "0", TEKST(666), .txtProjectFunctie, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    End If
                    If Not ValidateControlsAlgemeenExt(gsBouwjaar, "Bouwjaar", "0", TEKST(670), .txtBouwjaar, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsProjectAantalBouwlagen, "Bouwlagen", "0", TEKST(2461), .txtBouwlagen, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsProjectTechnischeRuimte, "ProjectTechnischeRuimte", "0", TEKST(669), .cmbProjectTechnischeRuimte, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsProjectKelder, "ProjectKelder", "0", TEKST(668), .cmbProjectKelder, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsProjectZolder, "ProjectZolder", "0", TEKST(2460), .cmbProjectZolder, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsProjectTypeObject, "ProjectTypeobject", "0", TEKST(667), .cmbProjectTypeobject, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    'Bouwgeschiedenis

                    If Not ValidateControlsAlgemeenExt(gsBouwgeschiedenis, "Bouwgeschiedenis", "1", TEKST(674), .txtBouwgeschiedenis, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsToekomstigGebruik, "ToekomstigGebruik", "0", TEKST(672), .txtToekomstigGebruik, Nothing, Nothing, "N2T2AS2", treeProjectLocal) Then Exit Function
                End If

                'Deskresearch(bronnen) 
                'Samenvatting van de bronnen(Bestudeerde documentatie toelichting') 

                If IniFileShowHide.GetString("ShowTab", "DeskresearchBronnen", "1") <> "0" Then
                    ' The deskresearch source fields use node "N2T2AS1"; as in the form-less
                    ' branch, the tab default is the literal "1".
                    If Not ValidateControlsAlgemeenExt(gsVooronderzoekSamenvatting, "SamenvattingVooronderzoek", gsShowHideControlsDeskresearchDefault(1), TEKST(2462), .txtSamenvattingVooronderzoek, Nothing, Nothing, "N2T2AS1", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsVooronderzoekVoldoetToelichting, "VooronderzoekVoldoet", gsShowHideControlsDeskresearchDefault(2), TEKST(3827), .txtVooronderzoekVoldoetToel, Nothing, Nothing, "N2T2AS1", treeProjectLocal) Then Exit Function
                End If



                ' Cadastral, area and user fields use node "N2T2AS4", the same node the location
                ' contact fields move to below.
                If IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) <> "0" Then
                    'Kadastrale gegevens, oppervlakte, gebruikers
                    If Not ValidateControlsAlgemeenExt(gsKadastraleGegevens, "KadastraleGegevens", "0", TEKST(2463), .txtKadastraleGegevens, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function

                    If Not ValidateControlsAlgemeenExt(gsOppervlak, "OppervlakteLocatie", "0", TEKST(2294), .txtOppervlakteLocatie, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsOppervlakBebouwd, "OppervlakteBebouwd", "0", TEKST(2295), .txtOppervlakteBebouwd, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsGebruikersVanOnderzochteObject, "GebruikersLocatie", "0", TEKST(2464), .txtGebruikers, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function
                    If gsProjectNEN2991 = "1" Then
                        If Not ValidateControlsAlgemeenExt(gsGebruikersVanOnderzochteObjectAdres, "GebruikersLocatieAdres", "1", TEKST(4062), .txtGebruikersAdres, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsGebruikersVanOnderzochteObjectPlaats, "GebruikersLocatieAdres", "1", TEKST(4063), .txtGebruikersPlaats, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function
                        If Not ValidateControlsAlgemeenExt(gsEerderUitgevoerdOnderzoekSamenvatting, "EerderUitgevoerdOnderzoekSamenvatting", "1", TEKST(4064), .txtEerderUitgevoerdOnderzoekSamenvatting, Nothing, Nothing, "N2T2AS4", treeProjectLocal) Then Exit Function
                    End If

                End If

                ' lvNodeID starts at the notification-form node "N1T5" and is changed only inside
                ' the block below.
                lvNodeID = "N1T5"
                'locatie(tekstblok7) 
                'met uitzondering van het meldingformulier(nog niet handmatig, maar met een vlag die aangeeft locatie) 
                If (IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) <> "0") Or (Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Meldingsformulier", gsShowHideTabsDefault(3)) <> "0") Then
                    ' The outer test admits either layout. This inner test is True only when the
                    ' notification form does not apply, which means the block was entered through
                    ' the deskresearch location tab, so the fields are tied to "N2T2AS4" instead.
                    If Not (Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Meldingsformulier", gsShowHideTabsDefault(3)) <> "0") Then 'zonder meldingsformulier staan deze velden bij de deskresearch locatie
                        lvNodeID = "N2T2AS4"
                    End If
                    If Not ValidateControlsAlgemeenExt(gsLocatieTelefoon, "TelefoonEmailLocatie", "1", TEKST(591), .txtLocatieTelefoon, Nothing, Nothing, lvNodeID, treeProjectLocal) Then Exit Function
                    If Not ValidateControlsAlgemeenExt(gsLocatieEmail, "TelefoonEmailLocatie", "1", TEKST(591), .txtLocatieEmail, Nothing, Nothing, lvNodeID, treeProjectLocal) Then Exit Function
                    Dim lblnValidate As String = "1"
                    If gsBouwwerk = "0000000" Then lblnValidate = ""
                    ' The checkbox check receives lvNodeID and the tree but no control, and gets
                    ' the same "0000000" handling as in the form-less branch.
                    If Not ValidateControlsAlgemeenCheckboxesExt(lblnValidate, "Bouwwerk", "1", TEKST(585), lvNodeID, treeProjectLocal) Then Exit Function
                End If

                'flowlayoutProject
                'Foto's
                giNumberOfPicturesNecessary = 0                                         'initialiseer aantal benodigde foto's
                sNumberOfPicturesNecessary = ""                                         'sNumberOfPicturesNecessary
                If gbModusVoorbereiding Then
                    ' In this branch a missing VerplWvb or VerplInv key defaults to "1" rather
                    ' than "0". An empty value still becomes "0", and both values lead to the same
                    ' one-photo handling below.
                    sNumberOfPicturesNecessary = IniFileShowHide.GetString("FotoProject", "VerplWvb", "1")
                Else
                    sNumberOfPicturesNecessary = IniFileShowHide.GetString("FotoProject", "VerplInv", "1")
                End If
                If sNumberOfPicturesNecessary = "" Then sNumberOfPicturesNecessary = "0"
                ' Parsing and clamping work as in the form-less branch: "4" gives 4, unparsable
                ' text gives 1, and "0", "1" or empty leave the count at 0.
                If sNumberOfPicturesNecessary <> "0" And sNumberOfPicturesNecessary <> "1" Then      'bepaal het aantal benodigde foto's ("0": geen foto's verplicht; "1": minimaal 1 foto)
                    Try
                        giNumberOfPicturesNecessary = CInt(sNumberOfPicturesNecessary)          'exact aantal foto's
                    Catch ex As Exception

                    End Try
                    If giNumberOfPicturesNecessary < 1 Then giNumberOfPicturesNecessary = 1
                End If
                '   aantal benodigde foto's is 1 of meer dan 1
                giExPictures = 0
                lbFotoAvailable = False
                'Kijk of er voldoende foto's beschikbaar zijn
                If giNr10Records > 0 Then
                    ' Same scan as in the form-less branch: records starting with "10|0|" with an
                    ' empty field 10 are counted until the required number is reached.
                    For i = 1 To giNr10Records
                        If gs10Records(i).StartsWith("10|0|") Then
                            If gsRALVORIAGeneral.GetField(gs10Records(i), 10) = "" Then
                                giExPictures = giExPictures + 1
                                If sNumberOfPicturesNecessary <> "1" And sNumberOfPicturesNecessary <> "0" Then
                                    If giExPictures < giNumberOfPicturesNecessary Then

                                    Else
                                        lbFotoAvailable = True 'Er zijn voldoende foto's beschikbaar
                                        Exit For
                                    End If
                                Else

                                    lbFotoAvailable = True                                          'er is minimaal 1 foto beschikbaar
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
                'gebruik gevonden resultaat(lbFotoAvailable)
                If Not lbFotoAvailable Then                                             'Er zijn niet voldoende foto's beschikbaar
                    ' When more than one photo is required and too few exist, the message is built
                    ' from TEKST(3881), the count, TEKST(3882), TEKST(2467) and TEKST(3883),
                    ' without the trimming used in the form-less branch.
                    If giNumberOfPicturesNecessary > 1 Then
                        MsgBox(TEKST(3881) & " " & giNumberOfPicturesNecessary.ToString & " " & TEKST(3882) & " " & _
                               TEKST(2467) & " " & TEKST(3883), vbInformation, gsSoftwareNaam)
                        ' The tree is moved to node "N1T1". Nodes.Find with True searches all
                        ' levels by node Name, the first match is selected, and EnsureVisible
                        ' expands its parents and scrolls it into view. The Try also catches the
                        ' case where treeProjectLocal is Nothing, so False is still returned.
                        Try
                            Dim lvNodes() As TreeNode
                            lvNodes = treeProjectLocal.Nodes.Find("N1T1", True)
                            If lvNodes.Length > 0 Then
                                treeProjectLocal.SelectedNode = lvNodes(0)
                                lvNodes(0).EnsureVisible()
                            End If

                        Catch ex As Exception

                        End Try

                        ' Returns False after the message box and the tree selection.
                        Return False
                    Else
                        ' With a count of 0 or 1 the helper decides, this time given
                        ' .flowpanelProject. If it returns False, the same "N1T1" selection is
                        ' made before returning False.
                        If Not ValidateControlsAlgemeenFotosGemaakt("FotoProject", "YY1", TEKST(2467), .flowpanelProject) Then
                            Try
                                Dim lvNodes() As TreeNode
                                lvNodes = treeProjectLocal.Nodes.Find("N1T1", True)
                                If lvNodes.Length > 0 Then
                                    treeProjectLocal.SelectedNode = lvNodes(0)
                                    lvNodes(0).EnsureVisible()
                                End If

                            Catch ex As Exception

                            End Try

                            Return False
                        End If         'TEKST(2467): foto's voor project genomen

                    End If
                End If

                'Saneren/afronden
                If IniFileShowHide.GetString("ShowTab", "Afronden", gsShowHideTabsDefault(9)) <> "0" Then
                    'Alle ruimtes bezocht
                    If Not ValidateControlsAlgemeenExt(gsAlleRuimtesBezocht, "AfrondenAlleRuimtesBezocht", gsShowHideControlsAfrondenDefault(11), TEKST(4570), .pnlAlleRuimtesBezocht, Nothing, Nothing, "N2T4", treeProjectLocal) Then Exit Function
                End If

            End With
        End If

        ' Reached only when no check failed. The status global is written back to "0" and True is
        ' returned through the function name.
        gsValidateControlsAlgemaanStatus = "0"
        ValidateControlsProject = True
    End Function


#End Region
End Module

' Moves a set of source controls of frmInspectie between their usual tab pages and one per-address
' tab page, and decides which fields of that form are shown. ComplexMoveFieldsToExtraTabpage
' reparents the controls by adding them to the target page, adjusts their size and placement
' there, and ends by calling SetControls("ONLYBRON") so the visibility of the source fields is
' applied again. SetControls walks a fixed table of ini section, default and control name, finds
' each control anywhere on the form, and shows or hides it with its label and standard-texts
' button. Global flags such as gsExtraVeldenPerAdres decide which optional controls move.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms.ListView
Imports MySql.Data.MySqlClient


Partial Module ShowHide

    ''' <summary>
    ''' Mode picks the direction: SETONORIGINALLOCATION puts the controls back on
    ''' tabpageBronAlgemeen, tabpageBronKenmerken and tabpageBronAdvies, SETTOEXTRATABBLAD collects
    ''' them on tabpageBronPerAddress, and any other value changes nothing. Adding a control to
    ''' another page's Controls collection detaches it from its current parent, so no removal step
    ''' is needed. Each control keeps its Location across the move, so only the sizes and positions
    ''' set explicitly below differ between the two layouts.
    ''' </summary>
    Sub ComplexMoveFieldsToExtraTabpage(ByVal Mode As String)

        'locaties voor velden in diverse modes
        If Mode = "SETONORIGINALLOCATION" Then

            With frmInspectie  'keer terug naar origineel
                ' The per-address caption is cleared on the way back, and only the
                ' SETTOEXTRATABBLAD branch fills it again from the selected address record.
                .tabpageBronPerAddress.Text = "" 'label

                'tabpageBronAlgemeen
                .tabpageBronAlgemeen.Controls.Add(.lblBronUitvoerendInspecteur)
                .tabpageBronAlgemeen.Controls.Add(.chlbBronUitvoerendInspecteur)
                .tabpageBronAlgemeen.Controls.Add(.lblBronUitvoering)
                .tabpageBronAlgemeen.Controls.Add(.txtBronUitvoering)
                ' Back on the general page, the inspector checklist and execution text box take
                ' the width of txtBronNaam so they line up with that page's other fields.
                .chlbBronUitvoerendInspecteur.Width = .txtBronNaam.Width
                .txtBronUitvoering.Width = .txtBronNaam.Width
                .tabpageBronKenmerken.Controls.Add(.lblBronHoev)
                .tabpageBronKenmerken.Controls.Add(.lblBronHoev1)
                .tabpageBronKenmerken.Controls.Add(.txtBronHoevNumAantal)
                .tabpageBronKenmerken.Controls.Add(.txtBronHoevNumHoeveelheid)
                .tabpageBronKenmerken.Controls.Add(.cmbBronHoevNumEenheid)
                .tabpageBronKenmerken.Controls.Add(.cmbBronHoeveelheidMethode)
                .tabpageBronKenmerken.Controls.Add(.lblBronHoeveelheidMethode)
                ' Controls added later sit behind earlier siblings in the z-order, so the quantity
                ' method combo and its label are brought to the front to stay visible where they
                ' overlap other controls.
                .cmbBronHoeveelheidMethode.BringToFront()
                .lblBronHoeveelheidMethode.BringToFront()
                .tabpageBronKenmerken.Controls.Add(.lblBronBereikbaarheid)
                .tabpageBronKenmerken.Controls.Add(.cmbBronBereikbaarheid)
                .tabpageBronKenmerken.Controls.Add(.lblBronBevestiging)
                .tabpageBronKenmerken.Controls.Add(.cmbBronBevestiging)
                ' cmbBronBereikbaarheid and cmbBronBevestiging take the width of
                ' cmbBronTypeVelsavia so the combos on this page share one width.
                .cmbBronBereikbaarheid.Width = .cmbBronTypeVelsavia.Width
                .cmbBronBevestiging.Width = .cmbBronTypeVelsavia.Width
                ' The controls in this block are moved to the per-address page only when
                ' gsExtraVeldenPerAdres is "1", so the same flag gates bringing them back; with
                ' any other value they are not touched here.
                If gsExtraVeldenPerAdres = "1" Then
                    .tabpageBronKenmerken.Controls.Add(.lblBronConditieOppervlakte)
                    .tabpageBronKenmerken.Controls.Add(.cmbBronConditieOppervlakte)
                    .tabpageBronKenmerken.Controls.Add(.lblBronOppervlakteStructuur)
                    .tabpageBronKenmerken.Controls.Add(.cmbBronOppervlakteStructuur)
                    .cmbBronConditieOppervlakte.Width = .cmbBronBereikbaarheid.Width
                    .cmbBronOppervlakteStructuur.Width = .cmbBronBereikbaarheid.Width

                    ' The BRL risk controls come back whenever the extra-fields flag is "1",
                    ' without the gsFlagRisicobeoordelingBRL and ini Show checks that gate moving
                    ' them out.
                    .tabpageBronKenmerken.Controls.Add(.lblRisicobeoordelingBRLLabel)
                    .tabpageBronKenmerken.Controls.Add(.lblRisicobeoordelingBRL)
                    .tabpageBronKenmerken.Controls.Add(.pnlRisicobeoordeling)
                    .lblRisicobeoordelingBRL.Width = .cmbBronBereikbaarheid.Width

                    .tabpageBronAdvies.Controls.Add(.lblBronRisicoKlasse)
                    .tabpageBronAdvies.Controls.Add(.cmbBronRisicoKlasse)
                    .tabpageBronAdvies.Controls.Add(.lblBronRisicoKlasse2)
                    .tabpageBronAdvies.Controls.Add(.cmbBronRisicoKlasse2)
                    ' The second risk-class label gets text 4402 here and text 4404 in the
                    ' per-address layout, so its caption changes with the mode.
                    .lblBronRisicoKlasse2.Text = TEKST(4402)
                    ' The width is fixed at 61 here and at 130 in the per-address layout. It must
                    ' be reset on return before the widths below are derived from it.
                    .cmbBronRisicoKlasse.Width = 61
                    .cmbBronRisicoKlasse2.Width = .cmbBronRisicoKlasse.Width

                    ' Top-right anchoring keeps the risk-class label and combo at the page's right
                    ' edge when the page is resized; the per-address layout switches them to
                    ' top-left with fixed positions.
                    .lblBronRisicoKlasse.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                    .cmbBronRisicoKlasse.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                    .lblBronRisicoKlasse2.Anchor = .lblBronRisicoKlasse.Anchor
                    .cmbBronRisicoKlasse2.Anchor = .cmbBronRisicoKlasse.Anchor
                    ' The removal-method combo gets whatever is left of cmbAanpakVervolg's width
                    ' after the 61-pixel risk combo, the label width and 5 spare pixels. For
                    ' example, with cmbAanpakVervolg 300 wide and lblBronRisicoKlasse2 40 wide,
                    ' the method combo gets 300 - 61 - 40 - 5 = 194. Method combo, 2-pixel gap,
                    ' label, 2-pixel gap and risk combo then span 194 + 2 + 40 + 2 + 61 = 299
                    ' pixels.
                    .cmbBronVerwijdermethode.Width = .cmbAanpakVervolg.Width - .cmbBronRisicoKlasse.Width - .lblBronRisicoKlasse2.Width - 5
                    .cmbBronVerwijdermethode2.Width = .cmbBronVerwijdermethode.Width

                    ' Positions chain from the method combo's right edge: the label starts 2
                    ' pixels after it and the combo 2 pixels after the label. The label offset
                    ' uses lblBronRisicoKlasse2's width, the same width subtracted above, so the
                    ' row adds up.
                    .lblBronRisicoKlasse.Left = .cmbBronVerwijdermethode.Left + .cmbBronVerwijdermethode.Width + 2
                    .cmbBronRisicoKlasse.Left = .lblBronRisicoKlasse.Left + .lblBronRisicoKlasse2.Width + 2
                    ' The second risk-class row copies the first row's Left values so the two
                    ' pairs form columns.
                    .lblBronRisicoKlasse2.Left = .lblBronRisicoKlasse.Left
                    .cmbBronRisicoKlasse2.Left = .cmbBronRisicoKlasse.Left

                    .tabpageBronAdvies.Controls.Add(.pnlRisicoklasseBinnenBuitensanering)
                    .tabpageBronAdvies.Controls.Add(.lblRisicoBinnenBuiten)

                    ' Tab order is rebuilt as a consecutive chain starting one after
                    ' optBronAsbesthoudendJa, followed by the two optRisico options and then each
                    ' method and risk-class pair. For example, if that option has TabIndex 10,
                    ' optRisicoBinnensanering gets 11 and cmbBronRisicoKlasse2 gets 17. The
                    ' per-address branch sets no tab indexes.
                    Dim i As Integer
                    i = .optBronAsbesthoudendJa.TabIndex
                    i += 1
                    .optRisicoBinnensanering.TabIndex = i
                    i += 1
                    .optRisicoBuitensanering.TabIndex = i
                    i += 1
                    .cmbBronVerwijdermethode.TabIndex = i
                    i += 1
                    .lblBronRisicoKlasse.TabIndex = i
                    i += 1
                    .cmbBronRisicoKlasse.TabIndex = i
                    i += 1
                    .cmbBronVerwijdermethode2.TabIndex = i
                    i += 1
                    .lblBronRisicoKlasse2.TabIndex = i
                    i += 1
                    .cmbBronRisicoKlasse2.TabIndex = i

                End If
                ' Photo label, panel and buttons are handled outside the extra-fields condition in
                ' both branches, so they move with every mode switch.
                .tabpageBronAlgemeen.Controls.Add(.lblBronAfbeelding)
                .tabpageBronAlgemeen.Controls.Add(.flowpanelBron)
                ' Dropping is enabled on whichever page currently hosts the photo panel.
                .tabpageBronAlgemeen.AllowDrop = True
                .tabpageBronAlgemeen.Controls.Add(.btnBronMaakFoto)
                .tabpageBronAlgemeen.Controls.Add(.btnBronSelectFoto)
            End With
            ' Visibility is reapplied after the move, limited to rows whose ini section starts
            ' with Bron, so the moved controls follow their show/hide settings on the new page.
            SetControls("ONLYBRON")

        ElseIf Mode = "SETTOEXTRATABBLAD" Then

            With frmInspectie
                ' Child Locations on an auto-scrolled page are relative to the visible area, so
                ' the page is scrolled back to the origin first. Adding controls while it is
                ' scrolled would shift each one by the current scroll amount.
                .tabpageBronPerAddress.AutoScrollPosition = New System.Drawing.Point(0, 0) ''had paar keer ls label een gedeelte afgesneden

                .tabpageBronPerAddress.Text = "" 'label
                ' gsShowBronForAddress holds a numeric index into gs3Records as text. When it is
                ' empty, the caption stays blank and the address label keeps its previous text.
                ' CInt throws on a non-numeric value, and the index must fall within gs3Records.
                If gsShowBronForAddress <> "" Then
                    Dim strAddress As String = gs3Records(CInt(gsShowBronForAddress))

                    ' Field 2 of the record chooses the format: "2" shows field 3 alone and labels
                    ' the tab with text 3853, while any other value joins fields 3 to 6 and uses
                    ' text 3854. Both captions end with a space and field 11. strAddress is reused
                    ' for the caption only after the record fields have been read.
                    If gsRALVORIAGeneral.GetField(strAddress, 2) = "2" Then
                        .lblBronPerAdresAdres2.Text = gsRALVORIAGeneral.GetField(strAddress, 3)
                        'combineer de naam voor het tabblad
                        strAddress = gsRALVORIAGeneral.SetText(3853, TEKSTEN(3853), gsShowTranslationNumbers) & " " & gsRALVORIAGeneral.GetField(strAddress, 11)
                    Else
                        ' Field 3, a space, then fields 4 to 6 run together. TrimEnd drops the
                        ' trailing space when the later fields are empty, so fields "Main", "",
                        ' "", "" give "Main" rather than "Main ".
                        .lblBronPerAdresAdres2.Text = (gsRALVORIAGeneral.GetField(strAddress, 3) & " " & gsRALVORIAGeneral.GetField(strAddress, 4) & gsRALVORIAGeneral.GetField(strAddress, 5) & gsRALVORIAGeneral.GetField(strAddress, 6)).TrimEnd()

                        'combineer de naam voor het tabblad
                        strAddress = gsRALVORIAGeneral.SetText(3854, TEKSTEN(3854), gsShowTranslationNumbers) & " " & gsRALVORIAGeneral.GetField(strAddress, 11)
                    End If
                    .tabpageBronPerAddress.Text = strAddress
                End If

                .tabpageBronPerAddress.Controls.Add(.lblBronUitvoerendInspecteur)
                .tabpageBronPerAddress.Controls.Add(.chlbBronUitvoerendInspecteur)
                .tabpageBronPerAddress.Controls.Add(.lblBronUitvoering)
                .tabpageBronPerAddress.Controls.Add(.txtBronUitvoering)

                .tabpageBronPerAddress.Controls.Add(.lblBronHoev)
                .tabpageBronPerAddress.Controls.Add(.lblBronHoev1)
                .tabpageBronPerAddress.Controls.Add(.lblBronHoevOudeWaarde)
                .tabpageBronPerAddress.Controls.Add(.txtBronHoevNumAantal)
                .tabpageBronPerAddress.Controls.Add(.txtBronHoevNumHoeveelheid)
                .tabpageBronPerAddress.Controls.Add(.cmbBronHoevNumEenheid)
                .tabpageBronPerAddress.Controls.Add(.cmbBronHoeveelheidMethode)
                .tabpageBronPerAddress.Controls.Add(.lblBronHoeveelheidMethode)
                .cmbBronHoeveelheidMethode.BringToFront()
                .lblBronHoeveelheidMethode.BringToFront()

                .tabpageBronPerAddress.Controls.Add(.lblBronBereikbaarheid)
                .tabpageBronPerAddress.Controls.Add(.cmbBronBereikbaarheid)
                .tabpageBronPerAddress.Controls.Add(.lblBronBevestiging)
                .tabpageBronPerAddress.Controls.Add(.cmbBronBevestiging)
                ' The controls in this block are moved only when gsExtraVeldenPerAdres is "1";
                ' otherwise they remain on their usual pages.
                If gsExtraVeldenPerAdres = "1" Then
                    .tabpageBronPerAddress.Controls.Add(.lblBronConditieOppervlakte)
                    .tabpageBronPerAddress.Controls.Add(.cmbBronConditieOppervlakte)
                    .tabpageBronPerAddress.Controls.Add(.lblBronOppervlakteStructuur)
                    .tabpageBronPerAddress.Controls.Add(.cmbBronOppervlakteStructuur)
                    ' The BRL risk controls need both the global flag and the
                    ' BronRisicobeoordelingBRL Show setting to equal "1", and "0" is passed as the
                    ' ini default.
                    If gsFlagRisicobeoordelingBRL = "1" Then
                        If IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") = "1" Then
                            .tabpageBronPerAddress.Controls.Add(.lblRisicobeoordelingBRLLabel)
                            .tabpageBronPerAddress.Controls.Add(.lblRisicobeoordelingBRL)
                            .tabpageBronPerAddress.Controls.Add(.pnlRisicobeoordeling)
                            .lblRisicobeoordelingBRL.Width = .cmbBronBereikbaarheid.Width
                        End If
                    End If

                    .tabpageBronPerAddress.Controls.Add(.lblBronRisicoKlasse)
                    .tabpageBronPerAddress.Controls.Add(.cmbBronRisicoKlasse)
                    .tabpageBronPerAddress.Controls.Add(.lblBronRisicoKlasse2)
                    .tabpageBronPerAddress.Controls.Add(.cmbBronRisicoKlasse2)

                    ' On the per-address page the risk-class pair gets fixed coordinates: the
                    ' label at Left 7 and the combo at Left 228 with width 130. Both are anchored
                    ' top-left, so they no longer follow the right edge. The second row copies
                    ' these values, and the return branch recomputes all of them.
                    .lblBronRisicoKlasse.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                    .lblBronRisicoKlasse.Left = 7
                    .cmbBronRisicoKlasse.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                    .cmbBronRisicoKlasse.Left = 228
                    .cmbBronRisicoKlasse.Width = 130

                    .lblBronRisicoKlasse2.Anchor = .lblBronRisicoKlasse.Anchor
                    .cmbBronRisicoKlasse2.Anchor = .cmbBronRisicoKlasse.Anchor
                    .lblBronRisicoKlasse2.Left = .lblBronRisicoKlasse.Left
                    .cmbBronRisicoKlasse2.Left = .cmbBronRisicoKlasse.Left
                    .lblBronRisicoKlasse2.Text = TEKST(4404)
                    .cmbBronRisicoKlasse2.Width = .cmbBronRisicoKlasse.Width


                    .tabpageBronPerAddress.Controls.Add(.pnlRisicoklasseBinnenBuitensanering)
                    .tabpageBronPerAddress.Controls.Add(.lblRisicoBinnenBuiten)
                End If
                .tabpageBronPerAddress.Controls.Add(.lblBronAfbeelding)
                .tabpageBronPerAddress.Controls.Add(.flowpanelBron)
                .tabpageBronPerAddress.AllowDrop = True
                .tabpageBronPerAddress.Controls.Add(.btnBronMaakFoto)
                .tabpageBronPerAddress.Controls.Add(.btnBronSelectFoto)
                ' Here the inspector checklist and execution text box follow cmbBronBevestiging's
                ' width instead of txtBronNaam's, matching the combos on the per-address page.
                .chlbBronUitvoerendInspecteur.Width = .cmbBronBevestiging.Width
                .txtBronUitvoering.Width = .cmbBronBevestiging.Width
            End With
            ' As in the return branch, source-field visibility is reapplied once the controls are
            ' on their new page.
            SetControls("ONLYBRON")

        End If

    End Sub



    ''' <summary>
    ''' Shows or hides the fields of the inspection form, with their label (lbl and the same name),
    ''' by the Show setting of the field's section in ShowHide.ini, with the defaults that the
    ''' validation uses; a default starting with "YY" is always shown. "ONLYBRON" does only the
    ''' source fields.
    ''' </summary>
    Public Sub SetControls(ByVal lsModus As String)
        ' Does nothing when the form or the ini object is Nothing.
        If IsNothing(frmInspectie) OrElse IsNothing(IniFileShowHide) Then Exit Sub
        ' Each row holds the ini section, the default Show value and the control name. Several
        ' rows can share one section, so one setting drives several controls; Saneringsbedrijf
        ' covers four text boxes. Defaults taken from the gsShowHideControls...Default arrays are
        ' read on each call. A default such as "0" or "-99999" leaves the field hidden unless the
        ' ini returns "1".
        Dim laVelden(,) As String = {
            {"ComplexComplexCode", "1", "txtComplexCode1"},
            {"ComplexPostcode", "1", "txtComplexZip"},
            {"ComplexDescription", "1", "txtComplexDescription"},
            {"Projectnaam", "YY1", "txtProjectnaam"},
            {"Gemeentenaam", "0", "txtGemeente"},
            {"TechnischVerantwoordelijke", "1", "cmbTechVerantwoordelijke"},
            {"Complexcode", "0", "txtComplexcode"},
            {"DoelRapport", "0", "lstDoelRapport"},
            {"DoelRapportToelichting", "1", "txtDoelRapportToelichting"},
            {"Reikwijdte", "0", "lstOmvang"},
            {"ReikwijdteNamelijk", "0", "txtOmvangNamelijk"},
            {"ReikwijdteToelichting", "0", "txtOmvangToelichting"},
            {"OpdrachtOmschrijving", gsShowHideControlsProjectgegevensDefault(1), "txtOpdrachtomschrijving"},
            {"Ordernummer", "0", "txtOrdernummer"},
            {"Aanleiding", gsShowHideControlsProjectgegevensDefault(2), "cmbAanleiding"},
            {"Onderwerp", gsShowHideControlsProjectgegevensDefault(3), "cmbOnderwerp"},
            {"OnderwerpOpmerking", gsShowHideControlsProjectgegevensDefault(4), "txtOnderwerpOpmerking"},
            {"OpmerkingAlgemeen", gsShowHideControlsProjectgegevensDefault(5), "txtOpmerkingAlgemeen"},
            {"EindcontroleAankomst", "1", "cmbECTimeStart"},
            {"EindcontroleEinde", "1", "cmbECTimeEnd"},
            {"Saneringsbedrijf", "1", "txtECSaneringsbedrijf"},
            {"Saneringsbedrijf", "1", "txtECSaneringsbedrijfAdres"},
            {"Saneringsbedrijf", "1", "txtECSaneringsbedrijfPlaats"},
            {"Saneringsbedrijf", "1", "txtECSaneringsbedrijfContactpersoon"},
            {"SaneringHandboekCode", "1", "txtECRemediationHandbookCode"},
            {"SaneringHandboekToelichting", "1", "txtECRemediationHandbookRemarks"},
            {"SaneringToelichting", "1", "txtECRemediationExplanation"},
            {"DocumentenSaneringToelichting", "1", "txtECDocumentsRemarks"},
            {"SaneringRisicoKlasse", "1", "txtECRemediationRiskClass"},
            {"SaneringWeersomstandigheden", "1", "cmbECRemediationWeather"},
            {"SaneringOppervlakteInspectiegebied", "1", "txtECRemediationAreaSizeSite"},
            {"SaneringSituatie", "1", "cmbECRemediationSituation"},
            {"SaneringWeersomstandighedenTemperatuur", "1", "txtECRemediationWeatherTemperature"},
            {"LAVSProjectcode", "1", "txtLAVSProjectnummer"},
            {"LAVSOpdrachtnummer", "1", "txtLAVSZaaknummerProject"},
            {"LAVSActiveringscode", "1", "txtLAVSActiveringscode"},
            {"OpdrachtgeverAdres", "1", "txtOpdrachtgeverAdres"},
            {"OpdrachtgeverPostcodePlaats", "1", "txtOpdrachtgeverPostcode"},
            {"OpdrachtgeverPostcodePlaats", "1", "txtOpdrachtgeverPlaats"},
            {"OpdrachtgeverContactpersoon", "1", "txtOpdrachtgeverContactpersoonAchternaam"},
            {"OpdrachtgeverKlantcode", "0", "txtOpdrachtgeverKlantcode"},
            {"OpdrachtgeverTelefoon", "1", "txtOpdrachtgeverTelefoon"},
            {"OpdrachtgeverEmail", "1", "txtOpdrachtgeverEmail"},
            {"EigenaarNaam", "YY1", "txtEigenaarNaam"},
            {"EigenaarAdres", "1", "txtEigenaarAdres"},
            {"EigenaarPostcodePlaats", "1", "txtEigenaarPostcode"},
            {"EigenaarPostcodePlaats", "1", "txtEigenaarPlaats"},
            {"EigenaarTelefoon", "1", "txtEigenaarTelefoon"},
            {"EigenaarEmail", "1", "txtEigenaarEmail"},
            {"MeldingsformulierObject", "1", "txtLocatieObject"},
            {"MeldingsformulierOverige", "1", "txtLocatieOverig"},
            {"MeldingsformulierToegangsvoorwaarden", "1", "txtLocatieToegangsvoorwaarden"},
            {"MeldingsformulierCalamiteiten", "1", "txtLocatieCalamiteiten"},
            {"PlanningAanvang", "1", "cmbPlanningAanvangTijdstip"},
            {"PlanningEinde", "1", "cmbPlanningEindeVerwachtTijdstip"},
            {"PlanningUitvoerenDoor", "1", "lstPlanningUitvoerenDoor"},
            {"PlanningRapporterenDoor", "1", "lstTimewaxAddReportDateTimeDoor"},
            {"InventarisatieGegevensTijdstipInspectie", "1", "txtTijdstipInspectie"},
            {"ConformWerkplan", gsShowHideControlsDeskresearchDefault(3), "txtWerkplanVoldoetToel"},
            {"VeiligheidsmiddelenVoldoet", gsShowHideControlsDeskresearchDefault(4), "txtArboMiddelenVoldoenToel"},
            {"AfrondenBeperkingen", gsShowHideControlsAfrondenDefault(1), "txtBeperkingen"},
            {"AfrondenAfwijkingenEnOnregelmatigheden", gsShowHideControlsAfrondenDefault(2), "txtAfwOnregelm"},
            {"AfrondenMotivatieOnvolledigOnderzoek", gsShowHideControlsAfrondenDefault(3), "txtMotOnvol"},
            {"Veiligheidsmaatregelen", gsShowHideControlsAfrondenDefault(8), "txtSafetyPrecautionsRemarks"},
            {"SaneringEindconclusie", gsShowHideControlsAfrondenDefault(9), "txtRemediationConclusionEndRemarks"},
            {"SaneringNietGeinspecteerdeDelen", gsShowHideControlsAfrondenDefault(10), "lstRemediationConlcusionNotInspected"},
            {"OmgevingsOmstandigheden", "1", "txtMogelijkAanwezigeToepassingen"},
            {"ActiviteitOpLocatie", "1", "txtLocatieOmschrijving"},
            {"Gebruikssituatie", "1", "txtProjectFunctie"},
            {"Bouwjaar", "0", "txtBouwjaar"},
            {"Bouwlagen", "0", "txtBouwlagen"},
            {"ProjectTechnischeRuimte", "0", "cmbProjectTechnischeRuimte"},
            {"ProjectKelder", "0", "cmbProjectKelder"},
            {"ProjectZolder", "0", "cmbProjectZolder"},
            {"ProjectTypeobject", "0", "cmbProjectTypeobject"},
            {"Bouwgeschiedenis", "1", "txtBouwgeschiedenis"},
            {"ToekomstigGebruik", "0", "txtToekomstigGebruik"},
            {"SamenvattingVooronderzoek", gsShowHideControlsDeskresearchDefault(1), "txtSamenvattingVooronderzoek"},
            {"VooronderzoekVoldoet", gsShowHideControlsDeskresearchDefault(2), "txtVooronderzoekVoldoetToel"},
            {"KadastraleGegevens", "0", "txtKadastraleGegevens"},
            {"OppervlakteLocatie", "0", "txtOppervlakteLocatie"},
            {"OppervlakteBebouwd", "0", "txtOppervlakteBebouwd"},
            {"GebruikersLocatie", "0", "txtGebruikers"},
            {"GebruikersLocatieAdres", "1", "txtGebruikersAdres"},
            {"GebruikersLocatieAdres", "1", "txtGebruikersPlaats"},
            {"EerderUitgevoerdOnderzoekSamenvatting", "1", "txtEerderUitgevoerdOnderzoekSamenvatting"},
            {"TelefoonEmailLocatie", "1", "txtLocatieTelefoon"},
            {"TelefoonEmailLocatie", "1", "txtLocatieEmail"},
            {"AfrondenAlleRuimtesBezocht", gsShowHideControlsAfrondenDefault(11), "pnlAlleRuimtesBezocht"},
            {"BronOmschrijving", "1", "txtBronOmschrijving"},
            {"BronBarcode", "0", "txtBronBarcode"},
            {"BronFunctie", "0", "cmbBronFunctie"},
            {"BronBouwjaar", "1", "txtBronBouwjaar"},
            {"BronVerdieping", "0", "cmbBronVerdieping"},
            {"BronUitvoerendInspecteur", "-99999", "chlbBronUitvoerendInspecteur"},
            {"BronHoofdgroep", "1", "cmbBronHoofdgroep"},
            {"BronAspekt", "1", "cmbBronAspekt"},
            {"BronOpmerkingen", "1", "txtBronOpmerkingen"},
            {"BronHoeveelheidMateriaal", "1", "txtBronHoevNumHoeveelheid"},
            {"BronHoeveelheidMateriaal", "1", "cmbBronHoevNumEenheid"},
            {"BronHoeveelheidMateriaal", "1", "txtBronHoeveelheidMateriaal"},
            {"BronBereikbaarheid", "1", "cmbBronBereikbaarheid"},
            {"BronBevestiging", "1", "cmbBronBevestiging"},
            {"BronTypeVelsavia", "YY1", "cmbBronTypeVelsavia"},
            {"BronSoortVelsavia", "YY1", "cmbBronSoortVelsavia"},
            {"BronOppervlakteStructuur", "YY1", "cmbBronOppervlakteStructuur"},
            {"BronConditieOppervlakte", "YY1", "cmbBronConditieOppervlakte"},
            {"BronSaneringToelichting", "1", "txtBronECRemediationExplanation"},
            {"BronVerwijdermethode", "YY1", "cmbBronVerwijdermethode"},
            {"BronVerwijdermethode2", "YY1", "cmbBronVerwijdermethode2"},
            {"AanpakVervolgOnderzoek", "0", "cmbAanpakVervolg"},
            {"BronSaneringsurgentie", "0", "cmbBronSaneringsurgentie"},
            {"BronSaneringsurgentieToelichting", "0", "txtBronSaneringsurgentieToelichting"},
            {"BronVoorstelAfTeBakenenGebied", "0", "txtBronAfTeBakenenGebied"},
            {"BronPotentieelRisicovol", "0", "lstPotentieelRisicovolMaatregelen"},
            {"MonsterRedenNietBemonsterd", "0", "txtMonsterRedenNietBemonsterd"}}
        For i As Integer = 0 To laVelden.GetUpperBound(0)
            ' In ONLYBRON mode only rows whose section begins with Bron are applied. For example,
            ' AanpakVervolgOnderzoek and MonsterRedenNietBemonsterd are skipped even though they
            ' sit among the source rows.
            If lsModus = "ONLYBRON" AndAlso Not laVelden(i, 0).StartsWith("Bron") Then Continue For
            ' A YY prefix short-circuits the ini read and forces the field visible. Otherwise only
            ' an exact "1" from GetString, with the row's default passed in, shows it, so a value
            ' such as "2" hides the field.
            Dim lbShow As Boolean = laVelden(i, 1).StartsWith("YY") OrElse IniFileShowHide.GetString(laVelden(i, 0), "Show", laVelden(i, 1)) = "1"
            ' Controls.Find with True searches nested containers such as tab pages and panels, so
            ' a control is found wherever ComplexMoveFieldsToExtraTabpage placed it. A name with
            ' no match gives an empty array and changes nothing.
            For Each loControl As Control In frmInspectie.Controls.Find(laVelden(i, 2), True)
                loControl.Visible = lbShow
            Next
            ' The field's label and its standard-texts button go with it.
            For Each lsPrefix As String In {"lbl", "btnStandaardteksten"}
                ' The first three characters of the control name are replaced by each prefix. For
                ' example, txtProjectnaam also drives lblProjectnaam and
                ' btnStandaardtekstenProjectnaam, and pnlAlleRuimtesBezocht drives
                ' lblAlleRuimtesBezocht. Partners that do not exist are simply not found.
                For Each loControl As Control In frmInspectie.Controls.Find(lsPrefix & laVelden(i, 2).Substring(3), True)
                    loControl.Visible = lbShow
                Next
            Next
        Next
        ' After visibility is set, the project tree gets gfFontInventarisatieTreeview only when
        ' gbModusVoorbereiding is False and gbSetAlternativeFontInventarisatie is True. This also
        ' runs on ONLYBRON calls.
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            frmInspectie.treeProject.Font = gfFontInventarisatieTreeview
        End If
    End Sub

End Module

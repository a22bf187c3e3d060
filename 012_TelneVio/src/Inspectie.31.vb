Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ' De gebeurtenissen van de invoervelden, zoals de andere schermen van het programma ze
    ' afhandelen (Deskresearchbronnen, EerderUitgevoerdOnderzoek) en dit scherm al voor
    ' txtAanvullendeRubrieken en de velden van de bronnen (BronGegevensChanged) doet.

    Private Sub Invoerveld_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmbAanpakVervolg.GotFocus, cmbBronAspekt.GotFocus, cmbBronBereikbaarheid.GotFocus, cmbBronBevestiging.GotFocus, cmbBronConditieOppervlakte.GotFocus, _
        cmbBronFunctie.GotFocus, cmbBronHoevNumEenheid.GotFocus, cmbBronHoeveelheidMethode.GotFocus, cmbBronHoofdgroep.GotFocus, cmbBronInspecteerbaarReden.GotFocus, _
        cmbBronOppervlakteStructuur.GotFocus, cmbBronRisicoKlasse.GotFocus, cmbBronRisicoKlasse2.GotFocus, cmbBronSaneringsurgentie.GotFocus, cmbBronVerdieping.GotFocus, _
        cmbBronVerwijdermethode.GotFocus, cmbBronVerwijdermethode2.GotFocus, cmbECRemediationSituation.GotFocus, cmbECRemediationWeather.GotFocus, cmbProjectKelder.GotFocus, _
        cmbProjectTechnischeRuimte.GotFocus, cmbProjectTypeobject.GotFocus, cmbProjectZolder.GotFocus, cmbRuimteUitvoerendInspecteur.GotFocus, cmbRuimteVerdieping.GotFocus, _
        cmbTechVerantwoordelijke.GotFocus, cmbTechVerantwoordelijke1.GotFocus, txtAanvullendeRubrieken.GotFocus, txtAfwOnregelm.GotFocus, txtArboMiddelenVoldoenToel.GotFocus, _
        txtBeperkingen.GotFocus, txtBouwgeschiedenis.GotFocus, txtBouwjaar.GotFocus, txtBouwlagen.GotFocus, txtBouwwerkOverige.GotFocus, _
        txtBronAfTeBakenenGebied.GotFocus, txtBronBarcode.GotFocus, txtBronBouwjaar.GotFocus, txtBronBronnummer.GotFocus, txtBronCodeOverzicht.GotFocus, _
        txtBronDestructief.GotFocus, txtBronECRemediationExplanation.GotFocus, txtBronHoevNumAantal.GotFocus, txtBronHoevNumHoeveelheid.GotFocus, txtBronHoeveelheidMateriaal.GotFocus, _
        txtBronNaam.GotFocus, txtBronOmschrijving.GotFocus, txtBronOpmerkingen.GotFocus, txtBronSaneringsurgentieToelichting.GotFocus, txtComplexAddressDescription.GotFocus, _
        txtComplexCode1.GotFocus, txtComplexDescription.GotFocus, txtComplexName.GotFocus, txtComplexPlace.GotFocus, txtComplexZip.GotFocus, _
        txtComplexcode.GotFocus, txtControleOverige.GotFocus, txtDestructiefWerkUitgevoerd.GotFocus, txtDoelRapportToelichting.GotFocus, txtECBouwdeel1.GotFocus, _
        txtECBouwdeel10.GotFocus, txtECBouwdeel11.GotFocus, txtECBouwdeel12.GotFocus, txtECBouwdeel2.GotFocus, txtECBouwdeel3.GotFocus, _
        txtECBouwdeel4.GotFocus, txtECBouwdeel5.GotFocus, txtECBouwdeel6.GotFocus, txtECBouwdeel7.GotFocus, txtECBouwdeel8.GotFocus, _
        txtECBouwdeel9.GotFocus, txtECDocumentsRemarks.GotFocus, txtECOpname1.GotFocus, txtECOpname2.GotFocus, txtECOpname3.GotFocus, _
        txtECOpname4.GotFocus, txtECOpname5.GotFocus, txtECOpname6.GotFocus, txtECOpname7.GotFocus, txtECRemediationAreaSizeSite.GotFocus, _
        txtECRemediationExplanation.GotFocus, txtECRemediationHandbookCode.GotFocus, txtECRemediationHandbookRemarks.GotFocus, txtECRemediationRiskClass.GotFocus, txtECRemediationWeatherTemperature.GotFocus, _
        txtECSaneringsbedrijf.GotFocus, txtECSaneringsbedrijfAdres.GotFocus, txtECSaneringsbedrijfContactpersoon.GotFocus, txtECSaneringsbedrijfPlaats.GotFocus, txtEerderUitgevoerdOnderzoekSamenvatting.GotFocus, _
        txtEigenaarAdres.GotFocus, txtEigenaarEmail.GotFocus, txtEigenaarNaam.GotFocus, txtEigenaarPlaats.GotFocus, txtEigenaarPostcode.GotFocus, _
        txtEigenaarTelefoon.GotFocus, txtGebruikers.GotFocus, txtGebruikersAdres.GotFocus, txtGebruikersPlaats.GotFocus, txtGebruikersPostcode.GotFocus, _
        txtGemeente.GotFocus, txtKadastraleGegevens.GotFocus, txtLAVSActiveringscode.GotFocus, txtLAVSProjectnummer.GotFocus, txtLAVSZaaknummerProject.GotFocus, _
        txtLocatieCalamiteiten.GotFocus, txtLocatieEmail.GotFocus, txtLocatieObject.GotFocus, txtLocatieOmschrijving.GotFocus, txtLocatieOverig.GotFocus, _
        txtLocatiePlaats.GotFocus, txtLocatiePostcode.GotFocus, txtLocatieStreet.GotFocus, txtLocatieTelefoon.GotFocus, txtLocatieToegangsvoorwaarden.GotFocus, _
        txtMogelijkAanwezigeToepassingen.GotFocus, txtMonsterRedenNietBemonsterd.GotFocus, txtMotOnvol.GotFocus, txtNumber.GotFocus, txtNumberAddition.GotFocus, _
        txtNumberLetter.GotFocus, txtOmvangNamelijk.GotFocus, txtOmvangToelichting.GotFocus, txtOnderwerpAnders.GotFocus, txtOnderwerpOpmerking.GotFocus, _
        txtOpdrachtgeverAdres.GotFocus, txtOpdrachtgeverContactpersoonAchternaam.GotFocus, txtOpdrachtgeverContactpersoonTitel.GotFocus, txtOpdrachtgeverContactpersoonVoorletters.GotFocus, txtOpdrachtgeverEmail.GotFocus, _
        txtOpdrachtgeverKlantcode.GotFocus, txtOpdrachtgeverNaam.GotFocus, txtOpdrachtgeverPlaats.GotFocus, txtOpdrachtgeverPostcode.GotFocus, txtOpdrachtgeverTelefoon.GotFocus, _
        txtOpdrachtomschrijving.GotFocus, txtOpmerkingAlgemeen.GotFocus, txtOppervlakteBebouwd.GotFocus, txtOppervlakteLocatie.GotFocus, txtOrdernummer.GotFocus, _
        txtProjectFunctie.GotFocus, txtProjectnaam.GotFocus, txtRed0Onderzoek.GotFocus, txtRemediationConclusionEndRemarks.GotFocus, txtRuimteAantalruimtes.GotFocus, _
        txtRuimteAfmetingen.GotFocus, txtRuimteBarcode.GotFocus, txtRuimteBijzondereOmstandigheden.GotFocus, txtRuimteCode.GotFocus, txtRuimteNaam.GotFocus, _
        txtRuimteOmschrijving.GotFocus, txtRuimteOpmerkingen.GotFocus, txtRuimteVisueleWaarnemingen.GotFocus, txtSafetyPrecautionsRemarks.GotFocus, txtSamenvattingVooronderzoek.GotFocus, _
        txtTijdstipInspectie.GotFocus, txtToekomstigGebruik.GotFocus, txtVooronderzoekVoldoetToel.GotFocus, txtWerkplanVoldoetToel.GotFocus
        ' Each field in this list shows the on-screen keyboard when it gets focus. The keyboard
        ' stays up until a LostFocus handler such as Invoerveld_LostFocus hides it. The empty
        ' argument is passed the same way in every call in this document.
        ShowKeyboard("")
    End Sub

    ''' <summary>
    ''' This is the counterpart of Invoerveld_GotFocus: leaving any listed field hides the on-screen
    ''' keyboard again. Its handler list is separate from the GotFocus list, so a field added to the
    ''' form needs an entry in both lists to get both behaviours.
    ''' </summary>
    Private Sub Invoerveld_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmbAanpakVervolg.LostFocus, cmbBronAspekt.LostFocus, cmbBronBereikbaarheid.LostFocus, cmbBronBevestiging.LostFocus, cmbBronConditieOppervlakte.LostFocus, _
        cmbBronFunctie.LostFocus, cmbBronHoevNumEenheid.LostFocus, cmbBronHoeveelheidMethode.LostFocus, cmbBronHoofdgroep.LostFocus, cmbBronInspecteerbaarReden.LostFocus, _
        cmbBronOppervlakteStructuur.LostFocus, cmbBronRisicoKlasse.LostFocus, cmbBronRisicoKlasse2.LostFocus, cmbBronSaneringsurgentie.LostFocus, cmbBronVerdieping.LostFocus, _
        cmbBronVerwijdermethode.LostFocus, cmbBronVerwijdermethode2.LostFocus, cmbECRemediationSituation.LostFocus, cmbECRemediationWeather.LostFocus, cmbProjectKelder.LostFocus, _
        cmbProjectTechnischeRuimte.LostFocus, cmbProjectTypeobject.LostFocus, cmbProjectZolder.LostFocus, cmbRuimteUitvoerendInspecteur.LostFocus, cmbRuimteVerdieping.LostFocus, _
        cmbTechVerantwoordelijke.LostFocus, cmbTechVerantwoordelijke1.LostFocus, txtAfwOnregelm.LostFocus, txtArboMiddelenVoldoenToel.LostFocus, txtBeperkingen.LostFocus, _
        txtBouwgeschiedenis.LostFocus, txtBouwjaar.LostFocus, txtBouwlagen.LostFocus, txtBouwwerkOverige.LostFocus, txtBronAfTeBakenenGebied.LostFocus, _
        txtBronBarcode.LostFocus, txtBronBouwjaar.LostFocus, txtBronBronnummer.LostFocus, txtBronCodeOverzicht.LostFocus, txtBronDestructief.LostFocus, _
        txtBronECRemediationExplanation.LostFocus, txtBronHoevNumAantal.LostFocus, txtBronHoevNumHoeveelheid.LostFocus, txtBronHoeveelheidMateriaal.LostFocus, txtBronNaam.LostFocus, _
        txtBronOmschrijving.LostFocus, txtBronOpmerkingen.LostFocus, txtBronSaneringsurgentieToelichting.LostFocus, txtComplexAddressDescription.LostFocus, txtComplexCode1.LostFocus, _
        txtComplexDescription.LostFocus, txtComplexName.LostFocus, txtComplexPlace.LostFocus, txtComplexZip.LostFocus, txtComplexcode.LostFocus, _
        txtControleOverige.LostFocus, txtDestructiefWerkUitgevoerd.LostFocus, txtDoelRapportToelichting.LostFocus, txtECBouwdeel1.LostFocus, txtECBouwdeel10.LostFocus, _
        txtECBouwdeel11.LostFocus, txtECBouwdeel12.LostFocus, txtECBouwdeel2.LostFocus, txtECBouwdeel3.LostFocus, txtECBouwdeel4.LostFocus, _
        txtECBouwdeel5.LostFocus, txtECBouwdeel6.LostFocus, txtECBouwdeel7.LostFocus, txtECBouwdeel8.LostFocus, txtECBouwdeel9.LostFocus, _
        txtECDocumentsRemarks.LostFocus, txtECOpname1.LostFocus, txtECOpname2.LostFocus, txtECOpname3.LostFocus, txtECOpname4.LostFocus, _
        txtECOpname5.LostFocus, txtECOpname6.LostFocus, txtECOpname7.LostFocus, txtECRemediationAreaSizeSite.LostFocus, txtECRemediationExplanation.LostFocus, _
        txtECRemediationHandbookCode.LostFocus, txtECRemediationHandbookRemarks.LostFocus, txtECRemediationRiskClass.LostFocus, txtECRemediationWeatherTemperature.LostFocus, txtECSaneringsbedrijf.LostFocus, _
        txtECSaneringsbedrijfAdres.LostFocus, txtECSaneringsbedrijfContactpersoon.LostFocus, txtECSaneringsbedrijfPlaats.LostFocus, txtEerderUitgevoerdOnderzoekSamenvatting.LostFocus, txtEigenaarAdres.LostFocus, _
        txtEigenaarEmail.LostFocus, txtEigenaarNaam.LostFocus, txtEigenaarPlaats.LostFocus, txtEigenaarPostcode.LostFocus, txtEigenaarTelefoon.LostFocus, _
        txtGebruikers.LostFocus, txtGebruikersAdres.LostFocus, txtGebruikersPlaats.LostFocus, txtGebruikersPostcode.LostFocus, txtGemeente.LostFocus, _
        txtKadastraleGegevens.LostFocus, txtLAVSActiveringscode.LostFocus, txtLAVSProjectnummer.LostFocus, txtLAVSZaaknummerProject.LostFocus, txtLocatieCalamiteiten.LostFocus, _
        txtLocatieEmail.LostFocus, txtLocatieObject.LostFocus, txtLocatieOmschrijving.LostFocus, txtLocatieOverig.LostFocus, txtLocatiePlaats.LostFocus, _
        txtLocatiePostcode.LostFocus, txtLocatieStreet.LostFocus, txtLocatieTelefoon.LostFocus, txtLocatieToegangsvoorwaarden.LostFocus, txtMogelijkAanwezigeToepassingen.LostFocus, _
        txtMonsterRedenNietBemonsterd.LostFocus, txtMotOnvol.LostFocus, txtNumber.LostFocus, txtNumberAddition.LostFocus, txtNumberLetter.LostFocus, _
        txtOmvangNamelijk.LostFocus, txtOmvangToelichting.LostFocus, txtOnderwerpAnders.LostFocus, txtOnderwerpOpmerking.LostFocus, txtOpdrachtgeverAdres.LostFocus, _
        txtOpdrachtgeverContactpersoonAchternaam.LostFocus, txtOpdrachtgeverContactpersoonTitel.LostFocus, txtOpdrachtgeverContactpersoonVoorletters.LostFocus, txtOpdrachtgeverEmail.LostFocus, txtOpdrachtgeverKlantcode.LostFocus, _
        txtOpdrachtgeverNaam.LostFocus, txtOpdrachtgeverPlaats.LostFocus, txtOpdrachtgeverPostcode.LostFocus, txtOpdrachtgeverTelefoon.LostFocus, txtOpdrachtomschrijving.LostFocus, _
        txtOpmerkingAlgemeen.LostFocus, txtOppervlakteBebouwd.LostFocus, txtOppervlakteLocatie.LostFocus, txtOrdernummer.LostFocus, txtProjectFunctie.LostFocus, _
        txtProjectnaam.LostFocus, txtRed0Onderzoek.LostFocus, txtRemediationConclusionEndRemarks.LostFocus, txtRuimteAantalruimtes.LostFocus, txtRuimteAfmetingen.LostFocus, _
        txtRuimteBarcode.LostFocus, txtRuimteBijzondereOmstandigheden.LostFocus, txtRuimteCode.LostFocus, txtRuimteNaam.LostFocus, txtRuimteOmschrijving.LostFocus, _
        txtRuimteOpmerkingen.LostFocus, txtRuimteVisueleWaarnemingen.LostFocus, txtSafetyPrecautionsRemarks.LostFocus, txtSamenvattingVooronderzoek.LostFocus, txtTijdstipInspectie.LostFocus, _
        txtToekomstigGebruik.LostFocus, txtVooronderzoekVoldoetToel.LostFocus, txtWerkplanVoldoetToel.LostFocus
        ' The same empty argument is passed here as to ShowKeyboard.
        HideKeyboard("")
    End Sub

    ''' <summary>
    ''' "|" en "#" scheiden de velden en regels van de records en mogen niet getypt worden.
    ''' </summary>
    Private Sub Invoerveld_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        cmbBronBereikbaarheid.KeyPress, cmbBronBevestiging.KeyPress, cmbBronHoevNumEenheid.KeyPress, cmbBronHoeveelheidMethode.KeyPress, cmbBronInspecteerbaarReden.KeyPress, _
        cmbBronRisicoKlasse.KeyPress, cmbBronRisicoKlasse2.KeyPress, cmbBronVerwijdermethode2.KeyPress, cmbECRemediationSituation.KeyPress, cmbECRemediationWeather.KeyPress, _
        cmbProjectKelder.KeyPress, cmbProjectTechnischeRuimte.KeyPress, cmbProjectTypeobject.KeyPress, cmbProjectZolder.KeyPress, cmbRuimteUitvoerendInspecteur.KeyPress, _
        cmbRuimteVerdieping.KeyPress, cmbTechVerantwoordelijke.KeyPress, cmbTechVerantwoordelijke1.KeyPress, tstrpCmbFase.KeyPress, txtAfwOnregelm.KeyPress, _
        txtArboMiddelenVoldoenToel.KeyPress, txtBeperkingen.KeyPress, txtBeperkteDoelRuimte.KeyPress, txtBouwgeschiedenis.KeyPress, txtBouwjaar.KeyPress, _
        txtBouwlagen.KeyPress, txtBouwwerkOverige.KeyPress, txtBronAfTeBakenenGebied.KeyPress, txtBronBarcode.KeyPress, txtBronBronnummer.KeyPress, _
        txtBronCodeOverzicht.KeyPress, txtBronDestructief.KeyPress, txtBronECRemediationExplanation.KeyPress, txtBronHoevNumAantal.KeyPress, txtBronHoevNumHoeveelheid.KeyPress, _
        txtBronNaam.KeyPress, txtBronOmschrijving.KeyPress, txtBronOpmerkingen.KeyPress, txtBronSaneringsurgentieToelichting.KeyPress, txtComplexAddressDescription.KeyPress, _
        txtComplexCode1.KeyPress, txtComplexDescription.KeyPress, txtComplexName.KeyPress, txtComplexPlace.KeyPress, txtComplexZip.KeyPress, _
        txtComplexcode.KeyPress, txtControleOverige.KeyPress, txtDestructiefWerkUitgevoerd.KeyPress, txtDoelRapportToelichting.KeyPress, txtECBouwdeel1.KeyPress, _
        txtECBouwdeel10.KeyPress, txtECBouwdeel11.KeyPress, txtECBouwdeel12.KeyPress, txtECBouwdeel2.KeyPress, txtECBouwdeel3.KeyPress, _
        txtECBouwdeel4.KeyPress, txtECBouwdeel5.KeyPress, txtECBouwdeel6.KeyPress, txtECBouwdeel7.KeyPress, txtECBouwdeel8.KeyPress, _
        txtECBouwdeel9.KeyPress, txtECDocumentsRemarks.KeyPress, txtECOpname1.KeyPress, txtECOpname2.KeyPress, txtECOpname3.KeyPress, _
        txtECOpname4.KeyPress, txtECOpname5.KeyPress, txtECOpname6.KeyPress, txtECOpname7.KeyPress, txtECRemediationAreaSizeSite.KeyPress, _
        txtECRemediationExplanation.KeyPress, txtECRemediationHandbookCode.KeyPress, txtECRemediationHandbookRemarks.KeyPress, txtECRemediationRiskClass.KeyPress, txtECRemediationWeatherTemperature.KeyPress, _
        txtECSaneringsbedrijf.KeyPress, txtECSaneringsbedrijfAdres.KeyPress, txtECSaneringsbedrijfContactpersoon.KeyPress, txtECSaneringsbedrijfPlaats.KeyPress, txtEerderUitgevoerdOnderzoekSamenvatting.KeyPress, _
        txtEigenaarAdres.KeyPress, txtEigenaarEmail.KeyPress, txtEigenaarNaam.KeyPress, txtEigenaarPlaats.KeyPress, txtEigenaarPostcode.KeyPress, _
        txtEigenaarTelefoon.KeyPress, txtGebruikers.KeyPress, txtGebruikersAdres.KeyPress, txtGebruikersPlaats.KeyPress, txtGebruikersPostcode.KeyPress, _
        txtGemeente.KeyPress, txtKadastraleGegevens.KeyPress, txtLAVSActiveringscode.KeyPress, txtLAVSProjectnummer.KeyPress, txtLAVSZaaknummerProject.KeyPress, _
        txtLocatieCalamiteiten.KeyPress, txtLocatieEmail.KeyPress, txtLocatieObject.KeyPress, txtLocatieOmschrijving.KeyPress, txtLocatieOverig.KeyPress, _
        txtLocatiePlaats.KeyPress, txtLocatiePostcode.KeyPress, txtLocatieStreet.KeyPress, txtLocatieTelefoon.KeyPress, txtLocatieToegangsvoorwaarden.KeyPress, _
        txtMogelijkAanwezigeToepassingen.KeyPress, txtMonsterRedenNietBemonsterd.KeyPress, txtMotOnvol.KeyPress, txtNumber.KeyPress, txtNumberAddition.KeyPress, _
        txtNumberLetter.KeyPress, txtOmvangNamelijk.KeyPress, txtOmvangToelichting.KeyPress, txtOnderwerpAnders.KeyPress, txtOnderwerpOpmerking.KeyPress, _
        txtOpdrachtgeverAdres.KeyPress, txtOpdrachtgeverContactpersoonAchternaam.KeyPress, txtOpdrachtgeverContactpersoonTitel.KeyPress, txtOpdrachtgeverContactpersoonVoorletters.KeyPress, txtOpdrachtgeverEmail.KeyPress, _
        txtOpdrachtgeverKlantcode.KeyPress, txtOpdrachtgeverNaam.KeyPress, txtOpdrachtgeverPlaats.KeyPress, txtOpdrachtgeverPostcode.KeyPress, txtOpdrachtgeverTelefoon.KeyPress, _
        txtOpdrachtomschrijving.KeyPress, txtOpmerkingAlgemeen.KeyPress, txtOppervlakteBebouwd.KeyPress, txtOppervlakteLocatie.KeyPress, txtOrdernummer.KeyPress, _
        txtProjectFunctie.KeyPress, txtProjectnaam.KeyPress, txtRed0Onderzoek.KeyPress, txtRemediationConclusionEndRemarks.KeyPress, txtRuimteAantalruimtes.KeyPress, _
        txtRuimteAfmetingen.KeyPress, txtRuimteBarcode.KeyPress, txtRuimteBijzondereOmstandigheden.KeyPress, txtRuimteCode.KeyPress, txtRuimteNaam.KeyPress, _
        txtRuimteOmschrijving.KeyPress, txtRuimteOpmerkingen.KeyPress, txtRuimteVisueleWaarnemingen.KeyPress, txtSafetyPrecautionsRemarks.KeyPress, txtSamenvattingVooronderzoek.KeyPress, _
        txtTijdstipInspectie.KeyPress, txtToekomstigGebruik.KeyPress, txtVooronderzoekVoldoetToel.KeyPress, txtWerkplanVoldoetToel.KeyPress
        ' Setting Handled to True stops the typed character from reaching the control. A field can
        ' therefore never hold "|" or "#", and its text can be written into a "|"-separated record
        ' without breaking the field count. The same two characters are stripped from the input
        ' box text in cmdOverzichtitems_Click. KeyPress fires only for keystrokes, so this handler
        ' does not filter text that is set in code.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then e.Handled = True
    End Sub

    ''' <summary>Een gewijzigd gegeven van het project (tijdens het vullen laat SetControlsProjectChange het liggen).</summary>
    Private Sub Projectveld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmbAanleiding.TextChanged, cmbECRemediationSituation.TextChanged, cmbECRemediationWeather.TextChanged, cmbTechVerantwoordelijke.TextChanged, cmbTechVerantwoordelijke1.TextChanged, _
        txtAfwOnregelm.TextChanged, txtArboMiddelenVoldoenToel.TextChanged, txtBeperkingen.TextChanged, txtBouwgeschiedenis.TextChanged, txtBouwjaar.TextChanged, _
        txtBouwlagen.TextChanged, txtBouwwerkOverige.TextChanged, txtComplexAddressDescription.TextChanged, txtComplexCode1.TextChanged, txtComplexDescription.TextChanged, _
        txtComplexName.TextChanged, txtComplexPlace.TextChanged, txtComplexZip.TextChanged, txtComplexcode.TextChanged, txtControleOverige.TextChanged, _
        txtDestructiefWerkUitgevoerd.TextChanged, txtDoelRapportToelichting.TextChanged, txtECDocumentsRemarks.TextChanged, txtECRemediationAreaSizeSite.TextChanged, txtECRemediationExplanation.TextChanged, _
        txtECRemediationHandbookCode.TextChanged, txtECRemediationHandbookRemarks.TextChanged, txtECRemediationRiskClass.TextChanged, txtECRemediationWeatherTemperature.TextChanged, txtECSaneringsbedrijf.TextChanged, _
        txtECSaneringsbedrijfAdres.TextChanged, txtECSaneringsbedrijfContactpersoon.TextChanged, txtECSaneringsbedrijfPlaats.TextChanged, txtEerderUitgevoerdOnderzoekSamenvatting.TextChanged, txtEigenaarAdres.TextChanged, _
        txtEigenaarEmail.TextChanged, txtEigenaarNaam.TextChanged, txtEigenaarPlaats.TextChanged, txtEigenaarPostcode.TextChanged, txtEigenaarTelefoon.TextChanged, _
        txtGebruikers.TextChanged, txtGebruikersAdres.TextChanged, txtGebruikersPlaats.TextChanged, txtGebruikersPostcode.TextChanged, txtGemeente.TextChanged, _
        txtKadastraleGegevens.TextChanged, txtLAVSActiveringscode.TextChanged, txtLAVSProjectnummer.TextChanged, txtLAVSZaaknummerProject.TextChanged, txtLocatieCalamiteiten.TextChanged, _
        txtLocatieEmail.TextChanged, txtLocatieObject.TextChanged, txtLocatieOmschrijving.TextChanged, txtLocatieOverig.TextChanged, txtLocatiePlaats.TextChanged, _
        txtLocatiePostcode.TextChanged, txtLocatieStreet.TextChanged, txtLocatieTelefoon.TextChanged, txtLocatieToegangsvoorwaarden.TextChanged, txtMogelijkAanwezigeToepassingen.TextChanged, _
        txtMotOnvol.TextChanged, txtNumber.TextChanged, txtNumberAddition.TextChanged, txtNumberLetter.TextChanged, txtOmvangNamelijk.TextChanged, _
        txtOmvangToelichting.TextChanged, txtOnderwerpAnders.TextChanged, txtOnderwerpOpmerking.TextChanged, txtOpdrachtgeverAdres.TextChanged, txtOpdrachtgeverContactpersoonAchternaam.TextChanged, _
        txtOpdrachtgeverContactpersoonTitel.TextChanged, txtOpdrachtgeverContactpersoonVoorletters.TextChanged, txtOpdrachtgeverEmail.TextChanged, txtOpdrachtgeverKlantcode.TextChanged, txtOpdrachtgeverNaam.TextChanged, _
        txtOpdrachtgeverPlaats.TextChanged, txtOpdrachtgeverPostcode.TextChanged, txtOpdrachtgeverTelefoon.TextChanged, txtOpdrachtomschrijving.TextChanged, txtOpmerkingAlgemeen.TextChanged, _
        txtOppervlakteBebouwd.TextChanged, txtOppervlakteLocatie.TextChanged, txtOrdernummer.TextChanged, txtProjectFunctie.TextChanged, txtProjectnaam.TextChanged, _
        txtRed0Onderzoek.TextChanged, txtRemediationConclusionEndRemarks.TextChanged, txtSafetyPrecautionsRemarks.TextChanged, txtSamenvattingVooronderzoek.TextChanged, txtTijdstipInspectie.TextChanged, _
        txtToekomstigGebruik.TextChanged, txtVooronderzoekVoldoetToel.TextChanged, txtWerkplanVoldoetToel.TextChanged, _
        cmbAanleiding.SelectedIndexChanged, cmbECRemediationSituation.SelectedIndexChanged, cmbECRemediationWeather.SelectedIndexChanged, cmbProjectKelder.SelectedIndexChanged, cmbProjectTechnischeRuimte.SelectedIndexChanged, _
        cmbProjectTypeobject.SelectedIndexChanged, cmbProjectZolder.SelectedIndexChanged, _
        chkBouwwerkWoningen.CheckedChanged, chkLAVSOpnemenInComplex.CheckedChanged, _
        lstOverzichtItems.SelectedIndexChanged, lstOverzichtItemsNiet.SelectedIndexChanged, lstDoelRapport.SelectedIndexChanged, lstOmvang.SelectedIndexChanged, _
        lstTimewaxAddReportDateTimeDoor.SelectedIndexChanged
        ' Every project-level edit listed above ends up in this single call with the arguments
        ' (True, 0). Text edits, combo selections, check boxes and list selections all count as a
        ' change of the project. Text set by code also reaches this handler, for example the time
        ' written by txtTijdstipInspectie_DoubleClick or the uppercased LAVS number.
        SetControlsProjectChange(True, 0)
    End Sub

    ''' <summary>Een gewijzigd gegeven van de ruimte zet de ruimte in bewerking.</summary>
    Private Sub Ruimteveld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmbRuimteUitvoerendInspecteur.TextChanged, cmbRuimteVerdieping.TextChanged, txtRuimteAantalruimtes.TextChanged, txtRuimteAfmetingen.TextChanged, txtRuimteBarcode.TextChanged, _
        txtRuimteBijzondereOmstandigheden.TextChanged, txtRuimteCode.TextChanged, txtRuimteNaam.TextChanged, txtRuimteOmschrijving.TextChanged, txtRuimteOpmerkingen.TextChanged, _
        txtRuimteVisueleWaarnemingen.TextChanged, _
        txtRuimteAfmetingen.SelectedValueChanged, updRuimteMinimumMonstersKleef.ValueChanged, updRuimteMinimumMonstersLucht.ValueChanged, _
        optRuimteVisueleWaarnemingenPotRisicoJa.CheckedChanged, optRuimteVisueleWaarnemingenPotRisicoNee.CheckedChanged
        ' Room fields, the two minimum-sample up-downs and the two visual-risk option buttons all
        ' funnel into SetControlsRuimteChange(True, 0). Any of them therefore puts the current
        ' room into editing state.
        SetControlsRuimteChange(True, 0)
    End Sub

    ''' <summary>
    ''' Both option buttons share this handler. Checking one unchecks the other, and both raise
    ''' CheckedChanged, so a single switch calls SetControlsBronChange twice.
    ''' </summary>
    Private Sub optBronDestructief_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBronDestructiefJa.CheckedChanged, optBronDestructiefNee.CheckedChanged
        ' The second argument here is 1, while the project and room handlers pass 0.
        SetControlsBronChange(True, 1)
    End Sub


    ''' <summary>Het tabblad van de inventarisatie kiest zijn knoop in de boom, zoals tabProjectgegevens doet.</summary>
    Private Sub tabInventarisatie_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabInventarisatie.SelectedIndexChanged
        ' The handler does nothing while mbNavigeren is set, and also when no tab is selected
        ' (SelectedTab is Nothing, for example when the control has no pages).
        If mbNavigeren OrElse IsNothing(tabInventarisatie.SelectedTab) Then Exit Sub
        ' Any tab not named below maps to node "N2T1". Only the three listed pages get their own
        ' node; choosing the analysis-orders page, for example, selects "N2T6".
        Dim lsNode As String = "N2T1"
        If tabInventarisatie.SelectedTab Is tabpageUitsluitingenEnBeperkingen Then lsNode = "N2T5"
        If tabInventarisatie.SelectedTab Is tabpageAnalyseopdrachten Then lsNode = "N2T6"
        If tabInventarisatie.SelectedTab Is tabpageAfronding Then lsNode = "N2T4"
        ' Find with True searches all levels of the tree by node Name. It returns an empty array
        ' when no node has that key, and then nothing is selected.
        Dim loNodes() As TreeNode = treeProject.Nodes.Find(lsNode, True)
        If loNodes.Length > 0 Then
            ' Assigning SelectedNode raises the tree's AfterSelect event when the node differs
            ' from the current one. EnsureVisible expands the parents and scrolls the tree so the
            ' node can be seen.
            treeProject.SelectedNode = loNodes(0)
            loNodes(0).EnsureVisible()
        End If
    End Sub

    ' Een klik op de knoop die al gekozen is, toont zijn gegevens opnieuw.
    Private Sub treeProject_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles treeProject.NodeMouseClick
        ' A TreeView raises no AfterSelect when the already selected node is clicked again, so the
        ' handler is called directly. It receives e as Nothing, so treeProject_AfterSelect must
        ' work without reading its event arguments. Only left clicks count.
        If e.Button = MouseButtons.Left AndAlso e.Node Is treeProject.SelectedNode Then treeProject_AfterSelect(sender, Nothing)
    End Sub

    ''' <summary>De knoppen in het monstergrid: meer informatie over het monster of het monster verwijderen.</summary>
    Private Sub dgvBronMonsters_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvBronMonsters.CellContentClick
        ' Row index -1 is the header row, and IsNewRow is the empty entry row at the bottom.
        ' Neither holds a sample, so clicks on them are ignored.
        If e.RowIndex < 0 OrElse dgvBronMonsters.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' Button columns are recognised by the Index of the column fields ButtonMeerInfo and
        ' ButtonDeleteRow, not by position. Moving a column therefore does not break this test.
        ' Clicks in any other column fall through with no action.
        If e.ColumnIndex = ButtonMeerInfo.Index Then
            dgvBronMonstersOpenDetailsForm(sender, e.RowIndex)
        ElseIf e.ColumnIndex = ButtonDeleteRow.Index Then
            ' "BUTTON" tells dgvBronMonstersVerwijderRow that the delete came from the grid
            ' button.
            dgvBronMonstersVerwijderRow(e.RowIndex, "BUTTON")
        End If
    End Sub

    Private Sub lstTekeningenProject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTekeningenProject.SelectedIndexChanged, lstTekeningenProject.SelectedValueChanged
        ' SelectedIndex is -1 when no drawing is selected. This handler runs for both selection
        ' events, so the three drawing buttons are enabled exactly when one entry is chosen.
        Dim lbGekozen As Boolean = lstTekeningenProject.SelectedIndex > -1
        btnTekeningenProjectOpen.Enabled = lbGekozen
        btnTekeningenProjectOpenJHT.Enabled = lbGekozen
        btnTekeningenProjectGraphicsMarker.Enabled = lbGekozen
    End Sub

    ' Dubbelklikken op het tijdstip van de inspectie vult het huidige tijdstip in.
    Private Sub txtTijdstipInspectie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTijdstipInspectie.DoubleClick
        ' "HH:mm" is the 24-hour clock, so at quarter past two in the afternoon the field becomes
        ' "14:15". txtTijdstipInspectie is listed in Projectveld_TextChanged, so this change also
        ' marks the project as changed.
        txtTijdstipInspectie.Text = Format(Now, "HH:mm")
    End Sub

    ''' <summary>
    ''' Zet een inventarisatie volgens SC540:2011 om naar de opzet van de Arboregeling 2017, als
    ''' adres of als complex: het eerste onderzoeksplan van na 2017 wordt het plan van het project.
    ''' </summary>
    Private Sub mnProjectConverteer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnProjectConverteerAdres.Click, mnProjectConverteerComplex.Click
        ' Both convert menu items share this handler, and the clicked item decides whether the
        ' project becomes a complex.
        Dim lbComplex As Boolean = sender Is mnProjectConverteerComplex
        ' The question text depends on the chosen form (complex or address). Answering No leaves
        ' the project untouched.
        If MsgBox(If(lbComplex, TEKST(3876), TEKST(3875)), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
        ' Plans are searched from 1 upward. The first plan whose Pre2017 and NEN2991 are both not
        ' "1" is taken. If no plan matches, the loop ends without a message and the convert menus
        ' stay visible.
        For liPlan As Integer = 1 To giNrInvestigationPlans
            If gsInvestigationPlan(liPlan).Pre2017 <> "1" AndAlso gsInvestigationPlan(liPlan).NEN2991 <> "1" Then
                giInvestigationPlanSelected = liPlan
                gbComplex = lbComplex
                ' SetTypeInventarisaties rebuilds the type label and cmbOnderzoekOpzet from the
                ' newly selected plan and the plan list.
                gsRALVORIAAsbestos.SetTypeInventarisaties(lblInspectieTypeInventarisaties, cmbOnderzoekOpzet, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan, TYPESINV)
                ' The three convert menus are hidden once a plan has been set, so the project
                ' cannot be converted a second time from this screen.
                mnProjectConverteer.Visible = False
                mnProjectConverteerAdres.Visible = False
                mnProjectConverteerComplex.Visible = False
                ' The change is recorded both through lbDataGewijzigd and through
                ' SetControlsProjectChange, so the conversion is treated as an unsaved change of
                ' the project.
                lbDataGewijzigd = True
                SetControlsProjectChange(True, 0)
                ' The loop stops at the first matching plan, so later plans that also qualify are
                ' never considered.
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Een nieuwe analyseopdracht voor het laboratorium, in het opdrachtscherm van de
    ''' laboratoriumcommunicatie. Het scherm krijgt het project, de laboratoriuminformatie
    ''' (LaboratoriumLogin.ini), de contactpersoon (LaboratoriumAlgemeen.ini [General]), elk de
    ''' lokale boven de centrale zoals Configuratie ze schrijft, de map van de niet verzonden
    ''' opdrachten en de monsters (records 14) met hun bronnen ("MNSTR" en het bronrecord: veld
    ''' 38 is de index die veld 2 van een monster noemt). De opdracht die het teruggeeft komt als
    ''' record 17 in het project, met de velden zoals mod_VelsaviaProjectenDB ze leest.
    ''' Het scherm krijgt een kopie van de laboratoriuminformatie met de wachtwoorden zoals ze getypt
    ''' zijn (LaboratoriumInformatie), die na het scherm weer vervalt.
    ''' </summary>
    Private Sub btnAnalyseopdrachtAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnalyseopdrachtAdd.Click
        ' The project must pass validation and be saved before an order is created. If that fails,
        ' no order screen opens. The same call at the end stores the new record 17.
        If Not ProjectValideerEnSlaOp("OPSLAANDOORGAAN") Then Exit Sub
        Dim lbOk As Boolean = False
        ' The constructor reports through lbOk whether the activation in
        ' gsActivatieLaboratoriumOpdracht allows laboratory orders. The form is created either
        ' way, which is why it is disposed on the failure path too.
        Dim lForm As New IxdeRa.frmLabOpdracht(gsActivatieLaboratoriumOpdracht, lbOk, gsDirConfigCentraal, gsDirCommunicatie)
        If Not lbOk Then
            MsgBox("De laboratoriumcommunicatie is niet geactiveerd", MsgBoxStyle.Information, gsSoftwareNaam)
            lForm.Dispose()
            Exit Sub
        End If
        ' GetTempFileName creates an empty temporary file and returns its path.
        ' LaboratoriumInformatie fills it with the copy that holds the typed passwords. If
        ' LaboratoriumLogin.ini exists nowhere, the form is given the path of the missing file
        ' instead, and this temporary file stays empty until it is deleted.
        Dim lsLaboInformatie As String = IO.Path.GetTempFileName()
        ' The local LaboratoriumAlgemeen.ini is used when it exists; otherwise the central one is.
        ' The General section supplies the contact person fields below.
        Dim loLaboConfig As New RALVORIA.General.iniFile(If(IO.File.Exists(gsDirConfig & "LaboratoriumAlgemeen.ini"), gsDirConfig, gsDirConfigCentraal) & "LaboratoriumAlgemeen.ini")
        ' CreateDirectory does nothing when the folder already exists. This guarantees that the
        ' working folder handed to the form as DirProjectWerk is present.
        IO.Directory.CreateDirectory(gsDirProjectAktueel & "Analyseopdrachten\")
        With lForm
            .SoftwareNaam = gsSoftwareNaam
            .ConfigCentraal = gsDirConfigCentraal
            .ProjectCode = gsProjnaam
            .ProjectNaam = PROJOMSCH
            .DirProjectAktueel = gsDirProjectAktueel
            .DirProjectWerk = gsDirProjectAktueel & "Analyseopdrachten\"
            ' This is the copy with plain passwords, because the laboratorium module cannot read
            ' the encrypted values from Configuratie.
            .BestandLaboratoriumInformatie = LaboratoriumInformatie(lsLaboInformatie)
            ' Orders that cannot be sent are stored in this central folder.
            ' OpnieuwVerzendenLabopdracht later looks for them there by name.
            .OpslaanNietVerzondenOpdrachten = gsDirConfigCentraal & "Niet verzonden opdrachten\"
            .ContactpersoonNaam = loLaboConfig.GetString("General", "ContactpersoonNaam", "")
            .ContactpersoonFunctie = loLaboConfig.GetString("General", "ContactpersoonFunctie", "")
            .ContactpersoonEmail = loLaboConfig.GetString("General", "ContactpersoonEmail", "")
            .ContactpersoonTelefoon = loLaboConfig.GetString("General", "ContactpersoonTelefoon", "")
            ' De status die een opnieuw verzonden opdracht krijgt (btnAnalyseopdrachtReSend_Click).
            .StatusCorrectVerzonden = TEKST(2307)
            ' These two status texts separate a sent order from one that was created but not sent.
            ' The record built below compares against TEKST(2307) to fill its sent flag.
            .StatusWelAangemaaktNietVeronden = TEKST(2306)
            ' The property is set once for each non-empty record 14, in record order, so the form
            ' receives the samples one record per assignment. Blank records are skipped.
            For liIndex As Integer = 1 To giNr14Records
                If gs14Records(liIndex) <> "" Then .BeschikbareMonsters = gs14Records(liIndex)
            Next
            ' A field definition with KEYFLD "2" describes a source; the complex overview also
            ' uses "2" for its source columns and "1" for rooms. Each source definition is passed
            ' with the prefix "MNSTR|", one assignment per field.
            For liFld As Integer = 1 To NFLDS
                If KEYFLD(liFld) = "2" Then .RuimteBronnen = "MNSTR|" & FLDS(liFld)
            Next
        End With
        ' The order screen is modal, so its result is read only after the user has closed it.
        lForm.ShowDialog(Me)
        ' The copy with plain passwords is deleted as soon as the order screen closes. It
        ' therefore exists only while the screen is open.
        IO.File.Delete(lsLaboInformatie)
        With lForm.GetResult
            ' An empty IDOpdracht means no order was made, for example when the screen was closed
            ' without one. In that case no record is added.
            If Not String.IsNullOrEmpty(.IDOpdracht) Then
                ' gs17Records is 1-based: the count is raised first and ReDim Preserve grows the
                ' array while keeping the existing records. The new record goes into the last
                ' slot.
                giNr17Records += 1
                ReDim Preserve gs17Records(giNr17Records)
                ' Field 1 is the record type "17", followed by date, status, order ID, customer
                ' code, samples and sample indexes in fields 2 to 7. Field 8 is the file name,
                ' field 9 is left empty, field 10 is the laboratory and field 11 is the sent flag.
                ' Field 12 holds the raw samples. A status equal to TEKST(2307) gives "1" in field
                ' 11; any other status gives "0". OpnieuwVerzendenLabopdracht builds its file name
                ' from fields 4 and 5.
                gs17Records(giNr17Records) = "17|" & .DatumOpdracht & "|" & .Status & "|" & .IDOpdracht & "|" & .Klantcode & "|" & .Monsters & "|" & .MonstersIndexen & "|" &
                                             .Bestandsnaam & "||" & .Laboratorium & "|" & If(.Status = TEKST(2307), "1", "0") & "|" & .MonstersRuw & "|"
            End If
        End With
        lForm.Dispose()
        ' The order list is refilled and the project is saved again, so the new record 17 is shown
        ' and stored before the user leaves.
        FillAnalyseOpdrachten("")
        ProjectValideerEnSlaOp("OPSLAANDOORGAAN")
    End Sub

    ' Een tik in een veld dat de focus al heeft geeft geen GotFocus: het toetsenbord komt dan
    ' alsnog op het scherm.
    Private Sub Invoerveld_Aangetikt(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtBronAfTeBakenenGebied.MouseClick, txtComplexcode.MouseDown
        ' A tap on a field that already has focus raises no GotFocus. This handler therefore shows
        ' the keyboard on a left button press. One field reacts on MouseClick, the other on
        ' MouseDown.
        If e.Button = MouseButtons.Left Then ShowKeyboard("")
    End Sub

    ' Een tik op de pagina naast de velden beëindigt de invoer: het veld verliest de focus (en
    ' daarmee verdwijnt het toetsenbord).
    Private Sub tabpageNAWGegevens_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabpageNAWGegevens.Click
        ' Clearing ActiveControl takes the focus away from the current field. Its LostFocus then
        ' runs Invoerveld_LostFocus, which hides the keyboard.
        Me.ActiveControl = Nothing
    End Sub

    ' Het type inventarisatie ligt vast sinds het project is aangemaakt en het label kan het
    ' afkappen: een tik erop toont de onderzoeksopzet en het type voluit.
    Private Sub lblInspectieTypeInventarisaties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInspectieTypeInventarisaties.Click
        ' An empty or blank label has nothing worth showing, so no message box appears.
        If lblInspectieTypeInventarisaties.Text.Trim = "" Then Exit Sub
        ' The message shows the research setup and the full type text on separate lines.
        MsgBox(cmbOnderzoekOpzet.Text & vbCrLf & lblInspectieTypeInventarisaties.Text, MsgBoxStyle.Information, gsSoftwareNaam)
    End Sub

    ' Enter in het LAVS-zaaknummer: het nummer wordt gecontroleerd en de LAVS-menu's volgen het.
    Private Sub txtLAVSZaaknummerProject_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtLAVSZaaknummerProject.KeyDown
        ' Only Enter triggers the check; every other key is typed normally.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' SuppressKeyPress drops the KeyPress for this Enter, so the key adds nothing to the
        ' field.
        e.SuppressKeyPress = True
        ' The number is uppercased and trimmed before the check. If that changes the text,
        ' Projectveld_TextChanged also marks the project as changed.
        txtLAVSZaaknummerProject.Text = txtLAVSZaaknummerProject.Text.ToUpper.Trim
        ' FillLAVSStatus is run after the text is normalised, so it works on the cleaned number.
        LAVS.FillLAVSStatus()
    End Sub

    ' De mijlpalen worden vanuit het opgeslagen project geëxporteerd: bij het openen van het menu
    ' worden openstaande wijzigingen eerst vastgelegd.
    Private Sub mnMijlpalenExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnMijlpalenExport.Click
        ' btnOpslaan is enabled only while there are changes to save. Calling its click handler
        ' directly stores them before the export, so the export reads the saved project.
        If btnOpslaan.Enabled Then btnOpslaan_Click(btnOpslaan, e)
    End Sub

    ' Het kader van de risicobeoordeling (BRL) in de kleur van de risicoklasse; in de cirkel het
    ' aantal punten als het label daarvoor niet getoond wordt.
    Private Sub Risicobeoordeling_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlRisicobeoordeling.Paint, circRisicobeoordeling.Paint
        ' One handler paints both controls: the border of the panel and the extra text inside the
        ' circle.
        If sender Is pnlRisicobeoordeling Then
            ' An empty circle text means there is no risk class yet, so no border is drawn.
            If circRisicobeoordeling.Text = "" Then Exit Sub
            ' The 2-pixel pen is centred on the rectangle's edge. The inset keeps the whole line
            ' inside the panel: for a 100 by 60 client area the rectangle runs from (1,1) to
            ' (98,58), and the line covers pixels 0 to 99 across.
            Using loPen As New Pen(circRisicobeoordeling.ProgressColor, 2)
                e.Graphics.DrawRectangle(loPen, 1, 1, pnlRisicobeoordeling.ClientSize.Width - 3, pnlRisicobeoordeling.ClientSize.Height - 3)
            End Using
        ElseIf Not lbRisicobeoordelingPunten.Visible AndAlso lbRisicobeoordelingPunten.Text <> "" Then
            Dim loVlak As Rectangle = circRisicobeoordeling.ClientRectangle
            ' The drawing area is moved down by a quarter of its height, using integer division.
            ' For a height of 80 it moves 20 pixels, so the centred points sit below the middle of
            ' the circle.
            loVlak.Y += loVlak.Height \ 4
            ' TextRenderer draws the points text centred both ways in the shifted area, in the
            ' circle's own font and colour.
            TextRenderer.DrawText(e.Graphics, lbRisicobeoordelingPunten.Text, circRisicobeoordeling.Font, loVlak, circRisicobeoordeling.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

End Class

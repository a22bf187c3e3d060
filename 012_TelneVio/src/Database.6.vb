Partial Module Database

    ''' <summary>
    ''' Reads one line from an already open file number and returns it. A line whose leading type
    ''' code is listed below comes back unchanged. Any other line, including an empty one, is
    ''' returned as converted by KEYWORD with the "ARABAS" table. Errors are not raised to the
    ''' caller because On Error Resume Next is active.
    ''' </summary>
    Public Function ReadAsbRow(ByVal shoFreefile As Short) As String
        'Code upgraded 24-04-2015

        On Error Resume Next

        Dim sLineRecord As String
        Dim bRecord As Boolean

        ' LineInput moves the file position on by one line. If the read fails, for example past
        ' end of file, the error is swallowed and sLineRecord stays Nothing. Left then yields "",
        ' so that line still goes through KEYWORD below.
        sLineRecord = LineInput(shoFreefile)
        bRecord = True

        'Controle exportlijn van PC on PDA vergelijken met record types op projectniveau
        If Left(sLineRecord, 2) = "0|" Then bRecord = False  'project
        If Left(sLineRecord, 2) = "1|" Then bRecord = False  'project inspection
        If Left(sLineRecord, 2) = "2|" Then bRecord = False  'project objecten
        If Left(sLineRecord, 2) = "3|" Then bRecord = False  'echte invoertechnieken met afmetingen 
        If Left(sLineRecord, 2) = "4|" Then bRecord = False  'bronnen 
        If Left(sLineRecord, 2) = "5|" Then bRecord = False  'photoitems welke bij bronnen horen EN opnamemoment heeft 
        If Left(sLineRecord, 2) = "6|" Then bRecord = False  'photoitems welke bij vrije photoinspecties horen 
        If Left(sLineRecord, 2) = "7|" Then bRecord = False  'vrije PDF bijlage
        If Left(sLineRecord, 2) = "8|" Then bRecord = False  'beperkte doelruimte
        If Left(sLineRecord, 2) = "9|" Then bRecord = False  'kaders
        'PC
        If Left(sLineRecord, 3) = "10|" Then bRecord = False  'project photos
        If Left(sLineRecord, 3) = "11|" Then bRecord = False  'project privacy
        If Left(sLineRecord, 3) = "12|" Then bRecord = False  'project calamiteiten
        If Left(sLineRecord, 3) = "13|" Then bRecord = False  'project ARBO
        If Left(sLineRecord, 3) = "14|" Then bRecord = False  'project Algemeen
        If Left(sLineRecord, 3) = "15|" Then bRecord = False  'project veiligheidspoorten
        If Left(sLineRecord, 3) = "16|" Then bRecord = False  'project start&eind
        If Left(sLineRecord, 3) = "17|" Then bRecord = False  'project Risk & Safety Assessment
        If Left(sLineRecord, 3) = "18|" Then bRecord = False  'project bepaalde axqa dingen
        If Left(sLineRecord, 3) = "19|" Then bRecord = False  'project Timewax (=Projecttijden)
        If Left(sLineRecord, 3) = "20|" Then bRecord = False  'opmerkingen per project
        If Left(sLineRecord, 3) = "21|" Then bRecord = False  'cognosrapport-verborgen opmerkingen met verborgen OBJECTNUMMERS !!
        If Left(sLineRecord, 3) = "22|" Then bRecord = False  'Rickerasbestvrijverlaringsonderzoek (oude versie)
        If Left(sLineRecord, 3) = "23|" Then bRecord = False  'unieke records welke per monster of per ruimte horen
        If Left(sLineRecord, 3) = "24|" Then bRecord = False  'lijnrecords welke per monster horen
        If Left(sLineRecord, 3) = "25|" Then bRecord = False  'lijnrecords welke per ruimte horen
        If Left(sLineRecord, 3) = "26|" Then bRecord = False  'lijnrecords welke per deelmonster horen
        If Left(sLineRecord, 3) = "27|" Then bRecord = False  'lijnrecords welke per ruimte horen - tevens zijn het hier relaties TUSSEN een project en algplgrond+verplichtstoffen (ondergrond)
        If Left(sLineRecord, 3) = "28|" Then bRecord = False  'rustaantastings/Abestverw.verkl (nieuw)
        If Left(sLineRecord, 3) = "29|" Then bRecord = False  'per RALVORIA toepassingen-afkortingen 
        If Left(sLineRecord, 3) = "30|" Then bRecord = False  'origens in verbinding met de bron
        If Left(sLineRecord, 3) = "31|" Then bRecord = False  'tekst in verbinding met een monster
        If Left(sLineRecord, 3) = "32|" Then bRecord = False  'tekst in verbinding met een monster
        If Left(sLineRecord, 3) = "33|" Then bRecord = False  'EnRia
        If Left(sLineRecord, 3) = "34|" Then bRecord = False  'LimstoneTestResults
        If Left(sLineRecord, 3) = "35|" Then bRecord = False  'Project NEN2991 Meldingsformulierinsluitalages
        If Left(sLineRecord, 3) = "36|" Then bRecord = False  'PALIis tabel
        If Left(sLineRecord, 3) = "37|" Then bRecord = False  'LOSSEVEZEBON tabel
        If Left(sLineRecord, 3) = "38|" Then bRecord = False  'GEBRUIKERSINVOER tabel
        If Left(sLineRecord, 3) = "39|" Then bRecord = False  'OVERIG tabel
        If Left(sLineRecord, 3) = "40|" Then bRecord = False  'WESTERS tabel
        If Left(sLineRecord, 3) = "41|" Then bRecord = False  'oplevering forensisch onderzoek findingsnr records
        If Left(sLineRecord, 3) = "42|" Then bRecord = False  'tabel minimale gehaltes
        If Left(sLineRecord, 3) = "43|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_1 tabel
        If Left(sLineRecord, 3) = "44|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_2 tabel
        If Left(sLineRecord, 3) = "45|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_3 tabel
        If Left(sLineRecord, 3) = "46|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_4 tabel
        If Left(sLineRecord, 3) = "47|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_5 tabel
        If Left(sLineRecord, 3) = "48|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_6 tabel
        If Left(sLineRecord, 3) = "49|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_7 tabel
        If Left(sLineRecord, 3) = "50|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_8 tabel
        If Left(sLineRecord, 3) = "51|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_9 tabel
        If Left(sLineRecord, 3) = "52|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_10 tabel
        If Left(sLineRecord, 3) = "53|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_11 tabel
        If Left(sLineRecord, 3) = "54|" Then bRecord = False  'TSP(Transmissie Microscoop) Lvlg_12 tabel
        If Left(sLineRecord, 3) = "55|" Then bRecord = False  'Betondoos tabel
        If Left(sLineRecord, 3) = "56|" Then bRecord = False  'Bonnummers TSP(Transmissie Microscoop) Velsavia Houtdictum tabel
        If Left(sLineRecord, 3) = "57|" Then bRecord = False  'Bonnummers TSP(Transmissie Microscoop) Non Velsavia Houtdictum tabel
        If Left(sLineRecord, 3) = "58|" Then bRecord = False  'Opslag TSP(Transmissie Microscoop) Non Velsavia Houtdictum tabel
        If Left(sLineRecord, 3) = "59|" Then bRecord = False  'Bonverzoek met bijbehorende tabellen (o.a. Bonnummer)
        If Left(sLineRecord, 3) = "60|" Then bRecord = False  'BonverzoekDetectieGrenswaarde met bijbehorende tabellen (o.a. Bonnummer)
        If Left(sLineRecord, 3) = "61|" Then bRecord = False  'Bonverzoek Houtdictum export met bijbehorende tabellen (o.a. Bonnummer)
        If Left(sLineRecord, 3) = "62|" Then bRecord = False  ' daadwerkelijke export sversie NETTO BEDRAG
        If Left(sLineRecord, 3) = "63|" Then bRecord = False  ' daadwerkelijke export sversie KORTINGS % Opdracht
        If Left(sLineRecord, 3) = "64|" Then bRecord = False  ' installatieoveerzicht
        If Left(sLineRecord, 3) = "65|" Then bRecord = False  ' installatieoveerzicht NON VELSAVIA
        If Left(sLineRecord, 3) = "66|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "67|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "68|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "69|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "70|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "71|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "72|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "73|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "74|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "75|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "76|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "77|" Then bRecord = False  'MARKER EXPORT 20-12-2013
        If Left(sLineRecord, 3) = "78|" Then bRecord = False  'CE 20-11-2014
        If Left(sLineRecord, 3) = "79|" Then bRecord = False  'alleen PDA
        If Left(sLineRecord, 3) = "80|" Then bRecord = False
        If Left(sLineRecord, 3) = "81|" Then bRecord = False
        If Left(sLineRecord, 3) = "82|" Then bRecord = False
        If Left(sLineRecord, 3) = "83|" Then bRecord = False
        If Left(sLineRecord, 3) = "84|" Then bRecord = False
        If Left(sLineRecord, 3) = "85|" Then bRecord = False
        If Left(sLineRecord, 3) = "86|" Then bRecord = False
        If Left(sLineRecord, 3) = "87|" Then bRecord = False
        If Left(sLineRecord, 3) = "88|" Then bRecord = False
        If Left(sLineRecord, 3) = "89|" Then bRecord = False
        ' 90| is the highest two-digit code kept as is. Lines starting 91| to 99| fall through to
        ' KEYWORD.
        If Left(sLineRecord, 3) = "90|" Then bRecord = False
        ' This needs its own test because the Mid check below looks at positions 4 and 5. In
        ' "200|", position 4 is the bar itself, not "0".
        If Left(sLineRecord, 4) = "200|" Then bRecord = False 'ARAB_INV
        ' This matches any four-character code whose last character is 0. Mid("3000|abc", 4, 2) is
        ' "0|", so that line is kept. Mid("3001|abc", 4, 2) is "1|", so that line is converted.
        If Mid(sLineRecord, 4, 2) = "0|" Then bRecord = False 'ARAB

        ' This is True for every line not caught above, also for blank lines and text without a
        ' numeric prefix.
        If bRecord = True Then
            sLineRecord = KEYWORD("ARABAS", sLineRecord, 2)  '06-02-2007 einde tabel Araba's ingebouwd
        End If

        ReadAsbRow = sLineRecord
    End Function

    ''' <summary>
    ''' Resets every project-level global before a project is started or loaded. With SetDefaults
    ''' False the fields handled by the SetDefaultValue calls still go through those calls, with the
    ''' flag passed on. Today's date and the two ini settings are read on every call, whatever
    ''' SetDefaults is.
    ''' </summary>
    Public Sub EmptyGlobalVariables(Optional ByVal SetDefaults As Boolean = False)
        'Purpose : Empty all global variables
        'Arguments:
        'Returns : -
        'Date    : 18-12-2015

        gsRALVORIAGraphicsMarkerPlusGeneral = Nothing
        ' The index is reset together with the marker value cleared just above, so the two stay
        ' consistent.
        giRALVORIAGraphicsMarkerPlusGeneralIndex = 0
        gsProjnaam = ""
        gsProjectFase = ""
        PROJOMSCH = ""
        ' CStr of a Date uses the current culture's short date format. The stored text therefore
        ' differs between machines with different regional settings.
        DATUMINS = CStr(Today)
        gsInspectieTijdstip = ""
        gsProjectGUID = ""
        TYPESINV = "000"
        gsLocationStreet = ""
        gsLocationNumber = ""
        gsLocationNumberLetter = ""
        gsLocationNumberAddition = ""
        ' These flags are strings holding "1" or "0", not Booleans. This group starts at "1",
        ' while most other flags below start at "0".
        gsVooronderzoekVoldoet = "1"
        gsVooronderzoekVoldoetToelichting = ""
        gsArbeidsmiddelenVoldoet = "1"
        gsArbeidsmiddelenVoldoetToelichting = ""
        gsConformWerkplan = "1"
        gsConformWerkplanToelichting = ""

        gsTechnischVerantwoordelijke = ""
        ' The value that remains comes from SetDefaultValue. The empty assignment on the line
        ' above is always overwritten. The same pattern follows for the other SetDefaultValue
        ' calls.
        gsTechnischVerantwoordelijke = SetDefaultValue("TechnischVerantwoordelijke", "", SetDefaults)

        gsReikwijdteOnderzoekToelichting = ""
        gsGeschiktheidOnderzoekToelichting = ""
        gsReikwijdteOnderzoekNamelijk = ""
        gsReikwijdteOmvangInspectie = ""
        POSTCODE = ""
        WOONPLAATS = ""
        ' This leaves the global itself holding "" instead of Nothing for any later code that
        ' reads it.
        If IsNothing(gsDefaultInspecteur) = True Then
            gsDefaultInspecteur = ""
        End If

        ' Names separated by "#" become a comma list. " X#Y " becomes "X, Y". Trim removes only
        ' the outer spaces.
        INSPECTEUR = Trim(gsDefaultInspecteur).Replace("#", ", ")

        gsOpdrachtgeverNaam = ""
        gsLAVSZaaknummer = ""
        gsLAVSDirectAccepteren = "1"
        gsLAVSStatusExport = "0"
        gsLAVSProjectcode = ""
        gsLAVSActiveringscode = ""
        gsLAVSOpnemenInComplex = "0"
        gsLAVSEindrapport = ""
        gsLAVSRecordIDInAPEX = ""
        gsLAVSDatumAcceptatie = ""
        gsLAVSDatumMelding = ""
        gsLAVSDatumExport = ""
        gsLAVSDatumoplevering = ""
        gsProjectNEN2991 = "0"
        gsExtraVeldenPerAdres = ""
        OPMPROJ = ""
        gsComplexcode = ""
        gsProjectMonsterTellerStart = "1"
        gsProjectBronnummerTellerStart = "1"

        gsGemeente = ""

        gsMeldingsformulierAangemaakt = "0"

        gsBronHoeveelheidInvoertechniekGebruikt = "3"

        gsOpdrachtOmschrijving = ""
        gsOpdrachtOmschrijving = SetDefaultValue("OpdrachtOmschrijving", "", SetDefaults)

        gsOrdernummer = ""
        gsOpdrachtDestructiefWerkenToegestaan = "0"

        gsOnderwerpInspectie = ""
        ' Onderwerp goes through its own function, SetDefaultValueOnderwerp, not the shared
        ' SetDefaultValue.
        gsOnderwerpInspectie = SetDefaultValueOnderwerp("Onderwerp", "", SetDefaults)

        gsOnderwerpInspectieAnders = ""
        gsOnderwerpInspectieOpmerking = ""

        gsProjectSpecifiekeBeperkingen = ""

        gsLocatieOmschrijving = ""
        gsBouwgeschiedenis = ""
        gsToekomstigGebruik = ""
        gsBouwjaar = ""
        gsBouwjaar = SetDefaultValue("Bouwjaar", "", SetDefaults)

        gsProjectTechnischeRuimte = ""
        gsProjectKelder = ""
        gsProjectTypeObject = ""
        gsProjectZolder = ""
        gsProjectAantalBouwlagen = ""

        gsVooronderzoekSamenvatting = ""
        gsVooronderzoekSamenvatting = SetDefaultValue("SamenvattingVooronderzoek", "", SetDefaults)

        gsKadastraleGegevens = ""
        gsOppervlak = ""
        gsOppervlakBebouwd = ""
        gsGebruikersVanOnderzochteObject = ""
        gsGebruikersVanOnderzochteObjectAdres = ""
        gsGebruikersVanOnderzochteObjectPostcode = ""
        gsGebruikersVanOnderzochteObjectPlaats = ""
        gsEerderUitgevoerdOnderzoekSamenvatting = ""
        gsProjectFunctie = ""
        gsDoelRapport = ""
        gsAanleidingInventarisatie = ""
        gsAanleidingInventarisatie = SetDefaultValue("Aanleiding", "", SetDefaults)

        gsProjectFunctie = ""

        gsBeperkteDoelruimteJaNee = "0"
        gsBeperkteDoelruimte = ""

        gsEnriaFlag = "0"
        giEnriaBronvolgnummer = 0

        gsAfwijkingen = ""
        gsOnvolledigOnderzoek = ""

        gs0Onderzoek = ""
        gs0OnderzoekAdvies = "0"
        gsDestructiefWerkUitgevoerdToelichting = ""
        gsDestructiefWerkUitgevoerd = "0"
        gsToplaagInspectie = "0"
        gsSafetyPrecautionsRemarks = ""
        gsSafetyPrecautions = "1"
        gsRemediationConclusionEndRemarks = ""
        gsRemediationConclusionEnd = "1"
        gsRemediationNotInspectedItems = ""

        gsOpdrachtgeverAdres = ""
        gsOpdrachtgeverPostcode = ""
        gsOpdrachtgeverPlaats = ""
        gsOpdrachtgeverContTitel = ""
        gsOpdrachtgeverContVoorl = ""
        gsOpdrachtgeverContNaam = ""
        gsOpdrachtgeverTelefoon = ""
        gsOpdrachtgeverEmail = ""
        gsOpdrachtgeverKlantcode = ""
        gsOpdrachtgeverLogoNaam = ""

        gsEigenaarNaam = ""
        gsEigenaarLogoNaam = ""
        gsEigenaarAdres = ""
        gsEigenaarPostcode = ""
        gsEigenaarPlaats = ""
        gsEigenaarTelefoon = ""
        gsEigenaarEmail = ""

        gsPlanningStart = ""
        gsPlanningStartTijd = ""
        gsPlanningEindeVerwacht = ""
        gsPlanningEindeVerwachtTijd = ""
        gsPlanningUitvoerenDoor = ""
        gsPlanningCalamiteit = "0"

        gsTimewaxExport = ""
        gsTimewaxAddReportDateTimeExport = ""
        gsTimewaxAddReportDateTimeDatum = ""
        gsTimewaxAddReportDateTimeDoor = ""
        gsTimewaxAddReportDateTimeTijd = ""

        gsTimewaxHardeBoeking = "0"
        gsTimewaxAddReportHardeBoeking = "0"
        gsControleStukken = "0"
        gsControleOverige = "0"
        gsControleOverigeTekst = ""
        gsMogelijkAanwezigeToepassingen = ""
        gsEerderOnderzoekUitgevoerd = "0"
        gsAangeleverdeDocumentenKadKaar = "0"
        gsAangeleverdeDocumentenPlattegrond = "0"
        gsAangeleverdeDocumentenRapporages = "0"
        gsAangeleverdeDocumentenFotos = "0"
        gsInterviewBewoners = "0"
        gsInterviewGebruiker = "0"
        gsInterviewAannemers = "0"
        gsInterviewTechnischeDienst = "0"
        gsInterviewOverige = "0"
        gsLocatieTelefoon = ""
        gsLocatieEmail = ""
        gsLocatieInGebruik = ""
        gsBouwwerk = ""
        ' Bouwwerk also has its own function, SetDefaultValueBouwwerk.
        gsBouwwerk = SetDefaultValueBouwwerk("Bouwwerk", "", SetDefaults)

        gsBouwwerkOverige = ""
        ' These two fields are never blanked. They take the ini setting from section General on
        ' every reset, with "" passed as the fallback.
        gsLocatieObject = IniFileVelsaviaIni.GetString("General", "DefaultMeldingsformulierObject", "")
        gsLocatieOverig = IniFileVelsaviaIni.GetString("General", "DefaultMeldingsformulierOverig", "")
        gsLocatieToegangsvoorwaarden = ""
        gsLocatieCalamiteiten = ""

        gsECDateStart = ""
        gsECDateEnd = ""
        gsECTimeStart = ""
        gsECTimeEnd = ""
        gsECRemediationCompany = ""
        gsECRemediationCompanyAddress = ""
        gsECRemediationCompanyTown = ""
        gsECRemediationCompanyContact = ""
        gsECRemediationHandbookCode = ""
        gsECRemediationHandbookRemarks = ""
        gsECRemediationExplanation = ""
        gsECDocumentsApproved = "1"
        gsECDocumentsRemarks = ""
        gsECRemediationRiskClass = ""
        gsECRemediationWeather = ""
        gsECRemediationVrijgaveDTA = "1"
        gsECRemediationSloopmeldingAanwezig = "1"
        gsECDecontaminationUnit = "1"
        gsECMarks = "1"
        gsECStorageOfWaste = "1"
        gsCEOppervlakteInspectiegebied = ""
        gsCEWerkplanInOvereenstemming = "1"
        gsECRemediationWeatherTemperature = ""
        gsECRemediationSituation = ""
        gsRemediationNotInspectedItems = ""
        gsCERemediationCompanySC530 = "1"
        gsECRemediationDTAOnSite = "1"

        gs80Record = ""
        ' From here on the record counters and indexes go back to 0, so a following load counts
        ' its records from scratch.
        NFLDS = 0
        giNr10Records = 0
        giRuimteObjectIndex = 0
        giNrDeskresearchRecords = 0
        giNrNotitiesAfspraken = 0
        giNrUitslBepZBE = 0
        giNr14Records = 0
        giNr15Records = 0
        giNr16Records = 0
        giNrEerderUitgevoerdOnderzoek = 0
        giNr17Records = 0
        giMonsterIndex = 0
        giNr18Records = 0
        giNr19Records = 0
        giNr41Records = 0
        giNr62Records = 0
        giNr63Records = 0
        giNr64Records = 0
        giNr3Records = 0
        giNr5Records = 0
        giNr6Records = 0
        gs4Records = ""

        ' This is reset to -1, unlike the counters around it that go to 0.
        giInvestigationPlanSelected = -1

        gbComplex = False
        gs78Record = ""

        giNrTekeningenProject = 0
        giNrMileStonesExported = 0
        giNrTussentijdsOpslaan = 0

        gsDefaultInspecteurWerk = ""

        giNrItemsAandacht = 0
        ' ReDim without Preserve drops the old contents. It leaves an array of one empty element
        ' at index 0, not an empty array. The count of 0 set just above is what marks the list as
        ' empty. The same holds for gsItemsAandachtNiet below.
        ReDim gsItemsAandacht(0)
        giNrItemsAandachtNiet = 0
        ReDim gsItemsAandachtNiet(0)

    End Sub

    ''' <summary>
    ''' The value a new project gets for a field: DefaultValue in the field's section of
    ''' ShowHide.ini. Without SetDefaults the given default is returned.
    ''' </summary>
    Public Function SetDefaultValue(ByVal lsSection As String, ByVal lsDefault As String, ByVal SetDefaults As Boolean) As String
        If Not SetDefaults OrElse IsNothing(IniFileShowHide) Then Return lsDefault
        Return IniFileShowHide.GetString(lsSection, "DefaultValue", lsDefault)
    End Function

    ''' <summary>
    ''' Onderwerp holds the code of its choice: "1" to "4", or "9" for anders.
    ''' </summary>
    Public Function SetDefaultValueOnderwerp(ByVal lsSection As String, ByVal lsDefault As String, ByVal SetDefaults As Boolean) As String
        Dim lsValue As String = SetDefaultValue(lsSection, lsDefault, SetDefaults)
        Select Case lsValue
            Case "1", "2", "3", "4", "9"
                Return lsValue
        End Select
        Return lsDefault
    End Function

    ''' <summary>
    ''' Bouwwerk holds a "0" or "1" for each kind of building, in the order of its checkboxes.
    ''' </summary>
    Public Function SetDefaultValueBouwwerk(ByVal lsSection As String, ByVal lsDefault As String, ByVal SetDefaults As Boolean) As String
        Dim lsValue As String = SetDefaultValue(lsSection, lsDefault, SetDefaults)
        For Each lcChar As Char In lsValue
            If lcChar <> "0"c And lcChar <> "1"c Then Return lsDefault
        Next
        Return lsValue
    End Function

    ''' <summary>
    ''' Adds the standard notes of NotitieAfsprakenDefault.ini (central before local, as the
    ''' configuration keeps them) to the notes of a new project.
    ''' </summary>
    Public Sub SetNotitieAfsprakenDefault()
        Dim lsFile As String = gsDirConfigCentraal & "NotitieAfsprakenDefault.ini"
        If Not System.IO.File.Exists(lsFile) Then lsFile = gsDirConfig & "NotitieAfsprakenDefault.ini"
        If Not System.IO.File.Exists(lsFile) Then Exit Sub

        Dim oIniFile As New iniFile(lsFile)
        Dim k As Integer = 1
        Dim lsTitel As String = oIniFile.GetString("Item1", "Titel", "")
        While lsTitel <> ""
            Dim lsDocument As String = oIniFile.GetString("Item" & k.ToString, "Document", "")
            ' "[config]" stands for the config folder that holds the document.
            If lsDocument.ToLower.StartsWith("[config]") Then
                lsDocument = lsDocument.Substring(8)
                If System.IO.File.Exists(gsDirConfigCentraal & lsDocument) Then
                    lsDocument = gsDirConfigCentraal & lsDocument
                Else
                    lsDocument = gsDirConfig & lsDocument
                End If
            End If
            giNrNotitiesAfspraken += 1
            ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
            gsNotitiesAfspraken(giNrNotitiesAfspraken) = gsRALVORIAAlgemeen.Maak12Record(lsTitel, Now.ToString, lsDocument, oIniFile.GetString("Item" & k.ToString, "Opmerking", ""), Now.ToString)
            k += 1
            lsTitel = oIniFile.GetString("Item" & k.ToString, "Titel", "")
        End While
    End Sub

End Module

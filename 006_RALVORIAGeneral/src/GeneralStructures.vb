''' <summary>
''' Defines the data for one project as three nested value types: APRData_Structure holds the
''' project-level fields, each of its SubLocations is a SubLocationData, and each of those holds a
''' Sources array of SourcesData. Most scalar fields, dates, areas and prices included, are Strings,
''' so parsing and formatting fall to the code that fills or reads them. Repeating lists are stored
''' as an Integer count beside an unsized String array. Since the structures have no methods,
''' keeping each count and its array in step is left to callers. Assigning a structure copies its
''' fields, but array fields still refer to the same arrays.
''' </summary>
Public Class GeneralStructures
    ''' <summary>
    ''' Each member is declared with Dim, which inside a Structure makes it Public. A value created
    ''' with New or left uninitialised has every String and array set to Nothing, every Integer at 0
    ''' and Complex at False, so readers should treat Nothing as an empty field.
    ''' </summary>
    Public Structure APRData_Structure
        Dim ProjectFase As String
        ''' <summary>
        ''' Apart from the counts, this is one of the few non-String scalars; it defaults to 0, so a
        ''' value of 0 cannot be told apart from one never assigned.
        ''' </summary>
        Dim RuimteObjectIndex As Integer ' Index van Objecten
        Dim ProjectOmschrijving As String
        Dim AanvullendeRubrieken As String
        Dim TypenInventarisatieUitgevoerd As String
        Dim LokatieAdres As String
        Dim PostcodeLokatie As String
        Dim Plaatsnaam As String
        Dim NaamInspecteurs As String
        ''' <summary>
        ''' Dates are kept as text, as are STARTDATE, Repdate and the EC and Planning dates below;
        ''' the structure fixes no format, so the code that writes a date decides how it must be
        ''' parsed later.
        ''' </summary>
        Dim DatumInspectie As String
        Dim Opdrachtgever As String
        Dim OpdrachtgeverNaam As String
        Dim ProjectOmschrijvingKort As String
        Dim Opmerkingen As String
        Dim OnderwerpInspectie As String
        Dim OnderwerpInspectieAnders As String
        Dim OnderwerpInspectieOpmerking As String


        Dim Bouwjaar As String
        Dim ProjectTechnischeRuimte As String
        Dim ProjectKelder As String
        Dim ProjectTypeObject As String
        Dim DoelRapport As String
        Dim ProjectFunctie As String
        Dim BeperkteDoelruimteJaNee As String
        Dim BeperkteDoelruimte As String
        Dim EnriaFlag As String
        Dim AanleidingInventarisatie As String
        Dim OpdrachtOmschrijving As String

        Dim ProjectZolder As String
        Dim ProjectAantalBouwlagen As String
        Dim KadastraleGegevens As String
        ''' <summary>
        ''' Areas are text as well; turning them into numbers, and which decimal separator that
        ''' expects, depends on the culture the reader uses.
        ''' </summary>
        Dim Oppervlak As String
        Dim OppervlakBebouwd As String
        Dim GebruikersVanOnderzochteObject As String
        Dim Complexcode As String
        Dim Gemeente As String
        Dim MeldingsformulierAangemaakt As String
        Dim BronHoeveelheidInvoertechniekGebruikt As String

        Dim OpdrachtDestructiefWerkenToegestaan As String
        Dim ToplaagInspectie As String
        Dim Projectcode As String

        ' Grid 10
        Dim Nr10Records As Integer
        ''' <summary>
        ''' Count and array are separate fields: ReDim of g10Records leaves Nr10Records unchanged,
        ''' and nothing here checks that the count fits the array bounds, so callers must update
        ''' both together. The grids below follow the same pattern.
        ''' </summary>
        Dim g10Records() As String

        ' Grid Deskresearch
        Dim NrDeskresearchRecords As Integer
        Dim DeskresearchRecords() As String

        ' Grid Notities
        Dim NrNotities As Integer
        Dim Notities() As String

        ' Grid Uitslagen Onderzoek per Ruimte
        Dim NrUitslBepZBE As Integer
        ''' <summary>
        ''' In a fresh value NrUitslBepZBE is 0 and UitslBepZBE is Nothing, so a loop should test
        ''' the count, or the array for Nothing, before indexing into it.
        ''' </summary>
        Dim UitslBepZBE() As String

        ' Grid 14
        Dim Nr14Records As Integer
        Dim g14Records() As String

        ' Grid 15
        Dim Nr15Records As Integer
        Dim g15Records() As String

        ' Grid 16
        Dim Nr16Records As Integer
        Dim g16Records() As String

        ' Grid 17
        Dim Nr17Records As Integer
        Dim g17Records() As String

        ' Grid 18
        Dim Nr18Records As Integer
        Dim g18Records() As String

        ' Grid 19
        Dim Nr19Records As Integer
        Dim g19Records() As String

        Dim ProjectSpecifiekeBeperkingen As String
        Dim LocatieOmschrijving As String
        Dim Bouwgeschiedenis As String
        Dim Afwijkingen As String
        Dim OnvolledigOnderzoek As String
        Dim gs0Onderzoek As String
        Dim gs0OnderzoekAdvies As String
        Dim ControleStukken As String
        Dim ControleOverige As String
        Dim ControleOverigeTekst As String
        Dim MogelijkAanwezigeToepassingen As String

        Dim EerderOnderzoekUitgevoerd As String
        Dim EerderUitgeverDoor As String
        Dim EerderUitgeverSCA As String
        Dim EerderUitgeverDIA As String
        Dim EerderUitgeverIDDIA As String
        Dim EerderUitgeverRapportnummer As String
        Dim EerderUitgeverVrijgave As String

        Dim AangeleverdeDocumentenKadKaar As String
        Dim AangeleverdeDocumentenPlattegrond As String
        Dim AangeleverdeDocumentenRapporages As String
        Dim AangeleverdeDocumentenFotos As String

        Dim InterviewBewoners As String
        Dim InterviewGebruiker As String
        Dim InterviewAannemers As String
        Dim InterviewTechnischeDienst As String
        Dim InterviewOverige As String

        Dim ToekomstigGebruik As String

        ''' <summary>
        ''' Here the array comes before its count, the reverse of the other pairs; field order makes
        ''' no difference to how the two are used together.
        ''' </summary>
        Dim EerderUitgevoerdOnderzoek() As String
        Dim NrEerderUitgevoerdOnderzoek As Integer

        Dim VooronderzoekSamenvatting As String
        Dim DestructiefWerkUitgevoerdToelichting As String
        Dim DestructiefWerkUitgevoerd As String

        ''' <summary>
        ''' Start and end are each split into a date string and a time string; combining them into
        ''' one DateTime is left to whoever reads them.
        ''' </summary>
        Dim ECDateStart As String
        Dim ECDateEnd As String
        Dim ECTimeStart As String
        Dim ECTimeEnd As String
        Dim ECRemediationCompany As String
        Dim ECRemediationHandbookCode As String
        Dim ECRemediationHandbookRemarks As String
        Dim ECRemediationInventoryCode As String
        Dim ECDocumentsApproved As String

        Dim ECRemediationCompanyAddress As String
        Dim ECRemediationCompanyTown As String
        Dim ECRemediationCompanyContact As String
        Dim ECRemediationriskclass As String
        Dim ECRemediationweather As String
        Dim ECRemediationVrijgaveDTA As String
        Dim ECRemediationSloopmeldingAanwezig As String
        Dim ConclusionSummary As String
        Dim ECDecontaminationUnit As String
        Dim ECMarks As String
        Dim ECStorageOfWaste As String
        Dim ECAreaSizeOfInspectionSite1 As String
        Dim ECProjectPlanInAccordanceWith As String
        Dim ECRemediationWeatherTemperature As String
        Dim ECRemediationSituation As String
        Dim ECNotInspectedLocations As String
        Dim ECRemediationCompanySC530Certificate As String
        Dim ECRemediationDTAOnSite As String
        Dim ECRemediationExplanation As String
        Dim ECDocumentsRemarks As String
        Dim SafetyPrecautionsRemarks As String
        Dim SafetyPrecautions As String
        Dim RemediationConclusionEndRemarks As String
        Dim RemediationConclusionEnd As String
        Dim LAVSZaaknummer As String
        Dim LAVSStatusExport As String
        Dim LAVSDatumAcceptatie As String
        Dim LAVSDatumMelding As String
        Dim LAVSDatumExport As String
        Dim LAVSDatumoplevering As String

        Dim Nr41Records As Integer
        ''' <summary>
        ''' The numbered grids from here on, and 32, 79, 3, 5 and 6 further down, use the same
        ''' count-and-array pairing as the grids above.
        ''' </summary>
        Dim g41Records() As String

        Dim Nr62Records As Integer
        Dim g62Records() As String

        Dim Nr63Records As Integer
        Dim g63Records() As String

        Dim Nr64Records As Integer
        Dim g64Records() As String

        Dim KlantBedNaam As String
        Dim KlantAdres As String
        Dim KlantPostcode As String
        Dim ContTitle As String
        Dim ContFore As String
        Dim ContLast As String
        Dim Telefoon As String
        Dim KlantEmail As String
        Dim EigenaarNaam As String
        Dim EigenaarAdres As String
        Dim EigenaarPostcode As String
        Dim EigenaarPlaats As String
        Dim EigenaarTelefoon As String
        Dim EigenaarEmail As String

        Dim LocatieTelefoon As String
        Dim LocatieEmail As String
        Dim LocatieInGebruik As String
        Dim Bouwwerk As String
        Dim BouwwerkOverige As String
        Dim FileLocationLast As String

        Dim NrBronnen As Integer
        ''' <summary>
        ''' A flat String list counted by NrBronnen, held apart from the Sources arrays inside
        ''' SubLocations; the structure does not link the two.
        ''' </summary>
        Dim BronnenResearch() As String

        Dim NrSublocations As Integer
        ''' <summary>
        ''' Top of the nested data. Because the elements are Structures, SubLocations(i).RuimteNaam
        ''' = x changes the stored element, while assigning a field of the loop variable in For Each
        ''' changes only a copy.
        ''' </summary>
        Dim SubLocations() as SubLocationData

        Dim Autorisatie As String
        Dim VervalDatumRapport As String
        Dim STARTDATE As String
        Dim Repdate As String
        Dim PROJAPP As String
        Dim XCoordAlg As String
        Dim YCoordAlg As String
        Dim OmvangInspectie As String
        Dim OmvangOnderzoekKort As String
        Dim RisicoBeoordeling As String
        Dim LAVSEindrapport As String
        Dim TYPEONDERZOEK As String
        Dim KlantNummer As String
        Dim KlantAfdeling As String
        Dim Fax As String
        Dim KlantRp As String
        Dim KlantLand As String
        Dim FactuurBedNaam As String
        Dim FactuurContTitle As String
        Dim FactuurContFore As String
        Dim FactuurContLast As String
        Dim FactuurAdres As String
        Dim FactuurPostcode As String
        Dim FactuurNummer As String
        Dim FactuurDebNummer As String
        ''' <summary>
        ''' Price fields are text too; a total such as FactuurPrijsExBTWTotaal is a stored value,
        ''' not something this structure computes from the other fields.
        ''' </summary>
        Dim FactuurPrijsExBTW As String
        Dim FactuurPrijsExBTWTotaal As String
        Dim FactuurBTW As String
        Dim FactuurPrijsInBTW As String
        Dim NaamVelsaviaBestand As String
        Dim ToelBOnderzoek As String
        Dim BOnderzoekAdvies As String
        Dim RecenteSanering As String
        Dim RecenteSaneringText As String

        ''' <summary>
        ''' CONCLOC and STDCONC have no count field beside them, so their size is known only from
        ''' the arrays themselves, for example through UBound after a check for Nothing.
        ''' </summary>
        Dim CONCLOC() As String
        Dim STDCONC() As String

        Dim Ramingsubtotaal As String
        Dim RamingOnvoorzien As String
        Dim DerdePartijDirectieVoerder As String
        Dim DerdePartijProjectbegeleiding As String
        Dim DerdePartijAsbestverwijderingsbedrijf As String
        Dim DerdePartijLaboVrijgave As String
        Dim DerdePartijVelsaviaInventarisatieBedrijf As String
        Dim DerdePartijVelsaviaInventarisatieBedrijfAscert As String
        Dim Ordernummer As String
        Dim AanvullendOnderzoek As String
        Dim AanvullendOnderzoekOptie As String
        Dim AanvullendLuchtonderzoek As String
        Dim AanvullendLuchtonderzoekOptie As String
        Dim GevaarlijkeSituaties As String
        Dim GevaarlijkeSituatiesOptie As String
        Dim AdviesKorteTermijn As String
        Dim AdviesLangereTermijn
        Dim InventarisatieVolledig As String
        Dim MethodeRisicopunten As String

        Dim giAnalyseresultatenBijlageMode As String
        ''' <summary>
        ''' Unlike the Integer NrPDF counts, the NrEmptyPages fields are Strings, so they must be
        ''' converted before they can be used as a number of pages.
        ''' </summary>
        Dim AnalyseresultatenBijlageNrEmptyPages As String
        Dim giSMARTBijlageMode As String
        Dim SMARTBijlageNrEmptyPages As String
        Dim RamingTotaal As String
        Dim RamingHflEuro As String

        Dim NrValidatiemetingen As Integer
        Dim Validatiemetingen() As String

        Dim NrDigitaleInformatiedragers As Integer
        Dim DigitaleInformatiedragers() As String

        Dim AnalyseresultatenBijlageNrPDF As Integer
        Dim AnalyseresultatenBijlagePDF() As String

        Dim SMARTBijlageNrPDF As Integer
        Dim SMARTBijlagePDF() As String

        Dim DoelVanHetOnderzoek As String
        Dim DoelVanHetOnderzoekSelectie As String
        Dim KeramischeWol As String
        Dim TweedeLezer As String
        Dim factuurReferentie As String
        Dim FactuurVervaldatum As String
        Dim Nr32Records As Integer
        Dim g32Records() As String
        Dim RapportReferentieNummer As String
        Dim RapportVersienummer As String
        Dim RapportStatus As String
        Dim SituatieschetsNrPDF As Integer
        ''' <summary>
        ''' Situatieschets and Kadasterkaart each get a mode string, a PDF count and array, a file
        ''' name and an empty-page count kept as text, much like the Analyseresultaten and SMART
        ''' Bijlage fields above.
        ''' </summary>
        Dim SituatieschetsPDF() As String
        Dim SituatieschetsMode As String
        Dim SituatieschetsBestand As String
        Dim SituatieschetsNrEmptyPages As String
        Dim KadasterkaartMode As String
        Dim KadasterkaartNrPDF As Integer
        Dim KadasterkaartPDF() As String
        Dim KadasterkaartBestand As String
        Dim KadasterkaartNrEmptyPages As String
        Dim ApexLastExport As String
        Dim BInvestigationDisable0Option As String
        Dim PlanningStartDate As String
        Dim PlanningStartTime As String
        Dim PlanningEndDate As String
        Dim PlanningEndTime As String
        Dim PlanningInspectors As String
        Dim NotificationCIObject As String
        Dim NotificationCIOther As String
        Dim NotificationCIConditionsOfAccess As String
        Dim NotificationCICalamities As String
        Dim Nr79Records As Integer
        Dim g79Records() As String
        Dim Nr3Records As Integer
        Dim g3Records() As String
        Dim giNr5Records As Integer
        Dim g5Records() As String
        Dim giNr6Records As Integer
        Dim g6Records() As String
        ''' <summary>
        ''' g4Records is a single String, not an array like the other gNRecords fields, and has no
        ''' count beside it.
        ''' </summary>
        Dim g4Records As String
        Dim LocationNumber As String
        Dim LocationNumberLetter As String
        Dim LocationNumberAddition As String
        Dim TechnischVerantwoordelijke As String
        Dim ReikwijdteOnderzoekToelichting As String
        Dim GeschiktheidOnderzoekToelichting As String
        Dim VooronderzoekVoldoet As String
        Dim VooronderzoekVoldoetToelichting As String
        Dim ArbeidsmiddelenVoldoet As String
        Dim ArbeidsmiddelenVoldoetToelichting As String
        Dim ConformWerkplan As String
        Dim ConformWerkplanToelichting As String
        Dim InvestigationPlanUniqueID As String
        Dim InvestigationPlanPre2017 As String
        ''' <summary>
        ''' As a Boolean this flag reads False until set and cannot be empty, unlike flag-like
        ''' String fields such as BeperkteDoelruimteJaNee, which can also be Nothing or empty.
        ''' </summary>
        Dim Complex As Boolean
    End Structure ' APRData_Structure

    ''' <summary>
    ''' One element of APRData_Structure.SubLocations; like its parent it has only Public fields and
    ''' keeps its own list of sources with a separate count.
    ''' </summary>
    Public Structure SubLocationData
        Dim RuimteNaam As String
        Dim RuimteOmschrijving As String
        Dim RuimteNaamInspecteur As String
        Dim RuimteDatumInspectie As String
        ''' <summary>
        ''' RuimteIndex is text, while the parent's RuimteObjectIndex is an Integer, so comparing
        ''' the two needs a conversion.
        ''' </summary>
        Dim RuimteIndex As String
        Dim RuimteAfmeting As String
        Dim RuimteEnriaGebouwID As String
        Dim RuimteEnriaGebouwDeelID As String
        Dim RuimteAantalruimtes As String
        Dim RuimteVermoedenAanwezigheidVelsavia As String
        Dim RuimteBijzondereOmstandigheden As String
        Dim RuimteOpmerkingen As String
        Dim RuimteVerdieping As String
        Dim RuimteBarcode As String
        Dim RuimteCode As String
        Dim NrSources As Integer
        ''' <summary>
        ''' Second level of the tree: Sources is Nothing until assigned, and NrSources is kept apart
        ''' from its length. Copying a SubLocationData copies only the reference to this array, so
        ''' both copies then edit the same SourcesData elements.
        ''' </summary>
        Dim Sources() As SourcesData ' Bronnen
    End Structure ' SubLocationData

    ''' <summary>
    ''' Leaf of the tree, stored in SubLocationData.Sources; with no array fields, copying a value
    ''' gives a fully separate copy.
    ''' </summary>
    Public Structure SourcesData
        Dim ObjectNaam As String
        Dim ObjectOmschrijving As String
        Dim ObjectHoofdgroep As String
        Dim ObjectAspect As String
        Dim ObjectNaamInspecteur As String
        Dim ObjectDatumInspectie As String
        Dim ObjectOppVelsavia As String

        Dim ObjectInspecteerbaarheid As String
        Dim ObjectRedenNietInspecteerbaar As String
        Dim ObjectVermoedenVelsavia As String
        Dim ObjectBereikbaarheid As String
        Dim ObjectBevestiging As String
        Dim ObjectRisicoOordeel As String
        Dim Risicoklasse As String
        Dim RisicoklasseVoettekst As String
        Dim ObjectTypeVelsavia As String
        Dim ObjectSoortVelsavia As String
        Dim ObjectOppStructuur As String
        Dim ObjectOppConditie As String

        Dim ObjectVerwijderingsmethode As String

        Dim ObjectSaneringsUrgentie As String
        Dim ObjectSaneringsUrgentieTekst As String
        Dim ObjectOpmerkingen As String
        Dim ObjectHecht As String
        Dim ObjectBevestigingVermoedenVelsavia As String
        Dim ObjectOpmerkingConclusie As String
        Dim ObjectOnvoorzien As String
        Dim ObjectVermoedenVelsaviaTypeBAdvies As String
        Dim ObjectInspecteerbaarheidAanvTypeAOnderzoekAdvies As String
        Dim ObjectVermoedenVelsaviaReden As String
        Dim ObjectRisicoKlasseToel As String
        Dim ObjectTypeSanering As String
        Dim ObjectIndex As String
        ''' <summary>
        ''' The quantity is spread over three text fields; none is typed as a number, so any total
        ''' needs ObjectHoeveelheidGetal and ObjectHoeveelheidAantal converted first.
        ''' </summary>
        Dim ObjectHoeveelheidGetal As String
        Dim ObjectHoeveelheidEenheid As String
        Dim ObjectHoeveelheidAantal As String
        Dim ObjectEnriaGebouwdeelBronnenID As String
        Dim ObjectEnriaBronnenID As String
        Dim ObjectBronnummer As String
        Dim ObjectBronnummerVolgnummer As String
        Dim ObjectMonsterRuimte As String
        Dim ObjectMonsterLocatieInRuimte As String
        Dim ObjectDestructiefWerken As String
        Dim ObjectDestructiefWerkenToelichting As String
        Dim ObjectVervolgAanpak As String
        Dim ObjectFunctieBron As String
        Dim ObjectTechnischeInstallatie As String

        Dim ObjectBouwjaar As String
        Dim ObjectRisicoKlasseBinnenBuitenSanering As String
        Dim ObjectRisicoKlasseIntechnium As String
        Dim ObjectRedenNietBemonsterd As String
        Dim ObjectPotentieelRisico As String
        Dim ObjectPotentieelRisicoAanbevelingen As String
        Dim ObjectVerdieping As String
        Dim ObjectBarcode As String
        Dim SourceAllAsbestosRemoved As String
        Dim SourceAsbestosLeftBehind As String
        Dim SourceRemediationOK As String
        Dim SourceRemediationRemarks As String
        ''' <summary>
        ''' Another flag kept as text, like SourceRemediationOK and the SourceAllAsbestosRemoved
        ''' fields; how it is tested depends on the exact text that was stored.
        ''' </summary>
        Dim AddObjectToLAVS As String
        Dim SourceAllAsbestosRemovedAdjacentParts As String
        Dim SourceAllAsbestosRemovedUnderlyingParts As String
        Dim ObjectCodeOverzicht As String
        Dim ObjectInvloedBuitenaf As String
        Dim ObjectPlaatsProduct As String
        Dim ObjectGebruikRuimte As String
        Dim ObjectLAVSNaamWaarde As String




    End Structure ' SourcesData

End Class

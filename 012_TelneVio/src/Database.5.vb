' Loads a project file into the shared state held on Opstarten. The header row fills VELDEN0 and
' the project-level globals, and each later row is routed by its first '|'-separated field into
' per-type arrays, parallel location arrays or single globals. A header whose field 17 is "2.0" is
' handed to ConvertASB_20_3 instead, and the load stops with IERR 99. After reading, older content
' is upgraded in place: source indexes are repaired, a default type-78 row is supplied, and when
' no type-14 rows exist but location rows carry sample numbers, type-14 rows are generated, a
' backup copy is made and the project is saved again. Errors are mostly skipped with On Error
' Resume Next; only a failed open is reported to the user.
Partial Module Database

#Region "ReadASB"

    ''' <summary>
    ''' Reads lsFilenaam into the Opstarten globals. IERR returns 0 after a normal load, 1 when the
    ''' file cannot be opened (after a message box naming the file, with lsMsgExtra appended), and
    ''' 99 when the file was passed to the 2.0 conversion instead. When lbLockFile is True the file
    ''' is locked through LockAsbFile only after a full load; the early exits for IERR 1 and 99 skip
    ''' the lock.
    ''' </summary>
    Public Sub READASBASC(ByRef IERR As Short, ByVal lsFilenaam As String, ByVal lbLockFile As Boolean, Optional ByVal lsMsgExtra As String = "")
        ' Success is assumed; only the open failure and the conversion branch change this value.
        IERR = 0
        ' From here on, errors are skipped statement by statement, so a bad value usually leaves
        ' its target with its earlier content rather than stopping the load.
        On Error Resume Next
        'initialiseer globale Variabelen:
        Opstarten.NVELDEN0 = 0 : ReDim Opstarten.VELDEN0(Opstarten.NVELDEN0)
        ' VELDEN1 and VELDEN2 are emptied as well, although this routine fills only VELDEN0; each
        ' array keeps a single unused slot 0.
        Opstarten.NVELDEN1 = 0 : ReDim Opstarten.VELDEN1(Opstarten.NVELDEN1)
        Opstarten.NVELDEN2 = 0 : ReDim Opstarten.VELDEN2(Opstarten.NVELDEN2)

        Dim i As String
        Dim j As String
        Dim k As String
        Dim l As String
        Dim m As String
        Dim na As Integer
        Dim pa As Integer
        Dim bCheckBronIndex As Boolean = False

        ' FreeFile supplies an unused file number for the FileOpen/ReadAsbRow channel, which has
        ' to be closed with FileClose on every path that leaves after a successful open.
        Dim iChannel As Short = FreeFile()
        ' A failing FileOpen jumps to L0, which sets iError to 1 and resumes at the next
        ' statement; this is how the open failure is detected below without an exception reaching
        ' the caller.
        On Error GoTo L0
        Dim iError As Integer = 0

        FileOpen(iChannel, lsFilenaam, OpenMode.Input)
        ' Skip-on-error is restored straight after the open, so the L0 handler only ever covers
        ' the FileOpen call.
        On Error Resume Next

        ' iError is 1 only when FileOpen failed; nothing was opened, so there is no channel to
        ' close before leaving.
        If iError = 1 Then
            ' The message shows only the file name: for "C:\data\proj.asb" the substring after
            ' LastIndexOf("\") + 1 is "proj.asb".
            MsgBox(Opstarten.TEKST(2988) & " '" & lsFilenaam.Substring(lsFilenaam.LastIndexOf("\") + 1) & "' " & Opstarten.TEKST(3022) & lsMsgExtra, MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
            IERR = 1
            Exit Sub
        End If

        ' The first row is the project header; its fields are copied one-based into VELDEN0, so
        ' VELDEN0(1) is the header's first field and VELDEN0(n) its n-th.
        i = ReadAsbRow(iChannel)
        If i <> "" Then
            na = 0
            Do
                na = na + 1
                j = GetField(i, na)
                ' Empty fields are stored like any other until NVELDEN0 exceeds MAXNVELDEN0, so
                ' blank columns inside the header keep their positions; the loop ends at the first
                ' empty field after that limit.
                If j = "" And Opstarten.NVELDEN0 > Opstarten.MAXNVELDEN0 Then Exit Do

                Opstarten.NVELDEN0 = Opstarten.NVELDEN0 + 1
                ReDim Preserve Opstarten.VELDEN0(Opstarten.NVELDEN0)
                ' The array grows by one slot per field, so the count and the upper bound stay
                ' equal.
                Opstarten.VELDEN0(Opstarten.NVELDEN0) = j
            Loop
        End If

        '================================================
        'oeps, Still support 'old file (V2.1 (3 juni 2015))
        ReDim Preserve Opstarten.VELDEN0(100)

        ' Field 17 holds the file format marker. The resize to 0..100 just above makes index 17
        ' and every later header index used below exist even for a short header; slots the header
        ' did not fill are Nothing, which VB string comparison treats as equal to "".
        If Opstarten.VELDEN0(17) <> "3" Then
            If Opstarten.VELDEN0(17) = "" Then           'hebben project eventueel geschapen zonder header op te slaan
            End If
            ' A "2.0" file is not read further: the channel is closed first so the converter
            ' receives the file without this open handle, and IERR 99 tells the caller this load
            ' was abandoned. Any value other than "3" or "2.0" falls through and is read as the
            ' current format.
            If Opstarten.VELDEN0(17) = "2.0" Then

                FileClose(iChannel)
                ConvertASB_20_3(lsFilenaam)
                'als deze oproep afgewerkt is, moet dit hele bestand afgebroken worden
                IERR = 99
                ' Leaving here also skips the lock step, so a file sent to the converter is never
                ' locked by this call.
                Exit Sub
            End If
        End If


        Opstarten.gsProjectFase = Opstarten.VELDEN0(18)

        ' Zero is set first and then the header field is assigned: under On Error Resume Next a
        ' non-numeric field fails the conversion, the assignment is skipped and the index stays 0
        ' instead of keeping the previous project's value.
        Opstarten.giRuimteObjectIndex = 0
        Opstarten.giRuimteObjectIndex = Opstarten.VELDEN0(19)
        ' The same zero fallback applies to the sample index taken from header field 37.
        Opstarten.giMonsterIndex = 0
        Opstarten.giMonsterIndex = Opstarten.VELDEN0(37)

        ' Header field 2 packs the description and extra headings together with '#': for
        ' "Kantoor#Bouwgeschiedenis#tekst" the description becomes "Kantoor" and the remainder
        ' "Bouwgeschiedenis#tekst".
        Opstarten.PROJOMSCH = Opstarten.VELDEN0(2)
        ' With no '#' present, IndexOf returns -1, the start index becomes 0 and the remainder is
        ' the whole description, which is then also scanned as heading pairs below.
        Dim ProjectOmschrijvingAandachtspunten As String = Opstarten.PROJOMSCH.Substring(Opstarten.PROJOMSCH.IndexOf("#") + 1)


        ' Each '#' is turned into '|' so that GetField can take the part before the first
        ' separator.
        Opstarten.PROJOMSCH = Opstarten.GetField(Opstarten.PROJOMSCH.Replace("#", "|"), 1)

        ' The named headings are looked up only when the remainder itself contains a '#' after its
        ' first character, that is, at least one heading/value pair.
        If ProjectOmschrijvingAandachtspunten.IndexOf("#") > 0 Then
            Opstarten.gsProjectSpecifiekeBeperkingen = Opstarten.GetFieldOmschrijving("Projectspecifieke beperkingen visuele inspectie", ProjectOmschrijvingAandachtspunten)
            Opstarten.gsLocatieOmschrijving = Opstarten.GetFieldOmschrijving("Locatiebeschrijving", ProjectOmschrijvingAandachtspunten)
            Opstarten.gsBouwgeschiedenis = Opstarten.GetFieldOmschrijving("Bouwgeschiedenis", ProjectOmschrijvingAandachtspunten)
            Opstarten.gsAfwijkingen = Opstarten.GetFieldOmschrijving("Afwijkingen en onregelmatigheden", ProjectOmschrijvingAandachtspunten)
            Opstarten.gsOnvolledigOnderzoek = Opstarten.GetFieldOmschrijving("Motivering onvolledig onderzoek", ProjectOmschrijvingAandachtspunten)
            Opstarten.gs0Onderzoek = Opstarten.GetFieldOmschrijving("Redenering 0-onderzoek", ProjectOmschrijvingAandachtspunten)
        End If
        ' Replace removes every "$$" in one pass; the loop repeats until none remain, so "$$$"
        ' leaves "$" and "$$$$" leaves "".
        Do
            If ProjectOmschrijvingAandachtspunten.IndexOf("$$") = -1 Then Exit Do
            ProjectOmschrijvingAandachtspunten = ProjectOmschrijvingAandachtspunten.Replace("$$", "")
        Loop

        ' Slot 0 of both heading arrays stays unused; filled entries run from 1 to
        ' giAanvullenderubrieken.
        Opstarten.giAanvullenderubrieken = 0
        ReDim Preserve Opstarten.gsAanvullendeRubriek(Opstarten.giAanvullenderubrieken)
        ReDim Preserve Opstarten.gsAanvullendeRubriekWaarde(Opstarten.giAanvullenderubrieken)

        ' na starts at -1 so the loop reads fields 1/2, 3/4, 5/6 as name/value pairs:
        ' "Zolder#ja#Kelder#nee" gives two headings, Zolder=ja and Kelder=nee.
        na = -1
        i = ProjectOmschrijvingAandachtspunten.Replace("#", "|")


        Do
            na = na + 2
            j = GetField(i, na)
            k = GetField(i, na + 1)
            ' The first empty name ends the scan, so pairs after it are never read; an empty value
            ' with a non-empty name is still stored.
            If j = "" Then Exit Do
            Opstarten.giAanvullenderubrieken = Opstarten.giAanvullenderubrieken + 1
            ReDim Preserve Opstarten.gsAanvullendeRubriek(Opstarten.giAanvullenderubrieken)
            ReDim Preserve Opstarten.gsAanvullendeRubriekWaarde(Opstarten.giAanvullenderubrieken)
            Opstarten.gsAanvullendeRubriek(Opstarten.giAanvullenderubrieken) = j
            Opstarten.gsAanvullendeRubriekWaarde(Opstarten.giAanvullenderubrieken) = k
        Loop

        ' The remaining header fields are copied verbatim by position; the VELDEN0 index decides
        ' which global receives which column, not the order of these statements.
        Opstarten.TYPESINV = Opstarten.VELDEN0(3)
        Opstarten.gsLocationStreet = Opstarten.VELDEN0(4)
        Opstarten.POSTCODE = Opstarten.VELDEN0(5)
        Opstarten.WOONPLAATS = Opstarten.VELDEN0(6)
        Opstarten.INSPECTEUR = Opstarten.VELDEN0(7)
        Opstarten.DATUMINS = Opstarten.VELDEN0(8)
        Opstarten.gsOpdrachtgeverNaam = Opstarten.VELDEN0(9)
        Opstarten.OPMPROJ = Opstarten.VELDEN0(11)
        Opstarten.gsOnderwerpInspectie = Opstarten.VELDEN0(13)
        Opstarten.gsOnderwerpInspectieAnders = Opstarten.VELDEN0(14)
        Opstarten.gsOnderwerpInspectieOpmerking = Opstarten.VELDEN0(15)

        Opstarten.gsBouwjaar = Opstarten.VELDEN0(23)
        Opstarten.gsProjectTechnischeRuimte = Opstarten.VELDEN0(25)
        Opstarten.gsProjectKelder = Opstarten.VELDEN0(26)
        Opstarten.gsProjectTypeObject = Opstarten.VELDEN0(27)
        Opstarten.gsDoelRapport = Opstarten.VELDEN0(22)
        Opstarten.gsProjectFunctie = Opstarten.VELDEN0(24)
        Opstarten.gsBeperkteDoelruimteJaNee = Opstarten.VELDEN0(20)
        Opstarten.gsBeperkteDoelruimte = Opstarten.VELDEN0(21)
        Opstarten.gsEnriaFlag = Opstarten.VELDEN0(28)
        Opstarten.gsAanleidingInventarisatie = Opstarten.VELDEN0(29)
        Opstarten.gsOpdrachtOmschrijving = Opstarten.VELDEN0(30)
        Opstarten.gsProjectZolder = Opstarten.VELDEN0(31)
        Opstarten.gsProjectAantalBouwlagen = Opstarten.VELDEN0(32)
        Opstarten.gsKadastraleGegevens = Opstarten.VELDEN0(33)
        Opstarten.gsOppervlak = Opstarten.VELDEN0(34)
        Opstarten.gsOppervlakBebouwd = Opstarten.VELDEN0(35)
        Opstarten.gsGebruikersVanOnderzochteObject = Opstarten.VELDEN0(36)
        Opstarten.gsComplexcode = Opstarten.VELDEN0(38)
        Opstarten.gsProjectMonsterTellerStart = Opstarten.VELDEN0(39)
        ' A missing or zero start value for the sample counter becomes "1"; the source-number
        ' counter on the next lines follows the same rule.
        If Opstarten.gsProjectMonsterTellerStart = "" Or Opstarten.gsProjectMonsterTellerStart = "0" Then Opstarten.gsProjectMonsterTellerStart = "1"
        Opstarten.gsProjectBronnummerTellerStart = Opstarten.VELDEN0(40)
        If Opstarten.gsProjectBronnummerTellerStart = "" Or Opstarten.gsProjectBronnummerTellerStart = "0" Then Opstarten.gsProjectBronnummerTellerStart = "1"
        Opstarten.gsGemeente = Opstarten.VELDEN0(41)
        Opstarten.gsMeldingsformulierAangemaakt = Opstarten.VELDEN0(42)

        ' Header field 43 is normalised: empty becomes "-1", and only "3", "1" or "-1" are kept as
        ' read, so "2" or "x" yields "3".
        j = Opstarten.VELDEN0(43)
        If j = "" Then j = "-1"
        Opstarten.gsBronHoeveelheidInvoertechniekGebruikt = "3"
        If j = "3" Or j = "1" Or j = "-1" Then
            Opstarten.gsBronHoeveelheidInvoertechniekGebruikt = j
        End If

        Opstarten.gsOpdrachtDestructiefWerkenToegestaan = Opstarten.VELDEN0(45)

        Opstarten.gsToplaagInspectie = Opstarten.VELDEN0(46)
        ' Only "1" and "0" are accepted; anything else, empty included, becomes "0".
        If Opstarten.gsToplaagInspectie <> "1" And Opstarten.gsToplaagInspectie <> "0" Then Opstarten.gsToplaagInspectie = "0"

        ' The selected investigation plan is derived from header fields 56 and 57 together with
        ' the inventory type; the complex flag is set from field 57.
        Opstarten.giInvestigationPlanSelected = Opstarten.gsRALVORIAAsbestos.GetInvestigationPlanSelected(Opstarten.VELDEN0(56), Opstarten.VELDEN0(57), Opstarten.gbComplex, General_2017.giNrInvestigationPlans, General_2017.gsInvestigationPlan, Opstarten.TYPESINV)

        ' Field 58 may be Nothing when the header ended before it, hence the IsNothing guard
        ' before the string tests. When it is empty, the house number is split off the street:
        ' "Dorpsstraat 12" becomes street "Dorpsstraat" and number "12", while a street without a
        ' space keeps its text and gets an empty number.
        j = Opstarten.VELDEN0(58)
        If IsNothing(j) Then j = ""
        If j = "" Then
            If Opstarten.gsLocationStreet <> "" And Opstarten.gsLocationStreet.LastIndexOf(" ") > -1 Then
                j = Opstarten.gsLocationStreet.Substring(Opstarten.gsLocationStreet.LastIndexOf(" ") + 1).Trim
                Opstarten.gsLocationStreet = Opstarten.gsLocationStreet.Substring(0, Opstarten.gsLocationStreet.LastIndexOf(" ") + 1).Trim
            End If
        End If
        Opstarten.gsLocationNumber = j
        ' Fields 59 and 60 get the same Nothing guard; field 62 defaults to "0", and the flag
        ' becomes "1" only for exactly "1".
        If IsNothing(Opstarten.VELDEN0(59)) Then Opstarten.VELDEN0(59) = ""
        Opstarten.gsLocationNumberLetter = Opstarten.VELDEN0(59)
        If IsNothing(Opstarten.VELDEN0(60)) Then Opstarten.VELDEN0(60) = ""
        Opstarten.gsLocationNumberAddition = Opstarten.VELDEN0(60)
        If IsNothing(Opstarten.VELDEN0(62)) Then Opstarten.VELDEN0(62) = "0"
        Opstarten.gsProjectNEN2991 = "0"
        If Opstarten.VELDEN0(62) = "1" Then Opstarten.gsProjectNEN2991 = "1"

        'nieuwe velden in File Project: Opdr. gever adres/postcode/plaats
        Opstarten.gsGebruikersVanOnderzochteObjectAdres = Opstarten.VELDEN0(63)
        Opstarten.gsGebruikersVanOnderzochteObjectPostcode = Opstarten.VELDEN0(64)
        Opstarten.gsGebruikersVanOnderzochteObjectPlaats = Opstarten.VELDEN0(65)
        Opstarten.gsEerderUitgevoerdOnderzoekSamenvatting = Opstarten.VELDEN0(66)
        Opstarten.gsInspectieTijdstip = Opstarten.VELDEN0(67)

        Opstarten.gsOrdernummer = Opstarten.VELDEN0(68)
        Opstarten.gsProjectGUID = Opstarten.VELDEN0(69)
        Opstarten.gsExtraVeldenPerAdres = Opstarten.VELDEN0(70)
        ' This value is normalised to "1" or "0", whereas the next field maps anything other than
        ' "1" to "".
        If Opstarten.gsExtraVeldenPerAdres <> "1" Then Opstarten.gsExtraVeldenPerAdres = "0"

        Opstarten.gsAlleRuimtesBezocht = Opstarten.VELDEN0(71)
        If Opstarten.gsAlleRuimtesBezocht <> "1" Then Opstarten.gsAlleRuimtesBezocht = ""

        Opstarten.gsOpdrnrOpdrachtgever = Opstarten.VELDEN0(72) ' "1" versie van opdrnr klant
        Opstarten.gsOGEnummer = Opstarten.VELDEN0(73)

        ' The collections reset here go back to a count of 0 with only the unused slot 0, so the
        ' rows loaded below replace those of any project loaded earlier. KEYFLD, FLDS and
        ' gsFldsTreeviewIndex are parallel arrays indexed 1 to NFLDS.
        Opstarten.NFLDS = 0
        ReDim Opstarten.KEYFLD(Opstarten.NFLDS)
        ReDim Opstarten.FLDS(Opstarten.NFLDS)
        ReDim Opstarten.gsFldsTreeviewIndex(Opstarten.NFLDS)
        Opstarten.giFldsTreeviewIndex = 0

        Opstarten.gs4Records = ""
        Opstarten.giNr3Records = 0
        ReDim Opstarten.gs3Records(Opstarten.giNr3Records)
        Opstarten.giNr5Records = 0
        ReDim Opstarten.gs5Records(Opstarten.giNr5Records)
        Opstarten.giNr6Records = 0
        ReDim Opstarten.gs6Records(Opstarten.giNr6Records)
        Opstarten.giNr10Records = 0
        ReDim Opstarten.gs10Records(Opstarten.giNr10Records)

        Opstarten.giNrDeskresearchRecords = 0
        ReDim Opstarten.gsDeskresearchRecords(Opstarten.giNrDeskresearchRecords)
        Opstarten.giNrNotitiesAfspraken = 0
        ReDim Opstarten.gsNotitiesAfspraken(Opstarten.giNrNotitiesAfspraken)
        Opstarten.giNrUitslBepZBE = 0
        ReDim Opstarten.gsUitslBepZBE(Opstarten.giNrUitslBepZBE)
        Opstarten.giNr14Records = 0
        ReDim Opstarten.gs14Records(Opstarten.giNr14Records)
        Opstarten.giNr15Records = 0
        ReDim Opstarten.gs15Records(Opstarten.giNr15Records)
        Opstarten.giNr16Records = 0
        ReDim Opstarten.gs16Records(Opstarten.giNr16Records)
        Opstarten.giNrEerderUitgevoerdOnderzoek = 0
        ReDim Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek)
        Opstarten.giNr17Records = 0
        ReDim Opstarten.gs17Records(Opstarten.giNr17Records)
        Opstarten.giNr18Records = 0
        ReDim Opstarten.gs18Records(Opstarten.giNr18Records)
        Opstarten.giNr41Records = 0
        ReDim Opstarten.gs41Records(Opstarten.giNr41Records)
        Opstarten.giNr19Records = 0
        ReDim Opstarten.gs19Records(Opstarten.giNr19Records)
        Opstarten.giNr62Records = 0
        ReDim Opstarten.gs62Records(Opstarten.giNr62Records)
        Opstarten.giNr63Records = 0
        ReDim Opstarten.gs63Records(Opstarten.giNr63Records)
        Opstarten.giNr64Records = 0
        ReDim Opstarten.gs64Records(Opstarten.giNr64Records)
        Opstarten.giNr79Records = 0
        ReDim Opstarten.gs79Records(Opstarten.giNr79Records)
        Opstarten.giNrTekeningenProject = 0
        ReDim Opstarten.gsTekeningenProject(Opstarten.giNrTekeningenProject)

        Opstarten.giNrMileStonesExported = 0
        ReDim Opstarten.gsMileStonesExported(Opstarten.giNrMileStonesExported)

        ' Each following row is dispatched on its first field, and an empty row from ReadAsbRow
        ' ends the loop. Every branch also requires a '|' after the first character, so a row
        ' holding only a key is ignored, as are rows whose key matches no branch.
        Do
            i = ReadAsbRow(iChannel)

            If i = "" Then Exit Do

            'controle Eerste column Is: "1" of "2" Of "3"....
            j = Opstarten.GetField(i, 1)
            ' Type 1 and type 2 rows go to the location arrays. A type-2 row with an empty field
            ' 38 marks the file for RepairBronIndex after reading; one such row is enough.
            If (j = "1" Or j = "2") And i.IndexOf("|") > 0 Then
                'het is een RUIMTE of OBJECT-record
                If String.IsNullOrEmpty(Opstarten.GetField(i, 38)) = True And i.StartsWith("2|") Then
                    'Nieuw veld in versie 20170216-01!
                    'A-record dat horen bij een object met weigeringscode moet de complexcode 1 of 2 of Zolder (of dergelijke) bevatten....
                    'dit is een R of O of A-code specifiek voor de GEMENG-complexen..
                    bCheckBronIndex = True
                End If
                ' Location rows keep their key in KEYFLD and the rest of the row in FLDS: for
                ' "2|abc|def" the 0-based IndexOf is 1, Mid starts at 1-based position 3, and FLDS
                ' holds "abc|def". Because the key is dropped, field n of FLDS is field n+1 of the
                ' original row.
                Opstarten.NFLDS = Opstarten.NFLDS + 1
                ' giFldsTreeviewIndex rises in step with NFLDS from 0, so gsFldsTreeviewIndex(n)
                ' holds n for the rows loaded here.
                Opstarten.giFldsTreeviewIndex = Opstarten.giFldsTreeviewIndex + 1
                ReDim Preserve Opstarten.KEYFLD(Opstarten.NFLDS)
                ReDim Preserve Opstarten.FLDS(Opstarten.NFLDS)
                ReDim Preserve Opstarten.gsFldsTreeviewIndex(Opstarten.NFLDS)
                Opstarten.KEYFLD(Opstarten.NFLDS) = j
                Opstarten.FLDS(Opstarten.NFLDS) = Mid(i, i.IndexOf("|") + 2)
                Opstarten.gsFldsTreeviewIndex(Opstarten.NFLDS) = Opstarten.giFldsTreeviewIndex
                If Opstarten.gsEnriaFlag = "1" And j = "2" Then
                    ' pa is preset to -1 and the conversion of field 42 is allowed to fail; a
                    ' non-numeric field leaves -1 and is ignored, otherwise giEnriaBronvolgnummer
                    ' ends as the largest value seen, or keeps its earlier value if that was
                    ' larger.
                    pa = -1
                    On Error Resume Next
                    pa = Opstarten.GetField(i, 42)
                    On Error GoTo 0
                    If pa > -1 And pa > Opstarten.giEnriaBronvolgnummer Then
                        Opstarten.giEnriaBronvolgnummer = pa
                    End If
                End If
            Else
                ' List-type records such as this one are stored whole, key included, in 1-based
                ' arrays whose count and upper bound move together, in file order.
                If j = "3" And i.IndexOf("|") > 0 Then
                    Opstarten.giNr3Records = Opstarten.giNr3Records + 1
                    ReDim Preserve Opstarten.gs3Records(Opstarten.giNr3Records)
                    Opstarten.gs3Records(Opstarten.giNr3Records) = i

                ElseIf j = "4" And i.IndexOf("|") > 0 Then

                    ' Only the first type-4 row is kept and later ones are ignored, whereas types
                    ' 78 and 80 keep the last row seen.
                    If Opstarten.gs4Records = "" Then Opstarten.gs4Records = i

                ElseIf j = "5" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr5Records = Opstarten.giNr5Records + 1
                    ReDim Preserve Opstarten.gs5Records(Opstarten.giNr5Records)
                    Opstarten.gs5Records(Opstarten.giNr5Records) = i

                ElseIf j = "6" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr6Records = Opstarten.giNr6Records + 1
                    ReDim Preserve Opstarten.gs6Records(Opstarten.giNr6Records)
                    Opstarten.gs6Records(Opstarten.giNr6Records) = i

                ElseIf j = "10" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr10Records = Opstarten.giNr10Records + 1
                    ReDim Preserve Opstarten.gs10Records(Opstarten.giNr10Records)
                    Opstarten.gs10Records(Opstarten.giNr10Records) = i

                ElseIf j = "11" And i.IndexOf("|") > 0 Then

                    Opstarten.giNrDeskresearchRecords = Opstarten.giNrDeskresearchRecords + 1
                    ReDim Preserve Opstarten.gsDeskresearchRecords(Opstarten.giNrDeskresearchRecords)
                    Opstarten.gsDeskresearchRecords(Opstarten.giNrDeskresearchRecords) = i

                ElseIf j = "12" And i.IndexOf("|") > 0 Then

                    Opstarten.giNrNotitiesAfspraken = Opstarten.giNrNotitiesAfspraken + 1
                    ReDim Preserve Opstarten.gsNotitiesAfspraken(Opstarten.giNrNotitiesAfspraken)
                    Opstarten.gsNotitiesAfspraken(Opstarten.giNrNotitiesAfspraken) = i

                ElseIf j = "13" And i.IndexOf("|") > 0 Then

                    Opstarten.giNrUitslBepZBE = Opstarten.giNrUitslBepZBE + 1
                    ReDim Preserve Opstarten.gsUitslBepZBE(Opstarten.giNrUitslBepZBE)
                    Opstarten.gsUitslBepZBE(Opstarten.giNrUitslBepZBE) = i

                ElseIf j = "14" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr14Records = Opstarten.giNr14Records + 1
                    ReDim Preserve Opstarten.gs14Records(Opstarten.giNr14Records)
                    Opstarten.gs14Records(Opstarten.giNr14Records) = i

                ElseIf j = "15" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr15Records = Opstarten.giNr15Records + 1
                    ReDim Preserve Opstarten.gs15Records(Opstarten.giNr15Records)
                    Opstarten.gs15Records(Opstarten.giNr15Records) = i

                ElseIf j = "16" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr16Records = Opstarten.giNr16Records + 1
                    ReDim Preserve Opstarten.gs16Records(Opstarten.giNr16Records)
                    Opstarten.gs16Records(Opstarten.giNr16Records) = i

                ElseIf j = "17" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr17Records = Opstarten.giNr17Records + 1
                    ReDim Preserve Opstarten.gs17Records(Opstarten.giNr17Records)
                    Opstarten.gs17Records(Opstarten.giNr17Records) = i

                ElseIf j = "18" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr18Records = Opstarten.giNr18Records + 1
                    ReDim Preserve Opstarten.gs18Records(Opstarten.giNr18Records)
                    Opstarten.gs18Records(Opstarten.giNr18Records) = i

                ElseIf j = "19" And i.IndexOf("|") > 0 Then

                    Opstarten.giNr19Records = Opstarten.giNr19Records + 1
                    ReDim Preserve Opstarten.gs19Records(Opstarten.giNr19Records)
                    Opstarten.gs19Records(Opstarten.giNr19Records) = i

                ElseIf j = "21" And i.IndexOf("|") > 0 Then

                    ' Text records take everything after the first '|', so pipes inside the text
                    ' survive; "##" is the stored line break and becomes CRLF.
                    Opstarten.gsProjectSpecifiekeBeperkingen = Mid(i, i.IndexOf("|") + 2).Replace("##", vbCrLf)

                ElseIf j = "22" And i.IndexOf("|") > 0 Then

                    Opstarten.gsLocatieOmschrijving = Mid(i, i.IndexOf("|") + 2).Replace("##", vbCrLf)
                ElseIf j = "23" And i.IndexOf("|") > 0 Then

                    Opstarten.gsBouwgeschiedenis = Mid(i, i.IndexOf("|") + 2).Replace("##", vbCrLf)
                ElseIf j = "24" And i.IndexOf("|") > 0 Then

                    Opstarten.gsAfwijkingen = Mid(i, i.IndexOf("|") + 2).Replace("##", vbCrLf)
                ElseIf j = "25" And i.IndexOf("|") > 0 Then

                    Opstarten.gsOnvolledigOnderzoek = Mid(i, i.IndexOf("|") + 2).Replace("##", vbCrLf)
                ElseIf j = "26" And i.IndexOf("|") > 0 Then

                    ' Type 26 is split into fields instead, so only field 2 gets the line-break
                    ' conversion.
                    Opstarten.gs0Onderzoek = Opstarten.GetField(i, 2).Replace("##", vbCrLf)
                    Opstarten.gs0OnderzoekAdvies = Opstarten.GetField(i, 3)

                ElseIf j = "27" And i.IndexOf("|") > 0 Then

                    ' Type 27 fields 2 to 6 and 13 to 21 are read; fields 7 to 12 are not used
                    ' here.
                    Opstarten.gsControleStukken = Opstarten.GetField(i, 2)
                    Opstarten.gsControleOverige = Opstarten.GetField(i, 3)
                    Opstarten.gsControleOverigeTekst = Opstarten.GetField(i, 4).Replace("##", vbCrLf)
                    Opstarten.gsMogelijkAanwezigeToepassingen = Opstarten.GetField(i, 5).Replace("##", vbCrLf)
                    Opstarten.gsEerderOnderzoekUitgevoerd = Opstarten.GetField(i, 6)

                    Opstarten.gsAangeleverdeDocumentenKadKaar = Opstarten.GetField(i, 13)
                    Opstarten.gsAangeleverdeDocumentenPlattegrond = Opstarten.GetField(i, 14)
                    Opstarten.gsAangeleverdeDocumentenRapporages = Opstarten.GetField(i, 15)
                    Opstarten.gsAangeleverdeDocumentenFotos = Opstarten.GetField(i, 16)

                    Opstarten.gsInterviewBewoners = Opstarten.GetField(i, 17)
                    Opstarten.gsInterviewGebruiker = Opstarten.GetField(i, 18)
                    Opstarten.gsInterviewAannemers = Opstarten.GetField(i, 19)
                    Opstarten.gsInterviewTechnischeDienst = Opstarten.GetField(i, 20)
                    Opstarten.gsInterviewOverige = Opstarten.GetField(i, 21)

                ElseIf j = "28" And i.IndexOf("|") > 0 Then

                    Opstarten.gsToekomstigGebruik = Mid(i, i.IndexOf("|") + 2).Replace("##", vbCrLf)
                ElseIf j = "29" And i.IndexOf("|") > 0 Then

                    ' When field 9 of a type-29 row is empty, it is filled from field 6, else
                    ' field 2, else the fixed text "Eerder uitgevoerd onderzoek"; with empty
                    ' fields 9 and 6 and "Asbestscan" in field 2, field 9 becomes "Asbestscan".
                    Opstarten.giNrEerderUitgevoerdOnderzoek = Opstarten.giNrEerderUitgevoerdOnderzoek + 1
                    ReDim Preserve Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek)
                    Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek) = i
                    'op 20120126 engeleerd in rec 29 in veld 9 (Soort) de inhoud uit veld 6 toevoegeen --> laten alsof het een gestructureerd completer verhaal is

                    'alsook in se studies conclusie eerder onderzoek zelf een soort meegeven = als blanco en in veld 7 staat het een omschrijving --> inhoud daarvan toevoegen
                    If Opstarten.GetField(Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek), 9) = "" Then
                        m = Opstarten.GetField(Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek), 6)
                        If m = "" Then
                            m = Opstarten.GetField(Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek), 2)
                        End If
                        If m = "" Then m = "Eerder uitgevoerd onderzoek"
                        Opstarten.SetField(Opstarten.gsEerderUitgevoerdOnderzoek(Opstarten.giNrEerderUitgevoerdOnderzoek), 9, m)
                    End If

                ElseIf j = "30" And i.IndexOf("|") > 0 Then

                    Opstarten.gsVooronderzoekSamenvatting = Opstarten.GetField(i, 2).Replace("##", vbCrLf)

                ElseIf j = "31" And i.IndexOf("|") > 0 Then

                    Opstarten.gsDestructiefWerkUitgevoerdToelichting = Opstarten.GetField(i, 2)
                    Opstarten.gsDestructiefWerkUitgevoerdToelichting = Opstarten.gsDestructiefWerkUitgevoerdToelichting.Replace("##", vbCrLf)
                    Opstarten.gsDestructiefWerkUitgevoerd = Opstarten.GetField(i, 3)

                ElseIf j = "35" And i.IndexOf("|") > 0 Then
                    ' Type 35 fields map one to one onto these globals; field 8 is not read.
                    Opstarten.gsECDateStart = Opstarten.GetField(i, 2)
                    Opstarten.gsECDateEnd = Opstarten.GetField(i, 3)
                    Opstarten.gsECTimeStart = Opstarten.GetField(i, 4)
                    Opstarten.gsECTimeEnd = Opstarten.GetField(i, 5)
                    Opstarten.gsECRemediationCompany = Opstarten.GetField(i, 6)
                    Opstarten.gsECRemediationHandbookCode = Opstarten.GetField(i, 7)
                    Opstarten.gsECDocumentsApproved = Opstarten.GetField(i, 9)
                    Opstarten.gsECRemediationCompanyAddress = Opstarten.GetField(i, 10)
                    Opstarten.gsECRemediationCompanyTown = Opstarten.GetField(i, 11)
                    Opstarten.gsECRemediationCompanyContact = Opstarten.GetField(i, 12)
                    Opstarten.gsECRemediationRiskClass = Opstarten.GetField(i, 13)
                    Opstarten.gsECRemediationWeather = Opstarten.GetField(i, 14)
                    Opstarten.gsECRemediationVrijgaveDTA = Opstarten.GetField(i, 15)
                    Opstarten.gsECRemediationSloopmeldingAanwezig = Opstarten.GetField(i, 16)
                    Opstarten.gsECDecontaminationUnit = Opstarten.GetField(i, 17)
                    Opstarten.gsECMarks = Opstarten.GetField(i, 18)
                    Opstarten.gsECStorageOfWaste = Opstarten.GetField(i, 19)
                    Opstarten.gsCEOppervlakteInspectiegebied = Opstarten.GetField(i, 20)
                    Opstarten.gsCEWerkplanInOvereenstemming = Opstarten.GetField(i, 21)
                    Opstarten.gsECRemediationWeatherTemperature = Opstarten.GetField(i, 22)
                    Opstarten.gsECRemediationSituation = Opstarten.GetField(i, 23)
                    Opstarten.gsRemediationNotInspectedItems = Opstarten.GetField(i, 24)
                    Opstarten.gsCERemediationCompanySC530 = Opstarten.GetField(i, 25)
                    Opstarten.gsECRemediationDTAOnSite = Opstarten.GetField(i, 26)

                ElseIf j = "36" And i.IndexOf("|") > 0 Then
                    Opstarten.gsECRemediationExplanation = Opstarten.GetField(i, 2)
                ElseIf j = "37" And i.IndexOf("|") > 0 Then
                    Opstarten.gsECDocumentsRemarks = Opstarten.GetField(i, 2)
                ElseIf j = "38" And i.IndexOf("|") > 0 Then
                    Opstarten.gsSafetyPrecautionsRemarks = Opstarten.GetField(i, 2)
                    Opstarten.gsSafetyPrecautions = Opstarten.GetField(i, 3)
                    Opstarten.gsRemediationConclusionEndRemarks = Opstarten.GetField(i, 4)
                    Opstarten.gsRemediationConclusionEnd = Opstarten.GetField(i, 5)
                    Opstarten.gsECRemediationHandbookRemarks = Opstarten.GetField(i, 6) 'opmerking bij Handboekcode Saneren (veld 7)

                ElseIf j = "40" And i.IndexOf("|") > 0 Then
                    ' The case number and the project code are upper-cased and trimmed; field 3 is
                    ' not read, and field 13 is normalised to "1" or "0".
                    Opstarten.gsLAVSZaaknummer = Opstarten.GetField(i, 2).ToUpper.Trim
                    Opstarten.gsLAVSStatusExport = Opstarten.GetField(i, 4)
                    Opstarten.gsLAVSDatumAcceptatie = Opstarten.GetField(i, 5)
                    Opstarten.gsLAVSDatumMelding = Opstarten.GetField(i, 6)
                    Opstarten.gsLAVSDatumExport = Opstarten.GetField(i, 7)
                    Opstarten.gsLAVSDatumoplevering = Opstarten.GetField(i, 8)
                    Opstarten.gsLAVSEindrapport = Opstarten.GetField(i, 9)
                    Opstarten.gsLAVSRecordIDInAPEX = Opstarten.GetField(i, 10)
                    Opstarten.gsLAVSProjectcode = Opstarten.GetField(i, 11).ToUpper.Trim
                    Opstarten.gsLAVSActiveringscode = Opstarten.GetField(i, 12)
                    Opstarten.gsLAVSOpnemenInComplex = Opstarten.GetField(i, 13)
                    If Opstarten.gsLAVSOpnemenInComplex <> "1" Then Opstarten.gsLAVSOpnemenInComplex = "0"
                ElseIf j = "41" And i.IndexOf("|") > 0 Then
                    Opstarten.giNr41Records = Opstarten.giNr41Records + 1
                    ReDim Preserve Opstarten.gs41Records(Opstarten.giNr41Records)
                    Opstarten.gs41Records(Opstarten.giNr41Records) = i
                ElseIf j = "51" And i.IndexOf("|") > 0 Then
                    ' Type 51 is read from field 3 onwards, field 2 not being used here; type 52
                    ' skips fields 6 to 8.
                    Opstarten.gsOpdrachtgeverAdres = Opstarten.GetField(i, 3)
                    Opstarten.gsOpdrachtgeverPostcode = Opstarten.GetField(i, 4)
                    Opstarten.gsOpdrachtgeverPlaats = Opstarten.GetField(i, 5)
                    Opstarten.gsOpdrachtgeverContTitel = Opstarten.GetField(i, 6)
                    Opstarten.gsOpdrachtgeverContVoorl = Opstarten.GetField(i, 7)
                    Opstarten.gsOpdrachtgeverContNaam = Opstarten.GetField(i, 8)
                    Opstarten.gsOpdrachtgeverTelefoon = Opstarten.GetField(i, 9)
                    Opstarten.gsOpdrachtgeverEmail = Opstarten.GetField(i, 10)
                    Opstarten.gsOpdrachtgeverKlantcode = Opstarten.GetField(i, 11)
                    Opstarten.gsOpdrachtgeverLogoNaam = Opstarten.GetField(i, 12)
                ElseIf j = "52" And i.IndexOf("|") > 0 Then
                    Opstarten.gsEigenaarNaam = Opstarten.GetField(i, 2)
                    Opstarten.gsEigenaarAdres = Opstarten.GetField(i, 3)
                    Opstarten.gsEigenaarPostcode = Opstarten.GetField(i, 4)
                    Opstarten.gsEigenaarPlaats = Opstarten.GetField(i, 5)
                    Opstarten.gsEigenaarTelefoon = Opstarten.GetField(i, 9)
                    Opstarten.gsEigenaarEmail = Opstarten.GetField(i, 10)
                    Opstarten.gsEigenaarLogoNaam = Opstarten.GetField(i, 11)
                ElseIf j = "53" And i.IndexOf("|") > 0 Then
                    ' Unlike most flags in this routine, these three default to "1": anything
                    ' other than exactly "0", an empty field included, becomes "1".
                    Opstarten.gsVooronderzoekVoldoet = Opstarten.GetField(i, 2)
                    If Opstarten.gsVooronderzoekVoldoet <> "0" Then Opstarten.gsVooronderzoekVoldoet = "1"
                    Opstarten.gsVooronderzoekVoldoetToelichting = Opstarten.GetField(i, 3)

                    Opstarten.gsArbeidsmiddelenVoldoet = Opstarten.GetField(i, 4)
                    If Opstarten.gsArbeidsmiddelenVoldoet <> "0" Then Opstarten.gsArbeidsmiddelenVoldoet = "1"
                    Opstarten.gsArbeidsmiddelenVoldoetToelichting = Opstarten.GetField(i, 5)
                    Opstarten.gsConformWerkplan = Opstarten.GetField(i, 6)
                    If Opstarten.gsConformWerkplan <> "0" Then Opstarten.gsConformWerkplan = "1"
                    Opstarten.gsConformWerkplanToelichting = Opstarten.GetField(i, 7)
                    Opstarten.gsTechnischVerantwoordelijke = Opstarten.GetField(i, 8)
                    Opstarten.gsGeschiktheidOnderzoekToelichting = Opstarten.GetField(i, 9)
                    Opstarten.gsReikwijdteOnderzoekToelichting = Opstarten.GetField(i, 10)
                    Opstarten.gsReikwijdteOnderzoekNamelijk = Opstarten.GetField(i, 11)
                    Opstarten.gsReikwijdteOmvangInspectie = Opstarten.GetField(i, 12)
                ElseIf j = "54" And i.IndexOf("|") > 0 Then
                    Opstarten.giNrTekeningenProject = Opstarten.giNrTekeningenProject + 1
                    ReDim Preserve Opstarten.gsTekeningenProject(Opstarten.giNrTekeningenProject)
                    Opstarten.gsTekeningenProject(Opstarten.giNrTekeningenProject) = i

                ElseIf j = "55" And i.IndexOf("|") > 0 Then
                    'milestones waarmede het project tijdens de export is in verband gebracht.
                    Opstarten.giNrMileStonesExported = Opstarten.giNrMileStonesExported + 1
                    ReDim Preserve Opstarten.gsMileStonesExported(Opstarten.giNrMileStonesExported)
                    Opstarten.gsMileStonesExported(Opstarten.giNrMileStonesExported) = i
                ElseIf j = "60" And i.IndexOf("|") > 0 Then

                    Opstarten.gsPlanningStart = Opstarten.GetField(i, 2)
                    Opstarten.gsPlanningStartTijd = Opstarten.GetField(i, 3)
                    Opstarten.gsPlanningEindeVerwacht = Opstarten.GetField(i, 4)
                    Opstarten.gsPlanningEindeVerwachtTijd = Opstarten.GetField(i, 5)
                    Opstarten.gsPlanningUitvoerenDoor = Opstarten.GetField(i, 6)

                    Opstarten.gsPlanningCalamiteit = Opstarten.GetField(i, 7)
                    ' This flag is normalised to "1" or "0", like the two booking flags of type
                    ' 65.
                    If Opstarten.gsPlanningCalamiteit <> "1" Then Opstarten.gsPlanningCalamiteit = "0"

                ElseIf j = "61" And i.IndexOf("|") > 0 Then

                    Opstarten.gsLocatieTelefoon = Opstarten.GetField(i, 2)
                    Opstarten.gsLocatieEmail = Opstarten.GetField(i, 3)
                    Opstarten.gsLocatieInGebruik = Opstarten.GetField(i, 4)
                    Opstarten.gsBouwwerk = Opstarten.GetField(i, 5)
                    Opstarten.gsBouwwerkOverige = Opstarten.GetField(i, 6)
                    Opstarten.gsLocatieObject = Opstarten.GetField(i, 7)
                    Opstarten.gsLocatieOverig = Opstarten.GetField(i, 8)
                    Opstarten.gsLocatieToegangsvoorwaarden = Opstarten.GetField(i, 9)
                    Opstarten.gsLocatieCalamiteiten = Opstarten.GetField(i, 10)
                ElseIf j = "62" And i.IndexOf("|") > 0 Then
                    Opstarten.giNr62Records = Opstarten.giNr62Records + 1
                    ReDim Preserve Opstarten.gs62Records(Opstarten.giNr62Records)
                    Opstarten.gs62Records(Opstarten.giNr62Records) = i
                ElseIf j = "63" And i.IndexOf("|") > 0 Then
                    Opstarten.giNr63Records = Opstarten.giNr63Records + 1
                    ReDim Preserve Opstarten.gs63Records(Opstarten.giNr63Records)
                    Opstarten.gs63Records(Opstarten.giNr63Records) = i
                ElseIf j = "64" And i.IndexOf("|") > 0 Then
                    Opstarten.giNr64Records = Opstarten.giNr64Records + 1
                    ReDim Preserve Opstarten.gs64Records(Opstarten.giNr64Records)
                    Opstarten.gs64Records(Opstarten.giNr64Records) = i
                ElseIf j = "65" And i.IndexOf("|") > 0 Then
                    Opstarten.gsTimewaxExport = Opstarten.GetField(i, 2)
                    Opstarten.gsTimewaxAddReportDateTimeExport = Opstarten.GetField(i, 3)
                    Opstarten.gsTimewaxAddReportDateTimeDatum = Opstarten.GetField(i, 4)
                    Opstarten.gsTimewaxAddReportDateTimeDoor = Opstarten.GetField(i, 5)
                    Opstarten.gsTimewaxAddReportDateTimeTijd = Opstarten.GetField(i, 6)
                    Opstarten.gsTimewaxHardeBoeking = Opstarten.GetField(i, 7)
                    If Opstarten.gsTimewaxHardeBoeking <> "1" Then Opstarten.gsTimewaxHardeBoeking = "0"

                    Opstarten.gsTimewaxAddReportHardeBoeking = Opstarten.GetField(i, 8)
                    If Opstarten.gsTimewaxAddReportHardeBoeking <> "1" Then Opstarten.gsTimewaxAddReportHardeBoeking = "0"
                ElseIf j = "78" And i.IndexOf("|") > 0 Then
                    ' Types 78 and 80 keep only the last row seen, stored whole.
                    Opstarten.gs78Record = i
                ElseIf j = "79" And i.IndexOf("|") > 0 Then
                    Opstarten.giNr79Records = Opstarten.giNr79Records + 1
                    ReDim Preserve Opstarten.gs79Records(Opstarten.giNr79Records)
                    Opstarten.gs79Records(Opstarten.giNr79Records) = i
                ElseIf j = "80" And i.IndexOf("|") > 0 Then
                    Opstarten.gs80Record = i

                ElseIf j = "90" And i.IndexOf("|") > 0 Then
                    ' Field 2 equal to "1" puts field 3 in one list and any other value puts it in
                    ' the other; each list grows by one slot per row.
                    If Opstarten.GetField(i, 2) = "1" Then
                        Opstarten.giNrItemsAandacht = Opstarten.giNrItemsAandacht + 1
                        ReDim Preserve Opstarten.gsItemsAandacht(Opstarten.giNrItemsAandacht)
                        Opstarten.gsItemsAandacht(Opstarten.giNrItemsAandacht) = Opstarten.GetField(i, 3)
                    Else
                        Opstarten.giNrItemsAandachtNiet = Opstarten.giNrItemsAandachtNiet + 1
                        ReDim Preserve Opstarten.gsItemsAandachtNiet(Opstarten.giNrItemsAandachtNiet)
                        Opstarten.gsItemsAandachtNiet(Opstarten.giNrItemsAandachtNiet) = Opstarten.GetField(i, 3)
                    End If

                End If

            End If

        Loop
        ' The channel is closed before any repair or rewrite, so the same file can be copied and
        ' saved again below.
        FileClose(iChannel)

        ' RepairBronIndex runs after the channel is closed and before the type-14 generation
        ' below.
        If bCheckBronIndex = True Then
            'Vervolledig listing van Bronlocaties op actuele inhoud van bestand....
            'Opgelet: BronIndexering wordt bij A-records bepaald door de velden complexcode en nummer, zodat vermijding van meerdere bronnen voorkomt.
            'Dit is geboetseerd op BRON4-records, maar dit zou naar toekomst niet meer uitgevoerd worden..
            RepairBronIndex()

        End If


        'monsterinventaris? uit oud 1 jaar oud---2.1 en 2.0....
        If Opstarten.gs78Record = "" Then 'tbv ouder project
            ' Files without a type-78 row get this default row so the loaded project always has
            ' one.
            Opstarten.gs78Record = "78|||0|"
        End If
        ' The flag stays as read only when it is already "1". Otherwise any notes record whose
        ' field 2 starts with "Meldingsformulier", in any case, sets it to "1", and an empty flag
        ' becomes "1" regardless, so only a non-empty value such as "0" with no such note
        ' survives.
        If Opstarten.gsMeldingsformulierAangemaakt <> "1" Then
            If Opstarten.giNrNotitiesAfspraken > 0 Then
                For na = 1 To Opstarten.giNrNotitiesAfspraken
                    If UCase(Opstarten.GetField(Opstarten.gsNotitiesAfspraken(na), 2)).StartsWith(UCase("Meldingsformulier")) Then
                        Opstarten.gsMeldingsformulierAangemaakt = "1"
                    End If
                Next
            End If
            If Opstarten.gsMeldingsformulierAangemaakt = "" Then
                Opstarten.gsMeldingsformulierAangemaakt = "1"
            End If
        End If

        Dim lbGevondenMonsterNrInC5Record As Boolean = False
        ' Generation happens only for files with no type-14 rows yet and at least one location
        ' row; the scan stops at the first non-type-1 location whose FLDS field 10 (field 11 of
        ' the original row) is non-empty.
        If Opstarten.giNr14Records = 0 And Opstarten.NFLDS > 0 Then 'niks gevonden!!
            'We gaan de locaties doorlopen en als een locatie al wat aantal monsters bevat, gaan we uitzoeken of al monsters werden geregistreerd
            'en hoe ze dienen weergegeven te worden.
            'Opgelet: we kunnen niet zomaar bronnummers van monsters vinden als er verschillende monsters in eenzelfde bron aangeduid werden..
            'Het bestaan van monsters gebeurt niet in detail..we werken bron per bron... we kunnen het voordeel halen uit de kennis
            'dat elk A-record 1 monster bevat in zijn eigen nr-variabele op veld 10..
            'We gaan dan met een beslissing pogen om te zien hoe een en ander dient weergegeven te worden.
            For na = 1 To Opstarten.NFLDS
                If Opstarten.FLDS(na) <> "" And Opstarten.KEYFLD(na) <> "1" Then
                    j = Opstarten.GetField(Opstarten.FLDS(na), 10)
                    If j <> "" Then
                        lbGevondenMonsterNrInC5Record = True
                        Exit For
                    End If
                End If
            Next
        End If

        If lbGevondenMonsterNrInC5Record = True Then
            'Bepalen velden C10START en C10END tbv BRON5-Records
            Dim iNr14Records As Integer = 0
            ' ri collects every sample number already turned into a type-14 row, framed by '|' as
            ' in "|M1|M2|", across all locations, so the '|'-framed search below matches whole
            ' numbers only.
            Dim ri As String = "|"
            ' Reset so that the generated rows are numbered 1, 2, 3 and so on, both in the running
            ' counter and in giMonsterIndex.
            Opstarten.giMonsterIndex = 0
            'Stel een monsterteller samen in 14-Records.
            'Dit voorbereidend monsterinventarisatieproces wordt uitgevoerd einder waar monsternummers van kleur worden in C10START en of C10END
            'Gevonden bronnen --> 14-record erbij erbij
            'Bezochte en zichzelf weigerende bronnen---> eventueel 14-record bijmaken Dit kan gebeuren op E15Weigeringscode leeg of gelijk aan 'Z'

            For nb As Integer = 1 To Opstarten.NFLDS
                If Opstarten.FLDS(nb) <> "" And Opstarten.KEYFLD(nb) <> "1" Then
                    j = Opstarten.GetField(Opstarten.FLDS(nb), 10)
                    If j <> "" Then
                        ' Field 10 lists numbers separated by ';'; after swapping to '|', each is
                        ' read in turn and the first empty one ends the list, so "M1;;M2" yields
                        ' only M1.
                        j = j.Replace(";", "|")
                        na = 0
                        Do
                            na = na + 1
                            m = Opstarten.GetField(j, na)
                            If m = "" Then Exit Do
                            Dim ll As String = "14|"
                            ll = ll & Opstarten.GetField(Opstarten.FLDS(nb), 37) & "|"


                            Dim sFound As String = ""
                            ' A number seen before, compared case-insensitively, gets "5" in the
                            ' third column and is echoed in the sFound column; a new number takes
                            ' the location's field 20. Location A with "M1;M2" and location B with
                            ' "m1" give rows 1 and 2 from A's field 20 and row 3 with "5" and
                            ' "m1".
                            If ri.ToLower.IndexOf("|" & m.ToLower & "|") > -1 Then
                                ll = ll & "5|"
                                sFound = m
                            Else
                                ll = ll & Opstarten.GetField(Opstarten.FLDS(nb), 20) & "|"
                            End If
                            ll = ll & m & "|"
                            ' Each row is assembled in a fixed column order: key 14, location
                            ' field 37, field 20 or "5", the number and this counter, followed by
                            ' location fields 21, 24 and 6 with empty columns in between, "0" and
                            ' finally giMonsterIndex.
                            iNr14Records = iNr14Records + 1
                            ll = ll & iNr14Records.ToString & "|"

                            'OPMERKING: VELD15 = MONSTERNUMMER
                            'OPMERKING: betaling wordt geacht gebeurd te zijn op het niveau van de resp. bronnen. Takt kan ook retro minder kosten....
                            ll = ll & "|"


                            'We vinden nu voor het eerst, de verantwoordelijkheid van de inspecteur met zijn naam, aangeduid in veld35.
                            ll = ll & Opstarten.GetField(Opstarten.FLDS(nb), 21) & "|"

                            'OPMERKING: VELD17 = vrije ruimte
                            ll = ll & "|"

                            ll = ll & Opstarten.GetField(Opstarten.FLDS(nb), 24) & "|"

                            ll = ll & sFound & "|" 'correspondeert met veld27 - Deze wordt gebruikt om de volledigheidscontrole van bronnen (met bemonsteringswijze Percelen buitenom en I=interieur) te doen.


                            ll = ll & "|" 'correspondeert met veld28 van het Bron3-record - Deze wordt gebruikt om de volledigheidscontrole van bronnen (met bemonsteringswijze Percelen buitenom en I=interieur) en de omschrijving wasbemonsteringswijze te doen.
                            ll = ll & "|" 'correspondeert met veld29 van het Bron3-record


                            'generatienummer
                            ll = ll & Opstarten.GetField(Opstarten.FLDS(nb), 6) & "|"

                            'hulpvariable om een akkoordverklaring in de 14-record te bekomen
                            ll = ll & "|"

                            'hulpvariable om een aanwijzing  te bekomen, wanneer er voldoende foto`s opgenomen zijn
                            ll = ll & "|"

                            'lab waarmee deze monsters naar worden gestuurd
                            ll = ll & "|"

                            'aanzicht: hulpvariabele waarin de meest recente foto (= aanzicht) bewaard wordt.
                            ll = ll & "0|"

                            'hulpvariabele om nummer van monster als dusdanig in te bewaren --> uitsluitend voor GEBRUIK IN GRAPHICSMARKER
                            ll = ll & "|"
                            ' giMonsterIndex and iNr14Records advance together, so for generated
                            ' rows the last column always equals the fifth.
                            Opstarten.giMonsterIndex = Opstarten.giMonsterIndex + 1
                            ll = ll & Opstarten.giMonsterIndex.ToString & "|"

                            Opstarten.giNr14Records = Opstarten.giNr14Records + 1
                            ReDim Preserve Opstarten.gs14Records(Opstarten.giNr14Records)
                            Opstarten.gs14Records(Opstarten.giNr14Records) = ll


                            'Voorlopig registreren we de gekende monsterinventaris in TEMP-var ri
                            ri = ri & m & "|"

                        Loop
                        ' Once its numbers are converted, the location's fields 10, 20 and 21 are
                        ' cleared through SetField, so the sample data is held only in the type-14
                        ' rows.
                        Opstarten.SetField(Opstarten.FLDS(nb), 10, "")
                        Opstarten.SetField(Opstarten.FLDS(nb), 20, "")
                        Opstarten.SetField(Opstarten.FLDS(nb), 21, "")

                    End If
                End If
            Next

            '=======
            'dit is engeleerde code

            If System.IO.File.Exists(lsFilenaam.Substring(0, lsFilenaam.Length - 4) & ".CONV31") Then
                ' Any older backup is deleted first, because File.Copy without the overwrite flag
                ' throws when the target already exists.
                System.IO.File.Delete(lsFilenaam.Substring(0, lsFilenaam.Length - 4) & ".CONV31")
            End If

            ' The backup name replaces the last four characters of the path: "C:\p\proj.asb" gives
            ' "C:\p\proj.CONV31".
            System.IO.File.Copy(lsFilenaam, lsFilenaam.Substring(0, lsFilenaam.Length - 4) & ".CONV31")


            ' The converted project is written back, either through the cloud routines or with
            ' SchrijfASB to the same file, so the next load already finds type-14 rows and skips
            ' this generation.
            If Opstarten.gbrapportagesFromCloud Then
                mod_VelsaviaProjectenDB.SaveASBToDB(Opstarten.frmInspectie)
                'voeg het nieuwe project toe aan de cloud....
                mod_VelsaviaProjectenDB.SaveNewProjecttoCloud()
            Else
                If SchrijfASB(lsFilenaam, "OPSLAANDOORGAAN", "") = True Then
                    'OKE
                Else
                    'nok... lastig geval, het scenario van terugval op het vorige is pas uitgewerkt sedert 23-03-2018
                End If
            End If
            '=======

        End If

        ' Locking happens only after a complete load, including any rewrite above.
        If lbLockFile Then LockAsbFile("LOCK", lsFilenaam)

        ' Keeps the normal path from running into the L0 handler.
        Exit Sub
' This handler is active only while FileOpen runs: it records the failure and resumes after the
' FileOpen line.
L0:
        iError = 1
        Resume Next


    End Sub

#End Region

End Module

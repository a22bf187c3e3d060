' Builds the exposure registration for one project in the Bloo8 table of Tx4Bloo.mdb in the given
' database folder, and copies that file from a template when it is absent. Control runs through
' fixed stages: checks on the input and the settings, the import of Wta.xld, the choice of the
' assessment method, and the deletion of the project's existing Bloo8 rows. Then comes one pass
' per inspector that resets the shared counters, fills them from the record arrays, derives the
' totals and writes one row. The counters, the method fields and the analysis arrays are members
' shared across the class, so for each inspector the helpers must run in this order. Once the
' connection exists, every error leaves through one cleanup label that releases the database
' objects and returns the message.
Imports System.Data.OleDb
Imports System.IO
Imports System.Resources
Imports AxTx4oleLib
Imports RALVORIA.General

Partial Public Class Algemeen

    ''' <summary>
    ''' Writes one Bloo8 row per inspector for lsProjectcode after removing that project's rows. It
    ''' returns an empty text on success or when not activated, and otherwise a message built from
    ''' TEKSTEN, which must reach at least index 3444. pnDetermineMethod: 0 takes the method from
    ''' the settings, 1 forces method 1, and 2 leaves AssessmentMethod as it is.
    ''' </summary>
    Public Function BepaalEnSchrijfBlootstellingsregistratie(ByVal liNr14Records As Integer, ByVal ls14records() As String, ByVal liRecords As Integer, ByVal lsRecords() As String, ByVal lsDirDatabase As String, ByVal lsRegel0 As String, ByVal lsProjectcode As String, ByVal TEKSTEN() As String, ByRef Voortgang As RALVORIA.General.Voortgang, ByVal psDirConfigCentraal As String, ByVal psDirConfig As String, ByVal giNrAnalyseProjecten As Integer, ByVal psAnalyseProjecten() As DefAnalyseprojecten1, ByVal giNrAnalyseMonsters As Integer, ByVal psAnalyseMonsters() As DefAnalysemonsters1, ByVal giNrAnalyseResultaten As Integer, ByVal psAnalyseResultaten() As DefAnalyseResultaten1, Optional ByVal pnDetermineMethod As Integer = 0) As String
        '0 = Bepaal wat "1" of "2"
        '1 = Bepaal methode 1
        '2 = Bepaal methode 2
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim bOK As Boolean
        Dim lsError As String
        Dim hDateNow As Date

        Dim lsAssessmentmethod As String
        Dim lsDatetime As String
        Dim lsLongdate As String
        Dim hDate As Date

        Dim liReturn As Integer
        Dim DbCommand As OleDbCommand
        Dim DbConnection As OleDbConnection
        Dim DataSet As DataSet
        Dim DataAdapter As OleDbDataAdapter
        Dim Builder As OleDbCommandBuilder
        Dim DbRegel As DataRow
        Dim sMelding As String
        Dim lnInspecteurs As Integer
        Dim lsInspecteurs() As String
        Dim liInspecteur As Integer
        Dim lsSQL As String
        Dim lsReturnAantallen As String
        Dim lsMeetwaarde As String
        Dim loRecord As AnalysisRecord
        Dim lsFROM As String
        Dim lsLogPath As String

        If Not IsActivated Then Return ""

        ' Or evaluates both counts. If either array holds no records, the run stops before any
        ' file, setting or database is touched.
        If liNr14Records < 1 Or liRecords < 1 Then
            Return "Geen Blootstellingsregistaties (14) gevonden. Montage: Bepaal Blootstellingsregistratie gestopt!"
        End If

        'Check: bestaat database Blootstellingsregistratie
        lsFROM = lsDirDatabase & "Tx4Bloo.mdb"
        ' The template is copied with overwrite False. If the target appears between the existence
        ' check and the copy, the copy throws, and the method returns the message rather than
        ' replacing the file.
        If Not File.Exists(lsFROM) Then
            Try
                File.Copy(IniPathPrefix & "Tx4Bloom.mdb", lsFROM, False)
            Catch ex As Exception
                sMelding = gsRALVORIAGeneral.SetText(3433, TEKSTEN(3433), "Blootstellingsregistratie.MDB") & vbLf & ex.Message 'Database ##1 is niet aanwezig en kan niet aangemaakt worden!
                sMelding = sMelding & vbLf & "FILE.COPY " & lsFROM & " -> " & IniPathPrefix & "Tx4Bloom.mdb"
                Return sMelding
            End Try
        Else
            'Database aanwezig
        End If

        'Vooraf inlezen ini-gegevens
        DirConfigCentraal = psDirConfigCentraal
        ' Both directories are assigned before ReadIniAlgemeen is called, so that call runs with
        ' the folders passed in by this caller.
        DirConfig = psDirConfig
        ReadIniAlgemeen()

        ' All twelve exposure settings, four each for Hechtgebonden, NietHechtgebonden and
        ' Onbekend, must be non-empty. A single empty one stops the run before Wta.xld is imported
        ' and before Bloo8 is opened.
        If lsBlootstellingHechtgebondenMateriaal = "" Or _
            lsBlootstellingHechtgebondenLucht = "" Or _
            lsBlootstellingHechtgebondenKleef = "" Or _
            lsBlootstellingHechtgebondenVeeg = "" Or _
            lsBlootstellingNietHechtgebondenMateriaal = "" Or _
            lsBlootstellingNietHechtgebondenLucht = "" Or _
            lsBlootstellingNietHechtgebondenKleef = "" Or _
            lsBlootstellingNietHechtgebondenVeeg = "" Or _
            lsBlootstellingOnbekendMateriaal = "" Or _
            lsBlootstellingOnbekendLucht = "" Or _
            lsBlootstellingOnbekendKleef = "" Or _
            lsBlootstellingOnbekendVeeg = "" Then

            lsError = gsRALVORIAGeneral.SetText(3444, TEKSTEN(3444), "ASSESSMENT") 'TE REGISTREREN BLOOTSTELLING niet ingevuld in configuratie!
            Return lsError
        End If

        'Wta.xld importeren
        lsError = ImportDatabaseFile(lsDirDatabase & "Wta.xld", TEKSTEN, IniPathPrefix, Voortgang)
        ' Any non-empty text from the import is returned unchanged. Nothing has been written to
        ' Bloo8 at this point.
        If lsError <> "" Then
            Return lsError
        End If

        Voortgang.ProgressFormChange(gsRALVORIAGeneral.SetText(3426, TEKSTEN(3426), "Montage: Blootstellingsregistratie"), gsRALVORIAGeneral.SetText(3427, TEKSTEN(3427), "Inlezen data... "))
        Threading.Thread.Sleep(100)

        ' The method setting is normalised in place. When Integer.TryParse fails it leaves
        ' liReturn at 0, so a non-numeric setting is treated like "3" and both the local copy and
        ' the shared setting become "1".
        lsAssessmentmethod = lsBlootstellingMethodeBepalen
        liReturn = 0
        Integer.TryParse(lsAssessmentmethod, liReturn)
        If liReturn <> 1 And liReturn <> 2 Then
            lsBlootstellingMethodeBepalen = "1"
            lsAssessmentmethod = "1"
        End If
        ' A pnDetermineMethod outside 0 to 2, for example 5, is handled as 0, so the method comes
        ' from the settings.
        If pnDetermineMethod <> 0 And pnDetermineMethod <> 1 And pnDetermineMethod <> 2 Then
            pnDetermineMethod = 0
        End If
        ' With 0, this block takes AssessmentMethod from the method setting, and falls back to "1",
        ' both locally and in the shared setting, only when that setting is not "1" or "2".
        If pnDetermineMethod = 0 Then 'Bepaal wat
            ' This branch also catches text that parses to 1 or 2 but is not exactly "1" or "2".
            ' For example, "02" passes the check above as 2, but here it becomes method 1.
            If lsAssessmentmethod <> "1" And lsAssessmentmethod <> "2" Then
                AssessmentMethod = 1
                lsBlootstellingMethodeBepalen = "1"
                lsAssessmentmethod = "1"
            Else
                ' AssessmentMethod is set to 1 before the parse, although a successful parse of
                ' "1" or "2" overwrites it.
                AssessmentMethod = 1
                Integer.TryParse(lsAssessmentmethod, AssessmentMethod)
            End If
        Else
            ' With pnDetermineMethod 2, neither branch assigns AssessmentMethod, so it keeps
            ' whatever value it held before this call.
            If pnDetermineMethod = 1 Then
                AssessmentMethod = 1
            End If
        End If

        ' The analysis arrays are handed over only for method 2. For method 1, the shared
        ' AnalyseProjects, AnalyseMonsters and AnalyseResults keep their earlier contents.
        If AssessmentMethod = 2 Then
            AnalyseProjects = psAnalyseProjecten
            AnalyseMonsters = psAnalyseMonsters
            AnalyseResults = psAnalyseResultaten
        End If

        'Bloo8
        lsSQL = "SELECT * FROM [Bloo8];"
        DbCommand = New System.Data.OleDb.OleDbCommand(lsSQL)
        DataSet = New DataSet()
        DataAdapter = New OleDbDataAdapter()

        DbConnection = New OleDbConnection()
        SyncLock DbConnection
            ' The Jet 4.0 OLE DB provider opens the .mdb file whose path was checked or created
            ' above.
            DbConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lsFROM
            Try
                DbConnection.Open()
            Catch ex As Exception
                lsError = gsRALVORIAGeneral.SetText(3435, TEKSTEN(3435), "Blootstellingsregistratie") 'Geen toegang tot database Blootstellingsregistratie!
                lsError = lsError + vbLf + ex.Message
                ' A failed open jumps to the cleanup label with lsError set, and that text becomes
                ' the return value.
                GoTo SLOTVERWERKING
            End Try

            DbCommand.CommandType = System.Data.CommandType.Text
            DbCommand.Connection = DbConnection
            DataAdapter.SelectCommand = DbCommand
            Builder = New OleDbCommandBuilder(DataAdapter)
            Try
                ' This fill loads the current Bloo8 rows into table 0. New rows are later created
                ' from that table, so they get the Bloo8 column layout.
                DataAdapter.Fill(DataSet)
            Catch ex As Exception
                lsError = gsRALVORIAGeneral.SetText(3436, TEKSTEN(3436), "Bloo8")
                lsError = lsError + vbLf + ex.Message
                GoTo SLOTVERWERKING
            End Try
            If DataSet.Tables.Count = 0 Then
                lsError = gsRALVORIAGeneral.SetText(3436, TEKSTEN(3436), "Bloo8")
                lsError = lsError & vbLf & "COUNTS DATASET = 0" 'Niet gevonden!
                GoTo SLOTVERWERKING
            End If

            ' The DELETE runs through the adapter's Fill with the project code as its only
            ' parameter, and a Nothing project code is sent as an empty text. Fill returns no rows
            ' for a DELETE, so the DataSet keeps the rows loaded above, but these stay unchanged
            ' and Update does not send them again.
            lsSQL = "DELETE FROM [BLOO8] WHERE PROJECTCODE = ?;"
            DbCommand = New System.Data.OleDb.OleDbCommand(lsSQL)
            DbCommand.Parameters.AddWithValue("@PROJECTCODE", If(lsProjectcode, ""))
            DbCommand.CommandType = System.Data.CommandType.Text
            DbCommand.Connection = DbConnection
            DataAdapter.SelectCommand = DbCommand
            Builder = New OleDbCommandBuilder(DataAdapter)
            Try
                DataAdapter.Fill(DataSet)
            Catch ex As Exception
            End Try

            ' This second DELETE is the one whose failure is reported. An error here aborts the
            ' run before any row is added.
            lsSQL = "DELETE FROM [BLOO8] WHERE PROJECTCODE = ?;"
            DbCommand = New System.Data.OleDb.OleDbCommand(lsSQL)
            DbCommand.Parameters.AddWithValue("@PROJECTCODE", If(lsProjectcode, ""))
            DbCommand.CommandType = System.Data.CommandType.Text
            DbCommand.Connection = DbConnection
            DataAdapter.SelectCommand = DbCommand
            Builder = New OleDbCommandBuilder(DataAdapter)
            Try
                DataAdapter.Fill(DataSet)
            Catch ex As Exception
                lsError = gsRALVORIAGeneral.SetText(3436, TEKSTEN(3436), "Bloo8") 'Error deleting Bloo8 records!
                lsError = lsError + vbLf
                GoTo SLOTVERWERKING
            End Try

            ' The select command is set back to the plain Bloo8 query, because the command builder
            ' derives the commands used by Update from the adapter's select command.
            DbCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM [Bloo8];", DbConnection)
            DataAdapter.SelectCommand = DbCommand

            'Bepaal Inspecteurs
            lnInspecteurs = 0
            ' The helper fills lsInspecteurs from index 1 upwards, as the loop below reads it, and
            ' index 0 stays unused.
            ReDim lsInspecteurs(lnInspecteurs)
            BlootstellingsRegistratieBepaalInspecteurs(lnInspecteurs, lsInspecteurs, liRecords, lsRecords)
            ' With no inspectors found, the single placeholder "x" gives one pass. A row is still
            ' written only if that pass produces counts.
            If lnInspecteurs = 0 Then
                lnInspecteurs += 1
                ReDim Preserve lsInspecteurs(lnInspecteurs)
                lsInspecteurs(lnInspecteurs) = "x" 'Forcing creation at least 1 blootstelling
            End If
            For liInspecteur = 1 To lnInspecteurs
                Voortgang.ProgressFormChange(gsRALVORIAGeneral.SetText(3426, TEKSTEN(3426), "Montage: Blootstellingsregistratie"), gsRALVORIAGeneral.SetText(3432, TEKSTEN(3432), "Aanmaken blootstellingsregistratie... ") & " inspecteur:" & lsInspecteurs(liInspecteur))
                ' The counters are shared members, so they are cleared before each inspector.
                ' Otherwise, counts of one inspector would add to the next.
                ResetPendingCounters()
                lsReturnAantallen = ""
                ' lsLogPath starts as "0" for every inspector, and the value it holds after the
                ' count step is written to SOORTENLIJST.
                lsLogPath = "0"
                BlootstellingsRegistratieBepaalAantallen(liInspecteur, lsInspecteurs, liNr14Records, ls14records, liRecords, lsRecords, lsReturnAantallen, "", lsLogPath, TEKSTEN)

                ' Only inspectors whose pass left counts get a Bloo8 row. The others are skipped
                ' without an error.
                If HasPendingCounts() Then
                    Try
                        DbRegel = DataSet.Tables(0).NewRow()

                        AddField(DbRegel, "PROJECTCODE", lsProjectcode, 255)
                        AddField(DbRegel, "INSPECTOR", lsInspecteurs(liInspecteur), 255)
                        ' DATUM is filled twice: first as the date part of the current time, then
                        ' as text in the yyyy-MM-dd HH:mm:ss pattern.
                        hDateNow = Now
                        AddFieldDate(DbRegel, "DATUM", hDateNow.Date)
                        ' The text from Now() stays only if formatting hDateNow throws, so both
                        ' DATUM values normally come from the same moment.
                        lsDatetime = Format(Now(), "yyyy-MM-dd HH:mm:ss").ToString
                        Try
                            lsDatetime = Format(hDateNow, "yyyy-MM-dd HH:mm:ss").ToString
                        Catch exl As Exception
                        End Try
                        AddField(DbRegel, "DATUM", lsDatetime, 15)

                        ' VALDATES looks at the count result together with lsDatetime and sets
                        ' bOK. DATUM_CORR comes from lsDatetime as it stands after this call when
                        ' bOK is True, and from the clock otherwise.
                        VALDATES(lsReturnAantallen, lsDatetime, bOK, lsLongdate)
                        If Not bOK Then
                            'Schrijven OS-date
                            hDateNow = Now
                            AddFieldDate(DbRegel, "DATUM_CORR", hDateNow.Date)
                            lsDatetime = Format(Now(), "yyyy-MM-dd HH:mm:ss").ToString
                            Try
                                lsDatetime = Format(hDateNow, "yyyy-MM-dd HH:mm:ss").ToString
                            Catch exl As Exception
                            End Try
                            AddField(DbRegel, "DATUM_CORR", lsDatetime, 15)
                        Else
                            hDate = Now
                            lsLongdate = hDate.Date.ToString
                            Try
                                ' If lsDatetime cannot be converted, hDateNow keeps the time taken
                                ' for DATUM, so DATUM_CORR then equals that moment.
                                hDateNow = CDate(lsDatetime)
                            Catch exl As Exception
                            End Try
                            AddFieldDate(DbRegel, "DATUM_CORR", hDateNow)
                            lsLongdate = Format(Now(), "yyyy-MM-dd HH:mm:ss").ToString
                            Try
                                ' The Now() text above stays only when lsDatetime is not a valid
                                ' date.
                                lsLongdate = Format(CDate(lsDatetime), "yyyy-MM-dd HH:mm:ss").ToString
                            Catch exl As Exception
                            End Try
                            AddField(DbRegel, "DATUM_CORR", lsLongdate, 15)
                        End If

                        ' The totals written to the last six columns are derived here from the
                        ' group counters. This call must therefore come after the count step and
                        ' before the totals are read.
                        CalculateExposureTotals()
                        ' Every third column from the first takes a group count, Group6 down to
                        ' Group1, each in the order Other, MatchA, MatchB, MatchC. The two
                        ' columns after a count take its factor and product, columns 73 to 78 the totals.
                        ' So column 1 gets Group6OtherCount, columns 2 and 3 get Group6OtherFactor
                        ' and Group6OtherProduct, column 4 gets Group6MatchACount, and column 70 gets
                        ' Group1MatchCCount. Keep this pattern when adding or moving a column,
                        ' because the column names do not describe the counters.
                        AddFieldInt(DbRegel, "BEDRIJVEN_LOCATIE", Group6OtherCount.ToString)
                        AddFieldInt(DbRegel, "ADRES1", Group6OtherFactor.ToString)
                        AddFieldInt(DbRegel, "ADRES2", Group6OtherProduct.ToString)
                        AddFieldInt(DbRegel, "ADRES3", Group6MatchACount.ToString)
                        AddFieldInt(DbRegel, "POSTCODE", Group6MatchAFactor.ToString)
                        AddFieldInt(DbRegel, "PLAATS", Group6MatchAProduct.ToString)
                        AddFieldInt(DbRegel, "AFDELING", Group6MatchBCount.ToString)
                        AddFieldInt(DbRegel, "ACTIVITEIT", Group6MatchBFactor.ToString)
                        AddFieldInt(DbRegel, "CODENUMMER", Group6MatchBProduct.ToString)
                        AddFieldInt(DbRegel, "MONSTERID", Group6MatchCCount.ToString)
                        AddFieldInt(DbRegel, "ONDERZOEK", Group6MatchCFactor.ToString)
                        AddFieldInt(DbRegel, "BLOOSTELDE_WERKNEMER", Group6MatchCProduct.ToString)
                        AddFieldInt(DbRegel, "RUIMTE_OF_LOCATIE", Group5OtherCount.ToString)
                        AddFieldInt(DbRegel, "MONSTERPOMP_IN_POMP_UIT", Group5OtherFactor.ToString)
                        AddFieldInt(DbRegel, "OPPERVLAKTE_VLEK_M2", Group5OtherProduct.ToString)
                        AddFieldInt(DbRegel, "NIET_HECHTGEBONDEN", Group5MatchACount.ToString)
                        AddFieldInt(DbRegel, "CONCENTRATIE_IN_PERCENTAGES", Group5MatchAFactor.ToString)
                        AddFieldInt(DbRegel, "PRODUCTSTOFFEN", Group5MatchAProduct.ToString)
                        AddFieldInt(DbRegel, "DOSIS_PER_STOF", Group5MatchBCount.ToString)
                        AddFieldInt(DbRegel, "MINIMUM_MAXIMUM_FREQUENTIE", Group5MatchBFactor.ToString)
                        AddFieldInt(DbRegel, "MET_VENTILATIE", Group5MatchBProduct.ToString)
                        AddFieldInt(DbRegel, "VENTILATIECODE", Group5MatchCCount.ToString)
                        AddFieldInt(DbRegel, "MONSTERNEMING_AANTAL_DAGEN", Group5MatchCFactor.ToString)
                        AddFieldInt(DbRegel, "AANTAL_DOEL_BLOOT2_REGISTRATIES", Group5MatchCProduct.ToString)
                        AddFieldInt(DbRegel, "GECALCULEERD_RISICO", Group4OtherCount.ToString)
                        AddFieldInt(DbRegel, "KANS_OP_OPNAME_STOF_IN_LICHAAM", Group4OtherFactor.ToString)
                        AddFieldInt(DbRegel, "GECONFIRMEERD_RISICO", Group4OtherProduct.ToString)
                        AddFieldInt(DbRegel, "UITSLUITSEL_OP_IRRITATIE_VAN_SLIJMVLIEZEN", Group4MatchACount.ToString)
                        AddFieldInt(DbRegel, "UITSLUITSEL_OP_UV_STRALING", Group4MatchAFactor.ToString)
                        AddFieldInt(DbRegel, "UITSLUITSEL_OP_CONTACT_MET_VLEZELS", Group4MatchAProduct.ToString)
                        AddFieldInt(DbRegel, "BIJZONDERHEDEN_IN_GECONFIRMEERD_BEOORDELINGSNIVEAU", Group4MatchBCount.ToString)
                        AddFieldInt(DbRegel, "CONFIRMATIE_OPPERVLAKKE", Group4MatchBFactor.ToString)
                        AddFieldInt(DbRegel, "ANDERE_OPPERVLAKTE_CONTAMINANTEN", Group4MatchBProduct.ToString)
                        AddFieldInt(DbRegel, "BEOORDELINGSNIVEAU", Group4MatchCCount.ToString)
                        AddFieldInt(DbRegel, "UITSTOOT", Group4MatchCFactor.ToString)
                        AddFieldInt(DbRegel, "VERSPREIDING", Group4MatchCProduct.ToString)
                        AddFieldInt(DbRegel, "GECONFIRMEERD_RISICO_VASTE_STOF", Group3OtherCount.ToString)
                        AddFieldInt(DbRegel, "GEVOEL_VERSPREIDEN", Group3OtherFactor.ToString)
                        AddFieldInt(DbRegel, "MATERIAALKWALITEIT", Group3OtherProduct.ToString)
                        AddFieldInt(DbRegel, "VASTE_STOF_VORM", Group3MatchACount.ToString)
                        AddFieldInt(DbRegel, "HANDELING", Group3MatchAFactor.ToString)
                        AddFieldInt(DbRegel, "HANTERING", Group3MatchAProduct.ToString)
                        AddFieldInt(DbRegel, "WERK", Group3MatchBCount.ToString)
                        AddFieldInt(DbRegel, "LOKALE_REGELGEVING", Group3MatchBFactor.ToString)
                        AddFieldInt(DbRegel, "BLOOTSTELLINGSNIVEAU", Group3MatchBProduct.ToString)
                        AddFieldInt(DbRegel, "HOEVEELHEID", Group3MatchCCount.ToString)
                        AddFieldInt(DbRegel, "AANGEBRACHT", Group3MatchCFactor.ToString)
                        AddFieldInt(DbRegel, "BLOOTSTELLINGSWIJZE", Group3MatchCProduct.ToString)
                        AddFieldInt(DbRegel, "WERKPLEK_BEOORDELING_VAN", Group2OtherCount.ToString)
                        AddFieldInt(DbRegel, "EFFECT", Group2OtherFactor.ToString)
                        AddFieldInt(DbRegel, "AANWEZIG_IN_ALS_STOF_DOOR_AFBRAAK", Group2OtherProduct.ToString)
                        AddFieldInt(DbRegel, "FORMULERING_RISICO_BEOORDELING", Group2MatchACount.ToString)
                        AddFieldInt(DbRegel, "ONTSTEKING_VERSPREIDING_TEGENGEHOUDEN_WANNEER_VOOR_KOMT", Group2MatchAFactor.ToString)
                        AddFieldInt(DbRegel, "OMVANG_WATERSCHADE", Group2MatchAProduct.ToString)
                        AddFieldInt(DbRegel, "Motivering", Group2MatchBCount.ToString)
                        AddFieldInt(DbRegel, "Datum_1", Group2MatchBFactor.ToString)
                        AddFieldInt(DbRegel, "Gastarieven__", Group2MatchBProduct.ToString)
                        AddFieldInt(DbRegel, "Isolatiemateriaal_verwijderd__", Group2MatchCCount.ToString)
                        AddFieldInt(DbRegel, "Wat_voor_schade", Group2MatchCFactor.ToString)
                        AddFieldInt(DbRegel, "Rookdichtheid__", Group2MatchCProduct.ToString)
                        AddFieldInt(DbRegel, "Sporen_van_zonlicht__", Group1OtherCount.ToString)
                        AddFieldInt(DbRegel, "Kleef_verf_slechte_verfkwaliteit_", Group1OtherFactor.ToString)
                        AddFieldInt(DbRegel, "Is_het_materiaal_in_het_verleden_geschilderd_", Group1OtherProduct.ToString)
                        AddFieldInt(DbRegel, "SLOTScheuren", Group1MatchACount.ToString)
                        AddFieldInt(DbRegel, "SLOTMateriaalkwaliteit", Group1MatchAFactor.ToString)
                        AddFieldInt(DbRegel, "SLOIn_het_verleden_geschonden", Group1MatchAProduct.ToString)
                        'Aanvullende BEOORD
                        AddFieldInt(DbRegel, "BEOORD3", Group1MatchBCount.ToString)
                        AddFieldInt(DbRegel, "BEOORD4", Group1MatchBFactor.ToString)
                        'Aanvullende KLEEF
                        AddFieldInt(DbRegel, "Voldoende", Group1MatchBProduct.ToString)
                        AddFieldInt(DbRegel, "Onderdelen_dicht", Group1MatchCCount.ToString)
                        AddFieldInt(DbRegel, "Monstername", Group1MatchCFactor.ToString)
                        AddFieldInt(DbRegel, "KleurHoeveelheid", Group1MatchCProduct.ToString)
                        AddFieldInt(DbRegel, "ASSESS_VLOEROPPERVLAKTE", Groups4To6ProductTotal.ToString)
                        AddFieldInt(DbRegel, "AssessmentDekking_celkleed", Groups1To3ProductTotal.ToString)
                        AddFieldInt(DbRegel, "ASSESS_Ander", ProductTotal.ToString)
                        AddFieldInt(DbRegel, "Doelgroep", Groups4To6CountTotal.ToString)
                        AddFieldInt(DbRegel, "Aantal_ruimten_gevloerd", Groups1To3CountTotal.ToString)
                        AddFieldInt(DbRegel, "PCB", CountTotal.ToString)
                        ' For method 2, unless the caller forced method 1, AssessmentMethod
                        ' briefly takes the inspector's record number from InspectionEntries,
                        ' looked up by the inspector text.
                        If CDbl(lsAssessmentmethod) = 2 And Not pnDetermineMethod = 1 Then
                            lsMeetwaarde = lsInspecteurs(liInspecteur)
                            If InspectionEntries.Contains(lsMeetwaarde) Then
                                loRecord = CType(InspectionEntries(lsMeetwaarde), AnalysisRecord)
                                ' If the record number does not parse, Integer.TryParse sets
                                ' AssessmentMethod to 0 for the rest of this row.
                                Integer.TryParse(CStr(loRecord.Number), AssessmentMethod)
                            End If
                        End If

                        ' SOORTENLIJST is written while AssessmentMethod may still hold the record
                        ' number from the lookup above.
                        AddFieldInt(DbRegel, "SOORTENLIJST", lsLogPath)
                        ' AssessmentMethod is set back to the method number, so the record number
                        ' does not outlive this row.
                        If CDbl(lsAssessmentmethod) = 2 And Not pnDetermineMethod = 1 Then
                            ' The reset parses the setting text. For example, with
                            ' pnDetermineMethod 2, setting "2" and AssessmentMethod 1 on entry,
                            ' AssessmentMethod is 2 after the first row.
                            Integer.TryParse(lsAssessmentmethod, AssessmentMethod)
                        End If
                        ' Any exception while building the row discards only that row. The run
                        ' then stops, and rows of earlier inspectors are already stored.
                        DataSet.Tables(0).Rows.Add(DbRegel)
                    Catch ex As Exception
                        lsError = gsRALVORIAGeneral.SetText(3437, TEKSTEN(3437), "Bloo8") 'Error adding Bloo8 records!
                        lsError = lsError + vbLf + ex.Message
                        GoTo SLOTVERWERKING
                    End Try

                    Try
                        ' Update runs once per inspector and sends only rows still marked as
                        ' added. Earlier rows were accepted by the previous Update, so each row is
                        ' inserted once.
                        DataAdapter.Update(DataSet)
                    Catch ex As Exception
                        lsError = gsRALVORIAGeneral.SetText(3437, TEKSTEN(3437), "Bloo8") 'Error adding Bloo8 records!
                        lsError = lsError + vbLf + ex.Message
                        ' A failed insert stops the loop. By then the project's old rows are
                        ' deleted and earlier inspectors' rows are stored, so Bloo8 can hold part
                        ' of a registration.
                        GoTo SLOTVERWERKING
                    End Try
                End If
            Next
            ' lsError is cleared only after all inspectors are done, so an empty return means
            ' every pass completed.
            lsError = ""
SLOTVERWERKING:
            ' Every path that reaches this label passes through this cleanup, whether it completed
            ' or failed. The command disposed is the last one created.
            DataSet.Dispose()
            DbConnection.Close()
            DbCommand.Dispose()
            DataAdapter.Dispose()
        End SyncLock

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' DoEvents lets the form handle pending messages after the cursor is set back, before
        ' control returns to the caller.
        System.Windows.Forms.Application.DoEvents()
        Return lsError

    End Function

End Class

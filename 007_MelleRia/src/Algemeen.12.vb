' Decides whether an analysis sample should be counted, and upgrades a database file to the
' current template while carrying its data over. For analysis phase 2, samples are matched to
' their linked results. The analysis names and measured values are looked up in two text files
' that keep the user's earlier yes/no answers, and the user is asked only for entries not yet
' recorded. The database upgrade runs in a set order: ImportDatabaseFile checks the file, and
' TestDatabaseConnection probes it with a query. ReplaceDatabaseFile then renames the file to a
' backup, copies the template into place, and has RunDatabaseCommands pull the data from the
' backup. GetLastVersionDataBase reads a version text from a dataset.
Imports System.Math
Imports System.Windows.Forms
Imports RALVORIA.General
Imports Loader


Partial Public Class Algemeen

#Region "Nieuwe functies "

    ''' <summary>
    ''' In phase 2, each AnalyseMonsters entry whose name equals MonsterIn (ignoring case) is
    ''' followed to the AnalyseResults rows that point back to its Index. The return value is True
    ''' once a linked row passes both file lookups. blnIncludeAnalyseMonster is set True only when
    ''' no linked row's analysis name passed the first lookup. In every other phase, MonsterIn is
    ''' read as an integer: "0" gives False, while any other number or blank text gives True.
    ''' </summary>
    Private Function ProcessAnalysisMonsters(ByVal MonsterIn As String, ByVal lngAnalyseFase As Integer, ByRef blnIncludeAnalyseMonster As Boolean, ByVal strProgressFormChangeTitles() As String) As Boolean
        Dim blnReturn As Boolean = False
        If lngAnalyseFase = 2 Then

            Dim blnFound As Boolean
            Dim intItemCount As Integer
            Dim intIndexNummer_Monster1 As Integer
            Dim intMonsterCount As Integer
            Dim intIndex As Integer
            Dim intIndex2 As Integer
            Dim strMonsterData As String
            Dim intIndexNummer_AnalyseResultaat As Integer

            intMonsterCount = 0
            intItemCount = 0
            blnFound = False

            ' Both this loop and the one over AnalyseResults start at 1, so element 0 of either
            ' array is never examined.
            For intIndex = 1 To AnalyseMonsters.Length - 1
                ' Matching entries are processed in turn until one produces a hit. intItemCount
                ' keeps adding up across all of them.
                If StrComp(AnalyseMonsters(intIndex).AnlMons, MonsterIn, CompareMethod.Text) = 0 And blnFound = False Then

                    intMonsterCount = intMonsterCount + 1

                    intIndexNummer_Monster1 = AnalyseMonsters(intIndex).Index

                    If blnFound = False Then

                        For intIndex2 = 1 To AnalyseResults.Length - 1

                            If intIndexNummer_Monster1 = AnalyseResults(intIndex2).IndexKoppelAnalysemonsters Then

                                strMonsterData = AnalyseResults(intIndex2).AnalyseNaam 'Dit is de analysenaam, we kijken of een regel begint met onze strMonsterData
                                Dim astrfileData() As String
                                Dim intmyerror As Integer
                                ' One empty element is kept when the read fails, so the loop below
                                ' always has an array to work on.
                                ReDim astrfileData(0)
                                intmyerror = 0
                                Dim fs As System.IO.FileStream
                                Dim r As System.IO.StreamReader
                                Try
                                    ' The file is read again for every linked result, so an answer
                                    ' appended further down is already seen by the next lookup in
                                    ' the same run.
                                    fs = New System.IO.FileStream(IniPathPrefix & ResourceLoader.DecryptString(24066), IO.FileMode.Open)
                                    r = New System.IO.StreamReader(fs, System.Text.Encoding.Default)
                                    ' A limit of -1 keeps every piece. The separator is matched
                                    ' exactly, because the compare is binary.
                                    astrfileData = Split(r.ReadToEnd, ResourceLoader.DecryptString(24152), -1, vbBinaryCompare)
                                    r.Close()
                                    fs.Close()
                                Catch ex As Exception
                                    'openen niet gelukt
                                    intmyerror = 1
                                End Try

                                Dim strUitkomstReedsBestaande As String
                                Dim blnMonsterReedsGekend As Boolean = False
                                If intmyerror = 1 Or astrfileData.Length < 1 Then
                                    'ga verder met een leeg bestand
                                Else
                                    'haal gegevens per analysemonster
                                    For intIndex3 As Integer = 0 To astrfileData.Length - 1
                                        ' Both sides are uppercased, so the name matches
                                        ' regardless of case. The separator appended to the name
                                        ' stops a shorter name from matching a longer one that
                                        ' starts the same way. The first matching line wins, and
                                        ' its second field is the stored answer.
                                        If astrfileData(intIndex3).ToUpper.StartsWith(strMonsterData.ToUpper & ResourceLoader.DecryptString(24160)) Then
                                            strUitkomstReedsBestaande = gsRALVORIAGeneral.GetField(astrfileData(intIndex3), 2)
                                            blnMonsterReedsGekend = True
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' The user is prompted only when the name has no line yet. The
                                ' answer is then appended, so a given name is asked about once, as
                                ' long as the write succeeds.
                                If blnMonsterReedsGekend = False Then
                                    Dim MsgAttention As String() = New String(4) {}
                                    ' The texts are looked up by indexes 3440 to 3443, so
                                    ' strProgressFormChangeTitles must have at least 3444
                                    ' elements.
                                    MsgAttention(0) = gsRALVORIAGeneral.SetText(3440, strProgressFormChangeTitles(3440), ResourceLoader.DecryptString(24166))
                                    MsgAttention(1) = ResourceLoader.DecryptString(24172)
                                    MsgAttention(2) = strMonsterData
                                    MsgAttention(3) = ResourceLoader.DecryptString(24200)
                                    MsgAttention(4) = gsRALVORIAGeneral.SetText(3441, strProgressFormChangeTitles(3441), ResourceLoader.DecryptString(24212))

                                    ' Yes and No each map to a fixed answer string, and that
                                    ' string is both stored and used straight away below.
                                    If MsgBox(Join(MsgAttention, ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppTitle) = MsgBoxResult.Yes Then
                                        strUitkomstReedsBestaande = ResourceLoader.DecryptString(24218)
                                    Else
                                        strUitkomstReedsBestaande = ResourceLoader.DecryptString(24224)
                                    End If
                                    Try
                                        ' Append mode creates the file when it is missing. The key
                                        ' is written trimmed, while the lookup above compares the
                                        ' untrimmed name.
                                        Dim fsOut As New System.IO.FileStream(IniPathPrefix & ResourceLoader.DecryptString(24230), IO.FileMode.Append)
                                        Dim f As New System.IO.StreamWriter(fsOut, System.Text.Encoding.Default)

                                        f.WriteLine(strMonsterData.Trim & ResourceLoader.DecryptString(24316) & strUitkomstReedsBestaande)
                                        f.Close()
                                    Catch ex As Exception
                                        'schrijven niet gelukt
                                        intmyerror = 1
                                    End Try
                                End If

                                ' Only the answer that equals this constant counts. intItemCount
                                ' therefore tallies the linked results whose analysis name was
                                ' accepted.
                                If strUitkomstReedsBestaande = ResourceLoader.DecryptString(24322) Then
                                    intItemCount = intItemCount + 1

                                    ' A measured value is skipped when it begins with a given
                                    ' character or when, trimmed and lowercased, it equals one of
                                    ' three fixed texts. For such a value the second file is not
                                    ' consulted, blnFound stays False and the search goes on to
                                    ' the next linked result.
                                    If Left(Trim(AnalyseResults(intIndex2).Meetwaarde), 1) = ResourceLoader.DecryptString(24328) Or Trim(AnalyseResults(intIndex2).Meetwaarde).ToLower = ResourceLoader.DecryptString(24334) Or Trim(AnalyseResults(intIndex2).Meetwaarde).ToLower = ResourceLoader.DecryptString(24346) Or Trim(AnalyseResults(intIndex2).Meetwaarde).ToLower = ResourceLoader.DecryptString(24382) Then

                                        blnFound = False

                                    Else
                                        intIndexNummer_AnalyseResultaat = 0
                                        ReDim astrfileData(0)
                                        intmyerror = 0
                                        Dim fs2 As System.IO.FileStream
                                        Dim r2 As System.IO.StreamReader
                                        Try
                                            ' A second lookup file follows the same read, ask and
                                            ' append pattern, this time keyed by the measured
                                            ' value instead of the analysis name.
                                            fs2 = New System.IO.FileStream(IniPathPrefix & ResourceLoader.DecryptString(24424), IO.FileMode.Open)
                                            r2 = New System.IO.StreamReader(fs2, System.Text.Encoding.Default)
                                            astrfileData = Split(r2.ReadToEnd, ResourceLoader.DecryptString(24512), -1, vbBinaryCompare)
                                            r2.Close()
                                            fs2.Close()
                                        Catch ex As Exception
                                            'openen niet gelukt
                                            intmyerror = 1
                                        End Try

                                        Dim strUitkomstMeetwaarde As String
                                        blnMonsterReedsGekend = False
                                        If intmyerror = 1 Or astrfileData.Length < 1 Then
                                            'ga verder met een leeg bestand
                                        Else
                                            'haal gegevens per meetwaarde
                                            For intIndex4 As Integer = 0 To astrfileData.Length - 1
                                                ' Here the key is the measured value uppercased but
                                                ' not trimmed, and the same untrimmed value is
                                                ' written at the append below.
                                                If astrfileData(intIndex4).ToUpper.StartsWith(UCase(AnalyseResults(intIndex2).Meetwaarde) & ResourceLoader.DecryptString(24520)) Then
                                                    strUitkomstMeetwaarde = gsRALVORIAGeneral.GetField(astrfileData(intIndex4), 2)
                                                    blnMonsterReedsGekend = True
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                        If blnMonsterReedsGekend = False Then
                                            Dim MsgAttention As String() = New String(4) {}
                                            MsgAttention(0) = gsRALVORIAGeneral.SetText(3442, strProgressFormChangeTitles(3442), ResourceLoader.DecryptString(24526))
                                            MsgAttention(1) = ResourceLoader.DecryptString(24532)
                                            MsgAttention(2) = AnalyseResults(intIndex2).Meetwaarde
                                            MsgAttention(3) = ResourceLoader.DecryptString(24554)
                                            MsgAttention(4) = gsRALVORIAGeneral.SetText(3443, strProgressFormChangeTitles(3443), ResourceLoader.DecryptString(24566))

                                            If MsgBox(Join(MsgAttention, ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, AppTitle) = MsgBoxResult.Yes Then
                                                strUitkomstMeetwaarde = ResourceLoader.DecryptString(24572)
                                            Else
                                                strUitkomstMeetwaarde = ResourceLoader.DecryptString(24578)
                                            End If
                                            Try
                                                Dim fsOut As New System.IO.FileStream(IniPathPrefix & ResourceLoader.DecryptString(24584), IO.FileMode.Append)
                                                Dim f As New System.IO.StreamWriter(fsOut, System.Text.Encoding.Default)

                                                f.WriteLine(AnalyseResults(intIndex2).Meetwaarde & ResourceLoader.DecryptString(24672) & strUitkomstMeetwaarde)
                                                f.Close()
                                            Catch ex As Exception
                                                'schrijven niet gelukt
                                                intmyerror = 1
                                            End Try
                                        End If

                                        ' An accepted measured value ends the whole search. Exit
                                        ' For leaves the loop over results, and the checks after
                                        ' it leave the loop over samples.
                                        If strUitkomstMeetwaarde = ResourceLoader.DecryptString(24678) Then
                                            blnFound = True
                                            Exit For
                                        End If
                                    End If

                                    If blnFound = True Then Exit For
                                End If
                            End If
                        Next
                    Else
                        blnFound = True
                        Exit For
                    End If


                Else
                    If blnFound = True Then Exit For
                End If

                If blnFound = True Then Exit For
            Next

            ' Example: if two linked results had accepted analysis names, intItemCount is 2 and
            ' the sample is excluded; if none had, it is 0 and the sample is included.
            If intItemCount < 1 Then
                blnIncludeAnalyseMonster = True
            Else
                blnIncludeAnalyseMonster = False
            End If
            blnReturn = blnFound
        Else

            blnReturn = True
            If Trim(MonsterIn) <> "" Then
                ' The text is trimmed before conversion, so " 0 " gives False and "2" gives True.
                ' Text that is not numeric makes CInt throw.
                If CInt(Trim(MonsterIn)) = 0 Then
                    blnReturn = False
                ElseIf CInt(Trim(MonsterIn)) = 1 Then
                    blnReturn = True
                Else
                    blnReturn = True
                End If
            Else
                blnReturn = True
            End If
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' Returns a message string. The fixed default comes back unchanged when the file is missing or
    ''' the probe finds no upgrade needed. Otherwise a progress window is shown and the replacement
    ''' runs, and a localised error text is returned if it fails. MyProgress must already exist,
    ''' because its ProgressFormChange is called directly.
    ''' </summary>
    Private Function ImportDatabaseFile(ByVal strDatabaseFullPad As String, ByVal strLanguageFile() As String, ByVal strMyVersion As String, ByRef MyProgress As RALVORIA.General.Voortgang) As String

        Cursor.Current = Cursors.WaitCursor

        ImportDatabaseFile = ResourceLoader.DecryptString(24684)

        'Stap 1 kijk of het bestand wel bestaat
        If IO.File.Exists(strDatabaseFullPad) = False Then
            Exit Function
        End If

        'stap2: zijn de gegevens reeds up to date?
        If TestDatabaseConnection(strDatabaseFullPad, strLanguageFile) = False Then
            ' TestDatabaseConnection returns False both when the data is already current and when
            ' the file cannot be opened, and in both cases nothing is replaced.
            Exit Function
        End If

        'stap 3: start voortgangswindow
        MyProgress.ProgressFormChange(gsRALVORIAGeneral.SetText(3426, strLanguageFile(3426), ResourceLoader.DecryptString(24692)), gsRALVORIAGeneral.SetText(3428, strLanguageFile(3428), ResourceLoader.DecryptString(24698)))
        ' A 100 ms pause follows each progress update before the work continues.
        System.Threading.Thread.Sleep(100)

        'stap 4 Uitvoeren eigenlijke correctie
        If ReplaceDatabaseFile(strDatabaseFullPad, strMyVersion, MyProgress, strLanguageFile) = False Then
            ImportDatabaseFile = gsRALVORIAGeneral.SetText(3434, strLanguageFile(3434), ResourceLoader.DecryptString(24704))
        End If

        Cursor.Current = Cursors.WaitCursor

    End Function

    ''' <summary>
    ''' True means the database opened but the verification query failed, which is taken as the file
    ''' needing an upgrade. False means either the query filled the dataset or opening failed. When
    ''' opening fails, a critical message with the exception text is shown first.
    ''' </summary>
    Private Function TestDatabaseConnection(ByVal strFullFilePad As String, ByVal strLanguageFile() As String) As Boolean

        Dim strSQLString As String = ResourceLoader.DecryptString(24710)

        Dim dsVerificationData As New DataSet
        Dim ProjectDBAdapter As OleDb.OleDbDataAdapter
        Dim ProjectDBConnection As New OleDb.OleDbConnection
        TestDatabaseConnection = False


        Try

            ProjectDBConnection.ConnectionString = ResourceLoader.DecryptString(24758) & strFullFilePad
            ProjectDBConnection.Open()

            ProjectDBAdapter = New OleDb.OleDbDataAdapter(strSQLString, ProjectDBConnection)

            Try
                ' A failure here is the expected signal that the structure is outdated, not an
                ' error to report.
                ProjectDBAdapter.Fill(dsVerificationData, ResourceLoader.DecryptString(24884))
            Catch exSQL As Exception
                TestDatabaseConnection = True
                ProjectDBConnection.Dispose()
                Exit Function
            End Try

        Catch ex As Exception
            ' TEKST supplies the localised lead text, and the exception message is appended after
            ' a fixed separator.
            Dim myError As String = TEKST(3425, strLanguageFile, ResourceLoader.DecryptString(24904)) & ResourceLoader.DecryptString(24910) & ex.Message
            MsgBox(myError, MsgBoxStyle.Critical, AppTitle)
            TestDatabaseConnection = False
            Exit Function
        End Try

        ' These objects are disposed only on the path where the query succeeded.
        dsVerificationData.Dispose()
        ProjectDBAdapter.Dispose()
        ProjectDBConnection.Dispose()

    End Function

    ''' <summary>
    ''' Reads one column from the last row of a fixed table. If ds is Nothing, the result is an
    ''' empty string. If the table has no rows, MyLastRecord is -1 and the row access throws.
    ''' </summary>
    Private Function GetLastVersionDataBase(ByVal ds As DataSet, ByVal strQueryNaam As String) As String

        GetLastVersionDataBase = ""

        If ds IsNot Nothing Then

            Dim MyLastRecord As Integer = ds.Tables(ResourceLoader.DecryptString(24916)).Rows.Count - 1
            GetLastVersionDataBase = CStr(ds.Tables(ResourceLoader.DecryptString(24936)).Rows(MyLastRecord)(ResourceLoader.DecryptString(24956)).ToString())

        End If

        ' Trimming and uppercasing let callers compare versions without caring about case or
        ' padding.
        GetLastVersionDataBase = Trim(UCase(GetLastVersionDataBase))

    End Function

    ''' <summary>
    ''' Order matters here. The existing file is renamed to a backup in the same folder. A fresh
    ''' copy from the strMyVersion template is then put at the original path. The data is carried
    ''' over from the backup into the new file, and DatabaseFileOpens runs on the result. True is returned
    ''' only when both of the last two steps succeed.
    ''' </summary>
    Private Function ReplaceDatabaseFile(ByVal strDatabaseFullFilePad As String, ByVal strMyVersion As String, ByRef MyProgress As RALVORIA.General.Voortgang, ByVal strLanguageFile() As String) As Boolean

        Dim strDoelBestand As String
        Dim strBackupBestand As String
        Dim strMap As String
        Dim strBronBestand As String = ""
        strMap = ""
        strDoelBestand = ""
        ReplaceDatabaseFile = False

        Cursor.Current = Cursors.WaitCursor

        ' The template path is strMyVersion followed by a fixed suffix.
        strBronBestand = strMyVersion & ResourceLoader.DecryptString(24980)

        'bestaand bestand krijgt een nieuwe naam in dezelfde map
        strMap = IO.Path.GetDirectoryName(strDatabaseFullFilePad)
        strBackupBestand = strMap & ResourceLoader.DecryptString(25060)

        ' When a backup from an earlier run exists, a numbered name is chosen so that the older
        ' backup is kept.
        If IO.File.Exists(strBackupBestand) Then strBackupBestand = GetUniqueFileName(strBackupBestand)
        strDoelBestand = strDatabaseFullFilePad

        If IO.File.Exists(strDatabaseFullFilePad) Then
            Try
                If IO.File.Exists(strBackupBestand) Then IO.File.Delete(strDoelBestand)
                ' After the rename, the original path is empty until the template copy succeeds.
                Rename(strDatabaseFullFilePad, strBackupBestand)
                If IO.File.Exists(strBronBestand) Then
                    Try
                        ' A failed copy or a missing template only sets the return value to False.
                        ' The steps below still run.
                        FileCopy(strBronBestand, strDoelBestand)
                    Catch exCopy As Exception
                        'kopiëren niet gelukt
                        ReplaceDatabaseFile = False
                    End Try
                Else
                    ReplaceDatabaseFile = False
                End If
            Catch ex As Exception
                'hernoemen niet gelukt
                ReplaceDatabaseFile = False
            End Try

            ' The progress window is updated between the copy step and the data transfer.
            MyProgress.ProgressFormChange(gsRALVORIAGeneral.SetText(3426, strLanguageFile(3426), ResourceLoader.DecryptString(25130)), gsRALVORIAGeneral.SetText(3429, strLanguageFile(3429), ResourceLoader.DecryptString(25136)))
            System.Threading.Thread.Sleep(100)

            ' The backup is the data source and the fresh copy is the target, so this order only
            ' makes sense after the rename and copy above.
            If RunDatabaseCommands(strBackupBestand, strDoelBestand) Then
                MyProgress.ProgressFormChange(gsRALVORIAGeneral.SetText(3426, strLanguageFile(3426), ResourceLoader.DecryptString(25142)), gsRALVORIAGeneral.SetText(3430, strLanguageFile(3430), ResourceLoader.DecryptString(25148)))
                System.Threading.Thread.Sleep(100)

                ' Success also requires DatabaseFileOpens to report that the resulting file can be
                ' opened.
                If DatabaseFileOpens(strDoelBestand) Then
                    ReplaceDatabaseFile = True
                Else
                    ReplaceDatabaseFile = False
                End If
            Else
                ReplaceDatabaseFile = False
            End If
        Else
            ReplaceDatabaseFile = False
        End If

        ' The normal arrow cursor is restored on every path through this function.
        Cursor.Current = Cursors.Arrow

    End Function

    ''' <summary>
    ''' The name is cut off one character past where a fixed marker begins, and a counter and a
    ''' fixed suffix are appended to it. Counters 1, 2, 3 and so on are tried until a path does not
    ''' exist. Example: if the candidates for 1 and 2 exist, the one for 3 is returned. If the
    ''' marker is absent, InStr gives 0 and only the first character is kept.
    ''' </summary>
    Private Function GetUniqueFileName(ByVal objBestandsnaam As Object) As String

        Dim blnKlaar As Boolean
        Dim intLengte As Integer = 0
        Dim intPositie As Integer = 0
        Dim intTeller As Integer
        Dim strBasis As String
        Dim strKandidaat As String
        Dim strResultaat As String = ""

        intTeller = 1
        blnKlaar = False
        strKandidaat = ""
        strBasis = ""

        intLengte = Len(objBestandsnaam)
        intPositie = InStr(CStr(objBestandsnaam), ResourceLoader.DecryptString(25154), CompareMethod.Text)
        strBasis = Left(CStr(objBestandsnaam), intPositie + 1)

        blnKlaar = False
        Do While Not blnKlaar
            strKandidaat = strBasis & CStr(intTeller) & ResourceLoader.DecryptString(25162)
            If IO.File.Exists(strKandidaat) Then
                intTeller = intTeller + 1
            Else
                strResultaat = strKandidaat
                Exit Do
            End If
        Loop

        Return strResultaat

    End Function

    ''' <summary>
    ''' Opens the target file and runs a fixed first command, then a second command whose text
    ''' embeds the source path so that data is read from that file. True is returned only when both
    ''' commands ran without an exception.
    ''' </summary>
    Private Function RunDatabaseCommands(ByVal objBronBestand As Object, ByVal objDoelBestand As Object) As Boolean

        Dim ProjectDBCommand As OleDb.OleDbCommand
        Dim ProjectDBConnection As OleDb.OleDbConnection
        Dim blnOK As Boolean
        Dim strSQLString As String = ""

        blnOK = False

        ' Both parameters are Object, and they are joined into the connection string and the SQL
        ' text as their string values.
        ProjectDBConnection = New OleDb.OleDbConnection(ResourceLoader.DecryptString(25174) & objDoelBestand)

        SyncLock ProjectDBConnection
            Try
                ProjectDBConnection.Open()

                strSQLString = ResourceLoader.DecryptString(25300)
                ProjectDBCommand = New OleDb.OleDbCommand(strSQLString, ProjectDBConnection)
                ProjectDBCommand.ExecuteNonQuery()

                ' The backup path goes directly into the command text between two fixed pieces.
                strSQLString = ResourceLoader.DecryptString(25350) & objBronBestand & ResourceLoader.DecryptString(25462)
                ProjectDBCommand = New OleDb.OleDbCommand(strSQLString, ProjectDBConnection)
                ProjectDBCommand.ExecuteNonQuery()

                blnOK = True
                ' Disposal happens only on the success path. If an exception is thrown, the method
                ' simply returns False.
                ProjectDBConnection.Dispose()
                ProjectDBCommand.Dispose()
            Catch ex As Exception
                blnOK = False
            End Try
        End SyncLock

        Return blnOK

    End Function


#End Region


End Class

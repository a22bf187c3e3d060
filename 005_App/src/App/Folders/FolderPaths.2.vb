' Prepares a report run from the incoming database argument: LoadReport splits that argument into
' a folder and a file name, checks that the folder exists, changes into it, and reads settings
' before handing over to ReadReportLists and RunReport. The three routines share module-level
' state (ConfigDir, InstallPath, SettingsFileName, IsEnabled) and StaticTables fields such as
' TextValueHG and TextValueHH, which LoadReport sets and RunReport reads, so the other two depend
' on LoadReport having run first. LoadReport reports its outcome through ReportHelpers.LastResult.
' When a folder change or the report type list fails, it calls ShowSoftwareError and
' ReportHelpers.ExitApplication.
Imports ZalroRel.ZalroRel_Functions
Imports App.ReportFiles
Imports AsbestosReportTools
Imports App.Dialogs
Imports LookupTables
Imports App.Configuration
Imports ReportDiagnostics
Imports App.IniFile
Imports RALVORIA.Asbestos.Investigation

Namespace App.Folders
Partial Module FolderPaths

    ''' <summary>
    ''' Returns ReportHelpers.LastResult. Only the missing-folder branch fills it, so on the other
    ''' paths the caller gets the cleared header, message and Btn.
    ''' </summary>
    Function LoadReport(ByRef DATABASEfile As String, ByVal ReportDetail As Integer, ByVal UseTranslations As String, ByVal ExportAll As String, ByVal ExportSelected As String) As result

        Dim J As Short
        Dim Result2 As result
        Result2.Header = ""
        Result2.Message = ""


        ' The detail level is stored on the formatter before any other step runs.
        ReportFormatter.Detail = ReportDetail
        ' UseTranslations is the caller's Rapport (VerwerkRapport): the report it asks for, which
        ' AANMAAKRAPPORT makes for ralvoriaASB.Report and REPORTOLE, its text written into the
        ' document as lines (ProcessInputText's report kind 29184).
        StaticTables.ReportType = UseTranslations
        StaticTables.ReportKind = StringTable.StringTable.GetString(29184)
        ' The module-level ConfigDir holds the incoming database argument; the branches below
        ' split it and leave only the folder part in it.
        ConfigDir = DATABASEfile

        ' LastResult is cleared so that a message from an earlier call is not returned again.
        ReportHelpers.LastResult.Header = ""
        ReportHelpers.LastResult.Message = ""
        ReportHelpers.LastResult.Btn = 0

        Dim Pos, Counter As Short
        Dim MainDir, TempText, DataLine As String

        ' The return value is set here as well, so that the early Exit Function after a failed
        ' TryInitialize still returns the cleared result.
        LoadReport = ReportHelpers.LastResult

        MessageBuilder.IsBuilt = False

        ' LastStamp takes one of two table texts, depending on ExportAll. IsBuilt is True only
        ' when ExportAll matches the compared text.
        MessageBuilder.LastStamp = StringTable.StringTable.VertaalTekst(49022)
        If ExportAll = StringTable.StringTable.VertaalTekst(49028) Then
            MessageBuilder.IsBuilt = True
            MessageBuilder.LastStamp = StringTable.StringTable.VertaalTekst(49038)
        End If


        Dim OutputLogging As String = ""


        ' PendingText is built from the Major, Minor and Revision numbers, joined by two table
        ' texts. Later it is compared with a table text to decide whether ProbeDriveRecords runs.
        ReportHelpers.PendingText = My.Application.Info.Version.Major & StringTable.StringTable.VertaalTekst(49044) & My.Application.Info.Version.Minor & StringTable.StringTable.VertaalTekst(49050) & My.Application.Info.Version.Revision
        ReportHelpers.ProgramDir = My.Application.Info.DirectoryPath

        ReportHelpers.SoftwareName = StringTable.StringTable.VertaalTekst(49056)
        Call ApplyDefaults()

        ConfigFileReader.ResolveDecimalMarker(StaticTables.TextValueGI, StaticTables.ObjectSlotDB)
        ' Log entries are written only while IsProcessing is set. The same guard appears on every
        ' log line below.
        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49094))
        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49124) & ConfigDir)

        ' FlagC stays False unless the delimited form of the argument is taken below.
        StaticTables.FlagC = False

        ' InstallPath and SettingsFileName get defaults first. Only the delimited branch can
        ' overwrite them, from fields 3 and 4.
        InstallPath = StringTable.StringTable.VertaalTekst(49164)
        SettingsFileName = StringTable.StringTable.VertaalTekst(49192)

        ' IsEnabled becomes True only for one of the two accepted ExportSelected texts. RunReport
        ' then leaves DefaultOutputPath unchanged.
        IsEnabled = False
        ' Either accepted ExportSelected value makes the argument a delimited field list.
        ' Otherwise the argument is treated as a path, and its ending picks one of three branches.
        If ExportSelected = StringTable.StringTable.VertaalTekst(49220) Or ExportSelected = StringTable.StringTable.VertaalTekst(49232) Then
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49244))
            ' Fields 2 to 4 must be read before the next assignment to ConfigDir, which replaces
            ' the whole delimited text with field 1.
            StaticTables.TextValueHG = ZalroRel.General.GetField(ConfigDir, "2")
            InstallPath = ZalroRel.General.GetField(ConfigDir, "3")
            ' An empty field falls back to a table default. The same rule applies to
            ' SettingsFileName.
            If InstallPath = "" Then InstallPath = StringTable.StringTable.VertaalTekst(49284)

            SettingsFileName = ZalroRel.General.GetField(ConfigDir, "4")
            If SettingsFileName = "" Then SettingsFileName = StringTable.StringTable.VertaalTekst(49312)

            IsEnabled = False
            If ExportSelected = StringTable.StringTable.VertaalTekst(49340) Then
                IsEnabled = True
            End If


            ConfigDir = ZalroRel.General.GetField(ConfigDir, "1")


            StaticTables.TextValueHH = StringTable.StringTable.VertaalTekst(49352)
            StaticTables.FlagC = True
        Else

            ' The four-character ending is upper-cased before the compare, so the match ignores
            ' case. The length test requires at least four characters.
            If Len(ConfigDir) >= 4 And UCase(Right(ConfigDir, 4)) = StringTable.StringTable.VertaalTekst(49358) Then

                If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49370))
                ' Pos points just past the last separator; with the separator at 10, Mid takes the
                ' name from 11 and Left(ConfigDir, 9) keeps the folder without its trailing
                ' separator.
                Pos = InStrRev(ConfigDir, StringTable.StringTable.VertaalTekst(49390)) + 1
                StaticTables.TextValueHG = Mid$(ConfigDir, Pos)
                StaticTables.TextValueHH = StringTable.StringTable.VertaalTekst(49396)
                ConfigDir = Left(ConfigDir, Pos - 2)
                ' This ending clears both flags that the other path form derives from the name.
                StaticTables.ObjectSlotDC = False
                StaticTables.ObjectSlotDD = False
                If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49402))
            ElseIf Len(ConfigDir) >= 4 And UCase(Right(ConfigDir, 1)) = StringTable.StringTable.VertaalTekst(49432) Then

                ' Second path form: the last character matches a table text. The flags are then
                ' taken from the name's own trailing characters.
                If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49438))
                Pos = InStrRev(ConfigDir, StringTable.StringTable.VertaalTekst(49458)) + 1
                StaticTables.TextValueHG = Mid$(ConfigDir, Pos)
                ' For a six-character name, Len - 2 is 4 (the third character from the end) and
                ' Len - 1 is 5 (the second from the end). ObjectSlotDC follows the first of these
                ' and ObjectSlotDD the second. Both must be read before the next step overwrites
                ' them.
                If Mid$(StaticTables.TextValueHG, Len(StaticTables.TextValueHG) - 2, 1) = StringTable.StringTable.VertaalTekst(49464) Then
                    StaticTables.ObjectSlotDC = True
                Else
                    StaticTables.ObjectSlotDC = False
                End If
                If Mid$(StaticTables.TextValueHG, Len(StaticTables.TextValueHG) - 1, 1) = StringTable.StringTable.VertaalTekst(49470) Then
                    StaticTables.ObjectSlotDD = True
                Else
                    StaticTables.ObjectSlotDD = False
                End If

                ' The Mid statement overwrites the name in place from the third character from the
                ' end. The length stays the same, so a six-character name has characters 4 to 6
                ' replaced by the first three characters of the table text.
                Mid(StaticTables.TextValueHG, Len(StaticTables.TextValueHG) - 2) = StringTable.StringTable.VertaalTekst(49476)

                StaticTables.TextValueHH = StringTable.StringTable.VertaalTekst(49486)
                ' As in the first form, ConfigDir keeps only the folder, without its trailing
                ' separator.
                ConfigDir = Left(ConfigDir, Pos - 2)
                If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49492))
            Else
                ' An argument matching neither form leaves the file name and its kind empty and
                ' both flags False.
                If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49522))
                StaticTables.TextValueHH = ""
                StaticTables.TextValueHG = ""
                StaticTables.ObjectSlotDC = False
                StaticTables.ObjectSlotDD = False
            End If
        End If

        TempText = ""
        On Error Resume Next
        ' Errors are ignored here, so a path that cannot be checked gives an empty TempText and is
        ' treated as a missing folder.
        TempText = Dir(ConfigDir, FileAttribute.Directory) 'Path of file exists ...
        On Error GoTo 0

        ' A missing folder only fills LastResult with an information message. No other loading
        ' step runs.
        If TempText = "" Then
            ReportHelpers.LastResult.Message = StringTable.StringTable.VertaalTekst(49548)
            ReportHelpers.LastResult.Header = ReportHelpers.SoftwareName
            ReportHelpers.LastResult.Btn = MsgBoxStyle.Information
        Else

            ZalroRel.Opstarten.OpenDataDump()

            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49816) & Now)

            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49838) & ReportHelpers.PendingText)
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49858) & ConfigDir)
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(49890) & StaticTables.TextValueHH & StringTable.StringTable.VertaalTekst(49918) & StaticTables.TextValueHG & StringTable.StringTable.VertaalTekst(49948) & CStr(StaticTables.ObjectSlotDD) & StringTable.StringTable.VertaalTekst(49980) & CStr(StaticTables.ObjectSlotDC))
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(50012) & InstallPath)
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(50046) & SettingsFileName)
            ReportHelpers.ProgramDir = My.Application.Info.DirectoryPath
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(50082) & ReportHelpers.ProgramDir)

            InitializeReportState()
            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(50108))


            MessageBuilder.SyncStringTable(J)

            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(50142))

            ' When TextValueHH matches this table text, the working folder is not changed and
            ' OutputLogging stays empty. A similar test further down decides whether to return to
            ' it.
            If StaticTables.TextValueHH = StringTable.StringTable.VertaalTekst(50192) Then
            Else
                On Error Resume Next
                ChDrive(ReportHelpers.ProgramDir)
                ChDir(ReportHelpers.ProgramDir)
                On Error GoTo 0

                ' OutputLogging remembers the program folder, so the working folder can be put
                ' back after the settings file is read under ConfigDir.
                OutputLogging = CurDir()
            End If

            ReportHelpers.DurationLabel = StringTable.StringTable.VertaalTekst(50198)
            ReportHelpers.DurationUnit = StringTable.StringTable.VertaalTekst(50206)

            ' J is reset so that the L0 handler's flag shows only a failure in the block below.
            J = 0

            ' ConfigDir is entered only when its first two characters differ from the table text.
            ' A failing ChDrive or ChDir jumps to L0, sets J to 1 and resumes, which leads to
            ' error 145 with the folder.
            If Left(ConfigDir, 2) <> StringTable.StringTable.VertaalTekst(50214) Then
                On Error GoTo L0
                ChDrive(ConfigDir)
                ChDir(ConfigDir)
                On Error GoTo 0

                If J <> 0 Then


                    MessageBuilder.ShowSoftwareError(145, ConfigDir, "", "")
                    ReportHelpers.ExitApplication()
                End If
            End If

            ReportHelpers.NextNumber = MessageBuilder.GetDisplayName(14)

            InitializeTables()

            If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.VertaalTekst(50222))

            ' When the SearchName file exists, its first two lines become DurationLabel and
            ' DurationUnit. Otherwise table defaults are used. ReadReportLists assigns both again.
            StaticTables.SearchName = StringTable.StringTable.VertaalTekst(50242)
            J = 0
            If Dir(ResolveFilePath(StaticTables.SearchName), FileAttribute.Normal) <> "" Then
                ' File number 1 is reused by ReadReportLists, so it must be closed before that
                ' call.
                FileOpen(1, ResolveFilePath(StaticTables.SearchName), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                On Error GoTo ReadError
                ReportHelpers.DurationLabel = LineInput(1)
                ReportHelpers.DurationUnit = LineInput(1)
                FileClose(1)
                On Error GoTo 0
            Else
                ReportHelpers.DurationLabel = StringTable.StringTable.VertaalTekst(50270)
                ReportHelpers.DurationUnit = StringTable.StringTable.VertaalTekst(50278)
            End If

            If StaticTables.TextValueHH = StringTable.StringTable.VertaalTekst(50286) Then
            Else
                On Error Resume Next
                ChDrive(OutputLogging)
                ChDir(OutputLogging)
                On Error GoTo 0
            End If

            ' ShortSlotAB is zeroed before the optional ProbeDriveRecords call below.
            StaticTables.ShortSlotAB = 0

            ' Drive records are probed only when PendingText differs from the table text and
            ' TextValueHH does not match.
            If ReportHelpers.PendingText <> StringTable.StringTable.VertaalTekst(50292) Then
                If StaticTables.TextValueHH = StringTable.StringTable.VertaalTekst(50304) Then
                Else
                    ProbeDriveRecords()
                End If
            End If

            ReadReportLists()

            ' If initialisation fails, a warning box is shown and the function ends, returning the
            ' result assigned at the start.
            If AsbestosFunctionsHelper.TryInitialize(PendingStatus) = False Then
                MsgBox(ConfigFileReader.GeneralFunctions.SetText(3, MessageBuilder.GetDisplayName(3), StringTable.StringTable.VertaalTekst(50586)), MsgBoxStyle.Exclamation, ReportHelpers.SoftwareName)
                Exit Function
            End If

            ' These settings are copied into Functions before the investigation plans are read
            ' through it.
            AsbestosFunctionsHelper.Functions.SoftwareName = ReportHelpers.SoftwareName

            AsbestosFunctionsHelper.Functions.DirTabTipKeyboard = ""

            AsbestosFunctionsHelper.Functions.ShowKeyboardDynamically = StringTable.StringTable.VertaalTekst(50592)
            AsbestosFunctionsHelper.Functions.ShowTranslationNumbers = StringTable.StringTable.VertaalTekst(50598)

            ' When the plans cannot be read, the function ends before RunReport and returns
            ' LastResult.
            If AsbestosFunctionsHelper.Functions.ReadInvestigationPlans(AsbestosFunctionsHelper.PlanCount, AsbestosFunctionsHelper.InvestigationPlans) = False Then
                Result2.Header = StringTable.StringTable.VertaalTekst(50604)
                Result2.Message = StringTable.StringTable.VertaalTekst(50678)
                LoadReport = ReportHelpers.LastResult
                Exit Function
            End If

            ' The report is made only after every earlier step has succeeded.
            RunReport()
        End If

        LoadReport = ReportHelpers.LastResult

        Exit Function

' This handler serves the ChDrive/ChDir block. It records the failure in J and continues, so the
' caller can show error 145.
L0:
        J = 1
        Resume Next
' A file of fewer than two lines is closed before the read error goes on.
ReadError:
        ' The pending read error is taken as an exception. File number 1 is then freed and the
        ' exception rethrown, so the caller sees the read failure itself.
        Dim readException As Exception = Err.GetException()
        FileClose(1)
        Throw readException

    End Function

    ''' <summary>
    ''' LoadReport's steps behind the licence check that read the lists: the settings file's
    ''' folder lists and the report type list (InstallPath), one row a report type.
    ''' </summary>
    Friend Sub ReadReportLists()
        Dim J As Short
        Dim Counter As Short
        Dim MainDir, TempText, DataLine As String

        ' Errors are ignored, so if the change fails the working folder stays as it was.
        On Error Resume Next
        ChDrive(ConfigDir)
        ChDir(ConfigDir)
        On Error GoTo 0


        ' ObjectSlotBK is set to 2 just before the test, so only the second branch assigns
        ' DurationLabel and DurationUnit.
        StaticTables.ObjectSlotBK = 2
        ReportHelpers.CurrentValue = True

        If StaticTables.ObjectSlotBK = 1 Then
            ReportHelpers.DurationLabel = StringTable.StringTable.VertaalTekst(50310)
            ReportHelpers.DurationUnit = StringTable.StringTable.VertaalTekst(50318)
        ElseIf StaticTables.ObjectSlotBK = 2 Then
            ReportHelpers.DurationLabel = StringTable.StringTable.VertaalTekst(50326)
            ReportHelpers.DurationUnit = StringTable.StringTable.VertaalTekst(50334)
        End If

        ReportHelpers.StartTime = Now

        System.Windows.Forms.Application.DoEvents()

        ReportHelpers.SourceFile = StringTable.StringTable.VertaalTekst(50374)

        ' Only the first line of this file is used. Its leading number passes through CDbl and
        ' back to text, and any error leaves SourceFile at the table default.
        If ReportHelpers.SystemHelper.FileExists(ZalroRel.General.ProperPath(ConfigDir) & StringTable.StringTable.VertaalTekst(50382)) Then
            On Error Resume Next
            FileOpen(1, ZalroRel.General.ProperPath(ConfigDir) & StringTable.StringTable.VertaalTekst(50400), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            TempText = LineInput(1)
            FileClose(1)
            If TempText <> "" Then
                On Error Resume Next
                ReportHelpers.SourceFile = CStr(CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(TempText)))
                On Error GoTo 0
            End If
            On Error GoTo 0
        End If

        ' FolderNameCount and ItemCount are counts; both arrays are sized count + 1 and filled from
        ' index 1, so index 0 is never used.
        FolderNameCount = 0
        ' Both lists are emptied first, so values from an earlier run do not remain when the INI
        ' file is absent.
        ReDim FolderNames(FolderNameCount)
        ItemCount = 0
        ReDim ValueList(ItemCount)
        With ReportHelpers.SystemHelper
            If .FileExists(ResolveFilePath(StringTable.StringTable.VertaalTekst(50418))) Then
                ' The current INI path is saved so that it can be put back at the end;
                ' otherwise later reads through IniFileAccess would go to this file.
                MainDir = IniFileAccess.GetFilePath()
                Call IniFileAccess.SetFilePath(ResolveFilePath(StringTable.StringTable.VertaalTekst(50458)))
                Counter = 0
                ' Keys are read with suffixes 1, 2, 3 and so on until a value is empty. If
                ' suffixes 1 to 3 exist and 4 does not, FolderNameCount is 3, and any key after a
                ' gap is never read.
                Do
                    Counter = Counter + 1
                    ' The section name and the key prefix plus Counter name each entry.
                    TempText = IniFileAccess.ReadValueChecked(StringTable.StringTable.VertaalTekst(50498), StringTable.StringTable.VertaalTekst(50526) & Counter, "")
                    If TempText = "" Then Exit Do
                    FolderNameCount = FolderNameCount + 1
                    ReDim Preserve FolderNames(FolderNameCount)
                    FolderNames(FolderNameCount) = TempText
                Loop
                Counter = 0
                Do
                    Counter = Counter + 1
                    ' ValueList follows the same rule: reading stops at the first empty key.
                    TempText = IniFileAccess.ReadValueChecked(StringTable.StringTable.VertaalTekst(50542), StringTable.StringTable.VertaalTekst(50570) & Counter, "")
                    If TempText = "" Then Exit Do
                    ItemCount = ItemCount + 1
                    ReDim Preserve ValueList(ItemCount)
                    ValueList(ItemCount) = TempText
                Loop
                ' The saved INI path is restored only inside this branch. When the file is absent,
                ' the path was never changed.
                Call IniFileAccess.SetFilePath(MainDir)
            End If
        End With

        ' J is reset before the open. If the type list cannot be opened, L0 sets J to 1, and error
        ' 262 is reported with InstallPath.
        J = 0
        On Error GoTo L0
        FileOpen(1, ResolveFilePath(InstallPath), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        On Error GoTo 0
        If J = 1 Then
            MessageBuilder.ShowSoftwareError(262, InstallPath, "", "")
            ReportHelpers.ExitApplication()
        End If


        ' Rows are stored from index 1, each line trimmed. At most 20 rows are kept. A 25-line
        ' file stores 20 rows, then shows error 151 once on the 21st line and stops reading.
        StaticTables.RowCount = 0
        Do While EOF(1) = False
            DataLine = LineInput(1)
            DataLine = Trim(DataLine)
            If StaticTables.RowCount >= 20 Then
                MessageBuilder.ShowSoftwareError(151, Str(20), "", "")
                Exit Do
            End If
            StaticTables.RowCount = StaticTables.RowCount + 1
            ' Fields 1 and 2 go to their own slots and the whole line is kept. Slots D, E and F
            ' are cleared, so no value from an earlier run stays in a reused row.
            StaticTables.TextSlotsB(StaticTables.RowCount) = ZalroRel.General.GetField(DataLine, "1")
            StaticTables.TextSlotsC(StaticTables.RowCount) = ZalroRel.General.GetField(DataLine, "2")
            StaticTables.RowLines(StaticTables.RowCount) = DataLine
            StaticTables.TextSlotsD(StaticTables.RowCount) = ""
            StaticTables.TextSlotsE(StaticTables.RowCount) = ""
            StaticTables.TextSlotsF(StaticTables.RowCount) = ""
        Loop
        FileClose(1)


        MessageBuilder.InitializeTables()

        Exit Sub

' The handler of the On Error GoTo L0 block: it flags the failure in J and continues with the
' next statement.
L0:
        J = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' LoadReport's last steps, once the investigation plans are read: the output folder from the
    ''' data file's path, the data file read (RunImport) and the report made (AANMAAKRAPPORT).
    ''' </summary>
    Friend Sub RunReport()
        Dim Pos As Short
        Dim K As Integer

        ' Both fields start from the data file name set by LoadReport. TextValueAG keeps it
        ' unchanged.
        StaticTables.TextValueAG = StaticTables.TextValueHG
        StaticTables.TextValueBA = StaticTables.TextValueHG
        ' Pos is the position of the last separator; Mid with length Pos - 1 keeps only the
        ' text before it, and nothing of a name without a separator (Pos 0).
        Pos = InStrRev(StaticTables.TextValueBA, StringTable.StringTable.VertaalTekst(50754))
        ' Math.Max keeps the length from going negative when there is no separator.
        StaticTables.TextValueBA = Mid(StaticTables.TextValueBA, 1, Math.Max(Pos - 1, 0))

        ' The count of -1 replaces every occurrence, starting at the first character.
        StaticTables.TextValueBA = Replace(StaticTables.TextValueBA, StringTable.StringTable.VertaalTekst(50760), StringTable.StringTable.VertaalTekst(50766), 1, -1)

        ' Only the text after the last separator is kept. For a 6-character value with the
        ' separator at 4, Mid takes characters 5 and 6. With no separator, Pos is 0 and the whole
        ' value stays.
        Pos = InStrRev(StaticTables.TextValueBA, StringTable.StringTable.VertaalTekst(50772))
        StaticTables.TextValueBA = Mid(StaticTables.TextValueBA, Pos + 1, Len(StaticTables.TextValueBA) - Pos)


        If Not IsEnabled Then

            ' The derived name and a table suffix are appended to the existing DefaultOutputPath.
            ReportHelpers.DefaultOutputPath = ReportHelpers.DefaultOutputPath & StaticTables.TextValueBA.Trim & StringTable.StringTable.VertaalTekst(50778)

            ' If that folder does not exist, the output path becomes the folder part of
            ' TextValueHG, up to and including its last separator, passed through ProperPath.
            If System.IO.Directory.Exists(ReportHelpers.DefaultOutputPath) = False Then
                ReportHelpers.DefaultOutputPath = ZalroRel.General.ProperPath(Left(StaticTables.TextValueHG, InStrRev(StaticTables.TextValueHG, StringTable.StringTable.VertaalTekst(50784))))
            End If
        End If

        ' The import runs before the report is made, and only after the output path has been
        ' settled.
        ConfigFileReader.RunImport()

        ZalroRel.STARTRAP.AANMAAKRAPPORT(K)
    End Sub

End Module
End Namespace

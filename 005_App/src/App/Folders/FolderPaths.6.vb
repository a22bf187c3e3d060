Imports ZalroRel.General
Imports App.Dialogs
Imports App.IniFile
Imports AsbestosReportTools
Imports LookupTables
Imports ReportDiagnostics
Imports ReportTexts

Namespace App.Folders
Partial Module FolderPaths

#Region " Subs "

    ''' <summary>
    ''' Loads folders, options, flags, text blocks, key/value entries and numeric factors from the
    ''' settings file. If that file is missing or lacks a value, it is first rebuilt from the
    ''' project file, or a default configuration is offered.
    ''' </summary>
    Public Sub InitializeReportState()

        Dim needsInit As Boolean = False
        Dim loopIndex As Integer
        Dim separatorPos As Short
        Dim errorFlag As Short
        Dim fileNumber As Integer
        Dim savedIniPath As String
        Dim storedValue As String
        Dim line As String
        Dim flagCount As Integer
        Dim floatIndex As Integer
        Dim slotIndex As Integer
        Dim projectLine As String
        Dim entryNumber As Integer
        Dim entryText As String

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(58786))
        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(ProperPath(ConfigDir) & SettingsFileName)

        If Dir(ProperPath(ConfigDir) & SettingsFileName, FileAttribute.Normal) = "" Then
            needsInit = True
        Else
            IniFileAccess.SetFilePath(ProperPath(ConfigDir) & SettingsFileName)
            ' When IsEnabled is off, a settings file with no value under this key counts as
            ' unusable. It is deleted and rebuilt from the project file.
            If Not IsEnabled Then
                storedValue = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(58822), StringTable.StringTable.GetString(58848), "")
                If storedValue = "" Then
                    Kill(ProperPath(ConfigDir) & SettingsFileName)
                    needsInit = True
                End If
            End If
        End If

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(58866) & CStr(needsInit))

        If needsInit Then
            ReportHelpers.CopyOutputEnabled = False
            errorFlag = 0
            On Error GoTo ErrorHandler
            ' If opening the project file fails, the handler sets errorFlag, and the whole rebuild
            ' is skipped.
            FileOpen(1, ProperPath(ConfigDir) & StringTable.StringTable.GetString(58890), OpenMode.Input, _
                     OpenAccess.Read, OpenShare.Shared)
            On Error GoTo 0
            If errorFlag = 0 Then
                'Algemene gegevens
                errorFlag = 0
                On Error GoTo ErrorHandler
                ReportHelpers.DefaultOutputPath = LineInput(1)

                ' Text before the separator becomes TextValueX and text after it becomes
                ' TextValueEA, both trimmed. For example, with the separator at position 5 of a
                ' 9-character line, X is characters 1–4 and EA is characters 6–9. A separator at
                ' position 1 leaves X empty, a separator at the end leaves EA empty, and no
                ' separator puts the whole line in X.
                projectLine = LineInput(1)
                separatorPos = CShort(InStr(1, projectLine, StringTable.StringTable.GetString(58914), CompareMethod.Binary))
                StaticTables.TextValueX = ""
                StaticTables.TextValueEA = ""
                If separatorPos > 0 Then
                    If separatorPos > 1 Then
                        StaticTables.TextValueX = Trim(Left(projectLine, separatorPos - 1))
                    End If
                    If separatorPos < Len(projectLine) Then
                        StaticTables.TextValueEA = Trim(Mid(projectLine, separatorPos + 1))
                    End If
                Else
                    StaticTables.TextValueX = Trim(projectLine)
                End If
                ' A matching marker is replaced with its stored form and turns CopyOutputEnabled
                ' on.
                If UCase(StaticTables.TextValueEA) = StringTable.StringTable.GetString(58920) Then
                    StaticTables.TextValueEA = StringTable.StringTable.GetString(58928)
                    ReportHelpers.CopyOutputEnabled = True
                End If

                projectLine = LineInput(1)
                separatorPos = CShort(InStr(1, projectLine, StringTable.StringTable.GetString(58936), CompareMethod.Binary))
                StaticTables.TextValueY = ""
                StaticTables.TextValueEB = ""
                If separatorPos > 0 Then
                    If separatorPos > 1 Then
                        StaticTables.TextValueY = Trim(Left(projectLine, separatorPos - 1))
                    End If
                    If separatorPos < Len(projectLine) Then
                        StaticTables.TextValueEB = Trim(Mid(projectLine, separatorPos + 1))
                    End If
                Else
                    StaticTables.TextValueY = Trim(projectLine)
                End If
                If UCase(StaticTables.TextValueEB) = StringTable.StringTable.GetString(58942) Then
                    StaticTables.TextValueEB = StringTable.StringTable.GetString(58950)
                    ReportHelpers.CopyOutputEnabled = True
                End If

                ' The project file has a fixed line order: output path, the X/EA pair, the Y/EB
                ' pair, three lines that are read and discarded, then TextValueAD.
                projectLine = LineInput(1)
                projectLine = LineInput(1)
                projectLine = LineInput(1)
                StaticTables.TextValueAD = LineInput(1)
                'Bestand Sluiten
                FileClose(1)
                On Error GoTo 0

                ' In the branch where the settings file was missing, its path was never set above,
                ' so it must be set before writing.
                IniFileAccess.SetFilePath(ProperPath(ConfigDir) & SettingsFileName)
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(58958), StringTable.StringTable.GetString(58984), ReportHelpers.DefaultOutputPath)
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59002), StringTable.StringTable.GetString(59028), ConfigDir)
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59060), StringTable.StringTable.GetString(59086), StaticTables.TextValueAD)
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59112), StringTable.StringTable.GetString(59124), StaticTables.TextValueX)
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59140), StringTable.StringTable.GetString(59152), "")
                If StaticTables.TextValueEA = StringTable.StringTable.GetString(59174) Then
                    IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59182), StringTable.StringTable.GetString(59194), StringTable.StringTable.GetString(59216))
                End If
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59224), StringTable.StringTable.GetString(59236), StaticTables.TextValueY)
                IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59252), StringTable.StringTable.GetString(59264), "")
                If StaticTables.TextValueEB = StringTable.StringTable.GetString(59286) Then
                    IniFileAccess.WriteValueChecked(StringTable.StringTable.GetString(59294), StringTable.StringTable.GetString(59306), StringTable.StringTable.GetString(59328))
                End If
            End If
        End If

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59336))

        ' Checked again because the rebuild only runs when the project file opens. If the settings
        ' file is still absent, the user chooses between creating the default configuration
        ' (Yes) and stopping.
        If Dir(ProperPath(ConfigDir) & SettingsFileName, FileAttribute.Normal) = "" Then
            If MessageBuilder.ShowDialog(CommonAppDataFolder, StringTable.StringTable.GetString(59364), ConfigDir, "") = MsgBoxResult.Yes Then
                ZalroRel.Opstarten.MaakConfiguratieAan()
                ' Drive and folder changes are best effort. If ConfigDir is not a usable path, the
                ' current directory stays unchanged.
                On Error Resume Next
                ChDrive(ConfigDir)
                ChDir(ConfigDir)
                On Error GoTo 0
            Else
                ReportBuilder.ShowMessage(StringTable.StringTable.GetString(59388), MsgBoxStyle.Exclamation, Nothing)
                Stop
            End If
        End If

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59588))
        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(ProperPath(ConfigDir) & SettingsFileName)

        IniFileAccess.SetFilePath(ProperPath(ConfigDir) & SettingsFileName)

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59616))

        If IsEnabled Then
            ' The folder is everything up to and including the last separator in TextValueHG. For
            ' example, with the last separator at position 10, the first 10 characters are kept.
            ' With no separator, InStrRev gives 0 and the path is built from an empty string.
            ReportHelpers.DefaultOutputPath = ProperPath(Left(StaticTables.TextValueHG, InStrRev(StaticTables.TextValueHG, StringTable.StringTable.GetString(59646))))
        Else
            ReportHelpers.DefaultOutputPath = ProperPath(IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(59652), StringTable.StringTable.GetString(59678), ""))
        End If

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59696) & ReportHelpers.DefaultOutputPath)

        ' If the key is missing, the ConfigDir folder is used.
        PendingStatus = ProperPath(IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(59756), StringTable.StringTable.GetString(59782), ConfigDir))
        LocalAppDataPath = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(59814), StringTable.StringTable.GetString(59840), "")

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59874))
        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59904) & LocalAppDataPath)

        ' An empty LocalAppDataPath means there is no usable folder. A configured folder that does
        ' not exist is cleared rather than kept.
        If Trim(LocalAppDataPath) <> "" Then
            LocalAppDataPath = ProperPath(Trim(LocalAppDataPath))
            If Dir(LocalAppDataPath, FileAttribute.Directory) = "" Then
                LocalAppDataPath = ""
            End If
        End If

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(59950))

        StaticTables.TextValueAD = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(59980), StringTable.StringTable.GetString(60006), "")
        StaticTables.TextValueHM = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60032), StringTable.StringTable.GetString(60058), "")

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(60088))

        ReportHelpers.CopyOutputEnabled = False
        StaticTables.TextValueX = ProperPath(IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60116), StringTable.StringTable.GetString(60128), ""))
        StaticTables.TextValueEA = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60144), StringTable.StringTable.GetString(60156), "")
        ' The second check sees the value as replaced by the first, so the order of these two
        ' checks matters.
        If UCase(StaticTables.TextValueEA) = StringTable.StringTable.GetString(60178) Then
            StaticTables.TextValueEA = StringTable.StringTable.GetString(60186)
            ReportHelpers.CopyOutputEnabled = True
        End If
        If UCase(StaticTables.TextValueEA) = StringTable.StringTable.GetString(60194) Then
            StaticTables.TextValueEA = StringTable.StringTable.GetString(60206)
            ReportHelpers.CopyOutputEnabled = False
        End If
        StaticTables.TextValueY = ProperPath(IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60214), StringTable.StringTable.GetString(60226), ""))
        StaticTables.TextValueEB = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60242), StringTable.StringTable.GetString(60254), "")
        If UCase(StaticTables.TextValueEB) = StringTable.StringTable.GetString(60276) Then
            StaticTables.TextValueEB = StringTable.StringTable.GetString(60284)
            ReportHelpers.CopyOutputEnabled = True
        End If
        If UCase(StaticTables.TextValueEB) = StringTable.StringTable.GetString(60292) Then
            StaticTables.TextValueEB = StringTable.StringTable.GetString(60304)
            ReportHelpers.CopyOutputEnabled = False
        End If

        ' The TextValueEA and TextValueEB values just read, and the CopyOutputEnabled state they
        ' set, are replaced here on every call, so of the block above only TextValueX and
        ' TextValueY stay in effect.
        ReportHelpers.CopyOutputEnabled = False
        StaticTables.TextValueEA = StringTable.StringTable.GetString(60312)
        StaticTables.TextValueEB = StringTable.StringTable.GetString(60320)
        StaticTables.TextValueEC = StringTable.StringTable.GetString(60328)

        IniFileAccess.SetFilePath(ProperPath(ConfigDir) & SettingsFileName)
        ' These three are cleared first because each read below passes the current value as its
        ' default. Without this, a missing key would keep the value from an earlier call instead
        ' of yielding an empty string.
        StaticTables.TextValueHD = ""
        StaticTables.TextValueHE = ""
        StaticTables.TextValueHF = ""
        ' Each read falls back to the current in-memory value, so a missing key leaves it
        ' unchanged.
        ReportHelpers.ReportOptionA = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60334), StringTable.StringTable.GetString(60350), ReportHelpers.ReportOptionA)
        ReportHelpers.ReportOptionB = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60362), StringTable.StringTable.GetString(60378), ReportHelpers.ReportOptionB)
        StaticTables.TextValueHA = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60396), StringTable.StringTable.GetString(60412), StaticTables.TextValueHA)
        StaticTables.TextValueHD = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60426), StringTable.StringTable.GetString(60456), StaticTables.TextValueHD)
        StaticTables.TextValueHE = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60468), StringTable.StringTable.GetString(60498), StaticTables.TextValueHE)
        StaticTables.TextValueHF = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60516), StringTable.StringTable.GetString(60546), StaticTables.TextValueHF)
        ReportHelpers.ReportOptionC = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60560), StringTable.StringTable.GetString(60588), ReportHelpers.ReportOptionC)
        ReportHelpers.ReportOptionD = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60600), StringTable.StringTable.GetString(60628), ReportHelpers.ReportOptionD)
        ResourceText = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60654), StringTable.StringTable.GetString(60672), StringTable.StringTable.GetString(60716))
        CommonAppDataPath = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60722), StringTable.StringTable.GetString(60740), StringTable.StringTable.GetString(60766))

        If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(60790))

        IniFileAccess.SetFilePath(ProperPath(ConfigDir) & SettingsFileName)
        ReportHelpers.LayoutOptionA = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60818), StringTable.StringTable.GetString(60836), ReportHelpers.LayoutOptionA)
        ReportHelpers.LayoutOptionB = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60848), StringTable.StringTable.GetString(60866), ReportHelpers.LayoutOptionB)
        ReportHelpers.LayoutOptionC = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60880), StringTable.StringTable.GetString(60898), ReportHelpers.LayoutOptionC)
        ReportHelpers.LayoutOptionD = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60918), StringTable.StringTable.GetString(60936), ReportHelpers.LayoutOptionD)
        ReportHelpers.LayoutOptionE = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60956), StringTable.StringTable.GetString(60974), ReportHelpers.LayoutOptionE)
        ReportHelpers.LayoutOptionF = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(60984), StringTable.StringTable.GetString(61002), ReportHelpers.LayoutOptionF)
        ReportHelpers.LayoutOptionG = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61020), StringTable.StringTable.GetString(61038), ReportHelpers.LayoutOptionG)
        StaticTables.TextValueHB = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61062), StringTable.StringTable.GetString(61080), StaticTables.TextValueHB)
        StaticTables.TextValueHC = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61094), StringTable.StringTable.GetString(61112), StaticTables.TextValueHC)
        StaticTables.TextValueHJ = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61130), StringTable.StringTable.GetString(61148), StaticTables.TextValueHJ)
        StaticTables.TextValueHK = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61178), StringTable.StringTable.GetString(61196), StaticTables.TextValueHK)

        ' Only slots 1–15 are reset. Index 0 exists but is not touched here.
        flagCount = 15
        ReDim StaticTables.ShortSlotsA(flagCount)
        For loopIndex = 1 To flagCount
            StaticTables.ShortSlotsA(loopIndex) = 0
        Next

        ' FreeFile picks an unused file number, unlike the fixed number 1 used for the project
        ' file.
        fileNumber = FreeFile()
        If ReportHelpers.SystemHelper.FileExists(ResolveFilePath(StringTable.StringTable.GetString(61214))) Then
            FileOpen(fileNumber, ResolveFilePath(StringTable.StringTable.GetString(61242)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            On Error GoTo ReadError
            Do While Not EOF(fileNumber)
                line = LineInput(fileNumber)
                line = Trim(line)
                If line <> "" Then
                    ' Text from the first comment marker onward is dropped. The index comes before
                    ' the separator and the value after it. For example, an index part of 3 sets
                    ' ShortSlotsA(3). Indices outside 0–15 raise an out-of-range error, which
                    ' ReadError passes on once the file is closed.
                    loopIndex = InStr(1, line, StringTable.StringTable.GetString(61270), CompareMethod.Binary)
                    If loopIndex > 0 Then
                        line = Left(line, loopIndex - 1)
                    End If
                    loopIndex = InStr(1, line, StringTable.StringTable.GetString(61276), CompareMethod.Binary)
                    slotIndex = CInt(ReportHelpers.ParseLeadingNumber(Trim(Left(line, loopIndex - 1))))
                    StaticTables.ShortSlotsA(slotIndex) = CShort(ReportHelpers.ParseLeadingNumber(Trim(Mid(line, loopIndex + 1))))
                End If
            Loop
            FileClose(fileNumber)
            On Error GoTo 0
        End If

        errorFlag = 0
        fileNumber = FreeFile()
        ' Record layout: a non-empty name line, a first text line, then further lines joined with
        ' a separator until a line equal to TextValueN. Every record must end with that line.
        ' Blank lines between records are skipped.
        StaticTables.ObjectSlotAS = 0
        If ReportHelpers.SystemHelper.FileExists(ResolveFilePath(StringTable.StringTable.GetString(61282))) Then
            FileOpen(fileNumber, ResolveFilePath(StringTable.StringTable.GetString(61310)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            On Error GoTo ReadError
            Do While Not EOF(fileNumber)
                line = LineInput(fileNumber)
                line = Trim(line)
                If line <> "" Then
                    StaticTables.ObjectSlotAS = StaticTables.ObjectSlotAS + 1
                    StaticTables.TextSlotsBV(CInt(StaticTables.ObjectSlotAS)) = line
                    line = LineInput(fileNumber)
                    line = Trim(line)
                    StaticTables.TextSlotsBW(CInt(StaticTables.ObjectSlotAS)) = Trim(line)
                    Do
                        line = LineInput(fileNumber)
                        line = Trim(line)
                        If line = StaticTables.TextValueN Then Exit Do
                        StaticTables.TextSlotsBW(CInt(StaticTables.ObjectSlotAS)) = StaticTables.TextSlotsBW(CInt(StaticTables.ObjectSlotAS)) & StringTable.StringTable.GetString(61338) & line
                    Loop
                End If
            Loop
            FileClose(fileNumber)
            On Error GoTo 0
        End If

        ' Index 0 of KeyValueTable stays unused, and entries fill from 1. ShortSlotA holds the
        ' entry count.
        StaticTables.ShortSlotA = 0
        ReDim StaticTables.KeyValueTable(StaticTables.ShortSlotA)
        If ReportHelpers.SystemHelper.FileExists(ProperPath(ConfigDir) & StringTable.StringTable.GetString(61346)) Or ReportHelpers.SystemHelper.FileExists(ProperPath(PendingStatus) & StringTable.StringTable.GetString(61400)) Then
            savedIniPath = IniFileAccess.GetFilePath()
            ' The file in the PendingStatus folder takes precedence over the one in the ConfigDir
            ' folder.
            If ReportHelpers.SystemHelper.FileExists(ProperPath(PendingStatus) & StringTable.StringTable.GetString(61454)) Then
                IniFileAccess.SetFilePath(ProperPath(PendingStatus) & StringTable.StringTable.GetString(61508))
            Else
                IniFileAccess.SetFilePath(ConfigDir & StringTable.StringTable.GetString(61562))
            End If
            entryNumber = 0
            ' Entries are read under numbered keys 1, 2, 3 and so on. The first empty name ends
            ' the list, so a numbering gap hides every later entry.
            Do
                entryNumber = entryNumber + 1
                entryText = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61616) & CStr(entryNumber), StringTable.StringTable.GetString(61628), "")
                If entryText = "" Then Exit Do
                StaticTables.ShortSlotA = CShort(StaticTables.ShortSlotA + 1)
                ReDim Preserve StaticTables.KeyValueTable(StaticTables.ShortSlotA)
                StaticTables.KeyValueTable(StaticTables.ShortSlotA).EntryName = entryText
                entryText = IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(61656) & CStr(entryNumber), StringTable.StringTable.GetString(61668), "")
                ' A value is cut before the first marker. With the marker at position 6, the first
                ' 5 characters are kept.
                If InStr(entryText, StringTable.StringTable.GetString(61680)) > 0 Then
                    entryText = Left(entryText, InStr(entryText, StringTable.StringTable.GetString(61686)) - 1)
                End If
                StaticTables.KeyValueTable(StaticTables.ShortSlotA).EntryValue = entryText
            Loop
            ' The previous file path is restored so later reads go to the settings file again.
            IniFileAccess.SetFilePath(savedIniPath)
        End If

        For loopIndex = 1 To 80
            StaticTables.FloatTable(loopIndex) = 0
        Next
        errorFlag = 0
        ' Entries 18, 19 and 22 default to 1 and all other entries to 0, unless the factor file
        ' below overrides them.
        StaticTables.FloatTable(18) = 1
        StaticTables.FloatTable(19) = 1
        StaticTables.FloatTable(22) = 1

        fileNumber = FreeFile()
        If ReportHelpers.SystemHelper.FileExists(ResolveFilePath(StringTable.StringTable.GetString(61692))) Then
            FileOpen(fileNumber, ResolveFilePath(StringTable.StringTable.GetString(61720)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            On Error GoTo ReadError
            Do While Not EOF(fileNumber)
                line = LineInput(fileNumber)
                line = Trim(line)
                If line <> "" Then
                    ' Same line format as the slot file: comment marker, then index and value
                    ' around a separator.
                    loopIndex = InStr(1, line, StringTable.StringTable.GetString(61748), CompareMethod.Binary)
                    If loopIndex > 0 Then
                        line = Left(line, loopIndex - 1)
                    End If
                    loopIndex = InStr(1, line, StringTable.StringTable.GetString(61754), CompareMethod.Binary)
                    floatIndex = CInt(ReportHelpers.ParseLeadingNumber(Trim(Left(line, loopIndex - 1))))
                    StaticTables.FloatTable(floatIndex) = CSng(ReportHelpers.ParseLeadingNumber(Trim(Mid(line, loopIndex + 1))))
                End If
            Loop
            FileClose(fileNumber)
            On Error GoTo 0
        End If

        ' Keeps normal flow from running into the handler.
        Exit Sub
' A failed statement sets errorFlag and resumes at the next statement. If the project file cannot
' be opened, its block is skipped. If a read inside the block fails, the remaining statements
' still run, and the settings file is written with whatever values were set.
ErrorHandler:
        errorFlag = 1
        Resume Next
' A failed read of a slot, record or factor file closes that file before the error goes on.
ReadError:
        Dim readException As Exception = Err.GetException()
        FileClose(fileNumber)
        Throw readException

    End Sub

#End Region

End Module
End Namespace

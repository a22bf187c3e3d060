' Loads saved report settings from the file named by StaticTables.TextValueAG into shared fields
' of StaticTables and ReportHelpers, then calls WriteSpecFile on the loaded state. The file is a
' fixed sequence of lines, so each field is found only by its position after the ones before it.
' Multi-line texts continue until a line equal to StaticTables.TextValueN, and the same marker
' line also flags optional fields inside a record. Counts read from the file size the lists and
' the per-group, per-column grid before their records are read. Read errors close the file and are
' rethrown, and a missing optional path is checked with a trial open.
Imports LookupTables
Imports AsbestosReportTools
Imports ReportTexts

Namespace App.Configuration
Partial Module ConfigFileReader

    ''' <summary>
    ''' Each LineInput and Input call here must match one field of the file in order. Adding,
    ''' removing or reordering a read shifts every later value into the wrong field without raising
    ''' an error, until a numeric read or the end of the file fails.
    ''' </summary>
    Public Sub ImportRecords()
        Dim I As Object, J As Object, strAddress As Object, intFreeFile As Integer, strTest As String, intTest As Object, intCheckFile As Object
        Dim K As Object, vType As Object, vColumns As Object, intData As Integer, strSkip As String
        ' intFreeFile stays open for the whole method and is closed on both exits: after the grid
        ' is loaded and in the L1 handler.
        intFreeFile = FreeFile()
        FileOpen(intFreeFile, StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
        ' The handler is set only after FileOpen, so a failure to open the settings file itself is
        ' thrown directly and does not pass through L1.
        On Error GoTo L1
        ' The first two lines are read and thrown away. Only their position matters.
        strTest = LineInput(intFreeFile)
        strTest = LineInput(intFreeFile)
        StaticTables.TextValueBB = LineInput(intFreeFile)
        ' ReportPath is built from BA and BB. If BB is non-empty and its last character equals
        ' string 5078, BB goes in front of BA. Any other non-empty BB goes after BA. An empty BB
        ' leaves ReportPath as BA alone.
        If Len(StaticTables.TextValueBB) > 0 Then
            If Right(StaticTables.TextValueBB, 1) = StringTable.StringTable.GetString(5078) Then
                ReportHelpers.ReportPath = StaticTables.TextValueBB & StaticTables.TextValueBA
            Else
                ReportHelpers.ReportPath = StaticTables.TextValueBA & StaticTables.TextValueBB
            End If
        Else
            ReportHelpers.ReportPath = StaticTables.TextValueBA
        End If
        StaticTables.TextValueAS = LineInput(intFreeFile)
        ReportHelpers.HeaderValue1 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue2 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue3 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue4 = LineInput(intFreeFile)
        StaticTables.TextValueAW = LineInput(intFreeFile)
        ReportHelpers.HeaderValue5 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue6 = LineInput(intFreeFile)
        StaticTables.TextValueAY = LineInput(intFreeFile)
        StaticTables.TextValueAU = LineInput(intFreeFile)
        StaticTables.TextValueAZ = LineInput(intFreeFile)
        ReportHelpers.HeaderValue7 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue8 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue9 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue10 = LineInput(intFreeFile)
        ReportHelpers.HeaderText1 = LineInput(intFreeFile)
        ' Multi-line text pattern used throughout: the first line is already stored, and each
        ' later line is appended after a separator string until a line equals TextValueN. The
        ' marker line is consumed but not stored, so an empty block is one line followed by the
        ' marker. If the marker never comes, LineInput reaches the end of the file and throws an
        ' EndOfStreamException, which L1 handles.
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            ReportHelpers.HeaderText1 = ReportHelpers.HeaderText1 & StringTable.StringTable.GetString(5084) & strTest
        Loop
        ReportHelpers.HeaderValue11 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue12 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue13 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue14 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue15 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue16 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue17 = LineInput(intFreeFile)
        StaticTables.TextValueBX = LineInput(intFreeFile)
        ReportHelpers.HeaderValue18 = LineInput(intFreeFile)
        StaticTables.TextValueCW = LineInput(intFreeFile)
        ' Optional path in CW. It is tried as written first. If that open fails, it is retried
        ' with DefaultOutputPath prefixed. If both fail, the user is warned and CW is cleared, so
        ' later code sees an empty path and not one that cannot be opened.
        If Trim(StaticTables.TextValueCW) <> "" Then
            ' intTest is reset before each trial open because L0 only ever sets it to 1.
            intTest = 0
            ' L0 is active only around this FileOpen, so only a failed open raises the flag. The
            ' handler goes back to L1 right after.
            On Error GoTo L0
            intCheckFile = FreeFile()
            FileOpen(intCheckFile, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
            On Error GoTo L1
            If intTest = 1 Then
                ' strAddress keeps the text as read from the file, so the warning shows that text
                ' and not the prefixed path.
                strAddress = StaticTables.TextValueCW
                StaticTables.TextValueCW = ReportHelpers.DefaultOutputPath & StaticTables.TextValueCW
                intTest = 0
                On Error GoTo L0
                intCheckFile = FreeFile()
                FileOpen(intCheckFile, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
                On Error GoTo L1
                If intTest = 1 Then
                    ' The message is built from string 5092, the unprefixed path and string 5156.
                    ReportBuilder.ShowMessage(CStr(StringTable.StringTable.GetString(5092) + strAddress + StringTable.StringTable.GetString(5156)), MsgBoxStyle.Exclamation, Nothing)
                    StaticTables.TextValueCW = ""
                Else
                    ' The trial handle is closed at once. The open serves only to check that the
                    ' prefixed path can be read.
                    FileClose(intCheckFile)
                End If
            Else
                ' A successful first trial open is also closed at once. Nothing is read from it.
                FileClose(intCheckFile)
            End If
        End If
        ReportHelpers.HeaderValue19 = LineInput(intFreeFile)
        ReportHelpers.HeaderText2 = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            ReportHelpers.HeaderText2 = ReportHelpers.HeaderText2 & StringTable.StringTable.GetString(5556) & strTest
        Loop
        StaticTables.TextValueGD = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            StaticTables.TextValueGD = StaticTables.TextValueGD & StringTable.StringTable.GetString(5564) & strTest
        Loop
        StaticTables.TextValueFR = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            StaticTables.TextValueFR = StaticTables.TextValueFR & StringTable.StringTable.GetString(5572) & strTest
        Loop
        StaticTables.TextValueFQ = LineInput(intFreeFile)
        StaticTables.TextValueFS = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            StaticTables.TextValueFS = StaticTables.TextValueFS & StringTable.StringTable.GetString(5580) & strTest
        Loop
        StaticTables.TextSlotsBT(1) = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            StaticTables.TextSlotsBT(1) = StaticTables.TextSlotsBT(1) & StringTable.StringTable.GetString(5588) & strTest
        Loop
        Input(intFreeFile, StaticTables.TextSlotsBU(1))
        Input(intFreeFile, intData)
        ' A two-or-more-digit number is split by its decimal digits. Str adds a leading space for
        ' positive numbers, which Trim removes. For example, 37 gives J = 3 and V = 7, and 123
        ' gives J = 1 and V = 23. Values below 10, including negatives, go straight into J with V
        ' = 0.
        If intData >= 10 Then
            vType = Trim(Str(intData))
            StaticTables.ShortSlotJ = CShort(Val(Left(vType, 1)))
            StaticTables.ShortSlotV = CShort(Val(Mid(vType, 2)))
        Else
            StaticTables.ShortSlotJ = CShort(intData)
            StaticTables.ShortSlotV = 0
        End If
        StaticTables.TextValueDI = LineInput(intFreeFile)
        Input(intFreeFile, StaticTables.ShortSlotK)
        Input(intFreeFile, StaticTables.ShortSlotU)
        ' A count is followed by that many three-line records. The arrays are ReDim'd to the count
        ' and filled from index 1, so index 0 stays empty. A count of zero or less skips both the
        ' ReDim and the loop, leaving these arrays as they were before the call.
        If StaticTables.ShortSlotU > 0 Then
            ReDim StaticTables.TextSlotsDA(StaticTables.ShortSlotU)
            ReDim StaticTables.TextSlotsDB(StaticTables.ShortSlotU)
            ReDim StaticTables.TextSlotsDC(StaticTables.ShortSlotU)
            For K = 1 To StaticTables.ShortSlotU
                StaticTables.TextSlotsDA(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDB(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDC(K) = LineInput(intFreeFile)
            Next K
        End If
        StaticTables.TextValueGE = LineInput(intFreeFile)
        StaticTables.TextValueGF = LineInput(intFreeFile)
        StaticTables.TextValueGG = LineInput(intFreeFile)
        StaticTables.TextValueGH = LineInput(intFreeFile)
        ' The line above is read only to keep the position. Its value is replaced by string 5652
        ' whatever the file holds.
        StaticTables.TextValueGH = StringTable.StringTable.GetString(5652)
        Input(intFreeFile, StaticTables.ShortSlotAA)
        ' Each record here is seven consecutive lines, one per array, in the order DH through DN.
        ' The empty-count behaviour is the same as above.
        If StaticTables.ShortSlotAA > 0 Then
            ReDim StaticTables.TextSlotsDH(StaticTables.ShortSlotAA)
            ReDim StaticTables.TextSlotsDI(StaticTables.ShortSlotAA)
            ReDim StaticTables.TextSlotsDJ(StaticTables.ShortSlotAA)
            ReDim StaticTables.TextSlotsDK(StaticTables.ShortSlotAA)
            ReDim StaticTables.TextSlotsDL(StaticTables.ShortSlotAA)
            ReDim StaticTables.TextSlotsDM(StaticTables.ShortSlotAA)
            ReDim StaticTables.TextSlotsDN(StaticTables.ShortSlotAA)
            For K = 1 To StaticTables.ShortSlotAA
                StaticTables.TextSlotsDH(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDI(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDJ(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDK(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDL(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDM(K) = LineInput(intFreeFile)
                StaticTables.TextSlotsDN(K) = LineInput(intFreeFile)
            Next K
        End If
        ' The AC, AD and AE lists use the same count-then-records layout with one line per record.
        Input(intFreeFile, StaticTables.ShortSlotAC)
        If StaticTables.ShortSlotAC > 0 Then
            ReDim StaticTables.TextSlotsDO(StaticTables.ShortSlotAC)
            For K = 1 To StaticTables.ShortSlotAC
                StaticTables.TextSlotsDO(K) = LineInput(intFreeFile)
            Next K
        End If
        Input(intFreeFile, StaticTables.ShortSlotAD)
        If StaticTables.ShortSlotAD > 0 Then
            ReDim StaticTables.TextSlotsDP(StaticTables.ShortSlotAD)
            For K = 1 To StaticTables.ShortSlotAD
                StaticTables.TextSlotsDP(K) = LineInput(intFreeFile)
            Next K
        End If
        Input(intFreeFile, StaticTables.ShortSlotAE)
        If StaticTables.ShortSlotAE > 0 Then
            ReDim StaticTables.TextSlotsDQ(StaticTables.ShortSlotAE)
            For K = 1 To StaticTables.ShortSlotAE
                StaticTables.TextSlotsDQ(K) = LineInput(intFreeFile)
            Next K
        End If
        ' A separator line that is read and not stored.
        strTest = LineInput(intFreeFile)
        ReportHelpers.FooterText1 = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            ReportHelpers.FooterText1 = ReportHelpers.FooterText1 & StringTable.StringTable.GetString(5714) & strTest
        Loop
        ' Optional-field rule: if the next line is the TextValueN marker, two more lines follow
        ' (TextValueGZ, then FooterValue1). Otherwise that line is FooterValue1 itself and
        ' TextValueGZ keeps its earlier value. For example, the lines "M, a, b", where M is the
        ' marker, give GZ = a and FooterValue1 = b, while the line "b" alone gives FooterValue1 =
        ' b.
        strTest = LineInput(intFreeFile)
        If strTest = StaticTables.TextValueN Then
            StaticTables.TextValueGZ = LineInput(intFreeFile)
            ReportHelpers.FooterValue1 = LineInput(intFreeFile)
        Else
            ReportHelpers.FooterValue1 = strTest
        End If
        ' HeaderValue3 was already read near the top, and this multi-line value replaces it.
        ' HeaderValue4 and HeaderValue2 below are reassigned in the same way, so their earlier
        ' reads only advance the position.
        ReportHelpers.HeaderValue3 = LineInput(intFreeFile)
        Do
            strTest = LineInput(intFreeFile)
            If strTest = StaticTables.TextValueN Then Exit Do
            ReportHelpers.HeaderValue3 = ReportHelpers.HeaderValue3 & StringTable.StringTable.GetString(5722) & strTest
        Loop
        ReportHelpers.FooterValue2 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue4 = LineInput(intFreeFile)
        ' The same marker rule applies here. PrimaryPath is assigned only when the marker is
        ' present, and it is otherwise left unchanged.
        strTest = LineInput(intFreeFile)
        If strTest = StaticTables.TextValueN Then
            PrimaryPath = LineInput(intFreeFile)
            ReportHelpers.FooterValue3 = LineInput(intFreeFile)
        Else
            ReportHelpers.FooterValue3 = strTest
        End If
        ReportHelpers.FooterValue4 = LineInput(intFreeFile)
        ReportHelpers.HeaderValue2 = LineInput(intFreeFile)
        ' With the marker, FooterValue5 and the TextValueGK block follow, then one more line that
        ' is read and not used. Without the marker, the line just read is the unused one. Either
        ' way, exactly one unused line is consumed before GroupCount. FooterValue5 and GK keep
        ' their earlier values in the second case.
        strTest = LineInput(intFreeFile)
        If strTest = StaticTables.TextValueN Then
            ReportHelpers.FooterValue5 = LineInput(intFreeFile)
            StaticTables.TextValueGK = LineInput(intFreeFile)
            Do
                strTest = LineInput(intFreeFile)
                If strTest = StaticTables.TextValueN Then Exit Do
                StaticTables.TextValueGK = StaticTables.TextValueGK & StringTable.StringTable.GetString(5730) & strTest
            Loop
            strTest = LineInput(intFreeFile)
        Else
            strTest = strTest
        End If
        ' GroupCount must be read before ResizeStringArrays runs, and that call must come before
        ' the loop writes any per-group array.
        Input(intFreeFile, ReportHelpers.GroupCount)
        ReportHelpers.ResizeStringArrays()
        ' vColumns holds the largest column count seen so far in this load.
        vColumns = 0
        If ReportHelpers.GroupCount > 0 Then
            For I = 1 To ReportHelpers.GroupCount
                ' Each group record starts with a line that is read and not stored.
                strTest = LineInput(intFreeFile)
                ReportHelpers.Labels(I) = LineInput(intFreeFile)
                ReportHelpers.GroupTexts(I) = LineInput(intFreeFile)
                Do
                    strTest = LineInput(intFreeFile)
                    If strTest = StaticTables.TextValueN Then Exit Do
                    ReportHelpers.GroupTexts(I) = ReportHelpers.GroupTexts(I) & StringTable.StringTable.GetString(5752) & strTest
                Loop
                ReportHelpers.GroupValues1(I) = LineInput(intFreeFile)
                ReportHelpers.GroupValues2(I) = LineInput(intFreeFile)
                ReportHelpers.GroupValues3(I) = LineInput(intFreeFile)
                ReportHelpers.GroupValues4(I) = LineInput(intFreeFile)
                ReportHelpers.GroupNotes(I) = LineInput(intFreeFile)
                Do
                    strTest = LineInput(intFreeFile)
                    If strTest = StaticTables.TextValueN Then Exit Do
                    ReportHelpers.GroupNotes(I) = ReportHelpers.GroupNotes(I) & StringTable.StringTable.GetString(5760) & strTest
                Loop
                ' The text and value slots are offset by one because slot 1 holds the top-level
                ' entry read earlier.
                StaticTables.TextSlotsBT(I + 1) = LineInput(intFreeFile)
                Do
                    strTest = LineInput(intFreeFile)
                    If strTest = StaticTables.TextValueN Then Exit Do
                    StaticTables.TextSlotsBT(I + 1) = StaticTables.TextSlotsBT(I + 1) & StringTable.StringTable.GetString(5768) & strTest
                Loop
                Input(intFreeFile, StaticTables.TextSlotsBU(I + 1))
                ' With the marker, three option lines follow and then the column count through
                ' Input. Otherwise the line itself is the column count, converted by CShort, and a
                ' non-numeric line throws to L1. In that case the GroupOptions keep their earlier
                ' values.
                strTest = LineInput(intFreeFile)
                If strTest = StaticTables.TextValueN Then
                    ReportHelpers.GroupOptions1(I) = LineInput(intFreeFile)
                    ReportHelpers.GroupOptions2(I) = LineInput(intFreeFile)
                    ReportHelpers.GroupOptions3(I) = LineInput(intFreeFile)
                    Input(intFreeFile, ReportHelpers.ColumnCounts(I))
                Else
                    ReportHelpers.ColumnCounts(I) = CShort(strTest)
                End If
                ' ResizeGridArrays is called only when a group exceeds every earlier column count.
                ' For counts 3, 2 and 5 it runs with 3 and then with 5, so the grid width follows
                ' the running maximum and never shrinks during a load.
                If ReportHelpers.ColumnCounts(I) > vColumns Then
                    vColumns = ReportHelpers.ColumnCounts(I)
                    ReportHelpers.ResizeGridArrays(vColumns)
                End If
                ' A column count of zero or less reads no cell records for that group.
                If ReportHelpers.ColumnCounts(I) > 0 Then
                    For J = 1 To ReportHelpers.ColumnCounts(I)
                        ' Each cell record starts with a line that is read and not stored.
                        strTest = LineInput(intFreeFile)
                        ReportHelpers.Suffixes(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellTexts(I, J) = LineInput(intFreeFile)
                        Do
                            strTest = LineInput(intFreeFile)
                            If strTest = StaticTables.TextValueN Then Exit Do
                            ReportHelpers.CellTexts(I, J) = ReportHelpers.CellTexts(I, J) & StringTable.StringTable.GetString(5804) & strTest
                        Loop
                        ReportHelpers.CellValues1(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues2(I, J) = LineInput(intFreeFile)
                        ' Options: with the marker, four lines follow. Otherwise the line goes
                        ' only to CellOptions4, and CellOptions1 to 3 keep whatever they held
                        ' before.
                        strTest = LineInput(intFreeFile)
                        If strTest = StaticTables.TextValueN Then
                            ReportHelpers.CellOptions1(I, J) = LineInput(intFreeFile)
                            ReportHelpers.CellOptions2(I, J) = LineInput(intFreeFile)
                            ReportHelpers.CellOptions3(I, J) = LineInput(intFreeFile)
                            ReportHelpers.CellOptions4(I, J) = LineInput(intFreeFile)
                        Else
                            ReportHelpers.CellOptions4(I, J) = strTest
                        End If
                        ReportHelpers.CellValues3(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues4(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues5(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellNotes1(I, J) = LineInput(intFreeFile)
                        Do
                            strTest = LineInput(intFreeFile)
                            If strTest = StaticTables.TextValueN Then Exit Do
                            ReportHelpers.CellNotes1(I, J) = ReportHelpers.CellNotes1(I, J) & StringTable.StringTable.GetString(5812) & strTest
                        Loop
                        ' A line between the notes and the next values that is read and not
                        ' stored.
                        strTest = LineInput(intFreeFile)
                        ReportHelpers.CellValues6(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues7(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues8(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues9(I, J) = LineInput(intFreeFile)
                        ' Extras: with the marker, three lines follow. Otherwise Extras1 and 2 are
                        ' cleared and the line becomes Extras3, so unlike the options, no earlier
                        ' value survives.
                        strTest = LineInput(intFreeFile)
                        If strTest = StaticTables.TextValueN Then
                            ReportHelpers.CellExtras1(I, J) = LineInput(intFreeFile)
                            ReportHelpers.CellExtras2(I, J) = LineInput(intFreeFile)
                            ReportHelpers.CellExtras3(I, J) = LineInput(intFreeFile)
                        Else
                            ReportHelpers.CellExtras1(I, J) = ""
                            ReportHelpers.CellExtras2(I, J) = ""
                            ReportHelpers.CellExtras3(I, J) = strTest
                        End If
                        ReportHelpers.CellValues10(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues11(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues12(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellNotes2(I, J) = LineInput(intFreeFile)
                        Do
                            strTest = LineInput(intFreeFile)
                            If strTest = StaticTables.TextValueN Then Exit Do
                            ReportHelpers.CellNotes2(I, J) = ReportHelpers.CellNotes2(I, J) & StringTable.StringTable.GetString(5820) & strTest
                        Loop
                        ReportHelpers.CellValues13(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellNotes3(I, J) = LineInput(intFreeFile)
                        Do
                            strTest = LineInput(intFreeFile)
                            If strTest = StaticTables.TextValueN Then Exit Do
                            ReportHelpers.CellNotes3(I, J) = ReportHelpers.CellNotes3(I, J) & StringTable.StringTable.GetString(5828) & strTest
                        Loop
                        ReportHelpers.CellValues14(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellValues15(I, J) = LineInput(intFreeFile)
                        ReportHelpers.CellNotes4(I, J) = LineInput(intFreeFile)
                        Do
                            strTest = LineInput(intFreeFile)
                            If strTest = StaticTables.TextValueN Then Exit Do
                            ReportHelpers.CellNotes4(I, J) = ReportHelpers.CellNotes4(I, J) & StringTable.StringTable.GetString(5836) & strTest
                        Loop
                        ReportHelpers.CellValues16(I, J) = LineInput(intFreeFile)
                        ' strSkip is read only to advance past one line.
                        strSkip = LineInput(intFreeFile)
                        ReportHelpers.Modes(I, J) = LineInput(intFreeFile)
                        ' An empty mode, or one equal to string 5844, is changed to string 5850,
                        ' so later code never sees either of the first two.
                        If ReportHelpers.Modes(I, J) = "" Or ReportHelpers.Modes(I, J) = StringTable.StringTable.GetString(5844) Then
                            ReportHelpers.Modes(I, J) = StringTable.StringTable.GetString(5850)
                        End If
                        ReportHelpers.CellNotes5(I, J) = LineInput(intFreeFile)
                        Do
                            strTest = LineInput(intFreeFile)
                            If strTest = StaticTables.TextValueN Then Exit Do
                            ReportHelpers.CellNotes5(I, J) = ReportHelpers.CellNotes5(I, J) & StringTable.StringTable.GetString(5856) & strTest
                        Loop
                        ' CellResults is not stored in the file. It is cleared for every cell that
                        ' is loaded.
                        ReportHelpers.CellResults(I, J) = ""
                    Next J
                End If
            Next I
        End If
        ' The file is closed before WriteSpecFile runs on the loaded settings.
        FileClose(intFreeFile)
        ' Error handling is turned off before WriteSpecFile, so its errors reach the caller
        ' unchanged and do not run L1. L1 would close the file number again after it was already
        ' closed.
        On Error GoTo 0
        WriteSpecFile()
        Exit Sub
' Only the two probe opens route errors here. A failed FileOpen sets intTest to 1 and Resume Next
' continues at the following On Error GoTo L1, so the caller sees a flag instead of an exception.
L0:
        intTest = 1
        Resume Next
' Other read errors close the file and leave the sub.
L1:
        ' The exception is captured before FileClose, so the rethrow carries the original read
        ' error, such as an end-of-file or CShort conversion failure, to the caller.
        Dim readException As Exception = Err.GetException()
        FileClose(intFreeFile)
        Throw readException
    End Sub

End Module
End Namespace

' Reads a line-oriented settings file whose path is in StaticTables.TextValueAG and fills scalar
' texts, a variable number of groups, and per-group column items held in StaticTables and
' ReportHelpers. Fields are read strictly in file order with LineInput and Input, so each read
' depends on the exact position the previous one left. Multi-line values continue until a line
' equal to StaticTables.TextValueN. Array sizes come from counts in the file: ResizeStringArrays
' runs once GroupCount is read, and ResizeGridArrays grows the item grids whenever a larger column
' count appears. After the file is closed, derived per-group and per-item texts are reset and
' WriteSpecFile is called.
Imports AsbestosReportTools
Imports LookupTables
Imports ReportTexts

Namespace App.Configuration
Partial Module ConfigFileReader
    ''' <summary>
    ''' Two error handlers are used. L0 only flags a failed open of the optional document by setting
    ''' X to 1 and resuming. L1 closes the settings file and rethrows. Because every value is
    ''' assigned as soon as it is read, a read that fails partway leaves the earlier globals already
    ''' overwritten.
    ''' </summary>
    Public Sub LoadConfigFile()
        Dim Temp As String
        Dim I As Integer
        Dim J As Object
        Dim K As Object
        Dim N As Object
        Dim O As Object
        Dim X As Object
        Dim FileNo As Integer
        Dim ZE As Object
        Dim WQ As Object
        Dim ZT As Object
        Dim LoadError As Exception

        ' The settings file is opened before the L1 handler is installed, so a failed open here
        ' raises straight to the caller without passing through L1.
        FileNo = FreeFile()
        FileOpen(FileNo, StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        On Error GoTo L1
        ' The first two lines are read and discarded; they must still be present to keep every
        ' later field aligned.
        Temp = LineInput(FileNo)
        Temp = LineInput(FileNo)
        StaticTables.TextValueBB = LineInput(FileNo)
        ' Builds CombinedValue from TextValueBA and the third line. A value ending in a comma goes
        ' in front of TextValueBA, any other non-empty value goes after it, and an empty line
        ' leaves TextValueBA alone. For example, "x," gives "x," followed by TextValueBA, while
        ' "x" gives TextValueBA followed by "x".
        If Len(StaticTables.TextValueBB) > 0 Then
            If Right(StaticTables.TextValueBB, 1) = "," Then
                ReportHelpers.CombinedValue = StaticTables.TextValueBB & StaticTables.TextValueBA
            Else
                ReportHelpers.CombinedValue = StaticTables.TextValueBA & StaticTables.TextValueBB
            End If
        Else
            ReportHelpers.CombinedValue = StaticTables.TextValueBA
        End If
        StaticTables.TextValueAS = LineInput(FileNo)
        ReportHelpers.ConfigText1 = LineInput(FileNo)
        ReportHelpers.ConfigText2 = LineInput(FileNo)
        ReportHelpers.ConfigText3 = LineInput(FileNo)
        ReportHelpers.ConfigText4 = LineInput(FileNo)
        StaticTables.TextValueAW = LineInput(FileNo)
        ReportHelpers.ConfigText5 = LineInput(FileNo)
        ReportHelpers.ConfigText6 = LineInput(FileNo)
        StaticTables.TextValueAY = LineInput(FileNo)
        StaticTables.TextValueAU = LineInput(FileNo)
        StaticTables.TextValueAZ = LineInput(FileNo)
        ReportHelpers.ConfigText7 = LineInput(FileNo)
        ReportHelpers.ConfigText8 = LineInput(FileNo)
        ReportHelpers.ConfigText9 = LineInput(FileNo)
        ReportHelpers.ConfigText10 = LineInput(FileNo)
        ReportHelpers.ConfigText11 = LineInput(FileNo)
        ' ConfigText11 keeps its first line, and each further line is appended after a CR LF until
        ' the terminator line, which is consumed but not stored. If the terminator is missing,
        ' LineInput reaches the end of the file, fails, and control goes to L1.
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If
            ReportHelpers.ConfigText11 = ReportHelpers.ConfigText11 & vbCrLf & Temp
        Loop

        ReportHelpers.ConfigText12 = LineInput(FileNo)
        ReportHelpers.ConfigText13 = LineInput(FileNo)
        ReportHelpers.ConfigText14 = LineInput(FileNo)
        ReportHelpers.ConfigText15 = LineInput(FileNo)
        ReportHelpers.ConfigText16 = LineInput(FileNo)
        ReportHelpers.ConfigText17 = LineInput(FileNo)
        ReportHelpers.ConfigText18 = LineInput(FileNo)
        StaticTables.TextValueBX = LineInput(FileNo)
        ReportHelpers.ConfigText19 = LineInput(FileNo)
        StaticTables.TextValueCW = LineInput(FileNo)
        ' A blank or whitespace-only document path skips the open check and keeps the value
        ' exactly as read.
        If Trim(StaticTables.TextValueCW) <> "" Then
            ' X is the flag that L0 sets. It is cleared before each open attempt so the result of
            ' one attempt cannot leak into the next.
            X = 0
            On Error GoTo L0
            ZE = FreeFile()
            FileOpen(ZE, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            ' Returns to the settings-file handler, so later read errors are not mistaken for a missing
            ' document.
            On Error GoTo L1
            ' The first open failed, so the path is retried with DefaultOutputPath prefixed, and
            ' the original text is kept in WQ for the message. For example, "a.doc" becomes
            ' DefaultOutputPath followed directly by "a.doc"; no separator is inserted between
            ' them.
            If X = 1 Then
                WQ = StaticTables.TextValueCW
                StaticTables.TextValueCW = ReportHelpers.DefaultOutputPath & StaticTables.TextValueCW
                X = 0
                On Error GoTo L0
                ZE = FreeFile()
                FileOpen(ZE, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                On Error GoTo L1
                If X = 1 Then
                    ' Both attempts failed. The user is warned with the original path and the
                    ' setting is cleared, so loading continues instead of stopping.
                    ReportBuilder.ShowMessage(StringTable.StringTable.GetString(3624) + WQ + StringTable.StringTable.GetString(3688), MsgBoxStyle.Exclamation, Nothing)
                    StaticTables.TextValueCW = ""
                Else
                    FileClose(ZE)
                End If
            Else
                ' The open is only a probe that the file can be opened; the handle is closed at
                ' once and nothing is read from it.
                FileClose(ZE)
            End If
        End If
        ReportHelpers.ConfigText20 = LineInput(FileNo)
        ReportHelpers.ConfigText21 = LineInput(FileNo)
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If
            ' Unlike the CR LF join used for ConfigText11, these continuation loops join lines
            ' with a separator string taken from StringTable, using a different id in each loop.
            ReportHelpers.ConfigText21 = ReportHelpers.ConfigText21 & StringTable.StringTable.GetString(4088) & Temp
        Loop
        StaticTables.TextValueFR = LineInput(FileNo)
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextValueFR = StaticTables.TextValueFR & StringTable.StringTable.GetString(4096) & Temp
        Loop
        StaticTables.TextValueFQ = LineInput(FileNo)
        StaticTables.TextValueFS = LineInput(FileNo)
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextValueFS = StaticTables.TextValueFS & StringTable.StringTable.GetString(4104) & Temp
        Loop
        StaticTables.TextSlotsBT(1) = LineInput(FileNo)
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextSlotsBT(1) = StaticTables.TextSlotsBT(1) & StringTable.StringTable.GetString(4112) & Temp
        Loop
        ' Input reads a single delimited value and converts it to the target's type, whereas
        ' LineInput takes the whole line as text.
        Input(FileNo, StaticTables.TextSlotsBU(1))
        Input(FileNo, I)
        ' Values of two or more digits are split into the first digit and the remaining digits.
        ' For example, 25 gives ShortSlotJ 2 and ShortSlotV 5, and 123 gives 1 and 23. Values
        ' below 10, including zero and negatives, go to ShortSlotJ unchanged with ShortSlotV set
        ' to 0.
        If I >= 10 Then
            ZT = Trim(Str(I))
            StaticTables.ShortSlotJ = (Val(Left(CType(ZT, String), 1)))
            StaticTables.ShortSlotV = (Val(Mid(CType(ZT, String), 2)))
        Else
            StaticTables.ShortSlotJ = I
            StaticTables.ShortSlotV = 0
        End If
        StaticTables.TextValueDI = LineInput(FileNo)
        Input(FileNo, StaticTables.ShortSlotK)
        Input(FileNo, StaticTables.ShortSlotU)
        ' Each of the ShortSlotU entries takes three consecutive lines. ReDim without Preserve
        ' discards earlier contents, and index 0 is left unused. With a zero or negative count, no
        ' lines are read and the previous arrays stay as they were.
        If StaticTables.ShortSlotU > 0 Then
            ReDim StaticTables.TextSlotsDA(StaticTables.ShortSlotU)
            ReDim StaticTables.TextSlotsDB(StaticTables.ShortSlotU)
            ReDim StaticTables.TextSlotsDC(StaticTables.ShortSlotU)
            For K = 1 To StaticTables.ShortSlotU
                StaticTables.TextSlotsDA(K) = LineInput(FileNo)
                StaticTables.TextSlotsDB(K) = LineInput(FileNo)
                StaticTables.TextSlotsDC(K) = LineInput(FileNo)
            Next K
        End If
        ' A separator line is skipped here so the next field starts at the right line.
        Temp = LineInput(FileNo)
        ReportHelpers.ConfigText22 = LineInput(FileNo)
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If
            ReportHelpers.ConfigText22 = ReportHelpers.ConfigText22 & StringTable.StringTable.GetString(4176) & Temp
        Loop
        ReportHelpers.ConfigText23 = LineInput(FileNo)
        ' ConfigText3, and below it ConfigText4 and ConfigText2, were already read near the top of
        ' the file. These later reads overwrite them, so the earlier values never survive the
        ' load.
        ReportHelpers.ConfigText3 = LineInput(FileNo)
        Do
            Temp = LineInput(FileNo)
            If Temp = StaticTables.TextValueN Then
                Exit Do
            End If

            ReportHelpers.ConfigText3 = ReportHelpers.ConfigText3 & StringTable.StringTable.GetString(4184) & Temp
        Loop
        ReportHelpers.ConfigText24 = LineInput(FileNo)
        ReportHelpers.ConfigText4 = LineInput(FileNo)
        ReportHelpers.ConfigText25 = LineInput(FileNo)
        ReportHelpers.ConfigText26 = LineInput(FileNo)
        ReportHelpers.ConfigText2 = LineInput(FileNo)
        Temp = LineInput(FileNo)
        Input(FileNo, ReportHelpers.GroupCount)
        ' The string arrays must be sized after GroupCount is known and before any group index is
        ' written.
        ReportHelpers.ResizeStringArrays()
        ' O tracks the largest column count seen so far, so ResizeGridArrays is called only when a
        ' group needs more columns than every earlier one. For example, counts 3, 2, 5 cause
        ' resizes to 3 and then to 5.
        O = 0
        If ReportHelpers.GroupCount > 0 Then
            For N = 1 To ReportHelpers.GroupCount
                ' Each group record begins with a line that is skipped.
                Temp = LineInput(FileNo)
                ReportHelpers.Labels(N) = LineInput(FileNo)
                ReportHelpers.GroupText1(N) = LineInput(FileNo)
                Do
                    Temp = LineInput(FileNo)
                    If Temp = StaticTables.TextValueN Then
                        Exit Do
                    End If
                    ReportHelpers.GroupText1(N) = ReportHelpers.GroupText1(N) & StringTable.StringTable.GetString(4206) & Temp
                Loop
                ReportHelpers.GroupText2(N) = LineInput(FileNo)
                ReportHelpers.GroupText3(N) = LineInput(FileNo)
                ReportHelpers.GroupText4(N) = LineInput(FileNo)
                ReportHelpers.GroupText5(N) = LineInput(FileNo)
                ReportHelpers.GroupText6(N) = LineInput(FileNo)
                Do
                    Temp = LineInput(FileNo)
                    If Temp = StaticTables.TextValueN Then
                        Exit Do
                    End If
                    ReportHelpers.GroupText6(N) = ReportHelpers.GroupText6(N) & StringTable.StringTable.GetString(4214) & Temp
                Loop
                ' TextSlotsBT and TextSlotsBU are offset by one because slot 1 already holds the
                ' top-level value read earlier; group N uses slot N + 1.
                StaticTables.TextSlotsBT(N + 1) = LineInput(FileNo)
                Do
                    Temp = LineInput(FileNo)
                    If Temp = StaticTables.TextValueN Then
                        Exit Do
                    End If
                    StaticTables.TextSlotsBT(N + 1) = StaticTables.TextSlotsBT(N + 1) & StringTable.StringTable.GetString(4222) & Temp
                Loop
                Input(FileNo, StaticTables.TextSlotsBU(N + 1))
                Input(FileNo, ReportHelpers.ColumnCounts(N))
                If ReportHelpers.ColumnCounts(N) > O Then
                    O = ReportHelpers.ColumnCounts(N)
                    ReportHelpers.ResizeGridArrays(O)
                End If
                If ReportHelpers.ColumnCounts(N) > 0 Then
                    ' Each item record is a fixed sequence. It starts with a skipped line, then
                    ' has suffix and text fields, five multi-line fields closed by the terminator,
                    ' and a second skipped line after ItemText8.
                    For J = 1 To ReportHelpers.ColumnCounts(N)
                        Temp = LineInput(FileNo)
                        ReportHelpers.Suffixes(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText1(N, J) = LineInput(FileNo)
                        Do
                            Temp = LineInput(FileNo)
                            If Temp = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.ItemText1(N, J) = ReportHelpers.ItemText1(N, J) & StringTable.StringTable.GetString(4258) & Temp
                        Loop
                        ReportHelpers.ItemText2(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText3(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText4(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText5(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText6(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText7(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText8(N, J) = LineInput(FileNo)
                        Do
                            Temp = LineInput(FileNo)
                            If Temp = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.ItemText8(N, J) = ReportHelpers.ItemText8(N, J) & StringTable.StringTable.GetString(4266) & Temp
                        Loop
                        Temp = LineInput(FileNo)
                        ReportHelpers.ItemText9(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText10(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText11(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText12(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText13(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText14(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText15(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText16(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText17(N, J) = LineInput(FileNo)
                        Do
                            Temp = LineInput(FileNo)
                            If Temp = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.ItemText17(N, J) = ReportHelpers.ItemText17(N, J) & StringTable.StringTable.GetString(4274) & Temp
                        Loop
                        ReportHelpers.ItemText18(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText19(N, J) = LineInput(FileNo)
                        Do
                            Temp = LineInput(FileNo)
                            If Temp = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.ItemText19(N, J) = ReportHelpers.ItemText19(N, J) & StringTable.StringTable.GetString(4282) & Temp
                        Loop
                        ReportHelpers.ItemText20(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText21(N, J) = LineInput(FileNo)
                        ReportHelpers.ItemText22(N, J) = LineInput(FileNo)
                        Do
                            Temp = LineInput(FileNo)
                            If Temp = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.ItemText22(N, J) = ReportHelpers.ItemText22(N, J) & StringTable.StringTable.GetString(4290) & Temp
                        Loop
                        ReportHelpers.ItemText23(N, J) = LineInput(FileNo)
                    Next J
                End If
            Next N
        End If
        ' The file is closed and the handler cleared here, so errors in the resets below do not
        ' reach L1, whose FileClose would target a file number that is already closed.
        FileClose(FileNo)
        On Error GoTo 0
        ReportHelpers.ConfigText27 = StringTable.StringTable.GetString(4298)
        ' Derived texts are reset for every loaded group and item slot: ItemText24 is set to a
        ' StringTable default and the rest are set to empty, so values from an earlier load in
        ' these slots do not carry over.
        If (ReportHelpers.GroupCount > 0) Then
            For N = 1 To ReportHelpers.GroupCount
                ReportHelpers.GroupText7(N) = ""
                ReportHelpers.GroupText8(N) = ""
                ReportHelpers.GroupText9(N) = ""
                If ReportHelpers.ColumnCounts(N) > 0 Then
                    For J = 1 To ReportHelpers.ColumnCounts(N)
                        ReportHelpers.ItemText24(N, J) = StringTable.StringTable.GetString(4310)
                        ReportHelpers.ItemText25(N, J) = ""
                        ReportHelpers.ItemText26(N, J) = ""
                    Next J
                End If
            Next N
        End If
        StaticTables.TextValueGK = ""
        ' WriteSpecFile runs only after a complete load, using the freshly read values.
        WriteSpecFile()
        ' Exit Sub stops normal flow from falling into the handler labels below.
        Exit Sub
L0:
        ' Resume Next continues at the line after the failed FileOpen, where the X test chooses
        ' between the retry and the warning.
        X = 1
        Resume Next
L1:
        ' Reached when reading the settings file fails. The file is closed before the error is
        ' passed on to the caller.
        LoadError = Err.GetException()
        FileClose(FileNo)
        Throw LoadError
    End Sub

End Module
End Namespace

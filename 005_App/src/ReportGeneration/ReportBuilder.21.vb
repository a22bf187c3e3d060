' Rebuilds the shared report arrays in AsbestosReportTools.ReportHelpers so that each stored test
' column is repeated once for every matching record read through
' App.Configuration.ConfigFileReader. LoadTables first copies the per-group column counts and
' every value array into module-level tables. When the reader reports a change and has lines, it
' wipes the live arrays and refills them column by column from those copies. Matching compares
' fields of each ItemNames line against fields of each ExcludedNames record, and a few of the
' rebuilt arrays take their values straight from the matched record. IndexGrid is rebuilt
' alongside to remember which line produced each column, and the out parameter receives a string
' from StringTable.
Imports Microsoft.Office.Interop
Imports word = Microsoft.Office.Interop.Word
Namespace ReportGeneration
Partial Module ReportBuilder
    ''' <summary>
    ''' Works only on module and shared state. GroupCount, ColumnCounts and the value arrays are
    ''' read first and then overwritten, so callers must have filled them beforehand and will see
    ''' the rebuilt shape afterwards. In this method both dimensions are used from 1 upward, and
    ''' index 0 is allocated but never written. The parameter o is set only when at least one group
    ''' has a column; otherwise it keeps whatever the caller passed in.
    ''' </summary>
    Public Sub LoadTables(ByRef o As String)
        'rozsirit pole pole skipp c1...n a pridat dalsi dimenzi text
        Dim lMaxTests As Integer
        ' The group count is read once here. Every loop and ReDim below uses it as the
        ' first-dimension bound, so a later change to GroupCount is not seen during this call.
        GroupTotal = AsbestosReportTools.ReportHelpers.GroupCount
        ' LimitSteps keeps the old per-group column counts, because ColumnCounts itself is reset
        ' and incremented again during the rebuild while the loop over x must still walk the
        ' original columns. Clone gives a separate array, so those increments do not change these
        ' bounds.
        LimitSteps = AsbestosReportTools.ReportHelpers.ColumnCounts.Clone
        ' With no groups, nothing is touched, including o.
        If GroupTotal > 0 Then
            Dim lCount As Integer
            ' This is only a yes/no test. The loop stops at the first group with at least one
            ' column, so lCount ends as 0 or 1, never as a real count. For example, with
            ' LimitSteps(1) = 0 and LimitSteps(2) = 3, the loop stops at i = 2 with lCount = 1.
            For i = 1 To GroupTotal
                If LimitSteps(i) > 0 Then
                    lCount = lCount + 1
                    Exit For
                End If
            Next
            ' If every group has zero columns, the copies and the rebuild are skipped and the
            ' shared arrays stay as they are.
            If lCount > 0 Then
                ' Every shared array is copied before anything is cleared. The ReDim below runs
                ' without Preserve and discards the live contents, and the rebuild then reads back
                ' out of these module-level tables by (group, old column). The pairing does not
                ' follow the names: Suffixes goes to FortyThirdNameTable and Values06 goes to
                ' FifthNameTable. The copy-back uses the same pairing, so a new array needs a
                ' matching entry in both places.
                FirstNameTable = AsbestosReportTools.ReportHelpers.Names.Clone
                SecondNameTable = AsbestosReportTools.ReportHelpers.TestIds.Clone
                StringTable03 = AsbestosReportTools.ReportHelpers.Modes.Clone
                FourthNameTable = AsbestosReportTools.ReportHelpers.Values04.Clone
                FortyThirdNameTable = AsbestosReportTools.ReportHelpers.Suffixes.Clone
                FifthNameTable = AsbestosReportTools.ReportHelpers.Values06.Clone
                SixthNameTable = AsbestosReportTools.ReportHelpers.Values07.Clone
                SeventhNameTable = AsbestosReportTools.ReportHelpers.Values08.Clone
                EighthNameTable = AsbestosReportTools.ReportHelpers.Values09.Clone
                NinthNameTable = AsbestosReportTools.ReportHelpers.Values10.Clone
                StringTable10 = AsbestosReportTools.ReportHelpers.Values11.Clone
                EleventhNameTable = AsbestosReportTools.ReportHelpers.Values12.Clone
                StringTable12 = AsbestosReportTools.ReportHelpers.Values13.Clone
                StringTable13 = AsbestosReportTools.ReportHelpers.Values14.Clone
                FourteenthNameTable = AsbestosReportTools.ReportHelpers.Values15.Clone
                FifteenthNameTable = AsbestosReportTools.ReportHelpers.Values16.Clone
                SixteenthNameTable = AsbestosReportTools.ReportHelpers.Values17.Clone
                SeventeenthNameTable = AsbestosReportTools.ReportHelpers.Values18.Clone
                EighteenthNameTable = AsbestosReportTools.ReportHelpers.Values19.Clone
                NineteenthNameTable = AsbestosReportTools.ReportHelpers.Values20.Clone
                StringTable20 = AsbestosReportTools.ReportHelpers.Values21.Clone
                StringTable21 = AsbestosReportTools.ReportHelpers.Values22.Clone
                StringTable22 = AsbestosReportTools.ReportHelpers.Values23.Clone
                StringTable23 = AsbestosReportTools.ReportHelpers.Values24.Clone
                StringTable24 = AsbestosReportTools.ReportHelpers.Values25.Clone
                StringTable25 = AsbestosReportTools.ReportHelpers.Values26.Clone
                StringTable26 = AsbestosReportTools.ReportHelpers.Values27.Clone
                StringTable27 = AsbestosReportTools.ReportHelpers.Values28.Clone
                StringTable28 = AsbestosReportTools.ReportHelpers.Values29.Clone
                StringTable29 = AsbestosReportTools.ReportHelpers.Values30.Clone
                StringTable30 = AsbestosReportTools.ReportHelpers.Values31.Clone
                StringTable31 = AsbestosReportTools.ReportHelpers.Values32.Clone
                StringTable32 = AsbestosReportTools.ReportHelpers.Values33.Clone
                StringTable33 = AsbestosReportTools.ReportHelpers.Values34.Clone
                StringTable34 = AsbestosReportTools.ReportHelpers.Values35.Clone
                FortyFirstNameTable = AsbestosReportTools.ReportHelpers.Values36.Clone
                FortySecondNameTable = AsbestosReportTools.ReportHelpers.Values37.Clone
                StringTable35 = AsbestosReportTools.ReportHelpers.Values38.Clone
                StringTable36 = AsbestosReportTools.ReportHelpers.Values39.Clone
                StringTable37 = AsbestosReportTools.ReportHelpers.Values40.Clone
                StringTable38 = AsbestosReportTools.ReportHelpers.Values41.Clone
                StringTable39 = AsbestosReportTools.ReportHelpers.Values42.Clone
                FortiethNameTable = AsbestosReportTools.ReportHelpers.Values43.Clone

                ' The text placed in o depends only on this key, whether or not the rebuild below
                ' runs.
                o = StringTable.StringTable.GetString(458756)
                ' The rebuild runs only when the reader reports a change and has at least one
                ' line. Otherwise the copies are taken but the shared arrays, the counts and
                ' IndexGrid keep their earlier values.
                If App.Configuration.ConfigFileReader.HasChanged And App.Configuration.ConfigFileReader.LineCount > 0 Then
                    ' ReDim without Preserve throws away every earlier value and leaves each array
                    ' with only column 0, which is never filled here. A group that gets no matches
                    ' therefore ends with no usable columns. Every array written by the copy-back
                    ' must be listed here and in the Preserve block with the same shape, or the
                    ' indexed writes below would fall outside the bounds.
                    ReDim AsbestosReportTools.ReportHelpers.TestIds(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Names(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Modes(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values04(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Suffixes(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values06(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values07(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values08(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values09(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values10(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values11(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values12(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values13(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values14(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values15(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values16(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values17(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values18(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values19(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values20(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values21(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values22(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values23(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values24(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values25(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values26(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values27(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values28(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values29(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values30(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values31(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values32(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values33(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values34(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values35(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values38(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values39(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values40(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values41(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values42(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values43(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values36(GroupTotal, 0)
                    ReDim AsbestosReportTools.ReportHelpers.Values37(GroupTotal, 0)
                    ' IndexGrid is cleared to the same shape so its columns stay aligned
                    ' one-to-one with the value arrays.
                    ReDim IndexGrid(GroupTotal, 0)
                    ' With no records there is nothing to match, so every group just gets a count
                    ' of zero and the cleared arrays stay empty.
                    If App.Configuration.ConfigFileReader.FieldCount < 1 Then
                        For w = 1 To GroupTotal
                            AsbestosReportTools.ReportHelpers.ColumnCounts(w) = 0
                        Next
                    Else
                        For v = 1 To App.Configuration.ConfigFileReader.LineCount
                            ' Field 13 of the current line is the key that a record's field 2 must
                            ' equal for the record to match.
                            Dim genname As String = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ItemNames(v), 13)
                            For w = 1 To GroupTotal
                                ' Resetting inside the loop works because, on the first line, each
                                ' group is reset just before its own counting starts, and later
                                ' lines skip the reset.
                                If v = 1 Then AsbestosReportTools.ReportHelpers.ColumnCounts(w) = 0
                                ' Walks the original columns of group w using the saved count, not
                                ' the live count that grows as matches are found.
                                For x = 1 To LimitSteps(w)
                                    ' The test id comes from the copy of TestIds, since the live
                                    ' array was cleared above.
                                    Dim id_test As String = SecondNameTable(w, x)
                                    ' Every record is checked against every original column. One
                                    ' test column can fan out into several new columns, one per
                                    ' matching record, and a record that matches two columns is
                                    ' used twice.
                                    For z = 1 To App.Configuration.ConfigFileReader.FieldCount
                                        'jeden test muze obsahovat vice vzorku,pokud test.id = vzorek.id_test a zaroven vzorek.id=genname pak vzorek patri do testu firmy z rady v a sloupce x
                                        If App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 3) = id_test AndAlso App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 2) = genname Then

                                            AsbestosReportTools.ReportHelpers.ColumnCounts(w) += 1

                                            ' Arrays grow only when this group passes the widest
                                            ' group seen so far, and then by one column at a time;
                                            ' a narrower group fits in the width already
                                            ' allocated. Continuing the example, a second group
                                            ' reaching 2 columns causes no resize, because
                                            ' lMaxTests is already 3.
                                            If lMaxTests < AsbestosReportTools.ReportHelpers.ColumnCounts(w) Then
                                                lMaxTests = AsbestosReportTools.ReportHelpers.ColumnCounts(w)
                                                ' ReDim Preserve can change only the last dimension,
                                                ' so the group bound stays fixed and only the column
                                                ' bound rises. Existing values survive the resize,
                                                ' and the new column is empty until the writes below
                                                ' fill it.
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.TestIds(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Names(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Modes(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values04(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Suffixes(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values06(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values07(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values08(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values09(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values10(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values11(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values12(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values13(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values14(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values15(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values16(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values17(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values18(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values19(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values20(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values21(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values22(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values23(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values24(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values25(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values26(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values27(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values28(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values29(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values30(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values31(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values32(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values33(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values34(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values35(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values38(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values39(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values40(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values41(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values42(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values43(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values36(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ReDim Preserve AsbestosReportTools.ReportHelpers.Values37(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                                ' IndexGrid grows in the same step; otherwise the
                                                ' write of v below would fall outside its bounds on
                                                ' the new column.
                                                ReDim Preserve IndexGrid(GroupTotal, AsbestosReportTools.ReportHelpers.ColumnCounts(w))
                                            End If

                                            ' Most arrays copy the value of old column x into the
                                            ' new column, so a test's descriptive data is repeated
                                            ' for each of its matching records.
                                            AsbestosReportTools.ReportHelpers.TestIds(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = SecondNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Names(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FirstNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Modes(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable03(w, x)
                                            AsbestosReportTools.ReportHelpers.Values04(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FourthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Suffixes(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FortyThirdNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values06(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FifthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values10(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = NinthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values11(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable10(w, x)
                                            AsbestosReportTools.ReportHelpers.Values12(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = EleventhNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values13(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable12(w, x)
                                            AsbestosReportTools.ReportHelpers.Values14(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable13(w, x)
                                            AsbestosReportTools.ReportHelpers.Values15(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FourteenthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values16(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FifteenthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values17(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = SixteenthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values18(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = SeventeenthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values19(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = EighteenthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values20(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = NineteenthNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values21(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable20(w, x)
                                            AsbestosReportTools.ReportHelpers.Values22(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable21(w, x)
                                            AsbestosReportTools.ReportHelpers.Values23(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable22(w, x)
                                            AsbestosReportTools.ReportHelpers.Values24(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable23(w, x)
                                            AsbestosReportTools.ReportHelpers.Values25(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable24(w, x)
                                            AsbestosReportTools.ReportHelpers.Values26(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable25(w, x)
                                            AsbestosReportTools.ReportHelpers.Values27(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable26(w, x)
                                            AsbestosReportTools.ReportHelpers.Values28(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable27(w, x)
                                            AsbestosReportTools.ReportHelpers.Values29(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable28(w, x)
                                            AsbestosReportTools.ReportHelpers.Values30(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable29(w, x)
                                            AsbestosReportTools.ReportHelpers.Values31(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable30(w, x)
                                            AsbestosReportTools.ReportHelpers.Values32(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable31(w, x)
                                            AsbestosReportTools.ReportHelpers.Values33(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable32(w, x)
                                            AsbestosReportTools.ReportHelpers.Values34(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable33(w, x)
                                            AsbestosReportTools.ReportHelpers.Values35(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable34(w, x)
                                            AsbestosReportTools.ReportHelpers.Values38(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable35(w, x)
                                            AsbestosReportTools.ReportHelpers.Values39(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable36(w, x)
                                            AsbestosReportTools.ReportHelpers.Values40(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable37(w, x)
                                            AsbestosReportTools.ReportHelpers.Values41(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = StringTable38(w, x)
                                            AsbestosReportTools.ReportHelpers.Values36(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FortyFirstNameTable(w, x)
                                            AsbestosReportTools.ReportHelpers.Values37(w, AsbestosReportTools.ReportHelpers.ColumnCounts(w)) = FortySecondNameTable(w, x)

                                            ' Values09, Values07, Values08, Values42 and Values43
                                            ' are not copied from the saved tables but taken from
                                            ' the matched record. Values09 joins fields 28, 26 and
                                            ' 27 with slashes in that order; the other four take
                                            ' fields 14, 13, 6 and 7. For example, if fields 28,
                                            ' 26 and 27 hold a, b and c, the stored value is
                                            ' a/b/c.
                                            AsbestosReportTools.ReportHelpers.Values09(w, CShort(AsbestosReportTools.ReportHelpers.ColumnCounts(w))) = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 28) & "/" & App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 26) & "/" & App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 27)
                                            AsbestosReportTools.ReportHelpers.Values07(w, CShort(AsbestosReportTools.ReportHelpers.ColumnCounts(w))) = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 14)
                                            AsbestosReportTools.ReportHelpers.Values08(w, CShort(AsbestosReportTools.ReportHelpers.ColumnCounts(w))) = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 13)
                                            AsbestosReportTools.ReportHelpers.Values42(w, CShort(AsbestosReportTools.ReportHelpers.ColumnCounts(w))) = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 6)
                                            AsbestosReportTools.ReportHelpers.Values43(w, CShort(AsbestosReportTools.ReportHelpers.ColumnCounts(w))) = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(App.Configuration.ConfigFileReader.ExcludedNames(z), 7)
                                            ' Records the line number v that produced this column,
                                            ' so later code can tell which line's matches a column
                                            ' belongs to.
                                            IndexGrid(w, CShort(AsbestosReportTools.ReportHelpers.ColumnCounts(w))) = v
                                        End If
                                    Next z
                                Next x
                            Next w
                        Next v
                    End If

                End If
            End If

        End If

    End Sub
End Module
End Namespace

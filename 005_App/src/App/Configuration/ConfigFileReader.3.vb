' Builds lists of report group and column names and sends the chosen list, or text taken from it,
' to the report output helpers; a second method outputs one of two values with an optional measure
' suffix. BuildFieldList first normalizes its mode argument. It then builds three de-duplicated
' candidate lists and keeps the helpers' default text as a fallback. The selector argument picks
' one list, ExtractTaggedText looks inside it, and the mode decides how the extracted part is
' reshaped or whether the whole list is output instead. Both methods read the shared OutputMode,
' which can suppress or redirect output, and they rely on the ReportHelpers group and column
' arrays and the unqualified HasChanged, FieldCount and ExcludedNames being filled before the
' call.
Namespace App.Configuration
    Partial Friend Module ConfigFileReader

        ''' <summary>
        ''' Arguments are ByRef, and o is overwritten by the normalization below, so the caller sees
        ''' the normalized mode afterwards. v selects which candidate list is used, and w controls
        ''' trimming of the output.
        ''' </summary>
        Public Sub BuildFieldList(ByRef o As String, ByRef v As String, ByRef w As String)

            Dim DefaultT As String, Txt As String, tmpName As String, NameField As String, _
                Pos1 As Integer, Ndx As Integer, Progress As String, _
                T1 As String, T2 As String, T4 As String, _
                tmpStr As String, tmpInt As Integer, Matched As Boolean, Found As Boolean

            tmpStr = ""
            Txt = ""

            ' Any mode other than the three recognized table values is coerced to a fourth, so the
            ' later tests of o only ever see known values.
            If o <> StringTable.StringTable.GetString(1402) And o <> StringTable.StringTable.GetString(1408) And o <> StringTable.StringTable.GetString(1414) Then o = StringTable.StringTable.GetString(1420)

            ' DefaultT keeps the helpers' default text as the last fallback for every selector
            ' branch. Progress is reused as the accumulator for each list in turn and is reset
            ' before each build.
            Progress = AsbestosReportTools.ReportHelpers.DefaultText
            DefaultT = Progress
            Progress = ""
            ' De-duplication is an InStr substring test on the accumulated text. With groups
            ' Wallboard then Wall, Wall is dropped because it already appears inside Wallboard.
            ' With Wall then Wallboard, both are kept.
            For tmpInt = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                Matched = True
                If Progress <> "" Then
                    Pos1 = InStr(Progress, AsbestosReportTools.ReportHelpers.GroupNames(tmpInt))
                    If Pos1 > 0 Then Matched = False
                End If
                If Matched Then
                    If Progress <> "" Then Progress = Progress & StringTable.StringTable.GetString(1426)
                    Progress = Progress & AsbestosReportTools.ReportHelpers.GroupNames(tmpInt)
                End If
            Next tmpInt
            T4 = Progress
            NameField = StringTable.StringTable.GetString(1434)
            ' When fields have changed and there are any, the column list comes from field 7 of
            ' each ExcludedNames entry instead of the helpers' column arrays.
            If HasChanged AndAlso FieldCount > 0 Then
                Progress = ""
                For tmpInt = 1 To FieldCount
                    tmpName = ZalroRel.General.GetField(ExcludedNames(tmpInt), 7)
                    ' Blank names are skipped. The check compares the upper-cased name against
                    ' NameField, which collects each accepted name upper-cased, so a repeat that
                    ' differs only in case, such as pipe after PIPE, is not added again.
                    If tmpName <> "" AndAlso NameField.IndexOf(StringTable.StringTable.GetString(1440) & tmpName.ToUpper & StringTable.StringTable.GetString(1446)) < 0 Then
                        If Progress <> "" Then Progress = Progress & StringTable.StringTable.GetString(1452)
                        Progress = Progress & tmpName
                        NameField = NameField & tmpName.ToUpper & StringTable.StringTable.GetString(1460)
                    End If
                Next tmpInt
            Else
                ' Otherwise every column name of every group goes into one flat list,
                ' de-duplicated with the same substring test.
                Progress = ""
                For tmpInt = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                    For Ndx = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(tmpInt)
                        Matched = True
                        If Progress <> "" Then
                            Pos1 = InStr(Progress, AsbestosReportTools.ReportHelpers.ColumnNames(tmpInt, Ndx))
                            If Pos1 > 0 Then Matched = False
                        End If
                        If Matched Then
                            If Progress <> "" Then Progress = Progress & StringTable.StringTable.GetString(1466)
                            Progress = Progress & AsbestosReportTools.ReportHelpers.ColumnNames(tmpInt, Ndx)
                        End If
                    Next Ndx
                Next tmpInt
            End If
            T1 = Progress
            Progress = ""
            NameField = StringTable.StringTable.GetString(1474)
            ' With changed fields, the combined list is simply T1. Otherwise each group name is
            ' followed by its own column names, all sharing one de-duplication, so a column whose
            ' name appears inside an earlier entry is omitted.
            If HasChanged AndAlso FieldCount > 0 Then
                Progress = T1
            Else
                For tmpInt = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                    Matched = True
                    If Progress <> "" Then
                        Pos1 = InStr(Progress, AsbestosReportTools.ReportHelpers.GroupNames(tmpInt))
                        If Pos1 > 0 Then Matched = False
                    End If
                    If Matched Then
                        If Progress <> "" Then Progress = Progress & StringTable.StringTable.GetString(1480)
                        Progress = Progress & AsbestosReportTools.ReportHelpers.GroupNames(tmpInt)
                    End If
                    For Ndx = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(tmpInt)
                        Matched = True
                        If Progress <> "" Then
                            Pos1 = InStr(Progress, AsbestosReportTools.ReportHelpers.ColumnNames(tmpInt, Ndx))
                            If Pos1 > 0 Then Matched = False
                        End If
                        If Matched Then
                            If Progress <> "" Then Progress = Progress & StringTable.StringTable.GetString(1488)
                            Progress = Progress & AsbestosReportTools.ReportHelpers.ColumnNames(tmpInt, Ndx)
                        End If
                    Next Ndx
                Next tmpInt
            End If
            T2 = Progress

            ' Fallback chain: on the T1 branch, with no columns and no changed fields T1 is empty,
            ' so the group list T4 is used, and if there are no groups either, DefaultT is used.
            ' Any unmatched v falls to the combined list T2.
            If v = StringTable.StringTable.GetString(1496) Then
                Progress = DefaultT
            ElseIf v = StringTable.StringTable.GetString(1502) Then
                Progress = T4
                If Progress = "" Then Progress = DefaultT
            ElseIf v = StringTable.StringTable.GetString(1508) Then
                Progress = T1
                If Progress = "" Then Progress = T4
                If Progress = "" Then Progress = DefaultT
            Else
                Progress = T2
                If Progress = "" Then Progress = DefaultT
            End If

            ' Txt and Found are then read. When nothing is found, or o is neither of the two modes
            ' tested below, the whole selected list in Progress is output instead.
            ExtractTaggedText(Progress, Txt, Found)
            ' In this mode BuildDateReport formats the extracted text into tmpStr, and tmpStr, not
            ' Txt, is what gets output.
            If Found And o = StringTable.StringTable.GetString(1514) Then
                BuildDateReport(Txt, tmpStr, StringTable.StringTable.GetString(1520))
                ' The empty branch means that nothing is sent to ProcessInputText in this output
                ' mode. The same pattern repeats in the two branches below.
                If LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1526) Then
                Else
                    ' Output is trimmed only when w is non-empty and differs from the table value.
                    ' An empty w keeps the surrounding spaces.
                    If w <> StringTable.StringTable.GetString(1532) And w <> "" Then
                        AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(tmpStr), LookupTables.StaticTables.FormatFlag)
                    Else
                        AsbestosReportTools.ReportHelpers.ProcessInputText(tmpStr, LookupTables.StaticTables.FormatFlag)
                    End If
                End If
            ElseIf Found And o = StringTable.StringTable.GetString(1538) Then
                Progress = Txt
                ' The substitution runs only when the text lacks the first marker but contains the
                ' second.
                If InStr(Progress, StringTable.StringTable.GetString(1544)) = 0 And InStr(Progress, StringTable.StringTable.GetString(1556)) > 0 Then
                    Pos1 = Len(Progress)
                    ' The scan runs from the end, so only the last matching character is replaced.
                    ' The rebuilt string drops that character and the one after it (Mid from Pos1
                    ' + 2), inserts the replacement, and the loop exits.
                    Do While Pos1 >= 1
                        If Mid(Progress, Pos1, 1) = StringTable.StringTable.GetString(1564) Then
                            Progress = Left(Progress, Pos1 - 1) & StringTable.StringTable.GetString(1570) & Mid(Progress, Pos1 + 2)
                            Exit Do
                        End If
                        Pos1 = Pos1 - 1
                    Loop
                End If
                Txt = Progress
                If LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1582) Then
                Else
                    If w <> StringTable.StringTable.GetString(1588) And w <> "" Then
                        AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(Txt), LookupTables.StaticTables.FormatFlag)
                    Else
                        AsbestosReportTools.ReportHelpers.ProcessInputText(Txt, LookupTables.StaticTables.FormatFlag)
                    End If
                End If
            ElseIf LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1594) Then
            Else
                ' The same trimming rule as above, applied to the full selected list.
                If w <> StringTable.StringTable.GetString(1600) And w <> "" Then
                    AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(Progress), LookupTables.StaticTables.FormatFlag)
                Else
                    AsbestosReportTools.ReportHelpers.ProcessInputText(Progress, LookupTables.StaticTables.FormatFlag)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Outputs o, or v when o is blank, trimmed and with a measure suffix. x is passed as the
        ''' ProcessInputText flag in place of the shared FormatFlag.
        ''' </summary>
        Public Sub AppendTrimmedField(ByRef o As String, ByRef v As String, ByRef w As String, ByRef x As Boolean)

            Dim MeasureSymb As String, UnitMeasure As String

            ' The suffix depends on the output mode: two modes share one symbol, a third mode has
            ' its own, and every other mode uses a default.
            If LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1606) Or LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1612) Then
                MeasureSymb = StringTable.StringTable.GetString(1618)
                UnitMeasure = StringTable.StringTable.GetString(1624)
            ElseIf LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1632) Then
                MeasureSymb = StringTable.StringTable.GetString(1638)
            Else
                MeasureSymb = StringTable.StringTable.GetString(1646)
                UnitMeasure = StringTable.StringTable.GetString(1658)
            End If

            ' The suffix is kept only when w equals the table value. Any other w, including an
            ' empty one, yields the bare trimmed text.
            If w <> StringTable.StringTable.GetString(1664) Then MeasureSymb = ""

            ' o takes priority, and v is used only when o is empty or all spaces. When both are
            ' blank, nothing is output.
            If Trim(o) <> "" Then
                ' One output mode writes through FlushLineBuffer, which takes no flag, so x has no
                ' effect there.
                If LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1670) Then
                    AsbestosReportTools.ReportHelpers.FlushLineBuffer(Trim(o) & MeasureSymb)
                Else
                    AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(o) & MeasureSymb, x)
                End If
            ElseIf Trim(v) <> "" Then
                If LookupTables.StaticTables.OutputMode = StringTable.StringTable.GetString(1676) Then
                    AsbestosReportTools.ReportHelpers.FlushLineBuffer(Trim(v) & MeasureSymb)
                Else
                    AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(v) & MeasureSymb, x)
                End If
            End If
        End Sub

    End Module
End Namespace

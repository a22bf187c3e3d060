' Assembles the text of a report by passing formatted strings to ReportHelpers.ProcessInputText
' and heading records to ReportFormatter.ProcessRecord. It first writes one summary section
' covering every cell of every group, then, unless the options suppress it, one section per group.
' Both take their data from shared arrays: ReportHelpers holds GroupCount, ColumnCounts and the
' per-cell Categories, ItemTexts, Modes, Suffixes, SubTypes and Labels, and StaticTables holds the
' text slots. Each section writes its optional paragraphs in a fixed order (category wording, a
' count of "BB" words, a list of selected cells, and a sub-type breakdown), then the stored text
' slot for that section. Most wording comes from StringTable and MessageBuilder.GetDisplayName by
' number. After both sections, a literal is passed to ZalroRel.General.LKE when ShortSlotsA(2) is
' 1 or there are more than 100 groups.
Imports App.Configuration
Imports App.Dialogs
Imports App.ReportFiles
Imports AsbestosReportTools
Imports LookupTables

Namespace ReportGeneration
    Module ReportBuilder
        ''' <summary>
        ''' Every parameter is ByRef. Direction is shortened in place, so the caller sees the
        ''' change. rprtType, SortDone and point are only passed on to
        ''' ReportFormatter.ProcessRecord, and ResultOK only to ReportHelpers.ProcessInputText, so
        ''' any change to them comes from those calls. The other option strings are only compared,
        ''' either with literals or with StringTable entries.
        ''' </summary>
        Public Sub BuildReport(ByRef Direction As String, ByRef ItemI As String, ByRef SubHead As String, ByRef CoverType As String, ByRef SummaryType As String, ByRef IncludeGK As String, ByRef IncludeLab As String, ByRef IncludeBB As String, ByRef rprtType As Integer, ByRef SortDone As Integer, ByRef point As Integer, ByRef ResultOK As Boolean)
            Dim i, k, j As Short
            Dim direcn, disdirecn, rest, word, textstr As String
            ' Upper bound 4 gives five buckets, indexed 0 to 4. The sub-type breakdown uses one
            ' bucket per kind, and numsubitems holds the matching counts.
            Dim subitems(4) As String
            Dim numsubitems(4) As Integer
            Dim countA, countB, countC, multiFlag As Short
            Dim bbCount, selCount, otherCount As Short
            ' Splits a two-letter direction code into a main letter and a modifier. For example, "
            ' NB" trims to "NB": direcn becomes "B" and the caller's Direction becomes "N". A code
            ' of one letter or none leaves direcn empty. Only the first two trimmed characters are
            ' used.
            If Len(Trim(Direction)) > 1 Then
                direcn = Mid(Trim(Direction), 2, 1)
                Direction = Left(Trim(Direction), 1)
            Else
                direcn = ""
            End If
            'REM Find the correct direction for the summary table  and add the equivalent letters in to the first text section
            Select Case Trim(Direction)
                ' disdirecn is the letter string passed to every ProcessRecord call below. Each
                ' main letter puts itself first, e.g. "Y" gives "YXZ".
                Case "X" : disdirecn = "XYZ"
                Case "Y" : disdirecn = "YXZ"
                Case "Z" : disdirecn = "ZXY"
                Case "N" : disdirecn = "NWE"
                Case "S" : disdirecn = "SWE"
                Case "E" : disdirecn = "EWS"
                ' An empty Direction or any letter not listed falls here, including a lowercase
                ' letter, because the comparison is exact.
                Case Else : disdirecn = "WNEWS+VID"
            End Select

            ' The whole summary section is skipped when ItemI is exactly "Short". The per-group
            ' section further down also checks this value.
            If ItemI <> "Short" Then
                ' A modifier of "B" or "M" suppresses the summary heading but not the paragraphs
                ' after it.
                If direcn <> "B" And direcn <> "M" Then
                    ' These six calls form one heading block and run in this order. Moving them
                    ' would change what is emitted between the two ProcessRecord calls.
                    ReportFormatter.ProcessRecord("<fgcolor=ff0000><ext=17><ext=3><size=16>", disdirecn, rprtType, SortDone, point)
                    ZalroRel.General.LKE(StringTable.StringTable.GetString(343962))
                    ReportHelpers.ProcessInputText("<lv+1><ext=16>", ResultOK)
                    ReportHelpers.ProcessInputText("<ext=20>", ResultOK)
                    ZalroRel.General.LKE(StringTable.StringTable.GetString(344058))
                    ReportFormatter.ProcessRecord("<size=16><ext=21><ext=14>.", disdirecn, rprtType, SortDone, point)
                End If
                ' The category paragraph is written unless CoverType is exactly "Short".
                If CoverType <> "Short" Then
                    ' The counters are reset here because the per-group section reuses the same
                    ' variables.
                    countA = 0
                    countB = 0
                    countC = 0
                    multiFlag = 0
                    ' Scans every column of every group. With GroupCount 0 the loops do not run
                    ' and every count stays zero.
                    For k = 1 To ReportHelpers.GroupCount
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            Select Case ReportHelpers.Categories(k, j)
                                Case StringTable.StringTable.GetString(344140)
                                    countA = countA + 1
                                Case StringTable.StringTable.GetString(344146)
                                    countB = countB + 1
                                Case StringTable.StringTable.GetString(344152)
                                    countC = countC + 1
                            End Select
                        Next j
                    Next k
                    ' multiFlag becomes -1 (the value of True) when more than one cell matched in
                    ' total, even if all matches share one category. For example, countA=2 gives a
                    ' sum of 2, so the plural wording is used.
                    If countA + countB + countC > 1 Then multiFlag = -1
                    ' The branch order matters. Categories found on their own get their own text
                    ' first. For example, countA=3 with B and C zero takes this branch.
                    If countA > 0 And countB = 0 And countC = 0 Then
                        If multiFlag = -1 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344158), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344232), ResultOK)
                        End If
                    ElseIf countB > 0 And countA = 0 And countC = 0 Then
                        If multiFlag = -1 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344292), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344376), ResultOK)
                        End If
                    ElseIf countC > 0 And countA = 0 And countB = 0 Then
                        If multiFlag = -1 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344446), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344558), ResultOK)
                        End If
                    ElseIf countB > 0 Then
                        If multiFlag = -1 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344660), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344752), ResultOK)
                        End If
                    ElseIf countC > 0 Then
                        If multiFlag = -1 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344822), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(344946), ResultOK)
                        End If
                    End If
                End If
                ' The "BB" paragraph runs unless SummaryType equals the StringTable entry used in
                ' this comparison.
                If SummaryType <> StringTable.StringTable.GetString(345048) Then
                    bbCount = 0
                    For k = 1 To ReportHelpers.GroupCount
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            ' Empty cells are skipped. A cell of only spaces trims to "", so the
                            ' loop runs once with an empty word and counts nothing.
                            If ReportHelpers.ItemTexts(k, j) <> "" Then
                                rest = Trim(ReportHelpers.ItemTexts(k, j))
                                ' Splits on single spaces. For example, "a  BB bb" yields "a", "",
                                ' "BB" and "bb", so the count is 2. Runs of spaces produce empty
                                ' words, which never match.
                                Do
                                    If InStr(rest, " ") > 0 Then
                                        word = Left(rest, InStr(rest, " ") - 1) ' REM to first " "
                                        rest = Mid(rest, InStr(rest, " ") + 1)
                                    Else
                                        word = rest
                                        rest = ""
                                    End If
                                    ' The match is case-insensitive but must be the whole word, so
                                    ' "xBB" or "BB," is not counted.
                                    If UCase(word) = "BB" Then bbCount = bbCount + 1
                                Loop Until rest = ""
                            End If
                        Next j
                    Next k
                    ' There are three wordings: none, exactly one, and a number.
                    If bbCount = 0 Then
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345078), ResultOK)
                    ElseIf bbCount = 1 Then
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345162), ResultOK)
                    Else
                        ' Str puts a leading space before a positive number, so Trim is needed.
                        ' For example, bbCount=3 gives "3" rather than " 3" between the two table
                        ' strings.
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345254) & Trim(Str(bbCount)) & StringTable.StringTable.GetString(345294), ResultOK)
                    End If
                End If
                ' The selection paragraph runs unless IncludeGK equals this StringTable entry.
                If IncludeGK <> StringTable.StringTable.GetString(345354) Then
                    selCount = 0
                    otherCount = 0
                    textstr = ""
                    For k = 1 To ReportHelpers.GroupCount
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            ' A cell counts as selected when its Mode differs from the table
                            ' value. Every other cell is counted in otherCount, so selCount plus
                            ' otherCount equals the number of cells scanned.
                            If ReportHelpers.Modes(k, j) <> StringTable.StringTable.GetString(345360) Then
                                selCount = selCount + 1
                                ' The separator goes in front of every suffix except the first, so
                                ' a single selected cell gives textstr equal to its suffix alone.
                                If textstr <> "" Then textstr = textstr & StringTable.StringTable.GetString(345366)
                                textstr = textstr & ReportHelpers.Suffixes(k, j)
                            Else
                                otherCount = otherCount + 1
                            End If
                        Next j
                    Next k
                    ' Rewrites only the last separator, using InStrRev. The text before it is
                    ' kept, then display name 5 is put between table strings, then the text after
                    ' it. With fewer than two items no separator is found and textstr is
                    ' unchanged.
                    If InStrRev(textstr, StringTable.StringTable.GetString(345372)) > 0 Then
                        textstr = Left(textstr, InStrRev(textstr, StringTable.StringTable.GetString(345378)) - 1) & StringTable.StringTable.GetString(345384) & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(345390) & Mid(textstr, InStrRev(textstr, StringTable.StringTable.GetString(345396)) + 1)
                    End If
                    ' Replace acts on every occurrence in the whole string, so it also reaches
                    ' text inserted by the rewrite above.
                    textstr = Replace(textstr, StringTable.StringTable.GetString(345402), StringTable.StringTable.GetString(345408))
                    ' Chooses between display names 325, 326 and 327 by the number of selected
                    ' cells. textstr is only included when it is non-empty.
                    If selCount = 0 Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(325) & StringTable.StringTable.GetString(345416), ResultOK)
                    ElseIf selCount = 1 Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(326) & StringTable.StringTable.GetString(345422) & textstr & StringTable.StringTable.GetString(345428), ResultOK)
                    Else
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(327) & StringTable.StringTable.GetString(345436) & textstr & StringTable.StringTable.GetString(345442), ResultOK)
                    End If
                    ' The count of other cells is written as a number between table strings.
                    ' Display name 329 is the singular form and 330 the plural. No second sentence
                    ' is written when nothing was selected.
                    If selCount > 0 And otherCount = 1 Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(328) & StringTable.StringTable.GetString(345450) & otherCount & StringTable.StringTable.GetString(345456) & MessageBuilder.GetDisplayName(329), ResultOK)
                    ElseIf selCount > 0 And otherCount > 1 Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(328) & StringTable.StringTable.GetString(345462) & otherCount & StringTable.StringTable.GetString(345468) & MessageBuilder.GetDisplayName(330), ResultOK)
                    End If
                    ' This closing text is written every time the selection paragraph runs,
                    ' whatever the counts.
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345474), ResultOK)
                End If
                ' The sub-type breakdown runs unless IncludeLab equals this StringTable entry.
                If IncludeLab <> StringTable.StringTable.GetString(345480) Then
                    ' All five buckets are cleared before filling. The per-group section below
                    ' clears them again for each group.
                    For i = 0 To 4
                        subitems(i) = ""
                        numsubitems(i) = 0
                    Next i
                    For k = 1 To ReportHelpers.GroupCount
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            ' Bucket mapping: "X" goes to 1, the table value to 2, "W" to 3, and
                            ' "C" to 4. Anything else, including an empty SubType, goes to 0. Each
                            ' bucket keeps a ", " list of suffixes and a count.
                            Select Case ReportHelpers.SubTypes(k, j)
                                Case "X"
                                    If subitems(1) <> "" Then subitems(1) = subitems(1) & ", "
                                    subitems(1) = subitems(1) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(1) = numsubitems(1) + 1
                                Case StringTable.StringTable.GetString(345498)
                                    If subitems(2) <> "" Then subitems(2) = subitems(2) & StringTable.StringTable.GetString(345504)
                                    subitems(2) = subitems(2) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(2) = numsubitems(2) + 1
                                Case "C"
                                    If subitems(4) <> "" Then subitems(4) = subitems(4) & ", "
                                    subitems(4) = subitems(4) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(4) = numsubitems(4) + 1
                                Case "W"
                                    If subitems(3) <> "" Then subitems(3) = subitems(3) & ", "
                                    subitems(3) = subitems(3) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(3) = numsubitems(3) + 1
                                Case Else
                                    If subitems(0) <> "" Then subitems(0) = subitems(0) & ", "
                                    subitems(0) = subitems(0) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(0) = numsubitems(0) + 1
                            End Select
                        Next j
                    Next k
                    ' In each bucket, the last comma is replaced by a comma followed by display
                    ' name 5 and a table string. For example, "a, b, c" becomes "a, b," plus that
                    ' text plus " c". A bucket with one item has no comma and only goes through
                    ' the Replace.
                    For i = 0 To 4
                        If InStrRev(subitems(i), ",") > 0 Then
                            subitems(i) = Left(subitems(i), InStrRev(subitems(i), ",") - 1) & "," & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(345558) & Mid(subitems(i), InStrRev(subitems(i), ",") + 1)
                        End If
                        subitems(i) = Replace(subitems(i), StringTable.StringTable.GetString(345570), StringTable.StringTable.GetString(345576))
                    Next i
                    textstr = ""
                    ' Buckets are joined from 4 down to 0, so the sentence lists 4, 3, 2 and 1 in
                    ' that order, with the bucket-0 part last.
                    For i = 4 To 0 Step -1
                        If numsubitems(i) > 0 Then
                            ' Bucket 0 never adds its own suffix list. It adds display name 331
                            ' after earlier parts, or a fixed table string when it is the only
                            ' non-empty bucket.
                            If i = 0 Then
                                If textstr <> "" Then
                                    textstr = textstr & ", "
                                    textstr = textstr & MessageBuilder.GetDisplayName(331)
                                Else
                                    textstr = StringTable.StringTable.GetString(345592)
                                End If
                            Else
                                If textstr <> "" Then textstr = textstr & ", "
                                ' Bucket 4 is written without its index. Buckets 1 to 3 have i
                                ' added as a number, e.g. "2" for the table-value bucket.
                                If i = 4 Then
                                    textstr = textstr & MessageBuilder.GetDisplayName(332) & "," & MessageBuilder.GetDisplayName(4) & StringTable.StringTable.GetString(345626) & subitems(i)
                                Else
                                    textstr = textstr & MessageBuilder.GetDisplayName(332) & StringTable.StringTable.GetString(345632) & i & "," & MessageBuilder.GetDisplayName(4) & StringTable.StringTable.GetString(345644) & subitems(i)
                                End If
                            End If
                        End If
                    Next i
                    ' Applies the same last-separator rewrite to the assembled sentence, so the
                    ' final bucket part is joined through display name 5.
                    If InStrRev(textstr, StringTable.StringTable.GetString(345650)) > 0 Then textstr = Left(textstr, InStrRev(textstr, StringTable.StringTable.GetString(345656)) - 1) & StringTable.StringTable.GetString(345662) & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(345668) & Mid(textstr, InStrRev(textstr, StringTable.StringTable.GetString(345674)) + 1)
                    textstr = Replace(textstr, StringTable.StringTable.GetString(345680), StringTable.StringTable.GetString(345686))
                    ' When the result equals this table string, the short message 333 is written
                    ' instead of the full list.
                    If textstr = StringTable.StringTable.GetString(345694) Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(333), ResultOK)
                    Else
                        ' The assembled list follows display name 334 and the fixed sentence, and
                        ' the whole text ends with a period.
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(334) & " have the following trace amounts of soil fragments (whether Lvl F, W or C) present: " & textstr & ".", ResultOK)
                    End If
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345724), ResultOK)
                End If
                ' Text slot 1 belongs to the summary section. The per-group section uses slots
                ' from 2 upward.
                If ItemI <> "Short" Then
                    ' StripMarkers runs on slot 1 only when BU(1) is zero or more. A negative
                    ' value leaves the slot as it is.
                    If StaticTables.TextSlotsBU(1) >= 0 Then
                        ReportFormatter.StripMarkers(1)
                    End If
                End If
                ' The comparison with "Sampdescs" is exact and case-sensitive. With that value,
                ' slot 1 is written as stored. With any other value the table suffix is added. A
                ' slot of only spaces is not written.
                If IncludeBB = "Sampdescs" Then
                    If Trim(StaticTables.TextSlotsBT(1)) <> "" Then ReportHelpers.ProcessInputText(StaticTables.TextSlotsBT(1), ResultOK)
                Else
                    If Trim(StaticTables.TextSlotsBT(1)) <> "" Then
                        ReportHelpers.ProcessInputText(StaticTables.TextSlotsBT(1) & StringTable.StringTable.GetString(345742), ResultOK)
                    End If
                End If
            End If
            'REM Skip writing other paragraphs if targ subhead implies it.
            If ItemI <> "Short" And ItemI <> "S" Then
                ' Per-group sections run only when ItemI is neither "Short" nor "S", so "S" gives
                ' the summary section alone. Each pass repeats the summary paragraphs using only
                ' group k's columns.
                For k = 1 To ReportHelpers.GroupCount
                    ' Here the modifier is compared with StringTable entries rather than the
                    ' literal letters used for the summary heading.
                    If direcn <> StringTable.StringTable.GetString(345760) And direcn <> StringTable.StringTable.GetString(345766) Then
                        ReportFormatter.ProcessRecord(StringTable.StringTable.GetString(345772), disdirecn, rprtType, SortDone, point)
                        ZalroRel.General.LKE(StringTable.StringTable.GetString(345778))
                        ' The group's heading text is its label, passed through
                        ' ConfigFileReader.TrimText, and placed between the same kind of record
                        ' calls as the summary heading.
                        ReportHelpers.ProcessInputText(ConfigFileReader.TrimText(ReportHelpers.Labels(k)), ResultOK)
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345848), ResultOK)
                        ZalroRel.General.LKE(StringTable.StringTable.GetString(345854))
                        ReportFormatter.ProcessRecord(StringTable.StringTable.GetString(345924), disdirecn, rprtType, SortDone, point)
                    End If
                    ' This category logic is the same as in the summary, but it counts only group
                    ' k's columns, so one group can choose different wording from the whole
                    ' report.
                    If CoverType <> StringTable.StringTable.GetString(345930) Then
                        countA = 0
                        countB = 0
                        countC = 0
                        multiFlag = 0
                        ' The counters were reset just above for each group, so results from
                        ' earlier groups do not carry over.
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            Select Case ReportHelpers.Categories(k, j)
                                Case StringTable.StringTable.GetString(345936)
                                    countA = countA + 1
                                Case StringTable.StringTable.GetString(345942)
                                    countB = countB + 1
                                Case StringTable.StringTable.GetString(345948)
                                    countC = countC + 1
                            End Select
                        Next j
                        If countA + countB + countC > 1 Then multiFlag = -1
                        If countA > 0 And countB = 0 And countC = 0 Then
                            If multiFlag = -1 Then
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(345954), ResultOK)
                            Else
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346058), ResultOK)
                            End If
                        ElseIf countB > 0 And countA = 0 And countC = 0 Then
                            If multiFlag = -1 Then
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346148), ResultOK)
                            Else
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346262), ResultOK)
                            End If
                        ElseIf countC > 0 And countA = 0 And countB = 0 Then
                            If multiFlag = -1 Then
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346362), ResultOK)
                            Else
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346504), ResultOK)
                            End If
                        ElseIf countB > 0 Then
                            If multiFlag = -1 Then
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346636), ResultOK)
                            Else
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346764), ResultOK)
                            End If
                        ElseIf countC > 0 Then
                            If multiFlag = -1 Then
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(346864), ResultOK)
                            Else
                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(347024), ResultOK)
                            End If
                        End If
                    End If
                    If SummaryType <> StringTable.StringTable.GetString(347156) Then
                        bbCount = 0
                        ' Resetting bbCount here keeps the count to the current group. For
                        ' example, two "BB" words in group 1 and none in group 2 give the plural
                        ' wording and then the zero wording.
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            If ReportHelpers.ItemTexts(k, j) <> "" Then
                                rest = Trim(ReportHelpers.ItemTexts(k, j))
                                Do
                                    If InStr(rest, " ") > 0 Then
                                        word = Left(rest, InStr(rest, " ") - 1) ' REM to first " "
                                        rest = Mid(rest, InStr(rest, " ") + 1)
                                    Else
                                        word = rest
                                        rest = ""
                                    End If
                                    If UCase(word) = "BB" Then bbCount = bbCount + 1
                                Loop Until rest = ""
                            End If
                        Next j
                        If bbCount = 0 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(347186), ResultOK)
                        ElseIf bbCount = 1 Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(347304), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(347410) & Trim(Str(bbCount)) & StringTable.StringTable.GetString(347430), ResultOK)
                        End If
                    End If
                    ' This selection paragraph uses the same rules as in the summary, limited to
                    ' group k. textstr and both counters are cleared for each group.
                    If IncludeGK <> StringTable.StringTable.GetString(347524) Then
                        selCount = 0
                        otherCount = 0
                        textstr = ""
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            If ReportHelpers.Modes(k, j) <> StringTable.StringTable.GetString(347530) Then
                                selCount = selCount + 1
                                If textstr <> "" Then textstr = textstr & StringTable.StringTable.GetString(347536)
                                textstr = textstr & ReportHelpers.Suffixes(k, j)
                            Else
                                otherCount = otherCount + 1
                            End If
                        Next j
                        If InStrRev(textstr, StringTable.StringTable.GetString(347542)) > 0 Then
                            textstr = Left(textstr, InStrRev(textstr, StringTable.StringTable.GetString(347548)) - 1) & StringTable.StringTable.GetString(347554) & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(347560) & Mid(textstr, InStrRev(textstr, StringTable.StringTable.GetString(347566)) + 1)
                        End If
                        textstr = Replace(textstr, StringTable.StringTable.GetString(347572), StringTable.StringTable.GetString(347578))
                        If selCount = 0 Then
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(325) & StringTable.StringTable.GetString(347586), ResultOK)
                        ElseIf selCount = 1 Then
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(326) & StringTable.StringTable.GetString(347592) & textstr & StringTable.StringTable.GetString(347598), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(327) & StringTable.StringTable.GetString(347606) & textstr & StringTable.StringTable.GetString(347612), ResultOK)
                        End If
                        If selCount > 0 And otherCount = 1 Then
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(328) & StringTable.StringTable.GetString(347620) & otherCount & StringTable.StringTable.GetString(347626) & MessageBuilder.GetDisplayName(329), ResultOK)
                        ElseIf selCount > 0 And otherCount > 1 Then
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(328) & StringTable.StringTable.GetString(347632) & otherCount & StringTable.StringTable.GetString(347638) & MessageBuilder.GetDisplayName(330), ResultOK)
                        End If
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(347644), ResultOK)
                    End If
                    If IncludeLab <> StringTable.StringTable.GetString(347650) Then
                        ' Clearing the buckets for each group is required. Without it, suffixes
                        ' from the previous group would stay in the lists and counts.
                        For i = 0 To 4
                            subitems(i) = ""
                            numsubitems(i) = 0
                        Next i
                        For j = 1 To ReportHelpers.ColumnCounts(k)
                            Select Case ReportHelpers.SubTypes(k, j)
                                ' Here every sub-type key and separator comes from StringTable
                                ' rather than from literals. The bucket numbering follows the
                                ' summary version.
                                Case StringTable.StringTable.GetString(347656)
                                    If subitems(1) <> "" Then subitems(1) = subitems(1) & StringTable.StringTable.GetString(347662)
                                    subitems(1) = subitems(1) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(1) = numsubitems(1) + 1
                                Case StringTable.StringTable.GetString(347668)
                                    If subitems(2) <> "" Then subitems(2) = subitems(2) & StringTable.StringTable.GetString(347674)
                                    subitems(2) = subitems(2) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(2) = numsubitems(2) + 1
                                Case StringTable.StringTable.GetString(347680)
                                    If subitems(4) <> "" Then subitems(4) = subitems(4) & StringTable.StringTable.GetString(347686)
                                    subitems(4) = subitems(4) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(4) = numsubitems(4) + 1
                                Case StringTable.StringTable.GetString(347692)
                                    If subitems(3) <> "" Then subitems(3) = subitems(3) & StringTable.StringTable.GetString(347698)
                                    subitems(3) = subitems(3) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(3) = numsubitems(3) + 1
                                Case Else
                                    If subitems(0) <> "" Then subitems(0) = subitems(0) & StringTable.StringTable.GetString(347704)
                                    subitems(0) = subitems(0) & ReportHelpers.Suffixes(k, j)
                                    numsubitems(0) = numsubitems(0) + 1
                            End Select
                        Next j
                        For i = 0 To 4
                            If InStrRev(subitems(i), StringTable.StringTable.GetString(347710)) > 0 Then
                                subitems(i) = Left(subitems(i), InStrRev(subitems(i), StringTable.StringTable.GetString(347716)) - 1) & StringTable.StringTable.GetString(347722) & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(347728) & Mid(subitems(i), InStrRev(subitems(i), StringTable.StringTable.GetString(347734)) + 1)
                            End If
                            subitems(i) = Replace(subitems(i), StringTable.StringTable.GetString(347740), StringTable.StringTable.GetString(347746))
                        Next i
                        textstr = ""
                        ' Uses the same descending assembly as the summary, so bucket 0 again adds
                        ' only a display name or a table string.
                        For i = 4 To 0 Step -1
                            If numsubitems(i) > 0 Then
                                If i = 0 Then
                                    If textstr <> "" Then
                                        textstr = textstr & StringTable.StringTable.GetString(347754)
                                        textstr = textstr & MessageBuilder.GetDisplayName(331)
                                    Else
                                        textstr = StringTable.StringTable.GetString(347762)
                                    End If
                                Else
                                    If textstr <> "" Then textstr = textstr & StringTable.StringTable.GetString(347778)
                                    If i = 4 Then
                                        textstr = textstr & MessageBuilder.GetDisplayName(332) & StringTable.StringTable.GetString(347784) & MessageBuilder.GetDisplayName(4) & StringTable.StringTable.GetString(347796) & subitems(i)
                                    Else
                                        textstr = textstr & MessageBuilder.GetDisplayName(332) & StringTable.StringTable.GetString(347802) & i & StringTable.StringTable.GetString(347808) & MessageBuilder.GetDisplayName(4) & StringTable.StringTable.GetString(347814) & subitems(i)
                                    End If
                                End If
                            End If
                        Next i
                        If InStrRev(textstr, StringTable.StringTable.GetString(347820)) > 0 Then textstr = Left(textstr, InStrRev(textstr, StringTable.StringTable.GetString(347826)) - 1) & StringTable.StringTable.GetString(347832) & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(347838) & Mid(textstr, InStrRev(textstr, StringTable.StringTable.GetString(347844)) + 1)
                        textstr = Replace(textstr, StringTable.StringTable.GetString(347850), StringTable.StringTable.GetString(347856))
                        If textstr = StringTable.StringTable.GetString(347864) Then
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(333), ResultOK)
                        Else
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(334) & StringTable.StringTable.GetString(347880) & textstr & StringTable.StringTable.GetString(347886), ResultOK)
                        End If
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(347894), ResultOK)
                    End If
                    ' Group k uses text slot k+1 because slot 1 holds the summary text. For
                    ' example, group 1 reads slot 2.
                    If StaticTables.TextSlotsBU(k + 1) >= 0 Then
                        ReportFormatter.StripMarkers(k + 1)
                    End If
                    ' Unlike the summary section, this always adds the table suffix, whatever the
                    ' value of IncludeBB. Slots of only spaces are skipped.
                    If Trim(StaticTables.TextSlotsBT(k + 1)) <> "" Then
                        ReportHelpers.ProcessInputText(StaticTables.TextSlotsBT(k + 1) & StringTable.StringTable.GetString(347900), ResultOK)
                    End If
                Next k
            End If
            'REM Flag sample overview result or nolocs type
            If StaticTables.ShortSlotsA(2) = 1 Or ReportHelpers.GroupCount > 100 Then ZalroRel.General.LKE("No Locations Identified")

        End Sub
    End Module
End Namespace

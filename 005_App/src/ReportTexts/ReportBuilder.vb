Namespace ReportTexts
Module ReportBuilder

    ''' <summary>
    ''' Stores the message, button style and header on ReportHelpers.LastResult for other code to
    ''' read later. The body shows no dialog and assigns no result of its own.
    ''' </summary>
    Public Function ShowMessage(ByVal message As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal header As String = Nothing) As Integer

        AsbestosReportTools.ReportHelpers.LastResult.Message = message
        AsbestosReportTools.ReportHelpers.LastResult.Btn = buttons
        AsbestosReportTools.ReportHelpers.LastResult.Header = header

    End Function

    ''' <summary>
    ''' Writes one comment paragraph. StaticTables.TextValueFX selects primaryText or secondaryText,
    ''' TextValueFW may be appended for certain layouts, and ReportMode can suppress the write
    ''' entirely. Both text parameters are ByRef, so the clearing and defaulting below change the
    ''' caller's variables too.
    ''' </summary>
    Public Sub AppendCommentText( _
            ByRef primaryText As String, _
            ByRef secondaryText As String, _
            ByRef endMode As String, _
            ByRef layout As String)

        Dim text As String
        Dim flag As Boolean
        text = ""

        ' Only the variant chosen here is cleaned or defaulted. The other ByRef argument is
        ' returned to the caller unchanged.
        If LookupTables.StaticTables.TextValueFX = StringTable.StringTable.GetString(11372) Then
            ' A trimmed value equal to this string-table sentinel means "write nothing for this
            ' part". The caller's variable is cleared so later calls also see it as empty.
            If Trim(primaryText) = StringTable.StringTable.GetString(11378) Then
                primaryText = ""
            ElseIf Trim(primaryText) = "" Then
                ' A blank entry gets the standard wording from display name 150. Because the
                ' parameter is ByRef, the caller's variable keeps that default afterwards.
                primaryText = App.Dialogs.MessageBuilder.GetDisplayName(150)
            End If
            text = primaryText
        Else
            If Trim(secondaryText) = StringTable.StringTable.GetString(11384) Then
                secondaryText = ""
            ElseIf Trim(secondaryText) = "" Then
                secondaryText = App.Dialogs.MessageBuilder.GetDisplayName(151)
            End If
            text = secondaryText
        End If

        ' The separator is added only when there is text before it, so a cleared variant does not
        ' leave a stray separator in front of the appended TextValueFW.
        If text <> "" Then text = text & StringTable.StringTable.GetString(11390)
        ' TextValueFW is appended only for the two layout values tested here, and only when it is
        ' neither blank nor equal to the sentinel checked on the next condition.
        If layout = StringTable.StringTable.GetString(11396) Or layout = StringTable.StringTable.GetString(11402) Then

            If Trim(LookupTables.StaticTables.TextValueFW) <> "" And Trim(LookupTables.StaticTables.TextValueFW) <> StringTable.StringTable.GetString(11408) Then

                ' The extra connector is needed only for one of the two layouts, and only when
                ' text already exists. Its wording depends on ReportMode, so the same layout can
                ' join the two parts differently per report mode.
                If layout = StringTable.StringTable.GetString(11416) And text <> "" Then

                    If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(11422) Then
                        text = text & StringTable.StringTable.GetString(11428)
                    Else
                        text = text & StringTable.StringTable.GetString(11440)
                    End If

                End If
                text = text & Trim(LookupTables.StaticTables.TextValueFW)

            End If
        End If

        If text <> "" Then

            ' When ReportMode has this value the branch is empty, so the method builds the text
            ' and discards it without writing anything.
            If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(11446) Then

            Else

                ' endMode equal to this value adds a closing string. Any other endMode leaves the
                ' text open so that following output continues on the same line or paragraph.
                If endMode = StringTable.StringTable.GetString(11452) Then text = text & StringTable.StringTable.GetString(11458)

                ' The shared WriteFlag is copied into a local, passed to ProcessInputText, and the
                ' local is stored back afterwards. This keeps the flag's state consistent across
                ' every Append* call that writes through the same helper.
                flag = LookupTables.StaticTables.WriteFlag
                AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
                LookupTables.StaticTables.WriteFlag = flag
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the found, missing and empty code sections of a report from every group and column in
    ''' ReportHelpers, and keeps the sorted detail rows in StaticTables.TextSlotsEA. settings is
    ''' read by position: 2 chooses summary or section output, 3 to 7 are count templates, 8
    ''' controls the closing write, 9 the citation style, 10 the label style, 11 the exclusion mask,
    ''' 12 and 13 the min and max values, 14 the label prefix and 15 the column span. flag is passed
    ''' ByRef to every ProcessInputText call.
    ''' </summary>
    Public Sub BuildReportRows(ByRef settings() As String, ByRef flag As Boolean)

        Dim citeFlag As Boolean
        Dim suffixCount As Short
        Dim found As Boolean
        Dim includeItem As Boolean
        Dim minValue As Double
        Dim maxValue As Double
        Dim rowIndex As Short
        Dim groupIndex As Short
        Dim columnIndex As Short
        Dim rowCount As Short
        Dim listCountA As Short
        Dim listCountB As Short
        Dim fieldIndex As Short
        Dim placeholderCount As Short
        Dim columnSpan As Short
        Dim sortIndex As Short
        Dim summaryText As String
        Dim sectionKey As String
        Dim emptyListB As String
        Dim emptyListA As String
        Dim listA As String
        Dim listB As String
        Dim detailText As String
        Dim missingListB As String
        Dim missingListA As String
        Dim itemList As String
        Dim rows() As String
        Dim codeList As String
        Dim noteText As String
        Dim unitText As String
        Dim headingText As String
        Dim firstMarker As String
        Dim secondMarker As String
        Dim labelPrefix As String
        Dim unusedText As String
        Dim citation As String
        Dim minText As String
        Dim maxText As String
        Dim sortKey As String
        Dim item As String
        Dim spanText As String
        Dim titleText As String
        Dim fieldText As String
        Dim altList As String
        Dim altField As String
        Dim normalizedCode As String
        Dim resolveAll As Boolean
        Dim resolveKey As String
        Dim citeStyle As String
        Dim citeFormat As String
        Dim citePrefix As String
        Dim commandText As String

        ' rows is re-dimensioned to index 0 and then grown one slot at a time, so real rows occupy
        ' rows(1) to rows(rowCount) and slot 0 is never filled.
        item = ""
        codeList = ""
        ' Each accumulating list starts from its own string-table seed. The section output later
        ' treats a list still equal to its seed as "nothing collected".
        listB = StringTable.StringTable.GetString(11464)
        detailText = ""
        listCountB = 0
        listA = StringTable.StringTable.GetString(11470)
        listCountA = 0
        missingListA = StringTable.StringTable.GetString(11476)
        missingListB = StringTable.StringTable.GetString(11482)
        rowCount = 0
        ReDim rows(rowCount)

        emptyListA = StringTable.StringTable.GetString(11488)
        emptyListB = StringTable.StringTable.GetString(11494)

        ' The label prefix defaults to a string-table value and is overridden by settings(14) only
        ' when that entry is non-empty.
        labelPrefix = StringTable.StringTable.GetString(11500)
        If settings(14) <> "" Then
            labelPrefix = settings(14)
        End If

        ' Certain settings(11) values, and any value longer than five characters starting with the
        ' tested five-character prefix, are replaced by one fixed mask. VB's And binds tighter
        ' than Or, so the length test pairs only with the Left test. Because Or does not
        ' short-circuit, every comparison is evaluated each time.
        If settings(11) = StringTable.StringTable.GetString(11506) Or settings(11) = StringTable.StringTable.GetString(11512) Or settings(11) = StringTable.StringTable.GetString(11520) Or settings(11) = StringTable.StringTable.GetString(11530) Or settings(11) = StringTable.StringTable.GetString(11542) Or Len(settings(11)) > 5 And Left(settings(11), 5) = StringTable.StringTable.GetString(11556) Then
            settings(11) = StringTable.StringTable.GetString(11570)
        End If

        unusedText = ""
        fieldIndex = 0
        firstMarker = StringTable.StringTable.GetString(11584)
        secondMarker = StringTable.StringTable.GetString(11590)
        citation = ""
        ' Groups run from 1 to ReportHelpers.GroupCount and columns from 1 to
        ' ColumnCounts(groupIndex). A group with a column count of 0 is skipped before the inner
        ' loop starts.
        For groupIndex = 1 To AsbestosReportTools.ReportHelpers.GroupCount
            If AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex) > 0 Then
                For columnIndex = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex)
                    ' The first ResolveCodeEntry call, with resolveAll True and an empty key,
                    ' decides whether the column has any entries at all. A blank result sends the
                    ' column to the empty lists in the Else branch further down.
                    resolveAll = True
                    resolveKey = ""
                    If Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeList, resolveAll, resolveKey)) <> "" Then
                        ' resolveAll and resolveKey are reset before every call because they are
                        ' passed by reference alongside codeList. Each call therefore starts from
                        ' known values rather than whatever the previous call left behind.
                        resolveAll = False
                        resolveKey = StringTable.StringTable.GetString(11596)
                        altList = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeList, resolveAll, resolveKey))
                        ' settings(2) chooses which key fills itemList. The summary style and the
                        ' section style can therefore take their item text from different
                        ' resolutions of the same column.
                        If settings(2) = StringTable.StringTable.GetString(11602) Then
                            resolveAll = False
                            resolveKey = StringTable.StringTable.GetString(11608)
                            itemList = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeList, resolveAll, resolveKey))
                        Else
                            resolveAll = False
                            resolveKey = StringTable.StringTable.GetString(11614)
                            itemList = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeList, resolveAll, resolveKey))
                        End If

                        ' One leading character is stripped from each list when it matches the
                        ' string-table value. After that, field 1 given to GetField is the first
                        ' real entry.
                        If Left(itemList, 1) = StringTable.StringTable.GetString(11620) Then itemList = Mid(itemList, 2)
                        If Left(codeList, 1) = StringTable.StringTable.GetString(11626) Then codeList = Mid(codeList, 2)
                        If Left(altList, 1) = StringTable.StringTable.GetString(11632) Then altList = Mid(altList, 2)

                        ' itemList, codeList and altList are walked in step by field number. This
                        ' treats the three lists as parallel: field n of codeList is the code type
                        ' and field n of altList the alternative text for item n. The walk ends at
                        ' the first empty item.
                        fieldIndex = 0
                        Do
                            fieldIndex = fieldIndex + 1
                            item = ZalroRel.General.GetField(itemList, CStr(fieldIndex))
                            If item = "" Then Exit Do

                            fieldText = ZalroRel.General.GetField(codeList, CStr(fieldIndex))
                            altField = ZalroRel.General.GetField(altList, CStr(fieldIndex))

                            includeItem = True

                            ' settings(11) acts as a per-position mask. Each of five code-type
                            ' values is tied to one character position, and a matching character
                            ' at that position excludes the item. The Len guard means a mask
                            ' shorter than the position leaves the item included. For example, a
                            ' 3-character mask never excludes the fourth or fifth code type.
                            If settings(11) <> "" Then
                                If fieldText = StringTable.StringTable.GetString(11638) And Len(settings(11)) >= 1 Then
                                    If Mid(settings(11), 1, 1) = StringTable.StringTable.GetString(11644) Then
                                        includeItem = False
                                    End If
                                ElseIf fieldText = StringTable.StringTable.GetString(11650) And Len(settings(11)) >= 2 Then
                                    If Mid(settings(11), 2, 1) = StringTable.StringTable.GetString(11656) Then
                                        includeItem = False
                                    End If
                                ElseIf fieldText = StringTable.StringTable.GetString(11662) And Len(settings(11)) >= 3 Then
                                    If Mid(settings(11), 3, 1) = StringTable.StringTable.GetString(11668) Then
                                        includeItem = False
                                    End If
                                ElseIf fieldText = StringTable.StringTable.GetString(11674) And Len(settings(11)) >= 4 Then
                                    If Mid(settings(11), 4, 1) = StringTable.StringTable.GetString(11680) Then
                                        includeItem = False
                                    End If
                                ElseIf fieldText = StringTable.StringTable.GetString(11686) And Len(settings(11)) >= 5 Then
                                    If Mid(settings(11), 5, 1) = StringTable.StringTable.GetString(11692) Then
                                        includeItem = False
                                    End If
                                End If
                            End If

                            ' An included item is looked up in StaticTables.ExtendedRowsA. When
                            ' ShortSlotAP is 0 no lookup happens, found stays False, and every
                            ' included item goes to the missing lists below.
                            If includeItem = True Then
                                found = False
                                If LookupTables.StaticTables.ShortSlotAP > 0 Then
                                    ' Items of this code type are normalised first. NormalizeCode
                                    ' runs, then the text is cut to the part after one marker and
                                    ' before another, and the result is compared with the table
                                    ' rows. Other code types are compared as they are.
                                    If fieldText = StringTable.StringTable.GetString(11698) Then
                                        normalizedCode = item
                                        normalizedCode = AsbestosReport.ReportBuilder.NormalizeCode(normalizedCode)
                                        If InStr(normalizedCode, StringTable.StringTable.GetString(11704)) > 0 Then normalizedCode = Mid(normalizedCode, InStr(normalizedCode, StringTable.StringTable.GetString(11710)) + 1)
                                        If InStr(normalizedCode, StringTable.StringTable.GetString(11716)) > 0 Then normalizedCode = Mid(normalizedCode, 1, InStr(normalizedCode, StringTable.StringTable.GetString(11722)) - 1)
                                        ' A normalised code equal to this string-table value skips
                                        ' the lookup, leaving found False so the item is treated
                                        ' as missing.
                                        If normalizedCode <> StringTable.StringTable.GetString(11728) Then
                                            For rowIndex = 1 To LookupTables.StaticTables.ShortSlotAP
                                                ' Matching trims both sides and lowercases them, and
                                                ' stops at the first matching row. Rows 1 to
                                                ' ShortSlotAP are searched, so ExtendedRowsA must
                                                ' hold at least that many entries.
                                                If LCase(Trim(LookupTables.StaticTables.ExtendedRowsA(rowIndex).CodeText)) = LCase(Trim(normalizedCode)) Then
                                                    found = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Else
                                        For rowIndex = 1 To LookupTables.StaticTables.ShortSlotAP
                                            If LCase(Trim(LookupTables.StaticTables.ExtendedRowsA(rowIndex).CodeText)) = LCase(Trim(item)) Then
                                                found = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                                If found = True Then

                                    ' Modes(group, column) decides which of the two found lists
                                    ' receives the item. Only the listB branch also builds detail
                                    ' text and a sort row.
                                    If AsbestosReportTools.ReportHelpers.Modes(groupIndex, columnIndex) = StringTable.StringTable.GetString(11734) Then

                                        ' The upper-cased InStr test keeps each item/location pair
                                        ' once per list, ignoring case. listCountA counts only
                                        ' pairs that were actually added. For example, the same
                                        ' item at the same location in two columns counts as 1.
                                        If InStr(UCase(listA), UCase(StringTable.StringTable.GetString(11740) & item & StringTable.StringTable.GetString(11746) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(11754))) = 0 Then
                                            listA = listA & item & StringTable.StringTable.GetString(11760) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(11768)
                                            listCountA = listCountA + 1
                                        End If

                                    Else

                                        If InStr(UCase(listB), UCase(StringTable.StringTable.GetString(11774) & item & StringTable.StringTable.GetString(11780) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(11788))) = 0 Then
                                            listB = listB & item & StringTable.StringTable.GetString(11794) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(11802)
                                            listCountB = listCountB + 1
                                            ' Detail entries are joined by a separator, and the
                                            ' separator is added only from the second entry
                                            ' onward.
                                            If detailText <> "" Then
                                                detailText = detailText & StringTable.StringTable.GetString(11808)
                                            End If
                                            ' settings(10) decides whether the group label from
                                            ' ReportHelpers.Labels is added after the item. The
                                            ' same choice is repeated when building the sort key
                                            ' below, so the displayed text and the sorted text
                                            ' match.
                                            If settings(10) = StringTable.StringTable.GetString(11814) Then
                                                detailText = detailText & StringTable.StringTable.GetString(11820) & labelPrefix & StringTable.StringTable.GetString(11834) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(11848) & item & StringTable.StringTable.GetString(11856)
                                            Else
                                                detailText = detailText & StringTable.StringTable.GetString(11862) & labelPrefix & StringTable.StringTable.GetString(11876) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(11890) & item & StringTable.StringTable.GetString(11898) & AsbestosReportTools.ReportHelpers.Labels(groupIndex)
                                            End If
                                            ' The loop prepends the pad string at least once, even
                                            ' when the item is already 49 or more characters long,
                                            ' and stops once the length reaches 49. The code type
                                            ' is then put in front, so rows sort first by code
                                            ' type and then by the padded item.
                                            sortKey = item
                                            Do
                                                sortKey = StringTable.StringTable.GetString(11906) & sortKey
                                                If Len(sortKey) >= 49 Then Exit Do
                                            Loop
                                            sortKey = fieldText & sortKey
                                            If settings(10) = StringTable.StringTable.GetString(11912) Then
                                                sortKey = sortKey & StringTable.StringTable.GetString(11918) & labelPrefix & StringTable.StringTable.GetString(11934) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(11948) & item & StringTable.StringTable.GetString(11956)
                                            Else
                                                sortKey = sortKey & StringTable.StringTable.GetString(11962) & labelPrefix & StringTable.StringTable.GetString(11978) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(11992) & item & StringTable.StringTable.GetString(12000) & AsbestosReportTools.ReportHelpers.Labels(groupIndex)
                                            End If
                                            ' settings(9) picks how each detail line ends. One
                                            ' value adds nothing, one value appends a formatted
                                            ' citation, and any other value appends text based on
                                            ' ReportHelpers.Conditions for the column.
                                            If settings(9) = StringTable.StringTable.GetString(12008) Then

                                            ElseIf settings(9) = StringTable.StringTable.GetString(12014) Then
                                                citeStyle = StringTable.StringTable.GetString(12020)
                                                resolveKey = StringTable.StringTable.GetString(12026)
                                                citePrefix = ""
                                                commandText = ""
                                                citeFormat = StringTable.StringTable.GetString(12032)
                                                resolveAll = False
                                                ' FormatCitation receives item twice plus several
                                                ' ByRef locals that are set just before the call.
                                                ' The citation text it leaves in citation is what
                                                ' the next lines test.
                                                AsbestosReport.ReportBuilder.FormatCitation(groupIndex, columnIndex, citeStyle, resolveKey, item, citeFlag, citePrefix, item, commandText, citation, citeFormat, resolveAll)
                                                ' With a citation, the citation text goes into both
                                                ' the detail text and the sort key. Without one, a
                                                ' fixed string-table fallback is used in both places
                                                ' so the two stay parallel.
                                                If citation <> "" Then
                                                    detailText = detailText & StringTable.StringTable.GetString(12038) & citation
                                                    sortKey = sortKey & StringTable.StringTable.GetString(12046) & citation
                                                Else
                                                    detailText = detailText & StringTable.StringTable.GetString(12054)
                                                    sortKey = sortKey & StringTable.StringTable.GetString(12106)
                                                End If
                                            Else
                                                ' Only the four condition values listed here produce
                                                ' condition-based wording. Any other condition gets
                                                ' the fixed fallback wording in the final Else.
                                                If AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex) = StringTable.StringTable.GetString(12156) Or AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex) = StringTable.StringTable.GetString(12162) Or AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex) = StringTable.StringTable.GetString(12168) Or AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex) = StringTable.StringTable.GetString(12174) Then
                                                    If AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex) = StringTable.StringTable.GetString(12180) Then
                                                        detailText = detailText & StringTable.StringTable.GetString(12186)
                                                        sortKey = sortKey & StringTable.StringTable.GetString(12224)
                                                    Else
                                                        detailText = detailText & StringTable.StringTable.GetString(12262) & AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex)
                                                        sortKey = sortKey & StringTable.StringTable.GetString(12296) & AsbestosReportTools.ReportHelpers.Conditions(groupIndex, columnIndex)
                                                    End If
                                                Else
                                                    detailText = detailText & StringTable.StringTable.GetString(12330)
                                                    sortKey = sortKey & StringTable.StringTable.GetString(12380)
                                                End If
                                            End If
                                            ' The finished sort key is stored as a new row. ReDim
                                            ' Preserve grows the array by one slot per row, and
                                            ' the rows are copied into the shared table only after
                                            ' every group has been walked.
                                            rowCount = rowCount + 1
                                            ReDim Preserve rows(rowCount)
                                            rows(rowCount) = sortKey
                                        End If

                                    End If
                                Else
                                    ' For an item not found in the table, altField replaces item
                                    ' when it is non-empty and settings(2) is not the tested
                                    ' value. Otherwise the item keeps its own text.
                                    If settings(2) = StringTable.StringTable.GetString(12430) OrElse altField = "" Then
                                        includeItem = False
                                    Else
                                        includeItem = True
                                    End If
                                    If includeItem Then item = altField
                                    ' Missing items go to missingListB when Modes has this value
                                    ' and to missingListA otherwise. These lists keep
                                    ' item/location pairs once, ignoring case, but no counter is
                                    ' kept for them.
                                    If AsbestosReportTools.ReportHelpers.Modes(groupIndex, columnIndex) = StringTable.StringTable.GetString(12436) Then

                                        If InStr(UCase(missingListB), UCase(StringTable.StringTable.GetString(12442) & item & StringTable.StringTable.GetString(12448) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12456))) = 0 Then
                                            missingListB = missingListB & item & StringTable.StringTable.GetString(12462) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12470)
                                        End If

                                    Else

                                        If InStr(UCase(missingListA), UCase(StringTable.StringTable.GetString(12476) & item & StringTable.StringTable.GetString(12482) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12490))) = 0 Then
                                            missingListA = missingListA & item & StringTable.StringTable.GetString(12496) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12504)
                                        End If

                                    End If
                                End If
                            End If
                        Loop

                    Else

                        ' A column whose first resolution was blank contributes only its location
                        ' to emptyListB or emptyListA, chosen by Modes. The InStr check against
                        ' the accumulated list guards the addition.
                        If AsbestosReportTools.ReportHelpers.Modes(groupIndex, columnIndex) = StringTable.StringTable.GetString(12510) Then

                            If InStr(UCase(emptyListB), UCase(StringTable.StringTable.GetString(12516) & item & StringTable.StringTable.GetString(12522) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12530))) = 0 Then
                                emptyListB = emptyListB & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12536)
                            End If

                        Else

                            If InStr(UCase(emptyListA), UCase(StringTable.StringTable.GetString(12542) & item & StringTable.StringTable.GetString(12548) & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12556))) = 0 Then
                                emptyListA = emptyListA & AsbestosReportTools.ReportHelpers.Locations(groupIndex, columnIndex) & StringTable.StringTable.GetString(12562)
                            End If

                        End If
                    End If

                Next
            End If
        Next

        ' Rows are copied into StaticTables.TextSlotsEA, which is re-dimensioned to rowCount, and
        ' CodeCount is set. Both stay in the shared table after this method returns.
        If rowCount > 0 Then

            ReDim LookupTables.StaticTables.TextSlotsEA(rowCount)
            LookupTables.StaticTables.CodeCount = rowCount
            For sortIndex = 1 To rowCount
                LookupTables.StaticTables.TextSlotsEA(sortIndex) = rows(sortIndex)
            Next

            ' Slot 0 of TextSlotsEA is never filled, so it holds Nothing. The default comparer
            ' orders Nothing before any string, which leaves the sorted rows at indexes 1 to
            ' rowCount. Any exception from the sort is ignored, and the array is read in whatever
            ' order it is left.
            On Error Resume Next
            Array.Sort(LookupTables.StaticTables.TextSlotsEA)
            On Error GoTo 0

            detailText = ""
            For sortIndex = 1 To LookupTables.StaticTables.CodeCount
                sortKey = LookupTables.StaticTables.TextSlotsEA(sortIndex)
                ' Keeping text from character 52 on removes the sort prefix. This relies on the
                ' code type plus the padded item filling the first 51 characters, so the visible
                ' text starts at that offset.
                sortKey = Mid(sortKey, 52)
                If detailText <> "" Then
                    detailText = detailText & StringTable.StringTable.GetString(12568)
                End If
                detailText = detailText & sortKey
            Next
            ' After sorting, detailText is rebuilt from the ordered rows and closed with a
            ' terminator. It replaces the unsorted text collected during the walk.
            detailText = detailText & StringTable.StringTable.GetString(12576)

        End If

        ' When settings(2) has this value, one summary sentence is written, chosen by how many
        ' found items there are. Otherwise the six-section output in the Else branch is produced.
        If settings(2) = StringTable.StringTable.GetString(12582) Then
            fieldText = ""
            summaryText = ""
            ' placeholderCount of -1 marks "no template chosen". It changes only when the matching
            ' settings entry is non-empty, and the substitution below runs only when it is not -1.
            placeholderCount = -1

            ' Templates are chosen by count. With none, settings(3) is used. With exactly one,
            ' settings(4) applies when it is in listA, without detail, and settings(5) when it is
            ' in listB, with detail. With more than one and listCountB 0, settings(6) takes
            ' listCountA. Otherwise settings(7) takes listCountB. For example, listCountA 1 and
            ' listCountB 2 gives settings(7) with count 2 and the sorted detail text.
            If listCountB + listCountA = 0 Then
                If settings(3) <> "" Then
                    fieldText = settings(3)
                    placeholderCount = 0
                End If
            ElseIf listCountB + listCountA = 1 Then
                If listCountA = 1 Then
                    If settings(4) <> "" Then
                        fieldText = settings(4)
                        placeholderCount = 1
                        summaryText = ""
                    End If
                Else
                    If settings(5) <> "" Then
                        fieldText = settings(5)
                        summaryText = detailText
                        placeholderCount = 1
                    End If
                End If
            Else
                If listCountB = 0 Then
                    If settings(6) <> "" Then
                        fieldText = settings(6)
                        placeholderCount = listCountA
                        summaryText = ""
                    End If
                Else
                    If settings(7) <> "" Then
                        fieldText = settings(7)
                        placeholderCount = listCountB
                        summaryText = detailText
                    End If
                End If
            End If

            If fieldText <> "" Then
                ' The first occurrence of the placeholder is replaced by the count, and three
                ' characters are dropped from where it starts. For example, a count of 3 with the
                ' placeholder at position 8 gives the first 7 characters, then "3", then the text
                ' from position 11 on.
                If placeholderCount > -1 And InStr(fieldText, StringTable.StringTable.GetString(12588)) > 0 Then
                    fieldText = Left(fieldText, InStr(fieldText, StringTable.StringTable.GetString(12598)) - 1) & placeholderCount & Mid(fieldText, InStr(fieldText, StringTable.StringTable.GetString(12608)) + 3)
                End If

                AsbestosReportTools.ReportHelpers.ProcessInputText(fieldText, flag)

                ' The detail block is written only when summaryText was set, which happens only
                ' for the listB-based templates (settings(5) and settings(7)). The LKE commands
                ' and ProcessInputText calls must run in this order to open, fill and close the
                ' block.
                If summaryText <> "" Then
                    commandText = StringTable.StringTable.GetString(12618)
                    ZalroRel.General.LKE(commandText)

                    commandText = StringTable.StringTable.GetString(12684)
                    ZalroRel.General.LKE(commandText)

                    commandText = StringTable.StringTable.GetString(12754)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)

                    commandText = StringTable.StringTable.GetString(12760)
                    ZalroRel.General.LKE(commandText)

                    minText = StringTable.StringTable.GetString(12808)
                    maxText = StringTable.StringTable.GetString(12818)
                    ' Both settings(12) and settings(13) must be present. Each is parsed by
                    ' ParseLeadingNumber, and a conversion error leaves -9999. The parsed values
                    ' replace the defaults only if both are above -1 and below 30 and max exceeds
                    ' min. For example, 2 and 8 are used, 5 and 5 keep the defaults, and 12 and 40
                    ' keep the defaults.
                    If settings(12) <> "" And settings(13) <> "" Then
                        minValue = -9999
                        maxValue = -9999
                        On Error Resume Next
                        minValue = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(settings(12)))
                        maxValue = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(settings(13)))
                        On Error GoTo 0
                        If minValue > -1 And maxValue > -1 Then
                            If minValue < 30 And maxValue < 30 Then
                                If maxValue > minValue Then
                                    minText = CStr(minValue)
                                    maxText = CStr(maxValue)
                                End If
                            End If
                        End If
                    End If

                    commandText = StringTable.StringTable.GetString(12828) & minText & StringTable.StringTable.GetString(12882)
                    ZalroRel.General.LKE(commandText)

                    commandText = StringTable.StringTable.GetString(12958) & maxText & StringTable.StringTable.GetString(13012)
                    ZalroRel.General.LKE(commandText)

                    ' settings(15) is converted to a Short, and a failed conversion leaves -9999.
                    ' Any value outside 0 to 10 becomes 1. For example, "3" stays 3, "0" stays 0,
                    ' "12" becomes 1 and a non-number becomes 1.
                    columnSpan = -9999
                    If settings(15) <> "" Then
                        On Error Resume Next
                        columnSpan = CShort(settings(15))
                        On Error GoTo 0
                    End If
                    If columnSpan < 0 Or columnSpan > 10 Then columnSpan = 1
                    spanText = CStr(columnSpan)
                    ' The span is used twice and maxText twice in one command, so the min/max and
                    ' span checks above must finish before this string is built.
                    commandText = StringTable.StringTable.GetString(13088) & spanText & StringTable.StringTable.GetString(13144) & spanText & StringTable.StringTable.GetString(13176) & maxText & StringTable.StringTable.GetString(13304) & maxText & StringTable.StringTable.GetString(13354)
                    ZalroRel.General.LKE(commandText)

                    AsbestosReportTools.ReportHelpers.ProcessInputText(summaryText, flag)

                    commandText = StringTable.StringTable.GetString(13368)
                    ZalroRel.General.LKE(commandText)
                End If

                ' The closing text is written unless settings(8) equals the tested value and no
                ' detail block was written. A detail block therefore always gets its closing text.
                If settings(8) <> StringTable.StringTable.GetString(13438) Or summaryText <> "" Then
                    commandText = StringTable.StringTable.GetString(13444)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)
                End If

                commandText = StringTable.StringTable.GetString(13450)
                ZalroRel.General.LKE(commandText)

            End If
        Else
            ' Six sections are written in a fixed order: found in listB, found in listA, missing
            ' A, missing B, empty A and empty B. A section is skipped when its list is empty or
            ' still equals its string-table seed.
            For sortIndex = 1 To 6
                fieldText = ""
                titleText = ""
                noteText = ""
                headingText = ""
                unitText = ""
                sectionKey = ""

                Select Case sortIndex
                    Case 1
                        If listB <> "" And listB <> StringTable.StringTable.GetString(13486) Then
                            ' ParseCodeSuffix returns the display form of the list and sets
                            ' suffixCount to 0, 1 or 2. Counts below 2 select the singular display
                            ' names (940, 944) and 2 selects the plural ones (941, 945).
                            fieldText = ParseCodeSuffix(listB, suffixCount)

                            If suffixCount < 2 Then
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(940)
                            Else
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(941)
                            End If

                            ' Found sections share note 946. Sections built from listB and from
                            ' missing A and empty A use heading 942, while the others use 943.
                            ' This pairs each section with the heading of its Modes group.
                            noteText = App.Dialogs.MessageBuilder.GetDisplayName(946)
                            headingText = App.Dialogs.MessageBuilder.GetDisplayName(942)
                            sectionKey = StringTable.StringTable.GetString(13492)

                            If suffixCount < 2 Then
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(944)
                            Else
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(945)
                            End If
                        End If
                    Case 2
                        If listA <> "" And listA <> StringTable.StringTable.GetString(13498) Then

                            fieldText = ParseCodeSuffix(listA, suffixCount)

                            If suffixCount < 2 Then
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(940)
                            Else
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(941)
                            End If

                            noteText = App.Dialogs.MessageBuilder.GetDisplayName(946)
                            headingText = App.Dialogs.MessageBuilder.GetDisplayName(943)
                            sectionKey = StringTable.StringTable.GetString(13504)

                            If suffixCount < 2 Then
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(944)
                            Else
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(945)
                            End If

                        End If

                    Case 3
                        ' Missing sections use title 947 whatever the count and have no note. Only
                        ' the unit wording changes between singular and plural.
                        If missingListA <> "" And missingListA <> StringTable.StringTable.GetString(13510) Then

                            fieldText = ParseCodeSuffix(missingListA, suffixCount)
                            titleText = App.Dialogs.MessageBuilder.GetDisplayName(947)
                            noteText = ""
                            headingText = App.Dialogs.MessageBuilder.GetDisplayName(942)
                            sectionKey = StringTable.StringTable.GetString(13516)

                            If suffixCount < 2 Then
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(944)
                            Else
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(945)
                            End If
                        End If
                    Case 4
                        If missingListB <> "" And missingListB <> StringTable.StringTable.GetString(13522) Then

                            fieldText = ParseCodeSuffix(missingListB, suffixCount)
                            titleText = App.Dialogs.MessageBuilder.GetDisplayName(947)
                            noteText = ""
                            headingText = App.Dialogs.MessageBuilder.GetDisplayName(943)
                            sectionKey = StringTable.StringTable.GetString(13528)

                            If suffixCount < 2 Then
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(944)
                            Else
                                unitText = App.Dialogs.MessageBuilder.GetDisplayName(945)
                            End If
                        End If
                    Case 5
                        ' Empty sections vary both title (948/949) and note (950/951) by count,
                        ' and always use unit 952. Their lists hold locations only.
                        If emptyListA <> "" And emptyListA <> StringTable.StringTable.GetString(13534) Then

                            fieldText = ParseCodeSuffix(emptyListA, suffixCount)

                            If suffixCount < 2 Then
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(948)
                            Else
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(949)
                            End If

                            If suffixCount < 2 Then
                                noteText = App.Dialogs.MessageBuilder.GetDisplayName(950)
                            Else
                                noteText = App.Dialogs.MessageBuilder.GetDisplayName(951)
                            End If

                            headingText = App.Dialogs.MessageBuilder.GetDisplayName(942)
                            sectionKey = StringTable.StringTable.GetString(13540)
                            unitText = App.Dialogs.MessageBuilder.GetDisplayName(952)
                        End If
                    Case 6
                        If emptyListB <> "" And emptyListB <> StringTable.StringTable.GetString(13546) Then

                            fieldText = ParseCodeSuffix(emptyListB, suffixCount)

                            If suffixCount < 2 Then
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(948)
                            Else
                                titleText = App.Dialogs.MessageBuilder.GetDisplayName(949)
                            End If

                            If suffixCount < 2 Then
                                noteText = App.Dialogs.MessageBuilder.GetDisplayName(950)
                            Else
                                noteText = App.Dialogs.MessageBuilder.GetDisplayName(951)
                            End If

                            headingText = App.Dialogs.MessageBuilder.GetDisplayName(943)
                            sectionKey = StringTable.StringTable.GetString(13552)
                            unitText = App.Dialogs.MessageBuilder.GetDisplayName(952)
                        End If
                End Select
                ' A section is written in this order: title, list text, note, heading wrapped in
                ' LKE commands when a sectionKey is set, unit, and a closing string. Each piece is
                ' skipped when its text is empty.
                If fieldText <> "" Then
                    If titleText <> "" Then
                        commandText = titleText & StringTable.StringTable.GetString(13558)
                        AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)
                    End If
                    AsbestosReportTools.ReportHelpers.ProcessInputText(fieldText, flag)
                    If noteText <> "" Then
                        commandText = StringTable.StringTable.GetString(13564) & noteText
                        AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)
                    End If

                    If headingText <> "" Then
                        If sectionKey <> "" Then
                            ' The section key is inserted into an LKE command before the heading,
                            ' and a second pair of commands follows the heading. Both pairs depend
                            ' on sectionKey, so the opening and closing commands are either both
                            ' sent or both skipped.
                            commandText = StringTable.StringTable.GetString(13570) & sectionKey & StringTable.StringTable.GetString(13616)
                            ZalroRel.General.LKE(commandText)

                            commandText = StringTable.StringTable.GetString(13622)
                            ZalroRel.General.LKE(commandText)
                        End If

                        commandText = StringTable.StringTable.GetString(13642) & headingText
                        AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)

                        If sectionKey <> "" Then
                            commandText = StringTable.StringTable.GetString(13648)
                            ZalroRel.General.LKE(commandText)

                            commandText = StringTable.StringTable.GetString(13698)
                            ZalroRel.General.LKE(commandText)
                        End If
                    End If

                    If unitText <> "" Then
                        commandText = StringTable.StringTable.GetString(13718) & unitText
                        AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)
                    End If

                    commandText = StringTable.StringTable.GetString(13724)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Writes a title chosen by item count and, optionally, a bulleted, sorted list of items.
    ''' noneText, singleText and multipleText are the three title templates. closeMode and listMode
    ''' control the closing write and the list. settings entries 9 to 14 set label style, mask, min,
    ''' max, bullet and span; their positions differ from BuildReportRows. flag is passed to each
    ''' write.
    ''' </summary>
    Public Sub CollectReportLines( _
            ByRef noneText As String, _
            ByRef singleText As String, _
            ByRef multipleText As String, _
            ByRef closeMode As String, _
            ByRef sourceMode As String, _
            ByRef listMode As String, _
            ByRef unusedText As String, _
            ByRef settings() As String, _
            ByRef flag As Boolean)

        Dim include As Boolean
        Dim minValue As Double
        Dim maxValue As Double
        Dim lineIndex As Short
        Dim groupIndex As Short
        Dim columnIndex As Short
        Dim rowCount As Short
        Dim fieldIndex As Short
        Dim itemCount As Short
        Dim columnSpan As Short
        Dim sortIndex As Short
        Dim itemList As String
        Dim rows() As String
        Dim codeList As String
        Dim listText As String
        Dim bulletText As String
        Dim titleText As String
        Dim minText As String
        Dim maxText As String
        Dim listItem As String
        Dim sortKey As String
        Dim item As String
        Dim spanText As String
        Dim codeField As String
        Dim originalCodes As String
        Dim resolveFirst As Boolean
        Dim firstKey As String
        Dim resolveSecond As Boolean
        Dim commandText As String

        listText = ""
        codeList = ""
        rowCount = 0
        ReDim rows(rowCount)
        titleText = ""
        itemCount = 0

        ' With this sourceMode, items come from resolving every group and column. Otherwise
        ' itemCount is derived from StaticTables.ObjectSlotAP, no rows are collected and only the
        ' title is written.
        If sourceMode = StringTable.StringTable.GetString(13730) Then
            listText = StringTable.StringTable.GetString(13736)
            For groupIndex = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                For columnIndex = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex)
                    resolveFirst = True
                    firstKey = ""
                    If Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeList, resolveFirst, firstKey)) <> "" Then
                        resolveSecond = True
                        commandText = ""
                        ' A second resolution with resolveSecond True and an empty command text
                        ' gives the item list. The first call, made with firstKey, only decides
                        ' whether the column has entries.
                        itemList = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeList, resolveSecond, commandText))
                        itemList = Replace(itemList, StringTable.StringTable.GetString(13742), StringTable.StringTable.GetString(13748))
                        originalCodes = codeList
                        If Left(itemList, 1) = StringTable.StringTable.GetString(13754) Then itemList = Mid(itemList, 2)
                        If Left(codeList, 1) = StringTable.StringTable.GetString(13760) Then codeList = Mid(codeList, 2)

                        fieldIndex = 0
                        Do
                            fieldIndex = fieldIndex + 1
                            item = ZalroRel.General.GetField(itemList, CStr(fieldIndex))
                            If item = "" Then Exit Do
                            codeField = ZalroRel.General.GetField(codeList, CStr(fieldIndex))

                            include = True
                            ' settings(10) masks code types by position, as in BuildReportRows.
                            ' The fifth code type is inverted: it is excluded unless the mask's
                            ' fifth character matches. Mid returns an empty string past the end of
                            ' the mask, so a mask shorter than 5 characters excludes it. With no
                            ' mask at all, one code type is excluded by default.
                            If settings(10) <> "" Then
                                If codeField = StringTable.StringTable.GetString(13766) And Len(settings(10)) >= 1 Then
                                    If Mid(settings(10), 1, 1) = StringTable.StringTable.GetString(13772) Then
                                        include = False
                                    End If
                                ElseIf codeField = StringTable.StringTable.GetString(13778) And Len(settings(10)) >= 2 Then
                                    If Mid(settings(10), 2, 1) = StringTable.StringTable.GetString(13784) Then
                                        include = False
                                    End If
                                ElseIf codeField = StringTable.StringTable.GetString(13790) And Len(settings(10)) >= 3 Then
                                    If Mid(settings(10), 3, 1) = StringTable.StringTable.GetString(13796) Then
                                        include = False
                                    End If
                                ElseIf codeField = StringTable.StringTable.GetString(13802) And Len(settings(10)) >= 4 Then
                                    If Mid(settings(10), 4, 1) = StringTable.StringTable.GetString(13808) Then
                                        include = False
                                    End If
                                ElseIf codeField = StringTable.StringTable.GetString(13814) Then
                                    include = False
                                    If Mid(settings(10), 5, 1) = StringTable.StringTable.GetString(13820) Then include = True
                                End If
                            Else
                                If codeField = StringTable.StringTable.GetString(13826) Then include = False
                            End If

                            ' include is reused for the duplicate test. The item counts only when
                            ' listText does not yet hold it, compared with its suffix, and with
                            ' its label as well when settings(9) is not the tested value.
                            ' itemCount therefore counts distinct entries, not resolved fields.
                            If include = True Then
                                include = False
                                If settings(9) = StringTable.StringTable.GetString(13832) Then
                                    If InStr(UCase(listText), StringTable.StringTable.GetString(13838) & UCase(item & StringTable.StringTable.GetString(13844) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex)) & StringTable.StringTable.GetString(13852)) = 0 Then include = True
                                Else
                                    If InStr(UCase(listText), StringTable.StringTable.GetString(13858) & UCase(item & StringTable.StringTable.GetString(13864) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(13872) & AsbestosReportTools.ReportHelpers.Labels(groupIndex)) & StringTable.StringTable.GetString(13880)) = 0 Then include = True
                                End If

                                If include = True Then
                                    itemCount = itemCount + 1
                                    If settings(9) = StringTable.StringTable.GetString(13886) Then
                                        listText = listText & item & StringTable.StringTable.GetString(13892) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(13900)
                                    Else
                                        listText = listText & item & StringTable.StringTable.GetString(13906) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(13914) & AsbestosReportTools.ReportHelpers.Labels(groupIndex) & StringTable.StringTable.GetString(13922)
                                    End If
                                    ' The sort key is built as in BuildReportRows: the item is
                                    ' padded on the left to at least 49 characters and the code
                                    ' type goes in front. Mid(sortKey, 52) later removes exactly
                                    ' that prefix.
                                    sortKey = item
                                    Do
                                        sortKey = StringTable.StringTable.GetString(13928) & sortKey
                                        If Len(sortKey) >= 49 Then Exit Do
                                    Loop
                                    sortKey = codeField & sortKey
                                    If settings(9) = StringTable.StringTable.GetString(13934) Then
                                        sortKey = sortKey & StringTable.StringTable.GetString(13940) & item & StringTable.StringTable.GetString(13946) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex)
                                    Else
                                        sortKey = sortKey & StringTable.StringTable.GetString(13954) & item & StringTable.StringTable.GetString(13960) & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(13968) & AsbestosReportTools.ReportHelpers.Labels(groupIndex)
                                    End If
                                    rowCount = rowCount + 1
                                    ReDim Preserve rows(rowCount)
                                    rows(rowCount) = sortKey
                                End If
                            End If
                            ' The walk also ends at the first field with no code type, so items
                            ' beyond the end of codeList are never read.
                            If codeField = "" Then Exit Do
                        Loop
                    End If
                Next
            Next

        Else

            ' itemCount is derived from ObjectSlotAP as (ObjectSlotAP - 13) / 2. The Double result
            ' is stored in a Short with banker's rounding: 19 gives 3, 16 gives 1.5 which rounds
            ' to 2, and 18 gives 2.5 which rounds to 2. Exactly 15 gives 1, and anything below 15
            ' leaves 0.
            If LookupTables.StaticTables.ObjectSlotAP > 15 Then
                itemCount = (LookupTables.StaticTables.ObjectSlotAP - 12 - 1) / 2
            ElseIf LookupTables.StaticTables.ObjectSlotAP = 15 Then
                itemCount = 1
            End If

        End If

        ' The title template is chosen by count: multipleText for more than one item, singleText
        ' for one, noneText for none. A blank template may be replaced by a string-table default.
        If itemCount > 1 Then
            titleText = Trim(multipleText)
            If titleText = "" And titleText <> StringTable.StringTable.GetString(13976) Then
                titleText = StringTable.StringTable.GetString(13982)
            End If
            ' Only the plural title gets the count. The first placeholder occurrence is replaced,
            ' dropping three characters from its start.
            If InStr(titleText, StringTable.StringTable.GetString(14426)) > 0 Then
                titleText = Left(titleText, InStr(titleText, StringTable.StringTable.GetString(14436)) - 1) & itemCount & Mid(titleText, InStr(titleText, StringTable.StringTable.GetString(14446)) + 3)
            End If
        ElseIf itemCount = 1 Then
            titleText = singleText
            If titleText = "" And titleText <> StringTable.StringTable.GetString(14456) Then
                titleText = StringTable.StringTable.GetString(14462)
            End If
        Else
            titleText = noneText
            If titleText = "" And titleText <> StringTable.StringTable.GetString(14896) Then
                titleText = StringTable.StringTable.GetString(14902)
            End If
        End If

        ' Sorting runs only when rows were collected, so in the ObjectSlotAP mode TextSlotsEA and
        ' CodeCount keep whatever an earlier call left in them.
        If rowCount > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsEA(rowCount)
            LookupTables.StaticTables.CodeCount = rowCount
            For sortIndex = 1 To rowCount
                LookupTables.StaticTables.TextSlotsEA(sortIndex) = rows(sortIndex)
            Next

            On Error Resume Next
            Array.Sort(LookupTables.StaticTables.TextSlotsEA)
            On Error GoTo 0

            listText = ""
            For sortIndex = 1 To LookupTables.StaticTables.CodeCount
                sortKey = LookupTables.StaticTables.TextSlotsEA(sortIndex)
                sortKey = Mid(sortKey, 52)
                If listText <> "" Then listText = listText & StringTable.StringTable.GetString(15046)
                listText = listText & sortKey
            Next
            listText = listText & StringTable.StringTable.GetString(15056)
        End If

        ' Nothing is written without a title. When ReportMode has the tested value, the method
        ' returns after building the title but before writing it, so neither the title nor the
        ' list is output.
        If titleText <> "" Then
            titleText = titleText & StringTable.StringTable.GetString(15064)
            If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(15070) Then
                Exit Sub
            Else
                AsbestosReportTools.ReportHelpers.ProcessInputText(titleText, flag)
            End If

            ' The list is kept only when listMode equals the tested value and at least one item
            ' was counted. In every other case listText is cleared and only the title and closing
            ' are written.
            If listMode = StringTable.StringTable.GetString(15076) And itemCount > 0 Then
            Else
                listText = ""
            End If

            If listText <> "" And listText <> StringTable.StringTable.GetString(15082) Then
                commandText = StringTable.StringTable.GetString(15088)
                ZalroRel.General.LKE(commandText)

                commandText = StringTable.StringTable.GetString(15154)
                ZalroRel.General.LKE(commandText)

                commandText = StringTable.StringTable.GetString(15224)
                AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)

                commandText = StringTable.StringTable.GetString(15230)
                ZalroRel.General.LKE(commandText)

                minText = StringTable.StringTable.GetString(15278)
                maxText = StringTable.StringTable.GetString(15288)
                ' Min and max come from settings(11) and settings(12) here and follow the same
                ' rules as in BuildReportRows. Both must parse above -1 and below 30, and max must
                ' exceed min, or the string-table defaults stay.
                If settings(11) <> "" And settings(12) <> "" Then
                    minValue = -9999
                    maxValue = -9999
                    On Error Resume Next
                    minValue = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(settings(11)))
                    maxValue = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(settings(12)))
                    On Error GoTo 0
                    If minValue > -1 And maxValue > -1 Then
                        If minValue < 30 And maxValue < 30 Then
                            If maxValue > minValue Then
                                minText = CStr(minValue)
                                maxText = CStr(maxValue)
                            End If
                        End If
                    End If
                End If

                commandText = StringTable.StringTable.GetString(15298) & minText & StringTable.StringTable.GetString(15352)
                ZalroRel.General.LKE(commandText)

                commandText = StringTable.StringTable.GetString(15428) & maxText & StringTable.StringTable.GetString(15482)
                ZalroRel.General.LKE(commandText)

                columnSpan = -9999
                ' The span comes from settings(14) and is limited to 0 to 10, with 1 as the
                ' fallback for out-of-range or unparsable input.
                If settings(14) <> "" Then
                    On Error Resume Next
                    columnSpan = CShort(settings(14))
                    On Error GoTo 0
                End If
                If columnSpan < 0 Or columnSpan > 10 Then columnSpan = 1
                spanText = CStr(columnSpan)
                commandText = StringTable.StringTable.GetString(15558) & spanText & StringTable.StringTable.GetString(15614) & spanText & StringTable.StringTable.GetString(15646) & maxText & StringTable.StringTable.GetString(15774) & maxText & StringTable.StringTable.GetString(15824)
                ZalroRel.General.LKE(commandText)

                If Left(listText, 1) = StringTable.StringTable.GetString(15838) Then listText = Mid(listText, 2)
                lineIndex = 0
                ' Each list entry is written as its own line behind a bullet, taken from
                ' settings(13) when non-empty and from the string-table default otherwise. The
                ' loop stops at the first empty field.
                Do
                    lineIndex = lineIndex + 1
                    listItem = ZalroRel.General.GetField(listText, CStr(lineIndex))
                    If listItem = "" Then Exit Do
                    bulletText = StringTable.StringTable.GetString(15844)
                    If settings(13) <> "" Then bulletText = settings(13)
                    commandText = StringTable.StringTable.GetString(15850) & bulletText & StringTable.StringTable.GetString(15864) & listItem
                    AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)
                Loop

                commandText = StringTable.StringTable.GetString(15878)
                ZalroRel.General.LKE(commandText)

            End If

            ' The closing text is skipped only when closeMode equals the tested value and no list
            ' was written. The final LKE command is sent in every case that reaches this point.
            If closeMode <> StringTable.StringTable.GetString(15948) Or listText <> "" Then
                commandText = StringTable.StringTable.GetString(15954)
                AsbestosReportTools.ReportHelpers.ProcessInputText(commandText, flag)
            End If

            commandText = StringTable.StringTable.GetString(15960)
            ZalroRel.General.LKE(commandText)

        End If

    End Sub

    ''' <summary>
    ''' Works like AppendCommentText but reads TextValueFZ, TextValueFY and display names 152 and
    ''' 153. It also replaces a marker with StaticTables.TextValueGZ before writing. Clearing and
    ''' defaulting change the caller's ByRef variables.
    ''' </summary>
    Public Sub AppendRemarkText(ByRef primaryText As String, ByRef secondaryText As String, ByRef endMode As String, ByRef layout As String)

        Dim text As String
        Dim flag As Boolean
        text = ""
        If LookupTables.StaticTables.TextValueFZ = StringTable.StringTable.GetString(15996) Then
            If Trim(primaryText) = StringTable.StringTable.GetString(16002) Then
                primaryText = ""
            ElseIf Trim(primaryText) = "" Then
                primaryText = App.Dialogs.MessageBuilder.GetDisplayName(152)
            End If
            text = primaryText
        Else
            If Trim(secondaryText) = StringTable.StringTable.GetString(16008) Then
                secondaryText = ""
            ElseIf Trim(secondaryText) = "" Then
                secondaryText = App.Dialogs.MessageBuilder.GetDisplayName(153)
            End If
            text = secondaryText
        End If

        If text <> "" Then text = text & StringTable.StringTable.GetString(16014)
        If layout = StringTable.StringTable.GetString(16020) Or layout = StringTable.StringTable.GetString(16026) Then

            If Trim(LookupTables.StaticTables.TextValueFY) <> "" And Trim(LookupTables.StaticTables.TextValueFY) <> StringTable.StringTable.GetString(16032) Then

                If layout = StringTable.StringTable.GetString(16040) And text <> "" Then

                    If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(16046) Then
                        text = text & StringTable.StringTable.GetString(16052)
                    Else
                        text = text & StringTable.StringTable.GetString(16064)
                    End If

                End If

                text = text & Trim(LookupTables.StaticTables.TextValueFY)

            End If
        End If

        ' The replacement runs after TextValueFY has been appended, so a marker coming from the
        ' shared value is replaced too. If the marker is absent, the text is left unchanged.
        If text.IndexOf(StringTable.StringTable.GetString(16070)) > -1 Then
            text = text.Replace(StringTable.StringTable.GetString(16116), LookupTables.StaticTables.TextValueGZ)
        End If

        If text <> "" Then

            ' As in the other Append* methods, this ReportMode value builds the text but writes
            ' nothing.
            If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(16162) Then

            Else

                If endMode = StringTable.StringTable.GetString(16168) Then text = text & StringTable.StringTable.GetString(16174)

                flag = LookupTables.StaticTables.WriteFlag
                AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
                LookupTables.StaticTables.WriteFlag = flag
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes detail text. ReportHelpers.LayoutMode chooses primaryText or secondaryText, and
    ''' ReportHelpers.DetailText may be appended. Unlike the comment and remark methods, it has no
    ''' sentinel clearing and no default wording, so a blank choice stays blank.
    ''' </summary>
    Public Sub AppendDetailText(ByRef primaryText As String, ByRef secondaryText As String, ByRef endMode As String, ByRef layout As String, ByRef replaceMode As String)

        Dim text As String
        Dim detail As String
        Dim flag As Boolean
        text = ""
        If AsbestosReportTools.ReportHelpers.LayoutMode = StringTable.StringTable.GetString(16180) Then
            text = primaryText
        Else
            text = secondaryText
        End If

        If layout = StringTable.StringTable.GetString(16186) Or layout = StringTable.StringTable.GetString(16192) Then

            If Trim(AsbestosReportTools.ReportHelpers.DetailText) <> "" And Trim(AsbestosReportTools.ReportHelpers.DetailText) <> StringTable.StringTable.GetString(16198) Then

                ' The separator before DetailText is added only when chosen text exists, followed
                ' for one layout by a connector that depends on ReportMode.
                If text <> "" Then
                    text = text & StringTable.StringTable.GetString(16206)
                End If

                If layout = StringTable.StringTable.GetString(16212) And text <> "" Then
                    If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(16218) Then
                        text = text & StringTable.StringTable.GetString(16224)
                    Else
                        text = text & StringTable.StringTable.GetString(16236)
                    End If
                End If

                ' replaceMode picks one of two string replacements applied to DetailText before it
                ' is trimmed and appended. The shared DetailText itself is not modified.
                If replaceMode = StringTable.StringTable.GetString(16242) Then
                    detail = Replace(AsbestosReportTools.ReportHelpers.DetailText, StringTable.StringTable.GetString(16248), StringTable.StringTable.GetString(16256))
                Else
                    detail = Replace(AsbestosReportTools.ReportHelpers.DetailText, StringTable.StringTable.GetString(16264), StringTable.StringTable.GetString(16272))
                End If
                text = text & Trim(detail)
            End If

        End If

        ' The trimmed text is tested, so a whitespace-only variant with no detail is not written.
        ' When it is written, the untrimmed text is passed on.
        If Trim(text) <> "" Then

            If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(16278) Then

            Else

                If endMode = StringTable.StringTable.GetString(16284) Then text = text & StringTable.StringTable.GetString(16290)

                flag = LookupTables.StaticTables.WriteFlag
                AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
                LookupTables.StaticTables.WriteFlag = flag
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes one sentence listing the Suffixes of every column whose SelectionFlags equals the
    ''' tested value, optionally with group labels. The sentence is wrapped in singular or plural
    ''' wording, or replaced by display name 154 when nothing is selected.
    ''' </summary>
    Public Sub BuildSummaryText(ByRef labelMode As String, ByRef endMode As String)

        Dim groupIndex As Short
        Dim columnIndex As Short
        Dim count As Short
        Dim text As String
        Dim flag As Boolean
        text = ""
        count = 0

        For groupIndex = 1 To AsbestosReportTools.ReportHelpers.GroupCount
            For columnIndex = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex)
                ' count records how many columns were selected, and it chooses between the plural
                ' wrapper (155/156) and the singular one (157/158).
                If AsbestosReportTools.ReportHelpers.SelectionFlags(groupIndex, columnIndex) = StringTable.StringTable.GetString(16296) Then
                    count = count + 1
                    If text <> "" Then text = text & StringTable.StringTable.GetString(16302)
                    text = text & AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, columnIndex)
                    If labelMode = StringTable.StringTable.GetString(16308) Then text = text & StringTable.StringTable.GetString(16314) & AsbestosReportTools.ReportHelpers.Labels(groupIndex) & StringTable.StringTable.GetString(16322)
                End If
            Next
        Next

        If text <> "" Then
            ' The part from the last occurrence of the marker is rewritten with display name 5
            ' between two strings. This gives the final pair of a list its own connector. Mid
            ' continues one character after the marker's position.
            If InStrRev(text, StringTable.StringTable.GetString(16328)) > 0 Then
                text = Left(text, InStrRev(text, StringTable.StringTable.GetString(16334)) - 1) & StringTable.StringTable.GetString(16340) & App.Dialogs.MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(16346) & Mid(text, InStrRev(text, StringTable.StringTable.GetString(16352)) + 1)
            End If
            text = Replace(text, StringTable.StringTable.GetString(16358), StringTable.StringTable.GetString(16364))
            If count > 1 Then
                text = Trim(App.Dialogs.MessageBuilder.GetDisplayName(155) & StringTable.StringTable.GetString(16372) & text & StringTable.StringTable.GetString(16378) & App.Dialogs.MessageBuilder.GetDisplayName(156))
            Else
                text = Trim(App.Dialogs.MessageBuilder.GetDisplayName(157) & StringTable.StringTable.GetString(16384) & text & StringTable.StringTable.GetString(16390) & App.Dialogs.MessageBuilder.GetDisplayName(158))
            End If
        Else
            ' With no selections, the fallback wording is still written, so this method produces
            ' output for any ReportMode other than the suppressing one.
            text = App.Dialogs.MessageBuilder.GetDisplayName(154)
        End If

        If text <> "" Then

            If LookupTables.StaticTables.ReportMode = StringTable.StringTable.GetString(16396) Then

            Else

                If endMode = StringTable.StringTable.GetString(16402) Then text = text & StringTable.StringTable.GetString(16408)

                flag = LookupTables.StaticTables.WriteFlag
                AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
                LookupTables.StaticTables.WriteFlag = flag
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a field list, and the matching description and value lists, for a template. Names
    ''' come from ReportHelpers.SelectedFields, from configured field names, or from
    ''' ReportHelpers.FieldNames. Values and descriptions are found by scanning lookup files. All
    ''' three results are returned through the ByRef string parameters. settings(1) to settings(5)
    ''' control value display, unit, prefix and joining.
    ''' </summary>
    Public Sub LoadTemplateFields( _
            ByRef fieldList As String, _
            ByRef descriptionList As String, _
            ByRef valueList As String, _
            ByRef settings() As String, _
            ByRef source As String)

        Dim fileNumber As Short
        Dim readError As Short
        Dim groupIndex As Short
        Dim itemIndex As Short
        Dim groupCount As Short
        Dim itemCounts() As Short
        Dim fieldIndex As Short
        Dim lineIndex As Short
        Dim displayMode As String
        Dim trimMode As String
        Dim prefixText As String
        Dim unitText As String
        Dim groupItems(0, 0) As String
        Dim fieldText As String
        Dim descriptionText As String
        Dim fieldNames As String
        Dim valueText As String
        Dim fieldSet As String
        Dim lineText As String
        Dim fieldName As String
        Dim seenNames As String
        Dim nameIndex As Integer
        Dim nameText As String

        groupItems(0, 0) = ""
        displayMode = StringTable.StringTable.GetString(16414)
        unitText = ""
        prefixText = ""
        trimMode = StringTable.StringTable.GetString(16420)
        ' Reading settings under On Error Resume Next lets a short settings array keep the
        ' string-table defaults for any missing entries.
        On Error Resume Next
        displayMode = settings(2)
        unitText = settings(3)
        prefixText = settings(4)
        trimMode = settings(5)
        On Error GoTo 0

        groupCount = 0
        ReDim itemCounts(groupCount)

        ' With this source, SelectedFields is normalised by the replacements below and split into
        ' group 1. The first field found creates the group, and the item count follows the field
        ' number.
        If source = StringTable.StringTable.GetString(16426) Then
            fieldText = ""
            On Error Resume Next
            fieldText = AsbestosReportTools.ReportHelpers.SelectedFields
            On Error GoTo 0
            fieldText = Replace(fieldText, StringTable.StringTable.GetString(16432), StringTable.StringTable.GetString(16444))
            fieldText = Replace(fieldText, StringTable.StringTable.GetString(16450), StringTable.StringTable.GetString(16458))
            fieldText = Replace(fieldText, StringTable.StringTable.GetString(16464), StringTable.StringTable.GetString(16472))
            fieldText = Replace(fieldText, StringTable.StringTable.GetString(16478), StringTable.StringTable.GetString(16484))
            fieldText = Replace(fieldText, StringTable.StringTable.GetString(16490), StringTable.StringTable.GetString(16496))
            fieldText = Replace(fieldText, StringTable.StringTable.GetString(16502), StringTable.StringTable.GetString(16510))
            fieldIndex = 0
            Do
                fieldIndex = fieldIndex + 1
                lineText = ZalroRel.General.GetField(fieldText, CStr(fieldIndex))
                If lineText = "" Then Exit Do

                If groupCount = 0 Then
                    groupCount = 1
                    ReDim itemCounts(groupCount)
                    ' groupItems has a second dimension of 100, so a group can hold items 1 to
                    ' 100.
                    ReDim groupItems(groupCount, 100)
                End If
                itemCounts(groupCount) = fieldIndex
                groupItems(groupCount, fieldIndex) = lineText
            Loop
        Else
            groupCount = AsbestosReportTools.ReportHelpers.GroupCount
            ReDim itemCounts(groupCount)
            ReDim groupItems(groupCount, 100)
            seenNames = StringTable.StringTable.GetString(16516)
            ' When the configuration reader reports a change and has fields, field 6 of each
            ' ExcludedNames entry becomes a group with a single item. Names already seen are
            ' skipped, compared in upper case, so each name appears once.
            If App.Configuration.ConfigFileReader.HasChanged AndAlso App.Configuration.ConfigFileReader.FieldCount > 0 Then
                groupCount = 0
                ReDim itemCounts(AsbestosReportTools.ReportHelpers.GroupCount)
                ReDim groupItems(AsbestosReportTools.ReportHelpers.GroupCount, 100)
                For groupIndex = 1 To App.Configuration.ConfigFileReader.FieldCount
                    fieldText = ZalroRel.General.GetField(App.Configuration.ConfigFileReader.ExcludedNames(groupIndex), "6")
                    If fieldText = "" OrElse seenNames.IndexOf(StringTable.StringTable.GetString(16522) & fieldText.ToUpper & StringTable.StringTable.GetString(16528)) >= 0 Then Continue For
                    groupCount = groupCount + 1
                    groupItems(groupCount, 1) = fieldText
                    itemCounts(groupCount) = 1
                    seenNames = seenNames & fieldText.ToUpper & StringTable.StringTable.GetString(16534)
                Next
            Else
                ' Without a configuration change, every group copies its FieldNames using the
                ' column counts from ReportHelpers.
                If groupCount > 0 Then
                    For groupIndex = 1 To groupCount
                        itemCounts(groupIndex) = AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex)
                        If itemCounts(groupIndex) > 0 Then
                            For itemIndex = 1 To itemCounts(groupIndex)
                                groupItems(groupIndex, itemIndex) = AsbestosReportTools.ReportHelpers.FieldNames(groupIndex, itemIndex)
                            Next
                        End If
                    Next
                End If
            End If
        End If

        fieldSet = StringTable.StringTable.GetString(16540)
        fieldText = ""
        If groupCount > 0 Then

            For groupIndex = 1 To groupCount
                If itemCounts(groupIndex) > 0 Then
                    For itemIndex = 1 To itemCounts(groupIndex)
                        fieldText = groupItems(groupIndex, itemIndex)
                        ' With this displayMode, each non-empty field name is looked up in a file,
                        ' and field 2 of the first line whose trimmed, upper-cased field 1 matches
                        ' becomes its value. valueList is used as scratch here and is cleared
                        ' again before the final lookup.
                        If displayMode = StringTable.StringTable.GetString(16546) And fieldText <> "" Then

                            valueList = ""
                            readError = 0
                            ' If the file cannot be opened, the handler at File_Read_Error sets
                            ' readError to 1 and resumes at the next statement. The read loop is
                            ' then skipped and the field keeps no value.
                            On Error GoTo File_Read_Error
                            fileNumber = FreeFile()
                            FileOpen(fileNumber, App.Folders.FolderPaths.ResolveFilePath(StringTable.StringTable.GetString(16552)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                            On Error GoTo 0

                            If readError = 0 Then
                                Do While EOF(fileNumber) = False
                                    lineText = LineInput(fileNumber)
                                    If UCase(Trim(ZalroRel.General.GetField(lineText, "1"))) = UCase(Trim(fieldText)) Then
                                        valueList = ZalroRel.General.GetField(lineText, "2")
                                        Exit Do
                                    End If
                                Loop
                                FileClose(fileNumber)
                            End If

                            ' The value, with the unit when one is set, is appended only when
                            ' settings(1) is neither of the two tested values. The prefix check
                            ' below uses the same kind of test.
                            If settings(1) <> StringTable.StringTable.GetString(16592) And settings(1) <> StringTable.StringTable.GetString(16622) Then
                                If valueList <> "" Then
                                    If Trim(unitText) <> "" Then
                                        fieldText = fieldText & StringTable.StringTable.GetString(16672) & unitText & StringTable.StringTable.GetString(16680) & valueList & StringTable.StringTable.GetString(16686)
                                    Else
                                        fieldText = fieldText & StringTable.StringTable.GetString(16692) & valueList & StringTable.StringTable.GetString(16700)
                                    End If
                                End If
                            End If
                        End If
                        If settings(1) <> StringTable.StringTable.GetString(16706) And settings(1) <> StringTable.StringTable.GetString(16736) Then
                            If Trim(prefixText) <> "" Then
                                fieldText = Trim(prefixText) & StringTable.StringTable.GetString(16786) & fieldText
                            End If
                        End If
                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(16792), StringTable.StringTable.GetString(16798))
                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(16804), StringTable.StringTable.GetString(16810))

                        fieldIndex = 0
                        Do
                            fieldIndex = fieldIndex + 1
                            lineText = ZalroRel.General.GetField(fieldText, CStr(fieldIndex))
                            If lineText = "" Then Exit Do
                            ' The finished text is split into fields, and each field is added to
                            ' fieldSet only if it is not already there, compared in lower case.
                            ' One name listed in several groups therefore appears once.
                            If InStr(LCase(fieldSet), StringTable.StringTable.GetString(16816) & LCase(lineText) & StringTable.StringTable.GetString(16822)) = 0 Then
                                fieldSet = fieldSet & lineText & StringTable.StringTable.GetString(16828)
                            End If
                        Loop

                    Next
                End If
            Next
        End If

        ' fieldSet still equal to its seed means no groups produced any names. The list then falls
        ' back to SelectedFields with normalising replacements, and names are rebuilt with their
        ' values when displayMode asks for it.
        If fieldSet = StringTable.StringTable.GetString(16834) Then
            fieldSet = Replace(AsbestosReportTools.ReportHelpers.SelectedFields, StringTable.StringTable.GetString(16840), StringTable.StringTable.GetString(16852))
            fieldSet = Replace(fieldSet, StringTable.StringTable.GetString(16858), StringTable.StringTable.GetString(16866))
            fieldSet = Replace(fieldSet, StringTable.StringTable.GetString(16872), StringTable.StringTable.GetString(16880))
            fieldSet = Replace(fieldSet, StringTable.StringTable.GetString(16886), StringTable.StringTable.GetString(16892))
            fieldSet = Replace(fieldSet, StringTable.StringTable.GetString(16898), StringTable.StringTable.GetString(16904))

            If displayMode = StringTable.StringTable.GetString(16910) And fieldSet <> "" Then
                nameIndex = 0
                fieldText = ""
                Do
                    nameText = ""
                    nameIndex = nameIndex + 1
                    nameText = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(fieldSet, CStr(nameIndex))
                    If nameText = "" Then Exit Do
                    valueList = ""
                    readError = 0
                    On Error GoTo File_Read_Error
                    fileNumber = FreeFile()
                    FileOpen(fileNumber, App.Folders.FolderPaths.ResolveFilePath(StringTable.StringTable.GetString(16916)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                    On Error GoTo 0
                    If readError = 0 Then
                        Do While EOF(fileNumber) = False
                            lineText = LineInput(fileNumber)
                            If UCase(Trim(ZalroRel.General.GetField(lineText, "1"))) = UCase(Trim(nameText)) Then
                                valueList = ZalroRel.General.GetField(lineText, "2")
                                Exit Do
                            End If
                        Loop
                        FileClose(fileNumber)
                    End If

                    If settings(1) <> StringTable.StringTable.GetString(16956) And settings(1) <> StringTable.StringTable.GetString(16986) Then
                        If valueList <> "" Then
                            If Trim(unitText) <> "" Then
                                nameText = nameText & StringTable.StringTable.GetString(17036) & unitText & StringTable.StringTable.GetString(17044) & valueList & StringTable.StringTable.GetString(17050)
                            Else
                                nameText = nameText & StringTable.StringTable.GetString(17056) & valueList & StringTable.StringTable.GetString(17064)
                            End If
                        End If
                    End If
                    If settings(1) <> StringTable.StringTable.GetString(17070) And settings(1) <> StringTable.StringTable.GetString(17100) Then
                        If Trim(prefixText) <> "" Then
                            nameText = Trim(prefixText) & StringTable.StringTable.GetString(17150) & nameText
                        End If
                    End If
                    If fieldText <> "" Then
                        fieldText = fieldText & StringTable.StringTable.GetString(17156)
                    End If
                    fieldText = fieldText & nameText
                Loop
                fieldSet = fieldText
            End If
        End If
        ' One leading and one trailing delimiter are removed so that the list starts and ends with
        ' a name.
        If Left(fieldSet, 1) = StringTable.StringTable.GetString(17162) Then fieldSet = Mid(fieldSet, 2)
        If Right(fieldSet, 1) = StringTable.StringTable.GetString(17168) Then fieldSet = Left(fieldSet, Len(fieldSet) - 1)
        fieldList = fieldSet
        ' trimMode either replaces every separator in one pass, or first rewrites the last
        ' separator as a connector and then replaces the rest. The second form gives lists ending
        ' in a distinct final joiner.
        If trimMode = StringTable.StringTable.GetString(17174) Then
            fieldList = Replace(fieldList, StringTable.StringTable.GetString(17180), StringTable.StringTable.GetString(17186))
        Else
            If InStr(fieldList, StringTable.StringTable.GetString(17194)) > 0 Then fieldList = Left(fieldList, InStrRev(fieldList, StringTable.StringTable.GetString(17200)) - 1) & StringTable.StringTable.GetString(17206) & Mid(fieldList, InStrRev(fieldList, StringTable.StringTable.GetString(17218)) + 1)
            fieldList = Replace(fieldList, StringTable.StringTable.GetString(17224), StringTable.StringTable.GetString(17230))
        End If

        ' The first open only acts as a gate. The file is closed at once, and if it fails no
        ' descriptions or values are looked up, so both outputs stay empty.
        descriptionList = ""
        valueList = ""
        readError = 0
        On Error GoTo File_Read_Error
        fileNumber = FreeFile()
        FileOpen(fileNumber, App.Folders.FolderPaths.ResolveFilePath(StringTable.StringTable.GetString(17238)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        On Error GoTo 0

        If readError = 0 Then
            FileClose(fileNumber)

            ' fieldSet, not the reformatted fieldList, is split here, so lookups use the raw names
            ' before the separators are replaced.
            fieldNames = fieldSet
            lineIndex = 0
            Do
                lineIndex = lineIndex + 1
                fieldName = ZalroRel.General.GetField(fieldNames, CStr(lineIndex))
                If fieldName = "" Then Exit Do

                On Error GoTo File_Read_Error
                fileNumber = FreeFile()
                FileOpen(fileNumber, App.Folders.FolderPaths.ResolveFilePath(StringTable.StringTable.GetString(17278)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                On Error GoTo 0

                ' Each name starts with string-table defaults for value and description. A name
                ' with no matching line still adds one entry to each list, keeping both lists
                ' aligned with the names by position.
                valueText = StringTable.StringTable.GetString(17318)
                descriptionText = StringTable.StringTable.GetString(17326)

                Do While EOF(fileNumber) = False
                    fieldText = LineInput(fileNumber)
                    If UCase(Trim(ZalroRel.General.GetField(fieldText, "1"))) = UCase(Trim(fieldName)) Then
                        valueText = ZalroRel.General.GetField(fieldText, "2")
                        descriptionText = ZalroRel.General.GetField(fieldText, "3")
                        Exit Do
                    End If
                Loop

                descriptionList = descriptionList & descriptionText & StringTable.StringTable.GetString(17334)
                valueList = valueList & valueText & StringTable.StringTable.GetString(17340)

                FileClose(fileNumber)
            Loop
        End If

        ' The description and value lists are tidied the same way: outer delimiters are stripped,
        ' the last separator becomes a connector, and the remaining separators are replaced.
        If Left(descriptionList, 1) = StringTable.StringTable.GetString(17346) Then descriptionList = Mid(descriptionList, 2)
        If Right(descriptionList, 1) = StringTable.StringTable.GetString(17352) Then descriptionList = Left(descriptionList, Len(descriptionList) - 1)
        If InStr(descriptionList, StringTable.StringTable.GetString(17358)) > 0 Then descriptionList = Left(descriptionList, InStrRev(descriptionList, StringTable.StringTable.GetString(17364)) - 1) & StringTable.StringTable.GetString(17370) & Mid(descriptionList, InStrRev(descriptionList, StringTable.StringTable.GetString(17382)) + 1)
        descriptionList = Replace(descriptionList, StringTable.StringTable.GetString(17388), StringTable.StringTable.GetString(17394))
        If Left(valueList, 1) = StringTable.StringTable.GetString(17402) Then valueList = Mid(valueList, 2)
        If Right(valueList, 1) = StringTable.StringTable.GetString(17408) Then valueList = Left(valueList, Len(valueList) - 1)
        If InStr(valueList, StringTable.StringTable.GetString(17414)) > 0 Then valueList = Left(valueList, InStrRev(valueList, StringTable.StringTable.GetString(17420)) - 1) & StringTable.StringTable.GetString(17426) & Mid(valueList, InStrRev(valueList, StringTable.StringTable.GetString(17438)) + 1)
        valueList = Replace(valueList, StringTable.StringTable.GetString(17444), StringTable.StringTable.GetString(17450))

        Exit Sub

' Shared handler for the file opens. It flags the failure and resumes at the statement after the
' one that failed, so each guarded block tests readError before reading.
File_Read_Error:

        readError = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Turns a delimited list into display text and reports its size in partCount. partCount is 0
    ''' for an empty list, 1 for a single entry and 2 for two or more entries, never a higher count.
    ''' </summary>
    Public Function ParseCodeSuffix(ByVal code As String, ByRef partCount As Short) As String

        ' A list equal to this string-table seed is treated as empty, so a list that collected
        ' nothing returns "" with partCount 0.
        If code = StringTable.StringTable.GetString(17458) Then code = ""

        If Left(code, 1) = StringTable.StringTable.GetString(17464) Then
            code = Mid(code, 2)
        End If

        partCount = 0

        If code <> "" Then

            If Right(code, 1) = StringTable.StringTable.GetString(17470) Then
                code = Left(code, Len(code) - 1)
            End If

            partCount = 1

            ' Finding the marker means there are at least two entries. The last one is joined with
            ' display name 5 between two strings, and the remaining separators are replaced on the
            ' next line.
            If InStrRev(code, StringTable.StringTable.GetString(17476)) > 0 Then
                partCount = 2
                code = Left(code, InStrRev(code, StringTable.StringTable.GetString(17482)) - 1) & StringTable.StringTable.GetString(17488) & App.Dialogs.MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(17494) & Mid(code, InStrRev(code, StringTable.StringTable.GetString(17500)) + 1)
            End If

            code = Replace(code, StringTable.StringTable.GetString(17506), StringTable.StringTable.GetString(17512))
        End If

        Return code

    End Function

    ''' <summary>
    ''' Builds a message text and a value text from the names in the configuration footer, filling
    ''' each name's value from a lookup file. The two strings are returned in messageText and
    ''' valueText. settings(2) to settings(5) select value display, unit, prefix and the closing
    ''' mode.
    ''' </summary>
    Public Sub LoadLookupText( _
           ByRef messageText As String, _
           ByRef unusedText As String, _
           ByRef valueText As String, _
           ByRef settings() As String)

        Dim fileNumber As Short
        Dim readError As Short
        Dim itemCount As Short
        Dim fieldIndex As Short
        Dim showValues As String
        Dim endMode As String
        Dim prefixText As String
        Dim unitText As String
        Dim unusedGrid(0, 0) As String

        unusedGrid(0, 0) = ""
        showValues = StringTable.StringTable.GetString(17520)
        unitText = ""
        prefixText = ""

        endMode = StringTable.StringTable.GetString(17526)
        ' Missing settings entries leave the string-table defaults in place, because errors are
        ' suppressed while they are read.
        On Error Resume Next
        showValues = settings(2)
        unitText = settings(3)
        prefixText = settings(4)
        endMode = settings(5)
        On Error GoTo 0

        itemCount = 0
        Dim footerList As String
        ' The arrays start with a single element at index 0 and are grown with ReDim Preserve, so
        ' names occupy indexes 1 to itemCount and slot 0 stays unused.
        Dim names(itemCount) As String
        Dim descriptions(itemCount) As String
        Dim values(itemCount) As String
        Dim lineText As String
        Dim matchIndex As Integer
        Dim itemIndex As Integer

        footerList = ""
        On Error Resume Next
        ' A missing or failing Footer value leaves the list empty, in which case all three outputs
        ' are returned empty.
        footerList = App.Configuration.ConfigFileReader.Footer
        On Error GoTo 0
        footerList = Replace(footerList, StringTable.StringTable.GetString(17532), StringTable.StringTable.GetString(17544))
        footerList = Replace(footerList, StringTable.StringTable.GetString(17550), StringTable.StringTable.GetString(17558))
        footerList = Replace(footerList, StringTable.StringTable.GetString(17564), StringTable.StringTable.GetString(17572))
        footerList = Replace(footerList, StringTable.StringTable.GetString(17578), StringTable.StringTable.GetString(17584))
        footerList = Replace(footerList, StringTable.StringTable.GetString(17590), StringTable.StringTable.GetString(17596))
        footerList = Replace(footerList, StringTable.StringTable.GetString(17602), StringTable.StringTable.GetString(17610))

        fieldIndex = 0
        ' Each footer field adds one entry with empty value and description. A name repeated in
        ' the footer appears twice.
        Do
            fieldIndex = fieldIndex + 1
            lineText = App.Configuration.ConfigFileReader.GeneralFunctions.GetField(footerList, CStr(fieldIndex))
            If lineText = "" Then Exit Do

            itemCount = itemCount + 1

            ReDim Preserve names(itemCount)
            ReDim Preserve descriptions(itemCount)
            ReDim Preserve values(itemCount)

            names(itemCount) = lineText
            descriptions(itemCount) = ""
            values(itemCount) = ""

        Loop

        valueText = ""
        unusedText = ""
        messageText = ""

        If itemCount > 0 Then
            readError = 0
            On Error GoTo File_Read_Error
            fileNumber = FreeFile()
            FileOpen(fileNumber, App.Folders.FolderPaths.ResolveFilePath(StringTable.StringTable.GetString(17616)), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            On Error GoTo 0

            ' Blank lines are skipped. A line fills the first name whose trimmed field 1 matches,
            ' ignoring case, and only non-empty fields 2 and 3 overwrite earlier values. A later
            ' matching line therefore replaces an earlier one.
            If readError = 0 Then
                Do While EOF(fileNumber) = False
                    lineText = LineInput(fileNumber)
                    If IsNothing(lineText) OrElse lineText.Trim() = "" Then Continue Do

                    For matchIndex = 1 To itemCount
                        If UCase(Trim(ZalroRel.General.GetField(lineText, "1"))) = UCase(Trim(names(matchIndex))) Then
                            footerList = ZalroRel.General.GetField(lineText, "2")
                            If footerList <> "" Then values(matchIndex) = footerList

                            footerList = ZalroRel.General.GetField(lineText, "3")
                            If footerList <> "" Then descriptions(matchIndex) = footerList

                            Exit For
                        End If
                    Next

                Loop
                FileClose(fileNumber)
            End If

            messageText = ""

            ' Every name adds the prefix when one is set, the name, optional value and unit text,
            ' and a separator. valueText gets the same prefix and the bare value, so the two
            ' outputs stay parallel by entry.
            For itemIndex = 1 To itemCount
                If prefixText.Trim() <> "" Then
                    messageText = messageText & prefixText & StringTable.StringTable.GetString(17656)
                End If
                messageText = messageText & names(itemIndex)

                If showValues = StringTable.StringTable.GetString(17662) And values(itemIndex) <> "" Then
                    If Trim(unitText) <> "" Then
                        messageText = messageText & StringTable.StringTable.GetString(17668) & unitText & StringTable.StringTable.GetString(17676) & values(itemIndex) & StringTable.StringTable.GetString(17682)
                    Else
                        messageText = messageText & StringTable.StringTable.GetString(17688) & values(itemIndex) & StringTable.StringTable.GetString(17696)
                    End If
                End If

                messageText = messageText & StringTable.StringTable.GetString(17702)

                If prefixText.Trim() <> "" Then valueText = valueText & prefixText & StringTable.StringTable.GetString(17708)
                valueText = valueText & values(itemIndex)
                valueText = valueText & StringTable.StringTable.GetString(17714)
            Next
            ' Both texts are finished by SetFormatTextWithPipeForMessage using Fragments(5). The
            ' closing string is added only when endMode matches and the result is not empty.
            messageText = App.Configuration.ConfigFileReader.GeneralFunctions.SetFormatTextWithPipeForMessage(messageText, App.Dialogs.MessageBuilder.Fragments(5))
            If endMode = StringTable.StringTable.GetString(17720) AndAlso messageText <> "" Then messageText = messageText & StringTable.StringTable.GetString(17726)
            valueText = App.Configuration.ConfigFileReader.GeneralFunctions.SetFormatTextWithPipeForMessage(valueText, App.Dialogs.MessageBuilder.Fragments(5))
            If endMode = StringTable.StringTable.GetString(17732) AndAlso valueText <> "" Then valueText = valueText & StringTable.StringTable.GetString(17738)

        End If

        Exit Sub
File_Read_Error:
        readError = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Works like AppendCommentText, but reads TextValueBP and TextValueBO and takes its defaults
    ''' from the string table instead of display names. It has no ReportMode check, so any non-empty
    ''' text is written.
    ''' </summary>
    Public Sub AppendWarningText(ByRef primaryText As String, ByRef secondaryText As String, ByRef endMode As String, ByRef layout As String)

        Dim text As String
        Dim flag As Boolean
        text = ""

        ' The variant chosen by TextValueBP is cleared on the sentinel or defaulted when blank.
        ' Both changes reach the caller through the ByRef parameters.
        If LookupTables.StaticTables.TextValueBP = StringTable.StringTable.GetString(17744) Then
            If Trim(primaryText) = StringTable.StringTable.GetString(17750) Then
                primaryText = ""
            ElseIf Trim(primaryText) = "" Then
                primaryText = StringTable.StringTable.GetString(17756)
            End If
            text = primaryText
        Else
            If Trim(secondaryText) = StringTable.StringTable.GetString(17764) Then
                secondaryText = ""
            ElseIf Trim(secondaryText) = "" Then
                secondaryText = StringTable.StringTable.GetString(17770)
            End If
            text = secondaryText
        End If

        If text <> "" Then text = text & StringTable.StringTable.GetString(17780)
        If layout = StringTable.StringTable.GetString(17786) Or layout = StringTable.StringTable.GetString(17792) Then

            If Trim(LookupTables.StaticTables.TextValueBO) <> "" And Trim(LookupTables.StaticTables.TextValueBO) <> StringTable.StringTable.GetString(17798) Then

                ' For one layout a single fixed connector is used, with no ReportMode-dependent
                ' choice as in the other Append* methods.
                If layout = StringTable.StringTable.GetString(17806) And text <> "" Then
                    text = text & StringTable.StringTable.GetString(17812)
                End If
                text = text & Trim(LookupTables.StaticTables.TextValueBO)
            End If
        End If

        If text <> "" Then

            If endMode = StringTable.StringTable.GetString(17818) Then text = text & StringTable.StringTable.GetString(17824)

            flag = LookupTables.StaticTables.WriteFlag
            AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
            LookupTables.StaticTables.WriteFlag = flag
        End If

    End Sub

    ''' <summary>
    ''' Writes a note with a variant chosen by textMode. Four layout values allow noteText to be
    ''' appended, and the layout also decides the joiner and the replacement applied to the note.
    ''' The parameters are ByVal, so clearing and defaulting stay inside this call and never reach
    ''' the caller.
    ''' </summary>
    Public Sub AppendFormattedNote( _
            ByVal primaryText As String, _
            ByVal secondaryText As String, _
            ByVal endMode As String, _
            ByVal layout As String, _
            ByVal textMode As String, _
            ByVal noteText As String)

        Dim text As String
        Dim flag As Boolean
        text = ""

        If textMode = StringTable.StringTable.GetString(17830) Then
            If Trim(primaryText) = StringTable.StringTable.GetString(17836) Then
                primaryText = ""
            ElseIf Trim(primaryText) = "" Then
                primaryText = StringTable.StringTable.GetString(17842)
            End If
            text = primaryText
        Else
            If Trim(secondaryText) = StringTable.StringTable.GetString(17850) Then
                secondaryText = ""
            ElseIf Trim(secondaryText) = "" Then
                secondaryText = StringTable.StringTable.GetString(17856)
            End If
            text = secondaryText
        End If

        ' noteText is appended only for the four layouts listed here and only when it is neither
        ' blank nor the sentinel. A subset of those layouts uses the first separator and first
        ' replacement, and the rest use the second.
        If layout = StringTable.StringTable.GetString(17866) Or layout = StringTable.StringTable.GetString(17872) Or layout = StringTable.StringTable.GetString(17878) Or layout = StringTable.StringTable.GetString(17884) Then

            If Trim(noteText) <> "" And Trim(noteText) <> StringTable.StringTable.GetString(17890) Then

                If (layout = StringTable.StringTable.GetString(17898) Or layout = StringTable.StringTable.GetString(17904)) And text <> "" Then
                    text = text & StringTable.StringTable.GetString(17910)
                ElseIf text <> "" Then
                    text = text & StringTable.StringTable.GetString(17916)
                End If

                If layout = StringTable.StringTable.GetString(17922) Or layout = StringTable.StringTable.GetString(17928) Then
                    text = text & noteText.Replace(StringTable.StringTable.GetString(17934), StringTable.StringTable.GetString(17942))
                Else
                    text = text & noteText.Replace(StringTable.StringTable.GetString(17950), StringTable.StringTable.GetString(17958))
                End If

            End If
        End If

        ' As in AppendWarningText, there is no ReportMode suppression. Any non-empty text is
        ' written, with WriteFlag passed in and copied back.
        If text <> "" Then

            If endMode = StringTable.StringTable.GetString(17964) Then text = text & StringTable.StringTable.GetString(17970)

            flag = LookupTables.StaticTables.WriteFlag
            AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
            LookupTables.StaticTables.WriteFlag = flag
        End If

    End Sub
End Module
End Namespace

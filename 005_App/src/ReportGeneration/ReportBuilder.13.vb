' Fills a set of ByRef text fields describing one report item, picked by group and item index,
' from the parallel arrays held in ReportHelpers, and turns its option flags into display names
' through MessageBuilder.GetDisplayName. It also finds the item's raw line in
' ReportHelpers.ItemsCopy by matching a prefix built from the item code. When mode equals one
' particular resource string, the single-item values are thrown away and rebuilt by merging the
' values of every item, in any group, that shares the target item's name. Each merged list is then
' tidied, and each two-way option is collapsed to one display name. ReportHelpers' counts and
' arrays must already be filled before the call.
Imports App.Dialogs
Imports AsbestosReportTools

Namespace ReportGeneration
Partial Module ReportBuilder
    ''' <summary>
    ''' groupIndex and itemIndex address the two-dimensional ReportHelpers arrays, whose loops below
    ''' run from 1, so 1-based indices are expected. locationSource is only read, never assigned.
    ''' Every other ByRef argument after it is overwritten as output, so the caller's incoming
    ''' values are lost. itemLine is the one output that keeps its first-pass value in merge mode.
    ''' </summary>
    Public Sub BuildReportFields(ByVal groupIndex As Int16, ByVal itemIndex As Int16, ByVal mode As String, ByRef kindText As String, ByRef descriptionText As String, ByRef locationText As String, ByRef locationSource As String, ByRef positionText As String, ByRef floorText As String, ByRef option1Text As String, ByRef option4Text As String, ByRef option5Text As String, ByRef remarksText As String, ByRef option2Text As String, ByRef option3Text As String, ByRef itemLine As String, ByRef documentNumberText As String, ByRef itemDocumentNumberText As String)
        Dim groupNr As Int16
        Dim itemNr As Int16
        Dim itemCode As String
        ' value is reused as a scratch holder. It takes the kind here and then each option flag in
        ' turn, so its contents before each comparison come only from the assignment just above
        ' it.
        Dim value As String = ReportHelpers.ItemKinds(groupIndex, itemIndex)
        Dim linePrefix As String
        Dim lineNr As Int16
        ' The kind resolves to one of two template strings. Any value other than the one resource
        ' string falls into the Else branch, including an empty value.
        If value = My.Resources.Asbestos_Report13 Then
            kindText = My.Resources.DOC_Info_Template148
        Else
            kindText = My.Resources.DOC_Info_Template147
        End If
        ' Description, position, floor and both document numbers are copied straight across. The
        ' floor and group document number come from the group-level arrays, indexed only by
        ' groupIndex.
        descriptionText = ReportHelpers.ItemDescriptions(groupIndex, itemIndex)
        ' locationSource picks between the item's own location and its group's location. Any value
        ' other than the Template142 resource uses the group location.
        If locationSource = My.Resources.DOC_Info_Template142 Then
            locationText = ReportHelpers.ItemLocations(groupIndex, itemIndex)
        Else
            locationText = ReportHelpers.GroupLocations(groupIndex)
        End If
        positionText = ReportHelpers.ItemPositions(groupIndex, itemIndex)
        floorText = ReportHelpers.GroupFloors(groupIndex)
        documentNumberText = ReportHelpers.GroupDocumentNumbers(groupIndex)
        itemDocumentNumberText = ReportHelpers.ItemDocumentNumbers(groupIndex, itemIndex)
        ' Each of the five options follows the same pattern. One exact resource value selects one
        ' display-name id, and anything else, empty included, selects the other id.
        value = ReportHelpers.ItemOptions1(groupIndex, itemIndex)
        If value = My.Resources.Asbestos_Report14 Then
            option1Text = MessageBuilder.GetDisplayName(1159)
        Else
            option1Text = MessageBuilder.GetDisplayName(1158)
        End If
        value = ReportHelpers.ItemOptions2(groupIndex, itemIndex)
        If value = My.Resources.Asbestos_Report15 Then
            option2Text = MessageBuilder.GetDisplayName(1161)
        Else
            option2Text = MessageBuilder.GetDisplayName(1160)
        End If
        value = ReportHelpers.ItemOptions3(groupIndex, itemIndex)
        If value = My.Resources.Asbestos_Report16 Then
            option3Text = MessageBuilder.GetDisplayName(1163)
        Else
            option3Text = MessageBuilder.GetDisplayName(1162)
        End If
        ' Option 4 and option 5 list their ids in the opposite order to options 1–3. Here the
        ' matching value maps to the lower id, 1079, and the other value to 1080.
        value = ReportHelpers.ItemOptions4(groupIndex, itemIndex)
        If value = My.Resources.Asbestos_Report17 Then
            option4Text = MessageBuilder.GetDisplayName(1079)
        Else
            option4Text = MessageBuilder.GetDisplayName(1080)
        End If
        value = ReportHelpers.ItemOptions5(groupIndex, itemIndex)
        If value = My.Resources.Asbestos_Report18 Then
            option5Text = MessageBuilder.GetDisplayName(1082)
        Else
            option5Text = MessageBuilder.GetDisplayName(1081)
        End If
        remarksText = ReportHelpers.ItemRemarks(groupIndex, itemIndex)
        ' itemLine is cleared first, so it stays empty when no line in ItemsCopy matches. The
        ' merge branch below relies on that empty string to decide whether to keep searching.
        itemLine = ""
        itemCode = ReportHelpers.ItemCodes(groupIndex, itemIndex)
        ' Scans ItemsCopy from 1 to ItemCount. Only lines whose sixth field equals one resource
        ' value, or is empty, are considered. lineNr is Int16, so an ItemCount above 32767 would
        ' overflow the loop counter.
        If ReportHelpers.ItemCount > 0 Then
            For lineNr = 1 To ReportHelpers.ItemCount
                If ZalroRel.General.GetField(ReportHelpers.ItemsCopy(lineNr), 6) = My.Resources.Asbestos_Report_RALVORIA48 Or ZalroRel.General.GetField(ReportHelpers.ItemsCopy(lineNr), 6) = "" Then
                    ' The prefix is the item code wrapped in two resource strings. Because it is
                    ' rebuilt inside the loop, it always reflects the itemCode current at that
                    ' moment.
                    linePrefix = My.Resources.Asbestos_Report_RALVORIA46 & itemCode & My.Resources.Asbestos_Report_RALVORIA38
                    ' The line is trimmed before the comparison, so leading blanks do not prevent
                    ' a match. The comparison is case-sensitive, and the first matching line wins.
                    If Left(Trim(ReportHelpers.ItemsCopy(lineNr)), Len(linePrefix)) = linePrefix Then
                        itemLine = ReportHelpers.ItemsCopy(lineNr)
                        Exit For
                    End If
                End If
                If itemLine <> "" Then Exit For
            Next
        End If
        ' Merge mode only. Every text output except itemLine is blanked, so each one is rebuilt
        ' from scratch by the loop below. Without this reset, the single-item values would be
        ' duplicated in front of the merged lists.
        If mode = My.Resources.Asbestos_Report21 Then
            kindText = ""
            descriptionText = ""
            locationText = ""
            positionText = ""
            floorText = ""
            documentNumberText = ""
            itemDocumentNumberText = ""
            option1Text = ""
            option4Text = ""
            option5Text = ""
            remarksText = ""
            option2Text = ""
            option3Text = ""
            ' Walks every group from 1 to GroupCount, and within each group every column from 1 to
            ' ColumnCounts(groupNr). The target item matches its own name when its indices fall
            ' inside these ranges, so it contributes to the merge too.
            For groupNr = 1 To ReportHelpers.GroupCount
                For itemNr = 1 To ReportHelpers.ColumnCounts(groupNr)
                    ' Items are grouped by exact, case-sensitive equality of Names. Items in other
                    ' groups with the same name are merged as well.
                    If ReportHelpers.Names(groupNr, itemNr) = ReportHelpers.Names(groupIndex, itemIndex) Then
                        value = ReportHelpers.ItemKinds(groupNr, itemNr)
                        If value = My.Resources.Asbestos_Report57 Then
                            ' Each kind marker is appended at most once. The test searches the
                            ' upper-cased text, padded with a resource suffix, for the marker, and
                            ' appends only when InStr returns 0.
                            If InStr(UCase(kindText) & My.Resources.Asbestos_Report_RALVORIA40, My.Resources.Asbestos_Report_RALVORIA41) = 0 Then
                                kindText = kindText & My.Resources.Asbestos_Report_RALVORIA42
                            End If
                        Else
                            If InStr(UCase(kindText) & My.Resources.Asbestos_Report_RALVORIA43, My.Resources.Asbestos_Report_RALVORIA44) = 0 Then
                                kindText = kindText & My.Resources.Asbestos_Report_RALVORIA45
                            End If
                        End If
                        ' Empty descriptions are skipped. Each non-empty one is appended, behind a
                        ' separator, only if it is not already present.
                        If ReportHelpers.ItemDescriptions(groupNr, itemNr) <> "" Then
                            ' The duplicate check is case-insensitive. The upper-cased candidate
                            ' is wrapped in delimiter strings and searched for inside the
                            ' upper-cased accumulated text, which is padded with a trailing
                            ' delimiter. The padding lets the final entry match as well, and the
                            ' wrapping keeps one value from matching inside a longer one.
                            If InStr(UCase(descriptionText) & My.Resources.Asbestos_Report_RALVORIA49, My.Resources.Asbestos_Report_RALVORIA47 & UCase(ReportHelpers.ItemDescriptions(groupNr, itemNr)) & My.Resources.Asbestos_Report_RALVORIA50) = 0 Then
                                descriptionText = descriptionText & My.Resources.Asbestos_Report_RALVORIA51 & ReportHelpers.ItemDescriptions(groupNr, itemNr)
                            End If
                        End If
                        ' Group locations are merged for every locationSource other than
                        ' Template142. Item locations are merged only in the Else branch, and only
                        ' when locationSource equals Template142.
                        If locationSource <> My.Resources.DOC_Info_Template142 Then
                            ' In the group-location branch, the location is taken from
                            ' GroupLocations(groupNr). Several matching items in the same group
                            ' therefore offer the same value, and the duplicate check keeps only
                            ' the first.
                            If ReportHelpers.GroupLocations(groupNr) <> "" Then
                                If InStr(UCase(locationText) & My.Resources.Asbestos_Report_RALVORIA53, My.Resources.Asbestos_Report_RALVORIA52 & UCase(ReportHelpers.GroupLocations(groupNr)) & My.Resources.Asbestos_Report_RALVORIA54) = 0 Then
                                    locationText = locationText & My.Resources.Asbestos_Report_RALVORIA55 & ReportHelpers.GroupLocations(groupNr)
                                End If
                            End If
                        Else
                            If locationSource = My.Resources.DOC_Info_Template142 Then
                                If ReportHelpers.ItemLocations(groupNr, itemNr) <> "" Then
                                    If InStr(UCase(locationText) & My.Resources.Asbestos_Report_RALVORIA57, My.Resources.Asbestos_Report_RALVORIA56 & UCase(ReportHelpers.ItemLocations(groupNr, itemNr)) & My.Resources.Asbestos_Report_RALVORIA58) = 0 Then
                                        locationText = locationText & My.Resources.Asbestos_Report_RALVORIA59 & ReportHelpers.ItemLocations(groupNr, itemNr)
                                    End If
                                End If
                            End If
                        End If
                        ' Floor, position and both document numbers follow the same rule as the
                        ' description. Empty values are skipped, and a value is appended only when
                        ' it is not already in the list, ignoring case.
                        If ReportHelpers.GroupFloors(groupNr) <> "" Then
                            If InStr(UCase(floorText) & My.Resources.Asbestos_Report_RALVORIA61, My.Resources.Asbestos_Report_RALVORIA60 & UCase(ReportHelpers.GroupFloors(groupNr)) & My.Resources.Asbestos_Report_RALVORIA62) = 0 Then
                                floorText = floorText & My.Resources.Asbestos_Report_RALVORIA63 & ReportHelpers.GroupFloors(groupNr)
                            End If
                        End If
                        If ReportHelpers.ItemPositions(groupNr, itemNr) <> "" Then
                            If InStr(UCase(positionText) & My.Resources.Asbestos_Report_RALVORIA65, My.Resources.Asbestos_Report_RALVORIA64 & UCase(ReportHelpers.ItemPositions(groupNr, itemNr)) & My.Resources.Asbestos_Report_RALVORIA66) = 0 Then
                                positionText = positionText & My.Resources.Asbestos_Report_RALVORIA67 & ReportHelpers.ItemPositions(groupNr, itemNr)
                            End If
                        End If
                        If ReportHelpers.GroupDocumentNumbers(groupNr) <> "" Then
                            If InStr(UCase(documentNumberText) & My.Resources.Asbestos_Report_RALVORIA69, My.Resources.Asbestos_Report_RALVORIA68 & UCase(ReportHelpers.GroupDocumentNumbers(groupNr)) & My.Resources.Asbestos_Report_RALVORIA70) = 0 Then
                                documentNumberText = documentNumberText & My.Resources.Asbestos_Report_RALVORIA71 & ReportHelpers.GroupDocumentNumbers(groupNr)
                            End If
                        End If
                        If ReportHelpers.ItemDocumentNumbers(groupNr, itemNr) <> "" Then
                            If InStr(UCase(itemDocumentNumberText) & My.Resources.Asbestos_Report_RALVORIA73, My.Resources.Asbestos_Report_RALVORIA72 & UCase(ReportHelpers.ItemDocumentNumbers(groupNr, itemNr)) & My.Resources.Asbestos_Report_RALVORIA74) = 0 Then
                                itemDocumentNumberText = itemDocumentNumberText & My.Resources.Asbestos_Report_RALVORIA75 & ReportHelpers.ItemDocumentNumbers(groupNr, itemNr)
                            End If
                        End If
                        ' Each matching item adds one of its option's two display names, and each
                        ' name at most once. After the loop the option text therefore holds one or
                        ' both names, and the pair is resolved further down.
                        value = ReportHelpers.ItemOptions1(groupNr, itemNr)
                        If value = My.Resources.Asbestos_Report14 Then
                            ' GetDisplayName is called again both for the test and for the append.
                            ' The names compared here are the same ones that the single-item
                            ' branch would assign.
                            If InStr(UCase(option1Text) & My.Resources.Asbestos_Report_RALVORIA77, My.Resources.Asbestos_Report_RALVORIA76 & UCase(MessageBuilder.GetDisplayName(1159)) & My.Resources.Asbestos_Report_RALVORIA78) = 0 Then
                                option1Text = option1Text & My.Resources.Asbestos_Report_RALVORIA79 & MessageBuilder.GetDisplayName(1159)
                            End If
                        Else
                            If InStr(UCase(option1Text) & My.Resources.Asbestos_Report_RALVORIA81, My.Resources.Asbestos_Report_RALVORIA80 & UCase(MessageBuilder.GetDisplayName(1158)) & My.Resources.Asbestos_Report_RALVORIA82) = 0 Then
                                option1Text = option1Text & My.Resources.Asbestos_Report_RALVORIA83 & MessageBuilder.GetDisplayName(1158)
                            End If
                        End If
                        value = ReportHelpers.ItemOptions2(groupNr, itemNr)
                        If value = My.Resources.Asbestos_Report15 Then
                            If InStr(UCase(option2Text) & My.Resources.Asbestos_Report_RALVORIA85, My.Resources.Asbestos_Report_RALVORIA84 & UCase(MessageBuilder.GetDisplayName(1161)) & My.Resources.Asbestos_Report_RALVORIA86) = 0 Then
                                option2Text = option2Text & My.Resources.Asbestos_Report_RALVORIA87 & MessageBuilder.GetDisplayName(1161)
                            End If
                        Else
                            If InStr(UCase(option2Text) & My.Resources.Asbestos_Report_RALVORIA89, My.Resources.Asbestos_Report_RALVORIA88 & UCase(MessageBuilder.GetDisplayName(1160)) & My.Resources.Asbestos_Report_RALVORIA90) = 0 Then
                                option2Text = option2Text & My.Resources.Asbestos_Report_RALVORIA91 & MessageBuilder.GetDisplayName(1160)
                            End If
                        End If
                        value = ReportHelpers.ItemOptions3(groupNr, itemNr)
                        If value = My.Resources.Asbestos_Report16 Then
                            If InStr(UCase(option3Text) & My.Resources.Asbestos_Report_RALVORIA93, My.Resources.Asbestos_Report_RALVORIA92 & UCase(MessageBuilder.GetDisplayName(1163)) & My.Resources.Asbestos_Report_RALVORIA94) = 0 Then
                                option3Text = option3Text & My.Resources.Asbestos_Report_RALVORIA95 & MessageBuilder.GetDisplayName(1163)
                            End If
                        Else
                            If InStr(UCase(option3Text) & My.Resources.Asbestos_Report_RALVORIA97, My.Resources.Asbestos_Report_RALVORIA96 & UCase(MessageBuilder.GetDisplayName(1162)) & My.Resources.Asbestos_Report_RALVORIA98) = 0 Then
                                option3Text = option3Text & My.Resources.Asbestos_Report_RALVORIA99 & MessageBuilder.GetDisplayName(1162)
                            End If
                        End If
                        value = ReportHelpers.ItemOptions4(groupNr, itemNr)
                        If value = My.Resources.Asbestos_Report17 Then
                            If InStr(UCase(option4Text) & My.Resources.Asbestos_Report_RALVORIA101, My.Resources.Asbestos_Report_RALVORIA100 & UCase(MessageBuilder.GetDisplayName(1079)) & My.Resources.Asbestos_Report_RALVORIA102) = 0 Then
                                option4Text = option4Text & My.Resources.Asbestos_Report_RALVORIA103 & MessageBuilder.GetDisplayName(1079)
                            End If
                        Else
                            If InStr(UCase(option4Text) & My.Resources.Asbestos_Report_RALVORIA105, My.Resources.Asbestos_Report_RALVORIA104 & UCase(MessageBuilder.GetDisplayName(1080)) & My.Resources.Asbestos_Report_RALVORIA106) = 0 Then
                                option4Text = option4Text & My.Resources.Asbestos_Report_RALVORIA107 & MessageBuilder.GetDisplayName(1080)
                            End If
                        End If
                        value = ReportHelpers.ItemOptions5(groupNr, itemNr)
                        If value = My.Resources.Asbestos_Report18 Then
                            If InStr(UCase(option5Text) & My.Resources.Asbestos_Report_RALVORIA109, My.Resources.Asbestos_Report_RALVORIA108 & UCase(MessageBuilder.GetDisplayName(1082)) & My.Resources.Asbestos_Report_RALVORIA110) = 0 Then
                                option5Text = option5Text & My.Resources.Asbestos_Report_RALVORIA111 & MessageBuilder.GetDisplayName(1082)
                            End If
                        Else
                            If InStr(UCase(option5Text) & My.Resources.Asbestos_Report_RALVORIA113, My.Resources.Asbestos_Report_RALVORIA112 & UCase(MessageBuilder.GetDisplayName(1081)) & My.Resources.Asbestos_Report_RALVORIA114) = 0 Then
                                option5Text = option5Text & My.Resources.Asbestos_Report_RALVORIA115 & MessageBuilder.GetDisplayName(1081)
                            End If
                        End If
                        ' Remarks use the same skip-empty, case-insensitive de-duplication as the
                        ' other free-text fields.
                        If ReportHelpers.ItemRemarks(groupNr, itemNr) <> "" Then
                            If InStr(UCase(remarksText) & My.Resources.Asbestos_Report_RALVORIA117, My.Resources.Asbestos_Report_RALVORIA116 & UCase(ReportHelpers.ItemRemarks(groupNr, itemNr)) & My.Resources.Asbestos_Report_RALVORIA118) = 0 Then
                                remarksText = remarksText & My.Resources.Asbestos_Report_RALVORIA119 & ReportHelpers.ItemRemarks(groupNr, itemNr)
                            End If
                        End If
                        ' The line lookup is repeated only while nothing has been found yet,
                        ' whether in the first pass or for an earlier matching item. A match found
                        ' for the target item therefore takes priority over one found for a
                        ' same-named sibling.
                        If itemLine = "" Then
                            ' itemCode is overwritten with the sibling's code. After the loop it
                            ' holds the code of the last item searched, not necessarily the
                            ' target's.
                            itemCode = ReportHelpers.ItemCodes(groupNr, itemNr)
                            If ReportHelpers.ItemCount > 0 Then
                                For lineNr = 1 To ReportHelpers.ItemCount
                                    If ZalroRel.General.GetField(ReportHelpers.ItemsCopy(lineNr), 6) = My.Resources.Asbestos_Report_RALVORIA120 Or ZalroRel.General.GetField(ReportHelpers.ItemsCopy(lineNr), 6) = "" Then
                                        linePrefix = My.Resources.Asbestos_Report_RALVORIA121 & itemCode & My.Resources.Asbestos_Report_RALVORIA122
                                        If Left(Trim(ReportHelpers.ItemsCopy(lineNr)), Len(linePrefix)) = linePrefix Then
                                            itemLine = ReportHelpers.ItemsCopy(lineNr)
                                            Exit For
                                        End If
                                    End If
                                    If itemLine <> "" Then Exit For
                                Next
                            End If
                        End If
                    End If
                Next
            Next
            ' Every list was built as separator-plus-value pairs, so the text begins with a
            ' separator. Mid(text, 2) drops the first character of that leading separator. An
            ' empty text is left untouched.
            If kindText <> "" Then kindText = Mid(kindText, 2)
            ' When the marker is present, the character at the last occurrence of the searched
            ' string is replaced with another resource string. For example, if that last
            ' occurrence is at position 4, Left keeps characters 1–3, then the replacement is
            ' inserted, and Mid resumes at position 5. Exactly one character is removed, and only
            ' the final occurrence changes.
            If InStr(kindText, My.Resources.Asbestos_Report_RALVORIA123) > 0 Then kindText = Left(kindText, InStrRev(kindText, My.Resources.Asbestos_Report_RALVORIA124) - 1) & My.Resources.Asbestos_Report_RALVORIA125 & Mid(kindText, InStrRev(kindText, My.Resources.Asbestos_Report_RALVORIA126) + 1)
            ' After the single last-occurrence edit, Replace rewrites every remaining occurrence
            ' of one resource string in the whole text. The order matters, because running it
            ' first would change what InStrRev finds.
            kindText = Replace(kindText, My.Resources.Asbestos_Report_RALVORIA127, My.Resources.Asbestos_Report_RALVORIA128)
            ' Description, location, floor, position and both document numbers receive the same
            ' three-step tidy-up as the kind text. Each uses its own set of resource strings.
            If descriptionText <> "" Then descriptionText = Mid(descriptionText, 2)
            If InStr(descriptionText, My.Resources.Asbestos_Report_RALVORIA129) > 0 Then descriptionText = Left(descriptionText, InStrRev(descriptionText, My.Resources.Asbestos_Report_RALVORIA130) - 1) & My.Resources.Asbestos_Report_RALVORIA131 & Mid(descriptionText, InStrRev(descriptionText, My.Resources.Asbestos_Report_RALVORIA132) + 1)
            descriptionText = Replace(descriptionText, My.Resources.Asbestos_Report_RALVORIA133, My.Resources.Asbestos_Report_RALVORIA134)
            If locationText <> "" Then locationText = Mid(locationText, 2)
            If InStr(locationText, My.Resources.Asbestos_Report_RALVORIA135) > 0 Then locationText = Left(locationText, InStrRev(locationText, My.Resources.Asbestos_Report_RALVORIA136) - 1) & My.Resources.Asbestos_Report_RALVORIA137 & Mid(locationText, InStrRev(locationText, My.Resources.Asbestos_Report_RALVORIA138) + 1)
            locationText = Replace(locationText, My.Resources.Asbestos_Report_RALVORIA139, My.Resources.Asbestos_Report_RALVORIA140)
            If floorText <> "" Then floorText = Mid(floorText, 2)
            If InStr(floorText, My.Resources.Asbestos_Report_RALVORIA141) > 0 Then floorText = Left(floorText, InStrRev(floorText, My.Resources.Asbestos_Report_RALVORIA142) - 1) & My.Resources.Asbestos_Report_RALVORIA143 & Mid(floorText, InStrRev(floorText, My.Resources.Asbestos_Report_RALVORIA144) + 1)
            floorText = Replace(floorText, My.Resources.Asbestos_Report_RALVORIA145, My.Resources.Asbestos_Report_RALVORIA146)
            If positionText <> "" Then positionText = Mid(positionText, 2)
            If InStr(positionText, My.Resources.Asbestos_Report_RALVORIA147) > 0 Then positionText = Left(positionText, InStrRev(positionText, My.Resources.Asbestos_Report_RALVORIA148) - 1) & My.Resources.Asbestos_Report_RALVORIA149 & Mid(positionText, InStrRev(positionText, My.Resources.Asbestos_Report_RALVORIA150) + 1)
            positionText = Replace(positionText, My.Resources.Asbestos_Report_RALVORIA151, My.Resources.Asbestos_Report_RALVORIA152)
            If documentNumberText <> "" Then documentNumberText = Mid(documentNumberText, 2)
            If InStr(documentNumberText, My.Resources.Asbestos_Report_RALVORIA153) > 0 Then documentNumberText = Left(documentNumberText, InStrRev(documentNumberText, My.Resources.Asbestos_Report_RALVORIA154) - 1) & My.Resources.Asbestos_Report_RALVORIA155 & Mid(documentNumberText, InStrRev(documentNumberText, My.Resources.Asbestos_Report_RALVORIA156) + 1)
            documentNumberText = Replace(documentNumberText, My.Resources.Asbestos_Report_RALVORIA157, My.Resources.Asbestos_Report_RALVORIA158)
            If itemDocumentNumberText <> "" Then itemDocumentNumberText = Mid(itemDocumentNumberText, 2)
            If InStr(itemDocumentNumberText, My.Resources.Asbestos_Report_RALVORIA159) > 0 Then itemDocumentNumberText = Left(itemDocumentNumberText, InStrRev(itemDocumentNumberText, My.Resources.Asbestos_Report_RALVORIA160) - 1) & My.Resources.Asbestos_Report_RALVORIA161 & Mid(itemDocumentNumberText, InStrRev(itemDocumentNumberText, My.Resources.Asbestos_Report_RALVORIA162) + 1)
            itemDocumentNumberText = Replace(itemDocumentNumberText, My.Resources.Asbestos_Report_RALVORIA163, My.Resources.Asbestos_Report_RALVORIA164)
            ' For the options, the leading separator is kept and a trailing resource string is
            ' appended instead. This lets each stored name be found by the same delimiter-wrapped
            ' search used during merging.
            If option1Text <> "" Then option1Text = option1Text & My.Resources.Asbestos_Report_RALVORIA165
            ' Both names present gives the combined display name 1083. Only the first name gives
            ' 1158, and only the second gives 1159. If neither is found, for example when the text
            ' is empty, the accumulated text is left as it is.
            If InStr(UCase(option1Text), My.Resources.Asbestos_Report_RALVORIA166 & UCase(MessageBuilder.GetDisplayName(1158)) & My.Resources.Asbestos_Report_RALVORIA167) > 0 And InStr(UCase(option1Text), My.Resources.Asbestos_Report_RALVORIA168 & UCase(MessageBuilder.GetDisplayName(1159)) & My.Resources.Asbestos_Report_RALVORIA169) > 0 Then
                option1Text = MessageBuilder.GetDisplayName(1083)
            ElseIf InStr(UCase(option1Text), My.Resources.Asbestos_Report_RALVORIA170 & UCase(MessageBuilder.GetDisplayName(1158)) & My.Resources.Asbestos_Report_RALVORIA171) > 0 Then
                option1Text = MessageBuilder.GetDisplayName(1158)
            ElseIf InStr(UCase(option1Text), My.Resources.Asbestos_Report_RALVORIA172 & UCase(MessageBuilder.GetDisplayName(1159)) & My.Resources.Asbestos_Report_RALVORIA173) > 0 Then
                option1Text = MessageBuilder.GetDisplayName(1159)
            End If
            ' Options 2 and 3 resolve the same way as option 1. Both names present gives 1083, and
            ' a single name keeps its own id.
            If option2Text <> "" Then option2Text = option2Text & My.Resources.Asbestos_Report_RALVORIA174
            If InStr(UCase(option2Text), My.Resources.Asbestos_Report_RALVORIA175 & UCase(MessageBuilder.GetDisplayName(1160)) & My.Resources.Asbestos_Report_RALVORIA176) > 0 And InStr(UCase(option2Text), My.Resources.Asbestos_Report_RALVORIA177 & UCase(MessageBuilder.GetDisplayName(1161)) & My.Resources.Asbestos_Report_RALVORIA178) > 0 Then
                option2Text = MessageBuilder.GetDisplayName(1083)
            ElseIf InStr(UCase(option2Text), My.Resources.Asbestos_Report_RALVORIA179 & UCase(MessageBuilder.GetDisplayName(1160)) & My.Resources.Asbestos_Report_RALVORIA180) > 0 Then
                option2Text = MessageBuilder.GetDisplayName(1160)
            ElseIf InStr(UCase(option2Text), My.Resources.Asbestos_Report_RALVORIA181 & UCase(MessageBuilder.GetDisplayName(1161)) & My.Resources.Asbestos_Report_RALVORIA182) > 0 Then
                option2Text = MessageBuilder.GetDisplayName(1161)
            End If
            If option3Text <> "" Then option3Text = option3Text & My.Resources.Asbestos_Report_RALVORIA183
            If InStr(UCase(option3Text), My.Resources.Asbestos_Report_RALVORIA184 & UCase(MessageBuilder.GetDisplayName(1162)) & My.Resources.Asbestos_Report_RALVORIA185) > 0 And InStr(UCase(option3Text), My.Resources.Asbestos_Report_RALVORIA186 & UCase(MessageBuilder.GetDisplayName(1163)) & My.Resources.Asbestos_Report_RALVORIA187) > 0 Then
                option3Text = MessageBuilder.GetDisplayName(1083)
            ElseIf InStr(UCase(option3Text), My.Resources.Asbestos_Report_RALVORIA188 & UCase(MessageBuilder.GetDisplayName(1162)) & My.Resources.Asbestos_Report_RALVORIA189) > 0 Then
                option3Text = MessageBuilder.GetDisplayName(1162)
            ElseIf InStr(UCase(option3Text), My.Resources.Asbestos_Report_RALVORIA190 & UCase(MessageBuilder.GetDisplayName(1163)) & My.Resources.Asbestos_Report_RALVORIA191) > 0 Then
                option3Text = MessageBuilder.GetDisplayName(1163)
            End If
            ' Option 4 resolves to a different set of ids. Both names present gives 1084. Only
            ' 1079 present gives 1077, and only 1080 present gives 1078, so a single match does
            ' not keep the id it was collected under.
            If option4Text <> "" Then option4Text = option4Text & My.Resources.Asbestos_Report_RALVORIA192
            If InStr(UCase(option4Text), My.Resources.Asbestos_Report_RALVORIA193 & UCase(MessageBuilder.GetDisplayName(1079)) & My.Resources.Asbestos_Report_RALVORIA194) > 0 And InStr(UCase(option4Text), My.Resources.Asbestos_Report_RALVORIA195 & UCase(MessageBuilder.GetDisplayName(1080)) & My.Resources.Asbestos_Report_RALVORIA196) > 0 Then
                option4Text = MessageBuilder.GetDisplayName(1084)
            ElseIf InStr(UCase(option4Text), My.Resources.Asbestos_Report_RALVORIA197 & UCase(MessageBuilder.GetDisplayName(1079)) & My.Resources.Asbestos_Report_RALVORIA198) > 0 Then
                option4Text = MessageBuilder.GetDisplayName(1077)
            ElseIf InStr(UCase(option4Text), My.Resources.Asbestos_Report_RALVORIA199 & UCase(MessageBuilder.GetDisplayName(1080)) & My.Resources.Asbestos_Report_RALVORIA200) > 0 Then
                option4Text = MessageBuilder.GetDisplayName(1078)
            End If
            ' For option 5, both names present gives 1085. A single name, 1081 or 1082, keeps its
            ' own id.
            If option5Text <> "" Then option5Text = option5Text & My.Resources.Asbestos_Report_RALVORIA201
            If InStr(UCase(option5Text), My.Resources.Asbestos_Report_RALVORIA202 & UCase(MessageBuilder.GetDisplayName(1081)) & My.Resources.Asbestos_Report_RALVORIA203) > 0 And InStr(UCase(option5Text), My.Resources.Asbestos_Report_RALVORIA204 & UCase(MessageBuilder.GetDisplayName(1082)) & My.Resources.Asbestos_Report_RALVORIA205) > 0 Then
                option5Text = MessageBuilder.GetDisplayName(1085)
            ElseIf InStr(UCase(option5Text), My.Resources.Asbestos_Report_RALVORIA206 & UCase(MessageBuilder.GetDisplayName(1081)) & My.Resources.Asbestos_Report_RALVORIA207) > 0 Then
                option5Text = MessageBuilder.GetDisplayName(1081)
            ElseIf InStr(UCase(option5Text), My.Resources.Asbestos_Report_RALVORIA208 & UCase(MessageBuilder.GetDisplayName(1082)) & My.Resources.Asbestos_Report_RALVORIA209) > 0 Then
                option5Text = MessageBuilder.GetDisplayName(1082)
            End If
            ' Remarks are tidied last, in the same three steps as the other free-text lists: drop
            ' the first character, edit the last marker, then run a global Replace.
            If remarksText <> "" Then remarksText = Mid(remarksText, 2)
            ' As with the other lists, only the final occurrence of the searched string is
            ' rewritten. Exactly one character at that position is swapped for the replacement
            ' resource string.
            If InStr(remarksText, My.Resources.Asbestos_Report_RALVORIA210) > 0 Then remarksText = Left(remarksText, InStrRev(remarksText, My.Resources.Asbestos_Report_RALVORIA211) - 1) & My.Resources.Asbestos_Report_RALVORIA212 & Mid(remarksText, InStrRev(remarksText, My.Resources.Asbestos_Report_RALVORIA213) + 1)
            remarksText = Replace(remarksText, My.Resources.Asbestos_Report_RALVORIA214, My.Resources.Asbestos_Report_RALVORIA215)
        End If
    End Sub
End Module
End Namespace

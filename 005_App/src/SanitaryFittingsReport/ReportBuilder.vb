' Writes report passages about sanitary fittings into the running report by walking a grid of
' items in ReportHelpers: groups firstGroup..lastGroup, each with ColumnCounts(group) items. Each
' item has parallel arrays of mode, suffix, name, reference, code and measure point.
' BuildMatrixReport and BuildSummaryReport first count the items that qualify and then write one
' line per qualifying item, and they choose that line's trailing punctuation by comparing a
' running count with the first pass's total. AccumulateProgressTotals and BuildPageHeading run the
' same four type-family tests against paired StaticTables slots: they either reset the caller's
' status, subtext and amount, or add to a shared progress total or step a page counter.
' AppendFindingSummary filters items by code prefixes chosen in settings, and ResolveCategoryText
' maps a text to a display name by keyword. Results go out only through General.LKE,
' ReportHelpers.ProcessInputText and ByRef arguments.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports VB = Microsoft.VisualBasic
Imports ZalroRel
Imports AsbestosReportTools
Imports LookupTables
Imports App.ReportFiles
Imports App.Dialogs
Imports ReportDiagnostics
Imports TextTable = StringTable.StringTable

Namespace SanitaryFittingsReport
''' <summary>
''' The module keeps no state of its own. Everything a routine reads comes from ReportHelpers,
''' StaticTables or its arguments, so callers must fill those shared arrays before calling.
''' </summary>
Module ReportBuilder
    ''' <summary>
    ''' Builds the shower passage in two passes. The first counts matching items, the groups that
    ''' hold them and the lines they will take. The second writes either a per-group layout with an
    ''' optional half-way notice, or one flat list, depending on reportKind. Of the settings array
    ''' only element 15 is read.
    ''' </summary>
    Sub BuildMatrixReport(ByRef introText As String, ByRef amountText As String, ByRef unitText As String, ByRef firstGroup As Short, ByRef lastGroup As Short, ByRef extraText As String, ByRef reportKind As String, ByRef nameFlag As String, ByRef optionCode As String, ByRef modeCode As String, ByRef heightText As String, ByRef posX As Integer, ByRef posY As Integer, ByRef posZ As Integer, ByRef styleCode As String, ByRef settings() As String)
        Dim halfReached As Boolean
        Dim entryText As String
        Dim lineText As String
        Dim refText As String
        Dim resolved As String
        Dim message As String
        Dim settingCode As String
        Dim codeGroup As String
        Dim codeFlag As Boolean
        Dim isMatch As Short
        Dim maxCount As Short
        Dim groupIndex As Short
        Dim itemIndex As Short
        Dim matchTotal As Short
        Dim groupTotal As Short
        Dim lineTotal As Short
        Dim groupHits As Short
        Dim groupMatches As Short
        Dim reportedCount As Short
        Dim printedCount As Short
        entryText = ""
        ' settings must reach index 15, or this read throws IndexOutOfRangeException before
        ' anything is written.
        settingCode = settings(15)
        matchTotal = 0
        lineTotal = 0
        groupTotal = 0
        ' When firstGroup is greater than lastGroup this loop and every later group loop do
        ' nothing, and all totals stay at zero.
        For groupIndex = firstGroup To lastGroup
            groupHits = 0
            For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                ' isMatch is a Short, so assigning True stores -1, and the later "= True" test
                ' converts back. Zero therefore means no match. The same two-way match test
                ' appears again in every later pass, so a change to it has to be made in all
                ' copies to keep the counts and the written lines in step.
                isMatch = 0
                If modeCode = TextTable.GetString(564302) Then
                    If ReportHelpers.Modes(groupIndex, itemIndex) = TextTable.GetString(564308) Then isMatch = True
                Else
                    If ReportHelpers.Modes(groupIndex, itemIndex) <> TextTable.GetString(564314) Then isMatch = True
                End If

                If isMatch = True Then
                    ' lineTotal gets one extra line for the first match in each group, standing
                    ' for that group's heading, plus one line per matching item. For example,
                    ' groups with 2, 3 and 0 matches give groupTotal 2, matchTotal 5 and lineTotal
                    ' 7.
                    If groupHits = 0 Then
                        lineTotal = lineTotal + 1
                        groupTotal = groupTotal + 1
                        groupHits = 1
                    End If
                    lineTotal = lineTotal + 1
                    matchTotal = matchTotal + 1
                End If
            Next
        Next
        ' matchTotal is raised to at least 1 so that the list layout's last-item test and the
        ' maxCount test never work against zero.
        If matchTotal = 0 Then matchTotal = 1
        ' The intro block is written only when introText holds something other than spaces.
        ' Otherwise the passage starts directly with the amount sentence.
        If Trim(introText) <> "" Then
            message = "Hefbomen moeten horizontaal gelegen en gelijke hoeken hebben."
            General.LKE(message)
            ReportHelpers.ProcessInputText(introText, StaticTables.EmphasisFlag)
            message = "Douche:"
            ReportHelpers.ProcessInputText(message, StaticTables.EmphasisFlag)
            message = "Volgende punten echter niet:"
            General.LKE(message)
        End If
        ' Two reportKind values choose the per-group layout. Any other value, an empty one
        ' included, falls through to the flat list in the Else branch.
        If reportKind = TextTable.GetString(564466) Or reportKind = TextTable.GetString(564472) Then
            message = "Voorziet de douche elk zijn eigen chromen kastje met deze hoeveelheid " & amountText & " chrome kastjes of chromen" & unitText & " chroom?"
            General.LKE(message)
            ' maxCount becomes 2 only when there is more than one match, more than one group and
            ' optionCode matches. With matchTotal 5, groupTotal 2 and a matching option it is 2,
            ' which turns on the half-way tests below.
            maxCount = 1
            If matchTotal > 1 And optionCode = TextTable.GetString(564662) And groupTotal > 1 Then
                maxCount = 2
                message = "Een maximum van " & Str(maxCount) & " mag volstaan voor vier personen."
                General.LKE(message)
            End If
            ' halfReached and reportedCount are reset before the group loop. printedCount relies
            ' on the VB default of zero for locals and is changed only by the increments and the
            ' -9999 reset below.
            halfReached = False
            reportedCount = 0
            For groupIndex = firstGroup To lastGroup
                groupMatches = 0
                ' Counts this group's matches again with the same kind of test as the first pass.
                ' At the end of the item loop, groupHits is compared with this count to spot the
                ' group's last matching item.
                If modeCode = TextTable.GetString(564762) Then
                    For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                        If ReportHelpers.Modes(groupIndex, itemIndex) = TextTable.GetString(564768) Then groupMatches = groupMatches + 1
                    Next
                Else
                    For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                        If ReportHelpers.Modes(groupIndex, itemIndex) <> TextTable.GetString(564774) Then groupMatches = groupMatches + 1
                    Next
                End If
                ' A group without matches writes nothing at all, not even its heading, which fits
                ' the first pass counting no heading line for it.
                If groupMatches > 0 Then
                    message = TextTable.GetString(564780)
                    General.LKE(message)
                    ' The heading counts in both printedCount and reportedCount, as the extra
                    ' per-group line counted in lineTotal.
                    printedCount = printedCount + 1
                    reportedCount = reportedCount + 1
                    lineText = ReportHelpers.Labels(groupIndex)
                    message = "Hoogte tot mond naald: mimimum 50 cm"
                    General.LKE(message)
                    ' heightText is ByRef, so the " 50" default also changes the caller's variable
                    ' and stays in place for every later group.
                    If heightText = "" Then heightText = " 50"
                    message = " aanwezig op "
                    ' The parentheses around heightText pass a copy, so ProcessRecord cannot
                    ' change heightText even if it takes that argument ByRef.
                    ReportFormatter.ProcessRecord(message, (heightText), posX, posY, posZ)
                    ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
                    message = " cm van de grond"
                    ReportFormatter.ProcessRecord(message, (heightText), posX, posY, posZ)
                    message = "   in het bad"
                    General.LKE(message)
                    message = "    - of pathabb ook"
                    General.LKE(message)
                    ' groupHits is reused here as the number of matching items already written for
                    ' the current group.
                    groupHits = 0

                    ' One reportKind value gets a three-line note about other fittings; the other
                    ' per-group kind gets a single line.
                    If reportKind = TextTable.GetString(564990) Then
                        message = "    - of voor andere sanitaire installaties"
                        General.LKE(message)
                        message = "      van de lavabo slechts 1 kraan"
                        General.LKE(message)
                        message = "      (warm of koud)"
                        General.LKE(message)
                    Else
                        message = "    - of voor lavabo en bidet,"
                        General.LKE(message)
                    End If
                    For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                        isMatch = 0
                        If modeCode = TextTable.GetString(565590) Then
                            If ReportHelpers.Modes(groupIndex, itemIndex) = TextTable.GetString(565596) Then
                                isMatch = True
                            End If
                        Else
                            If ReportHelpers.Modes(groupIndex, itemIndex) <> TextTable.GetString(565602) Then
                                isMatch = True
                            End If
                        End If

                        If isMatch = True Then
                            groupHits = groupHits + 1
                            printedCount = printedCount + 1
                            reportedCount = reportedCount + 1
                            ' Each item line starts with the suffix. When nameFlag is non-empty, "
                            ' mm " and the item's name are added.
                            lineText = ""
                            lineText = lineText & ReportHelpers.Suffixes(groupIndex, itemIndex)
                            If nameFlag <> "" Then lineText = lineText & " mm " & ReportHelpers.Names(groupIndex, itemIndex)
                            ' styleCode selects one of three additions: a reference comparison,
                            ' nothing, or a height and measure point built from the resolved code
                            ' entry.
                            If styleCode = TextTable.GetString(565620) Then
                                ' The reference is added only when it differs from the suffix,
                                ' ignoring case and surrounding spaces. A trailing period is
                                ' dropped and the first letter is lower-cased, so "Zie plan."
                                ' becomes "zie plan".
                                If Trim(LCase(ReportHelpers.References(groupIndex, itemIndex))) <> Trim(LCase(ReportHelpers.Suffixes(groupIndex, itemIndex))) Then
                                    refText = ReportHelpers.References(groupIndex, itemIndex)
                                    If refText <> "" Then
                                        If Right(refText, 1) = "." Then refText = Left(refText, Len(refText) - 1)
                                        refText = LCase(Left(refText, 1)) & Mid(refText, 2)
                                        lineText = lineText & " dimensies tekening komen niet overeen met " & refText
                                    End If
                                End If
                            Else
                                If styleCode = TextTable.GetString(565640) Then
                                Else
                                    ' ResolveCodeEntry is called once to get the code group and
                                    ' again for the entry passed to ExpandFieldExpression.
                                    ' codeFlag is set to True before each call, so every call
                                    ' starts from the same flag value even if an earlier call
                                    ' changed it.
                                    codeFlag = True
                                    resolved = AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, "")
                                    codeGroup = AsbestosReport.ReportBuilder.GetCodeGroup(resolved)
                                    ' The code group is passed to ExpandFieldExpression only when
                                    ' settingCode equals this table string. Otherwise an empty
                                    ' group is passed.
                                    If settingCode = TextTable.GetString(565646) Then
                                        codeFlag = True
                                        refText = ReportGeneration.ReportBuilder.ExpandFieldExpression(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, ""), settingCode, codeGroup)
                                    Else
                                        codeFlag = True
                                        resolved = AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, "")
                                        refText = ReportGeneration.ReportBuilder.ExpandFieldExpression(resolved, settingCode, "")
                                    End If
                                    ' A height phrase is added only when the expansion produced
                                    ' text, so an empty expansion leaves no dangling "op ... cm".
                                    If refText <> "" Then lineText = lineText & " op " & refText & " cm van de grond"
                                    ' A blank or "." measure point means the needle case, and
                                    ' exactly ";" means the jug case. The ";" test is not trimmed,
                                    ' so " ; " falls through to the last branch and is quoted as
                                    ' it stands.
                                    If Trim(ReportHelpers.MeasurePoints(groupIndex, itemIndex)) = "" Or Trim(ReportHelpers.MeasurePoints(groupIndex, itemIndex)) = "." Then
                                        lineText = lineText & " aangemeten in naald "
                                    Else
                                        If ReportHelpers.MeasurePoints(groupIndex, itemIndex) = ";" Then
                                            lineText = lineText & " aangemeten in kan"
                                        Else
                                            lineText = lineText & " aangemeten in doorlaat van kraan - " & ReportHelpers.MeasurePoints(groupIndex, itemIndex)
                                        End If
                                    End If
                                End If
                            End If
                            If maxCount > 1 Then
                                ' lineTotal / 2 is a floating-point division. With lineTotal 7 the
                                ' limit is 3.5, so the fourth printed line is the first to set
                                ' halfReached.
                                If printedCount >= lineTotal / 2 Then
                                    halfReached = True
                                End If
                            End If
                            ' The group's last matching item ends with " (", and the bracket is
                            ' closed with ")" unless the half-way point was reached or, with
                            ' maxCount above 1, every counted line has been reported. Earlier
                            ' items in the group end with "; ".
                            If groupHits = groupMatches Then
                                lineText = lineText & " ("
                                If halfReached Then
                                Else
                                    If maxCount > 1 And reportedCount >= lineTotal Then
                                        lineText = lineText
                                    Else
                                        lineText = lineText & ")"
                                    End If
                                End If
                            Else
                                lineText = lineText & ";"
                                lineText = lineText & " "
                            End If
                            ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
                        End If
                    Next
                    ' Writes a not-present line when the item loop wrote nothing for a group that
                    ' still passed the count test above.
                    If groupHits = 0 Then
                        lineText = ".           - niet aanwezig"
                        ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
                    End If
                    ' Once the half-way point is passed, the notice is shown and printedCount
                    ' drops to -9999, so the half test cannot fire again in this run. halfReached
                    ' is also cleared so the next group starts fresh.
                    If halfReached Then
                        ReportFormatter.ShowNotice()
                        printedCount = -9999
                        halfReached = False
                    Else
                        ' The closing sentence about distribution pipes is left out only when
                        ' maxCount is above 1 and reportedCount has reached lineTotal.
                        If maxCount > 1 And reportedCount >= lineTotal Then
                        Else
                            message = "distributieleidingen -.- bakken mogen niet voorkomen in een douche."
                            General.LKE(message)
                        End If
                    End If
                    ' For two reportKind values a corner-placement note follows, built from
                    ' amountText and unitText. It is skipped under the same all-reported
                    ' condition.
                    If reportKind = TextTable.GetString(565878) Or reportKind = TextTable.GetString(565884) Then
                        If maxCount > 1 And reportedCount >= lineTotal Then
                        Else
                            message = "Indien stortbakjes in de hoek van een douchestraal voorkomen,"
                            General.LKE(message)
                            message = TextTable.GetString(565966) & amountText & TextTable.GetString(566022) & unitText & TextTable.GetString(566054)
                            General.LKE(message)
                        End If
                    End If
                End If
            Next
            ' With the split enabled, two closing lines follow, and each is preceded by a pause
            ' taken from FloatTable(33) and FloatTable(34).
            If maxCount > 1 Then
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(33))
                message = "stortbakjes van 1 eenheid."
                General.LKE(message)
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(34))
                message = "STATIEBAKKEN  VAN 1 eenheid."
                General.LKE(message)
            End If
        Else
            ' Flat-list layout, used for every reportKind not handled above. It writes one running
            ' list over all groups, with no group headings.
            message = "Hoeveelheid mag niet minder zijn dan " & amountText & TextTable.GetString(566270) & unitText & TextTable.GetString(566302)
            General.LKE(message)
            ' Here groupHits is not reset per group, so it counts matches over the whole run.
            ' Compared with matchTotal, it finds the last item overall: with matchTotal 5, the
            ' first four lines end with "," and the fifth with nothing.
            groupHits = 0
            message = "Volgende punten controleerden we in:"
            General.LKE(message)
            For groupIndex = firstGroup To lastGroup
                For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                    isMatch = 0
                    If modeCode = TextTable.GetString(566444) Then
                        If ReportHelpers.Modes(groupIndex, itemIndex) = TextTable.GetString(566450) Then isMatch = True
                    Else
                        If ReportHelpers.Modes(groupIndex, itemIndex) <> TextTable.GetString(566456) Then isMatch = True
                    End If

                    If isMatch = True Then
                        groupHits = groupHits + 1
                        lineText = ""
                        ' In this style the suffix is lower-cased, the name is wrapped in table
                        ' strings before it when nameFlag is set, and a non-empty alternative
                        ' suffix is joined with " of ".
                        If styleCode = TextTable.GetString(566462) Then
                            If nameFlag <> "" Then lineText = TextTable.GetString(566474) & ReportHelpers.Names(groupIndex, itemIndex) & TextTable.GetString(566488)
                            lineText = lineText & LCase(ReportHelpers.Suffixes(groupIndex, itemIndex))
                            If ReportHelpers.AltSuffixes(groupIndex, itemIndex) <> "" Then lineText = lineText & " of " & LCase(ReportHelpers.AltSuffixes(groupIndex, itemIndex))
                        Else
                            lineText = lineText & ReportHelpers.Suffixes(groupIndex, itemIndex)
                            If nameFlag <> "" Then lineText = lineText & " mm " & ReportHelpers.Names(groupIndex, itemIndex)
                        End If
                        ' Unlike the per-group layout, a non-empty reference is appended here even
                        ' when it equals the suffix, with the same trailing-period and
                        ' first-letter handling.
                        If styleCode = TextTable.GetString(566516) Then
                            refText = ReportHelpers.References(groupIndex, itemIndex)
                            If refText <> "" Then
                                If Right(refText, 1) = "." Then refText = Left(refText, Len(refText) - 1)
                                refText = LCase(Left(refText, 1)) & Mid(refText, 2)
                                lineText = lineText & ", in overeenstemming met " & refText
                            End If
                        Else
                            If styleCode = TextTable.GetString(566536) Then
                            Else
                                codeFlag = True
                                resolved = AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, "")
                                codeGroup = AsbestosReport.ReportBuilder.GetCodeGroup(resolved)
                                If settingCode = TextTable.GetString(566542) Then
                                    codeFlag = True
                                    refText = ReportGeneration.ReportBuilder.ExpandFieldExpression(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, ""), settingCode, codeGroup)
                                Else
                                    codeFlag = True
                                    resolved = AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, "")
                                    refText = ReportGeneration.ReportBuilder.ExpandFieldExpression(resolved, settingCode, "")
                                End If
                                If refText <> "" Then lineText = lineText & " op " & refText & " cm van de grond"
                                If Trim(ReportHelpers.MeasurePoints(groupIndex, itemIndex)) = "" Or Trim(ReportHelpers.MeasurePoints(groupIndex, itemIndex)) = "." Then
                                    lineText = lineText & " aangemeten in naald "
                                Else
                                    If ReportHelpers.MeasurePoints(groupIndex, itemIndex) = ";" Then
                                        lineText = lineText & " aangemeten in kan"
                                    Else
                                        lineText = lineText & " aangemeten in doorlaat van kraan - " & ReportHelpers.MeasurePoints(groupIndex, itemIndex)
                                    End If
                                End If
                            End If
                        End If
                        If groupHits = matchTotal Then
                            lineText = lineText & ""
                        Else
                            lineText = lineText & ","
                        End If

                        lineText = lineText & ""
                        ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
                    End If
                Next
            Next
            ' Nothing matched in any group, so a single not-present line replaces the list.
            If groupHits = 0 Then
                lineText = "  - niet aanwezig"
                ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
            End If
            message = "Verwacht wordt ten minste 1 badkamer en 1 stortbad per "
            General.LKE(message)
        End If
        ' This closing table string is written after either layout.
        message = TextTable.GetString(566768)
        General.LKE(message)
    End Sub
    ''' <summary>
    ''' Builds a shorter shower passage. An item qualifies unless TypeCodesA is "b" and TypeCodesB
    ''' is not "b". Both tests are case-sensitive, so "B" in TypeCodesA still qualifies. A counting
    ''' pass comes first, then a pass writes one line per qualifying item.
    ''' </summary>
    Public Sub BuildSummaryReport(ByRef introText As String, ByRef amountText As String, ByRef unitText As String, ByRef firstGroup As Short, ByRef lastGroup As Short, ByRef extraText As String, ByRef reportKind As String)
        Dim entryText As String
        Dim lineText As String
        Dim expanded As String
        Dim resolved As String
        Dim message As String
        Dim codeFlag As Boolean
        Dim groupIndex As Short
        Dim itemIndex As Short
        Dim expectedCount As Short
        Dim foundCount As Short
        entryText = ""
        expectedCount = 0
        For groupIndex = firstGroup To lastGroup
            For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                If ReportHelpers.TypeCodesA(groupIndex, itemIndex) <> "b" Or ReportHelpers.TypeCodesB(groupIndex, itemIndex) = "b" Then
                    expectedCount = expectedCount + 1
                End If
            Next
        Next
        ' expectedCount is raised to at least 1. With no qualifying items the writing loop never
        ' reaches it, and the empty case is handled after the loop.
        If expectedCount = 0 Then expectedCount = 1
        ' The intro block is written only when introText holds more than spaces. The amount
        ' sentence and the list heading after it are always written.
        If Trim(introText) <> "" Then
            message = "Douche:"
            General.LKE(message)
            ReportHelpers.ProcessInputText(introText, StaticTables.EmphasisFlag)
            message = TextTable.GetString(566886)
            ReportHelpers.ProcessInputText(message, StaticTables.EmphasisFlag)
            message = "Volgende punten echter niet:"
            General.LKE(message)
        End If
        message = "Er wordt een douche van " & amountText & TextTable.GetString(567018) & unitText & TextTable.GetString(567050)
        General.LKE(message)
        foundCount = 0
        message = "Volgende punten controleerden we in:"
        General.LKE(message)
        For groupIndex = firstGroup To lastGroup
            For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                If ReportHelpers.TypeCodesA(groupIndex, itemIndex) <> "b" Or ReportHelpers.TypeCodesB(groupIndex, itemIndex) = "b" Then
                    foundCount = foundCount + 1
                    lineText = ""
                    lineText = lineText & ReportHelpers.Suffixes(groupIndex, itemIndex)
                    ' One reportKind value puts the name and the expansion between table strings,
                    ' or only the name when the expansion is empty. Any other value adds the
                    ' expansion only when it is non-empty and otherwise leaves the bare suffix.
                    If reportKind = TextTable.GetString(567204) Then
                        codeFlag = True
                        resolved = AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, "")
                        expanded = ReportGeneration.ReportBuilder.ExpandFieldExpression(resolved, "", "")

                        If expanded <> "" Then
                            lineText = lineText & TextTable.GetString(567210) & ReportHelpers.Names(groupIndex, itemIndex) & TextTable.GetString(567218) & expanded & TextTable.GetString(567248)
                        Else
                            lineText = lineText & TextTable.GetString(567256) & ReportHelpers.Names(groupIndex, itemIndex) & TextTable.GetString(567264)
                        End If
                    Else
                        codeFlag = True
                        resolved = AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, itemIndex, entryText, codeFlag, "")
                        expanded = ReportGeneration.ReportBuilder.ExpandFieldExpression(resolved, "", "")
                        If expanded <> "" Then
                            lineText = lineText & TextTable.GetString(567272) & expanded & TextTable.GetString(567280)
                        End If
                    End If
                    ' foundCount counts qualifying items across all groups. With expectedCount 3,
                    ' items one and two end with "," and the third ends the sentence.
                    If foundCount = expectedCount Then
                        lineText = lineText & " is tegenover elkaar geplaatst."
                    Else
                        lineText = lineText & ","
                    End If
                    ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
                End If
            Next
        Next
        ' No item qualified, so a single table-string line stands in for the list.
        If foundCount = 0 Then
            lineText = TextTable.GetString(567306)
            ReportHelpers.ProcessInputText(lineText, StaticTables.EmphasisFlag)
        End If
        ' Both closing lines are written whatever the list contained.
        message = "Er moeten minstens 2 douches op elke 200 m²  zijn."
        General.LKE(message)
        message = TextTable.GetString(567368)
        General.LKE(message)
    End Sub
    ''' <summary>
    ''' Handles four type families, each tied to a mode slot and a count slot in StaticTables: AJ
    ''' with AI, AH with AG, L with BX, and J with DS. For the first pair of categories and a
    ''' matching status, it resets the caller's status, subtext and amount when the family's mode
    ''' and count allow. For the second pair, it adds amount times the family count minus one to
    ''' STARTRAP.giTelOleVoortgangTotaal and then clears amount.
    ''' </summary>
    Sub AccumulateProgressTotals(ByRef categoryText As String, ByRef typeText As String, ByRef statusText As String, ByRef subText As String, ByRef amount As Short)
        Dim isAllowed As Boolean
        Dim checkA As Boolean
        Dim checkB As Boolean
        ' categoryText is trimmed and upper-cased before comparison, so surrounding spaces are
        ' ignored and the table strings are met in upper case.
        If UCase(Trim(categoryText)) = TextTable.GetString(573308) Or UCase(Trim(categoryText)) = TextTable.GetString(573338) Then
            If statusText = TextTable.GetString(573364) Then
                ' Each family test accepts typeText equal to one table string as written, or equal
                ' to others after upper-casing it. The later families repeat this pattern with
                ' their own strings.
                checkA = typeText = TextTable.GetString(573370) Or UCase(typeText) = TextTable.GetString(573376) Or UCase(typeText) = TextTable.GetString(573410)
                If checkA Then
                    ' A mode slot of 1 leaves everything unchanged. A value of 2 or 3 resets only
                    ' when the paired count is above 1.
                    checkB = StaticTables.ShortSlotAJ = 1
                    If checkB Then
                    Else
                        checkB = StaticTables.ShortSlotAJ = 2 Or StaticTables.ShortSlotAJ = 3
                        If checkB Then
                            checkA = StaticTables.ShortSlotAI > 1
                            If checkA Then
                                statusText = TextTable.GetString(573460)
                                subText = TextTable.GetString(573466)
                                amount = 0
                            End If
                        End If
                    End If
                Else
                    checkB = typeText = TextTable.GetString(573500) Or UCase(typeText) = TextTable.GetString(573506) Or UCase(typeText) = TextTable.GetString(573544)
                    If checkB Then
                        checkA = StaticTables.ShortSlotAH = 1
                        If checkA Then
                        Else
                            checkB = StaticTables.ShortSlotAH = 2 Or StaticTables.ShortSlotAH = 3
                            If checkB Then
                                checkA = StaticTables.ShortSlotAG > 1
                                If checkA Then
                                    statusText = TextTable.GetString(573598)
                                    subText = TextTable.GetString(573604)
                                    amount = 0
                                End If
                            End If
                        End If
                    Else
                        checkB = typeText = TextTable.GetString(573642) Or UCase(typeText) = TextTable.GetString(573648)
                        If checkB Then
                            ' For this family and the next, only mode value 3 triggers the reset.
                            ' Value 2 leaves the arguments as they are.
                            checkA = StaticTables.ShortSlotL = 1
                            If checkA Then
                            Else
                                checkB = StaticTables.ShortSlotL = 3
                                If checkB Then
                                    checkA = StaticTables.CountBX > 1
                                    If checkA Then
                                        statusText = TextTable.GetString(573688)
                                        subText = TextTable.GetString(573694)
                                        amount = 0
                                    End If
                                Else
                                End If
                            End If
                        Else
                            checkB = typeText = TextTable.GetString(573734) Or UCase(typeText) = TextTable.GetString(573740) Or UCase(typeText) = TextTable.GetString(573772)
                            If checkB Then
                                checkA = StaticTables.ShortSlotJ = 1
                                If checkA Then
                                Else
                                    checkB = StaticTables.ShortSlotJ = 3
                                    If checkB Then
                                        checkA = StaticTables.CountDS > 1
                                        If checkA Then
                                            statusText = TextTable.GetString(573820)
                                            subText = TextTable.GetString(573826)
                                            amount = 0
                                        End If
                                    Else
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Else
            If UCase(Trim(categoryText)) = TextTable.GetString(573858) Or UCase(Trim(categoryText)) = TextTable.GetString(573886) Then
                isAllowed = True
                ' The add is allowed only when status is one of two values and subText pairs with
                ' the type family tested on the same line. The four pairings below each switch
                ' isAllowed back on.
                If statusText <> TextTable.GetString(573910) And statusText <> TextTable.GetString(573916) Then
                    isAllowed = False
                Else
                    isAllowed = False
                    If subText = TextTable.GetString(573922) And (typeText = TextTable.GetString(573956) Or UCase(typeText) = TextTable.GetString(573962) Or UCase(typeText) = TextTable.GetString(573996)) Then isAllowed = True
                    If subText = TextTable.GetString(574046) And (typeText = TextTable.GetString(574084) Or UCase(typeText) = TextTable.GetString(574090) Or UCase(typeText) = TextTable.GetString(574128)) Then isAllowed = True
                    If subText = TextTable.GetString(574182) And (typeText = TextTable.GetString(574222) Or UCase(typeText) = TextTable.GetString(574228)) Then isAllowed = True
                    If subText = TextTable.GetString(574268) And (typeText = TextTable.GetString(574300) Or UCase(typeText) = TextTable.GetString(574306) Or UCase(typeText) = TextTable.GetString(574338)) Then isAllowed = True
                End If

                If isAllowed Then
                    checkA = typeText = TextTable.GetString(574386) Or UCase(typeText) = TextTable.GetString(574392) Or UCase(typeText) = TextTable.GetString(574426)
                    If checkA Then
                        ' The total grows by amount times one less than the family count. For
                        ' example, amount 4 with ShortSlotAI at 3 adds 8, and a count of 1 adds
                        ' nothing.
                        STARTRAP.giTelOleVoortgangTotaal = STARTRAP.giTelOleVoortgangTotaal + amount * (StaticTables.ShortSlotAI - 1)
                    Else
                        checkB = typeText = TextTable.GetString(574476) Or UCase(typeText) = TextTable.GetString(574482) Or UCase(typeText) = TextTable.GetString(574520)
                        If checkB Then
                            STARTRAP.giTelOleVoortgangTotaal = STARTRAP.giTelOleVoortgangTotaal + amount * (StaticTables.ShortSlotAG - 1)
                        Else
                            checkB = typeText = TextTable.GetString(574574) Or UCase(typeText) = TextTable.GetString(574580)
                            If checkB Then
                                STARTRAP.giTelOleVoortgangTotaal = STARTRAP.giTelOleVoortgangTotaal + amount * (StaticTables.CountBX - 1)
                            Else
                                checkB = typeText = TextTable.GetString(574620) Or UCase(typeText) = TextTable.GetString(574626) Or UCase(typeText) = TextTable.GetString(574658)
                                If checkB Then
                                    STARTRAP.giTelOleVoortgangTotaal = STARTRAP.giTelOleVoortgangTotaal + amount * (StaticTables.CountDS - 1)
                                End If
                            End If

                        End If
                    End If
                    ' Clearing amount means a repeat call with the same variables adds nothing
                    ' further, and status is set to a fixed table string.
                    amount = 0
                    statusText = TextTable.GetString(574706)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the same family and slot tests as AccumulateProgressTotals, keyed by pageType instead
    ''' of category. For 234 and 236 it resets status, subtext and count, shrinks headings and sets
    ''' titles(1) from the family's first text slot. For 235 and 237 it steps pageIndex through the
    ''' family's pages, and only in that case does it return a non-empty table string.
    ''' </summary>
    Public Function BuildPageHeading(ByRef pageType As Short, ByRef typeText As String, ByRef statusText As String, ByRef subText As String, ByRef count As Short, ByRef titles() As String, ByRef headings() As String, ByRef lineIndex As Short, ByRef pageIndex As Short) As String
        Dim isAllowed As Boolean
        BuildPageHeading = ""
        Dim checkA As Boolean
        Dim checkB As Boolean
        ' Any pageType outside 234 to 237 skips both branches and returns the empty string set
        ' above, with every argument unchanged.
        If pageType = 234 Or pageType = 236 Then
            If statusText = TextTable.GetString(574712) Then
                checkA = typeText = TextTable.GetString(574718) Or UCase(typeText) = TextTable.GetString(574724) Or UCase(typeText) = TextTable.GetString(574758)
                If checkA Then
                    checkB = StaticTables.ShortSlotAJ = 1
                    If checkB Then
                    Else
                        checkB = StaticTables.ShortSlotAJ = 2 Or StaticTables.ShortSlotAJ = 3
                        If checkB Then
                            checkA = StaticTables.ShortSlotAI > 1
                            If checkA Then
                                statusText = TextTable.GetString(574808)
                                subText = TextTable.GetString(574814)
                                count = 0
                                ' ReDim without Preserve leaves headings with the single element 0
                                ' and discards its old contents. titles must already reach index
                                ' 1.
                                ReDim headings(count)
                                titles(1) = StaticTables.TextSlotsDU(1)
                            End If

                        End If
                    End If
                Else
                    checkB = typeText = TextTable.GetString(574848) Or UCase(typeText) = TextTable.GetString(574854) Or UCase(typeText) = TextTable.GetString(574892)
                    If checkB Then
                        checkA = StaticTables.ShortSlotAH = 1
                        If checkA Then
                        Else
                            checkB = StaticTables.ShortSlotAH = 2 Or StaticTables.ShortSlotAH = 3
                            If checkB Then
                                checkA = StaticTables.ShortSlotAG > 1
                                If checkA Then
                                    statusText = TextTable.GetString(574946)
                                    subText = TextTable.GetString(574952)
                                    count = 0
                                    ReDim headings(count)
                                    titles(1) = StaticTables.TextSlotsDT(1)
                                End If
                            End If
                        End If
                    Else
                        checkB = typeText = TextTable.GetString(574990) Or UCase(typeText) = TextTable.GetString(574996)
                        If checkB Then
                            checkA = StaticTables.ShortSlotL = 1
                            If checkA Then
                            Else
                                checkB = StaticTables.ShortSlotL = 3
                                If checkB Then
                                    checkA = StaticTables.CountBX > 1
                                    If checkA Then
                                        statusText = TextTable.GetString(575036)
                                        subText = TextTable.GetString(575042)
                                        count = 0
                                        ReDim headings(count)
                                        titles(1) = StaticTables.TextSlotsBX(1)
                                    End If
                                Else
                                End If
                            End If
                        Else
                            checkB = typeText = TextTable.GetString(575082) Or UCase(typeText) = TextTable.GetString(575088) Or UCase(typeText) = TextTable.GetString(575120)
                            If checkB Then
                                checkA = StaticTables.ShortSlotJ = 1
                                If checkA Then
                                Else
                                    checkB = StaticTables.ShortSlotJ = 3
                                    If checkB Then
                                        checkA = StaticTables.CountDS > 1
                                        If checkA Then
                                            statusText = TextTable.GetString(575168)
                                            subText = TextTable.GetString(575174)
                                            count = 0
                                            ReDim headings(count)
                                            titles(1) = StaticTables.TextSlotsDS(1)
                                        End If
                                    Else
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Else
            checkB = pageType = 235 Or pageType = 237
            If checkB Then
                isAllowed = True
                ' The same status and subText pairing rule as in AccumulateProgressTotals decides
                ' whether the page step happens at all.
                If statusText <> TextTable.GetString(575206) And statusText <> TextTable.GetString(575212) Then
                    isAllowed = False
                Else
                    isAllowed = False
                    If subText = TextTable.GetString(575218) And (typeText = TextTable.GetString(575252) Or UCase(typeText) = TextTable.GetString(575258) Or UCase(typeText) = TextTable.GetString(575292)) Then isAllowed = True
                    If subText = TextTable.GetString(575342) And (typeText = TextTable.GetString(575380) Or UCase(typeText) = TextTable.GetString(575386) Or UCase(typeText) = TextTable.GetString(575424)) Then isAllowed = True
                    If subText = TextTable.GetString(575478) And (typeText = TextTable.GetString(575518) Or UCase(typeText) = TextTable.GetString(575524)) Then isAllowed = True
                    If subText = TextTable.GetString(575564) And (typeText = TextTable.GetString(575596) Or UCase(typeText) = TextTable.GetString(575602) Or UCase(typeText) = TextTable.GetString(575634)) Then isAllowed = True
                End If
                If isAllowed Then
                    ' lineIndex is reset on every allowed path, so a heading always starts the new
                    ' page at line zero.
                    lineIndex = 0
                    checkB = typeText = TextTable.GetString(575682) Or UCase(typeText) = TextTable.GetString(575688) Or UCase(typeText) = TextTable.GetString(575722)
                    If checkB Then
                        ' Paging wraps: with ShortSlotAI at 3, pageIndex 1 goes to 2 with title
                        ' DU(2), then to 3 with DU(3), then meets the limit, clears the title and
                        ' returns to 1. The text slot array must reach the family count.
                        checkA = pageIndex >= StaticTables.ShortSlotAI
                        If checkA Then
                            statusText = TextTable.GetString(575772)
                            subText = ""
                            titles(1) = ""
                            lineIndex = 0
                            pageIndex = 1
                        Else
                            pageIndex = pageIndex + 1
                            titles(1) = StaticTables.TextSlotsDU(pageIndex)
                            lineIndex = 0
                            statusText = TextTable.GetString(575778)
                        End If

                    Else
                        checkB = typeText = TextTable.GetString(575784) Or UCase(typeText) = TextTable.GetString(575790) Or UCase(typeText) = TextTable.GetString(575828)
                        If checkB Then
                            checkA = pageIndex >= StaticTables.ShortSlotAG
                            If checkA Then
                                statusText = TextTable.GetString(575882)
                                subText = ""
                                titles(1) = ""
                                lineIndex = 0
                                pageIndex = 1
                            Else
                                pageIndex = pageIndex + 1
                                titles(1) = StaticTables.TextSlotsDT(pageIndex)
                                lineIndex = 0
                                statusText = TextTable.GetString(575888)
                            End If

                        Else
                            checkB = typeText = TextTable.GetString(575894) Or UCase(typeText) = TextTable.GetString(575900)
                            If checkB Then
                                checkA = pageIndex >= StaticTables.CountBX
                                If checkA Then
                                    statusText = TextTable.GetString(575940)
                                    subText = ""
                                    titles(1) = ""
                                    lineIndex = 0
                                    pageIndex = 1
                                Else
                                    pageIndex = pageIndex + 1
                                    titles(1) = StaticTables.TextSlotsBX(pageIndex)
                                    lineIndex = 0
                                    statusText = TextTable.GetString(575946)
                                End If

                            Else
                                checkB = typeText = TextTable.GetString(575952) Or UCase(typeText) = TextTable.GetString(575958) Or UCase(typeText) = TextTable.GetString(575990)
                                If checkB Then
                                    checkA = pageIndex >= StaticTables.CountDS
                                    If checkA Then
                                        statusText = TextTable.GetString(576038)
                                        subText = ""
                                        titles(1) = ""
                                        lineIndex = 0
                                        pageIndex = 1
                                    Else
                                        pageIndex = pageIndex + 1
                                        titles(1) = StaticTables.TextSlotsDS(pageIndex)
                                        lineIndex = 0
                                        statusText = TextTable.GetString(576044)
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The heading string is returned for every allowed step, the wrap case
                    ' included. A call that is not allowed returns "".
                    BuildPageHeading = TextTable.GetString(576050)
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Counts the items whose mode differs from a table string and whose code passes the filters
    ''' chosen in settings(2) to settings(4). With no such item it writes settings(7). Otherwise it
    ''' writes settings(5), a count sentence and a per-group list of matches. settings must reach
    ''' index 7.
    ''' </summary>
    Sub AppendFindingSummary(ByRef settings() As String)
        Dim itemIndex As Short
        Dim isMatch As Short
        Dim limitCount As Short
        Dim matchCount As Short
        Dim groupIndex As Short
        Dim listedCount As Short
        Dim countText As String
        Dim totalText As String
        Dim lineText As String
        Dim entryLine As String
        matchCount = 0
        For groupIndex = 1 To ReportHelpers.GroupCount
            For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                ' InStr(...) = 1 means the code starts with the filter string. Each enabled filter
                ' can only set the match, so the three prefix filters combine as OR.
                If ReportHelpers.Modes(groupIndex, itemIndex) <> TextTable.GetString(576068) Then
                    isMatch = 0
                    If settings(2) = TextTable.GetString(576074) Then
                        If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576080)) = 1 Then isMatch = True
                    End If
                    If settings(3) = TextTable.GetString(576090) Then
                        If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576096)) = 1 Then isMatch = True
                    End If
                    If settings(4) = TextTable.GetString(576106) Then
                        If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576112)) = 1 Then isMatch = True
                    End If
                    ' When all three settings hold these particular values, an item also matches
                    ' if its code contains none of the three strings. InStr returns 0 for not
                    ' found.
                    If settings(4) = TextTable.GetString(576122) And settings(3) = TextTable.GetString(576128) And settings(2) = TextTable.GetString(576134) Then
                        If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576140)) = 0 And InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576150)) = 0 And InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576160)) = 0 Then isMatch = True
                    End If
                    If isMatch = True Then matchCount = matchCount + 1
                Else
                End If
            Next
        Next
        If matchCount = 0 Then
            If Trim(settings(7)) <> "" Then ReportHelpers.ProcessInputText(settings(7), StaticTables.EmphasisFlag)
        Else
            If Trim(settings(5)) <> "" Then ReportHelpers.ProcessInputText(settings(5), StaticTables.EmphasisFlag)
            countText = "-"
            totalText = "-"
            ' Val reads leading digits and stops at the first character that is not numeric, so
            ' "12 stuks" gives "12" and text without leading digits gives "0". Both counts show
            ' the same value. Without settings(6) they show "-".
            If settings(6) <> "" Then
                countText = Val(settings(6))
                totalText = Val(settings(6))
            End If
            lineText = "Volgende " & countText & " lavabo's zijn zonder kraan. Ze moeten toch voorzien zijn van" & totalText & " van de lavabo's zijn voorzien van een kraan."
            General.LKE(lineText)

            ' Every group gets its two heading lines and its closing line, even when none of its
            ' items match.
            For groupIndex = 1 To ReportHelpers.GroupCount
                lineText = TextTable.GetString(576366)
                General.LKE(lineText)
                lineText = TextTable.GetString(576390)
                General.LKE(lineText)
                For itemIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                    isMatch = 0
                    ' This repeats the counting filter, so the listed items are exactly those
                    ' counted in matchCount.
                    If ReportHelpers.Modes(groupIndex, itemIndex) <> TextTable.GetString(576672) Then
                        If settings(2) = TextTable.GetString(576678) Then
                            If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576684)) = 1 Then isMatch = True
                        End If
                        If settings(3) = TextTable.GetString(576694) Then
                            If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576700)) = 1 Then isMatch = True
                        End If
                        If settings(4) = TextTable.GetString(576710) Then
                            If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576716)) = 1 Then isMatch = True
                        End If
                        If settings(4) = TextTable.GetString(576726) And settings(3) = TextTable.GetString(576732) And settings(2) = TextTable.GetString(576738) Then
                            If InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576744)) = 0 And InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576754)) = 0 And InStr(ReportHelpers.Codes(groupIndex, itemIndex), TextTable.GetString(576764)) = 0 Then isMatch = True
                        End If
                    End If
                    If isMatch = True Then
                        listedCount = listedCount + 1
                        entryLine = ""
                        entryLine = entryLine & ReportHelpers.Suffixes(groupIndex, itemIndex) & " bevestigd op " & ReportHelpers.Labels(groupIndex)
                        entryLine = entryLine & " aangemeten in: "
                        ReportHelpers.ProcessInputText(entryLine, StaticTables.EmphasisFlag)
                    End If
                Next
                lineText = TextTable.GetString(576792)
                General.LKE(lineText)
            Next

            If limitCount > 1 Then
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(33))
                lineText = "Aantal kranen is niet toereikend."
                General.LKE(lineText)
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(34))
                lineText = "Het aantal wasbekkens mag toch niet hoger zijn dan 2 maal het aantal kranen."
                General.LKE(lineText)
            End If
            ' The final table-string line is written only in the branch where something matched.
            lineText = TextTable.GetString(576902)
            General.LKE(lineText)
        End If
    End Sub
    ''' <summary>
    ''' Returns sourceText unchanged, optionally lower-cased, unless settings(2) equals a table
    ''' string. In that case keywords in the text pick display name 15, 17 or 16, falling back to
    ''' the text itself. The keyword tests lower-case the text, so they ignore case. sourceText is
    ''' ByVal, so the caller's string is never changed.
    ''' </summary>
    Public Function ResolveCategoryText(ByVal sourceText As String, ByRef settings() As String) As String
        Dim originalText As String
        Dim result As String
        originalText = sourceText
        result = ""
        If settings(2) <> TextTable.GetString(576938) Then
            result = originalText
            If settings(3) = TextTable.GetString(576944) Then result = LCase(originalText)
        Else
            ' Texts containing this table string or "gegemaild" get display name 15, and this test
            ' runs before every other keyword.
            If InStr(LCase(sourceText), TextTable.GetString(576950)) > 0 Or InStr(LCase(sourceText), "gegemaild") > 0 Then
                result = MessageBuilder.GetDisplayName(15)
            Else
                ' The keyword tests run in order and the first hit wins. A text containing
                ' "gedelegeerde bevindingen" is tested before "bevindingen" and gets display
                ' name 17.
                If InStr(LCase(sourceText), "gedelegeerde bevindingen") > 0 Or InStr(LCase(sourceText), TextTable.GetString(577018)) > 0 Then
                    result = MessageBuilder.GetDisplayName(17)
                Else
                    ' The general keywords "bevindingen", "vermeld" and "aangegeven in gedele"
                    ' give display name 16 only when neither earlier test matched.
                    If InStr(LCase(sourceText), "bevindingen") > 0 Or InStr(LCase(sourceText), "vermeld") > 0 Or InStr(LCase(sourceText), "aangegeven in gedele") > 0 Then
                        result = MessageBuilder.GetDisplayName(16)
                    End If
                End If
            End If
            ' With no keyword hit, the original text is used, so the result is never empty unless
            ' sourceText was.
            If result = "" Then result = originalText
            ' The lower-case option applies to the display name as well as to the fallback, just
            ' as it does in the first branch.
            If settings(3) = TextTable.GetString(577028) Then result = LCase(result)
        End If

        ResolveCategoryText = result
    End Function

End Module
End Namespace

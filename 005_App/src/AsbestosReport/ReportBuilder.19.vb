' Builds an action-plan table for the report from the shared risk-assessment records in
' ReportHelpers. It reads options from the caller's string array, decides which of thirteen column
' fields appear, and shares a fixed total width among them by weight. It then writes a heading row
' and one row for each record that passes the status and unit filters, in the column order given
' by the category list. Layout text goes through General.LKE and cell text through
' ReportHelpers.ProcessInputText, with ReportFormatter.ShowNotice called between cells. The same
' reportFlag is passed by reference to every ProcessInputText call.
Imports AsbestosReportTools
Imports App.Configuration
Imports App.Dialogs
Imports App.ReportFiles
Imports ZalroRel

Namespace AsbestosReport
    Partial Module ReportBuilder
        ''' <summary>
        ''' Reads elements 2 to 12 of actionData. Element 12 is rewritten in place, so the caller
        ''' sees the normalised category list after the call. When there are no matching records and
        ''' the status text does not match a set string-table entry, only that status text and one
        ''' more string are written, and no table is produced.
        ''' </summary>
        Public Sub WriteActionPlan(ByRef actionData() As String, ByRef reportFlag As Boolean) ' -- An Action Plan
            Dim riskCount As Short
            Dim firstCell As Boolean
            Dim includeRisk As Boolean
            Dim rebuildList As Boolean
            Dim score As Short
            ' Width of each column. A share stays 0 when its field is not shown, and the rounding
            ' fix-up below uses that to skip hidden columns.
            Dim share1, share2, share3, share4, share5, share6, share7, share8, share9, share10, share11, share12, share13 As Double
            Dim componentCount As Short
            Dim weightSum As Double
            ' Relative weight of each column. Some are Short and some are Double so that
            ' fractional weights such as 1.5, 0.5 and 1.2 are kept exactly.
            Dim weight1, weight3, weight4, weight5, weight6, weight7, weight8, weight9, weight10 As Short
            Dim weight2, weight11, weight12, weight13 As Double
            Dim remainder As Double
            Dim treatmentNumber As Short
            Dim totalWeight As Double
            Dim index As Short
            Dim scoreLabel As String
            Dim ratingLabel As String
            Dim headingNote As String = ""
            Dim unitText As String = ""
            Dim includeText As String
            Dim excludeText As String
            ' Tokens 1 to 13 read from actionData(6). Some are shown when they equal a
            ' string-table entry and others when they differ from one, so each test below must
            ' keep its own = or <> form.
            Dim field1, field2, field3, field4, field5, field6, field7, field8, field9, field10, field11, field12, field13 As String
            Dim parsedDate As String
            Dim dateText As String
            Dim recordUnit As String
            Dim recordStatus As String
            Dim newList As String
            Dim listItem As String
            Dim cellText As String
            Dim isDate As Boolean

            'unpack the array sent to this function
            Dim response As String = actionData(2)
            ' Index 3 sets the rating labels, 4 the score, 5 the width mode, 9 the review text, 10
            ' the status text and 11 the date format option. Index 6 holds the component tokens, 7
            ' and 8 the unit include and exclude lists, and 12 the category order.
            Dim ratingText As String = actionData(3)
            Dim scoreText As String = actionData(4)
            Dim modeText As String = actionData(5)
            Dim reviewText As String = actionData(9)
            Dim statusText As String = actionData(10)
            Dim dateFormatText As String = actionData(11)

            ' An empty score, or one whose leading number is below 4 or above 13, falls back to
            ' 10. For example, "3" gives 10 and "12" gives 12.
            If scoreText = "" Then
                score = 10
            Else
                If ReportHelpers.ParseLeadingNumber(scoreText) < 4 Or ReportHelpers.ParseLeadingNumber(scoreText) > 13 Then
                    score = 10
                Else
                    score = CShort(ReportHelpers.ParseLeadingNumber(scoreText))
                End If
            End If
            ' A blank rating takes both labels from the string table. Any other rating text is
            ' checked for range below.
            If Trim(ratingText) = "" Then
                ratingLabel = StringTable.StringTable.GetString(536128)
                scoreLabel = StringTable.StringTable.GetString(536134)
            Else
                ' A leading number outside 0 to 9 uses a second pair of string-table labels
                ' instead of the number.
                If ReportHelpers.ParseLeadingNumber(ratingText) < 0 Or ReportHelpers.ParseLeadingNumber(ratingText) > 9 Then
                    ratingLabel = StringTable.StringTable.GetString(536140)
                    scoreLabel = StringTable.StringTable.GetString(536146)
                Else
                    ' Both labels get the same trimmed number. Str adds a leading space for
                    ' positive values, which Trim removes, so "7" becomes "7".
                    ratingLabel = Trim(Str(ReportHelpers.ParseLeadingNumber(ratingText)))
                    scoreLabel = Trim(Str(ReportHelpers.ParseLeadingNumber(ratingText)))
                End If
            End If
            ' The total width shared among the columns is 25.0 when the mode text matches the
            ' string-table entry, and 16.3 otherwise.
            If modeText = StringTable.StringTable.GetString(536152) Then
                totalWeight = 25.0
            Else
                totalWeight = 16.3
            End If
            ' rebuildList stays True only when no category order was supplied. In that case the
            ' order is built below from whatever categoryList holds after the token reads.
            rebuildList = True
            If actionData(12) <> "" Then
                rebuildList = False
                ' Normalises the supplied order text before it is split into fields by
                ' General.GetField.
                actionData(12) = Replace(actionData(12), StringTable.StringTable.GetString(536158), StringTable.StringTable.GetString(536164))
                ' Repeats the replacement until the tested substring no longer occurs, so runs of
                ' any length are reduced. A single Replace pass could leave some behind.
                Do
                    actionData(12) = Replace(actionData(12), StringTable.StringTable.GetString(536170), StringTable.StringTable.GetString(536178))
                Loop While InStr(actionData(12), StringTable.StringTable.GetString(536184)) <> 0
                ' Drops one leading marker character and makes sure one trailing marker character
                ' is present, so field numbering starts at the first real entry.
                If Left(actionData(12), 1) = StringTable.StringTable.GetString(536192) Then actionData(12) = Mid(actionData(12), 2)
                If Right(actionData(12), 1) <> StringTable.StringTable.GetString(536198) Then actionData(12) = actionData(12) + StringTable.StringTable.GetString(536204)
            End If
            ' Copied after normalisation, and passed to each ReadToken call along with the token
            ' position and its string-table entry.
            Dim categoryList As String = actionData(12)
            ' Strip out all the components from the risk data string
            field1 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 1, StringTable.StringTable.GetString(536210), categoryList)
            field2 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 2, StringTable.StringTable.GetString(536216), categoryList)
            field3 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 3, StringTable.StringTable.GetString(536222), categoryList)
            field4 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 4, StringTable.StringTable.GetString(536228), categoryList)
            field5 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 5, StringTable.StringTable.GetString(536234), categoryList)
            field6 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 6, StringTable.StringTable.GetString(536240), categoryList)
            field7 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 7, StringTable.StringTable.GetString(536246), categoryList)
            field8 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 8, StringTable.StringTable.GetString(536252), categoryList)
            field9 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 9, StringTable.StringTable.GetString(536258), categoryList)
            field10 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 10, StringTable.StringTable.GetString(536264), categoryList)
            field11 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 11, StringTable.StringTable.GetString(536270), categoryList)
            field12 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 12, StringTable.StringTable.GetString(536276), categoryList)
            field13 = ReportGeneration.ReportBuilder.ReadToken(actionData(6), 13, StringTable.StringTable.GetString(536282), categoryList)
            ' Builds a new order list from the entries found in categoryList. The result always
            ' follows the fixed order of these checks, whatever order the found entries had.
            If rebuildList Then
                newList = ""
                ' A string-table prefix is put in front before searching, so a match at the very
                ' start can be found the same way as matches further in.
                categoryList = StringTable.StringTable.GetString(536288) & categoryList
                If InStr(categoryList, StringTable.StringTable.GetString(536294)) > 0 Then newList &= StringTable.StringTable.GetString(536304)
                If InStr(categoryList, StringTable.StringTable.GetString(536312)) > 0 Then newList &= StringTable.StringTable.GetString(536322)
                If InStr(categoryList, StringTable.StringTable.GetString(536330)) > 0 Then newList &= StringTable.StringTable.GetString(536340)
                If InStr(categoryList, StringTable.StringTable.GetString(536348)) > 0 Then newList &= StringTable.StringTable.GetString(536358)
                If InStr(categoryList, StringTable.StringTable.GetString(536366)) > 0 Then newList &= StringTable.StringTable.GetString(536376)
                If InStr(categoryList, StringTable.StringTable.GetString(536384)) > 0 Then newList &= StringTable.StringTable.GetString(536394)
                If InStr(categoryList, StringTable.StringTable.GetString(536402)) > 0 Then newList &= StringTable.StringTable.GetString(536412)
                If InStr(categoryList, StringTable.StringTable.GetString(536420)) > 0 Then newList &= StringTable.StringTable.GetString(536430)
                If InStr(categoryList, StringTable.StringTable.GetString(536438)) > 0 Then newList &= StringTable.StringTable.GetString(536448)
                If InStr(categoryList, StringTable.StringTable.GetString(536456)) > 0 Then newList &= StringTable.StringTable.GetString(536468)
                If InStr(categoryList, StringTable.StringTable.GetString(536478)) > 0 Then newList &= StringTable.StringTable.GetString(536490)
                If InStr(categoryList, StringTable.StringTable.GetString(536500)) > 0 Then newList &= StringTable.StringTable.GetString(536512)
                categoryList = newList
            End If
            ' Fixed weights. A shown column's share is totalWeight / weightSum * its weight, so a
            ' column with weight 5 is ten times wider than one with weight 0.5.
            weight1 = 2
            weight2 = 1.5
            weight4 = 2
            weight5 = 3
            weight10 = 5
            weight3 = 2
            weight8 = 2
            weight7 = 2
            weight9 = 1
            weight6 = 2
            weight11 = 0.5
            weight12 = 1.2
            weight13 = 1.0
            weightSum = 0.0
            'total up the weighting of the components
            If field1 <> StringTable.StringTable.GetString(536522) Then weightSum += weight1
            If field2 <> StringTable.StringTable.GetString(536528) Then weightSum += weight2
            If field4 = StringTable.StringTable.GetString(536534) Then weightSum += weight4
            If field5 = StringTable.StringTable.GetString(536540) Then weightSum += weight5
            If field10 <> StringTable.StringTable.GetString(536546) Then weightSum += weight10
            If field3 = StringTable.StringTable.GetString(536552) Then weightSum += weight3
            If field8 = StringTable.StringTable.GetString(536558) Then weightSum += weight8
            If field7 = StringTable.StringTable.GetString(536564) Then weightSum += weight7
            If field9 = StringTable.StringTable.GetString(536570) Then weightSum += weight9
            If field6 = StringTable.StringTable.GetString(536576) Then weightSum += weight6
            If field11 = StringTable.StringTable.GetString(536582) Then weightSum += weight11
            If field12 = StringTable.StringTable.GetString(536588) Then weightSum += weight12
            If field13 = StringTable.StringTable.GetString(536594) Then weightSum += weight13
            ' Resets every share so that columns not shown add nothing to the sums and rounding
            ' below.
            share1 = 0
            share2 = 0
            share4 = 0
            share5 = 0
            share10 = 0
            share3 = 0
            share8 = 0
            share7 = 0
            share9 = 0
            share6 = 0
            share11 = 0
            share12 = 0
            share13 = 0
            ' Each share is rounded by formatting with a string-table pattern and converting back.
            ' For example, with only columns 1, 2 and 10 shown, weightSum is 2 + 1.5 + 5 = 8.5,
            ' and at 16.3 the raw shares are about 3.835, 2.876 and 9.588 before rounding.
            If field1 <> StringTable.StringTable.GetString(536600) Then share1 = CDbl(Format(totalWeight / weightSum * weight1, StringTable.StringTable.GetString(536606)))
            If field2 <> StringTable.StringTable.GetString(536616) Then share2 = CDbl(Format(totalWeight / weightSum * weight2, StringTable.StringTable.GetString(536622)))
            If field4 = StringTable.StringTable.GetString(536632) Then share4 = CDbl(Format(totalWeight / weightSum * weight4, StringTable.StringTable.GetString(536638)))
            If field5 = StringTable.StringTable.GetString(536648) Then share5 = CDbl(Format(totalWeight / weightSum * weight5, StringTable.StringTable.GetString(536654)))
            If field10 <> StringTable.StringTable.GetString(536664) Then share10 = CDbl(Format(totalWeight / weightSum * weight10, StringTable.StringTable.GetString(536670)))
            If field3 = StringTable.StringTable.GetString(536680) Then share3 = CDbl(Format(totalWeight / weightSum * weight3, StringTable.StringTable.GetString(536686)))
            If field8 = StringTable.StringTable.GetString(536696) Then share8 = CDbl(Format(totalWeight / weightSum * weight8, StringTable.StringTable.GetString(536702)))
            If field7 = StringTable.StringTable.GetString(536712) Then share7 = CDbl(Format(totalWeight / weightSum * weight7, StringTable.StringTable.GetString(536718)))
            If field9 = StringTable.StringTable.GetString(536728) Then share9 = CDbl(Format(totalWeight / weightSum * weight9, StringTable.StringTable.GetString(536734)))
            If field6 = StringTable.StringTable.GetString(536744) Then share6 = CDbl(Format(totalWeight / weightSum * weight6, StringTable.StringTable.GetString(536750)))
            If field11 = StringTable.StringTable.GetString(536760) Then share11 = CDbl(Format(totalWeight / weightSum * weight11, StringTable.StringTable.GetString(536766)))
            If field12 = StringTable.StringTable.GetString(536776) Then share12 = CDbl(Format(totalWeight / weightSum * weight12, StringTable.StringTable.GetString(536782)))
            If field13 = StringTable.StringTable.GetString(536792) Then share13 = CDbl(Format(totalWeight / weightSum * weight13, StringTable.StringTable.GetString(536798)))
            ' Enforces a minimum of 0.9 for column 11. The shortfall is taken from share1 if it is
            ' positive, or else from share10. For example, a share11 of 0.4 raises to 0.9 and
            ' lowers share1 by 0.5. If neither share is positive, the extra width is not taken
            ' from anywhere.
            If share11 < 0.9 And field11 = StringTable.StringTable.GetString(536808) Then
                If share1 > 0 Then
                    share1 -= 0.9 - share11
                ElseIf share10 > 0 Then
                    share10 -= 0.9 - share11
                End If
                share11 = 0.9
            End If
            ' Sums the shares in the same order the fix-up below uses.
            remainder = share1 + share2 + share4 + share5 + share10 + share3 + share8 + share7 + share9 + share6 + share11 + share12 + share13
            ' The difference between the target width and the rounded sum is itself rounded. For
            ' example, if the rounded shares add up to 16.29 against 16.3, remainder is 0.01.
            remainder = CDbl(Format(totalWeight - remainder, StringTable.StringTable.GetString(536814)))
            '--- Rounding errors correction code ---
            If remainder <> 0 Then
                'If any additional adjustment is needed (+ or - fraction) add it to the first fraction that is > 0
                If remainder <> 0 And share1 > 0 Then
                    ' Only the first positive share, in the order 1, 2, 4, 5, 10, 3, 8, 7, 9, 6,
                    ' 11, 12, 13, takes the whole remainder, and setting remainder to 0 stops the
                    ' later tests. If no share is positive, the remainder is dropped.
                    share1 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share2 > 0 Then
                    share2 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share4 > 0 Then
                    share4 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share5 > 0 Then
                    share5 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share10 > 0 Then
                    share10 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share3 > 0 Then
                    share3 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share8 > 0 Then
                    share8 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share7 > 0 Then
                    share7 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share9 > 0 Then
                    share9 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share6 > 0 Then
                    share6 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share11 > 0 Then
                    share11 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share12 > 0 Then
                    share12 += remainder
                    remainder = 0
                End If
                If remainder <> 0 And share13 > 0 Then
                    share13 += remainder
                    remainder = 0
                End If
            End If
            ' Empty include or exclude text turns that filter off for every record.
            includeText = ""
            If actionData(7) <> "" Then
                ' Replaces a string-table entry in the list, then makes sure the text starts and
                ' ends with a marker. This lets the marker + unit + marker search below match the
                ' first and last entries as well as those in between.
                includeText = Replace(actionData(7), StringTable.StringTable.GetString(536824), StringTable.StringTable.GetString(536830))
                If Right(includeText, 1) <> StringTable.StringTable.GetString(536836) Then includeText &= StringTable.StringTable.GetString(536842)
                If Left(includeText, 1) <> StringTable.StringTable.GetString(536848) Then includeText = StringTable.StringTable.GetString(536854) & includeText
            End If
            excludeText = ""
            If actionData(8) <> "" Then
                excludeText = Replace(actionData(8), StringTable.StringTable.GetString(536860), StringTable.StringTable.GetString(536866))
                If Right(excludeText, 1) <> StringTable.StringTable.GetString(536872) Then excludeText &= StringTable.StringTable.GetString(536878)
                If Left(excludeText, 1) <> StringTable.StringTable.GetString(536884) Then excludeText = StringTable.StringTable.GetString(536890) & excludeText
            End If
            ' First pass over the shared records, used only to count the rows the table will need.
            For index = 1 To ReportHelpers.RecordCount
                'for each risk assessment
                includeRisk = True
                ' Field 6 is tested against a string-table value and field 8 is the unit matched
                ' against the include and exclude lists.
                recordStatus = General.GetField(ReportHelpers.Records(index), 6)
                recordUnit = General.GetField(ReportHelpers.Records(index), 8)
                ' A record whose status field differs from the string-table entry is never
                ' counted, whatever its unit.
                If recordStatus <> StringTable.StringTable.GetString(536896) Then includeRisk = False
                ' A record with an empty unit skips both unit tests, so it is counted whenever its
                ' status matches.
                If includeText <> "" Then
                    If recordUnit <> "" Then
                        If InStr(includeText, StringTable.StringTable.GetString(536902) & recordUnit & StringTable.StringTable.GetString(536908)) = 0 Then includeRisk = False
                    End If
                End If
                If excludeText <> "" Then
                    If recordUnit <> "" Then
                        If InStr(excludeText, StringTable.StringTable.GetString(536914) & recordUnit & StringTable.StringTable.GetString(536920)) > 0 Then includeRisk = False
                    End If
                End If
                ' riskCount starts at 0 as a local Short, so it holds exactly the number of
                ' records that pass.
                If includeRisk Then riskCount += 1
            Next index
            'deal with the case where there are no Risks
            If riskCount < 1 And statusText <> StringTable.StringTable.GetString(536926) Then
                ' With no matching records, a non-blank status text is written followed by a fixed
                ' string-table entry. A blank status writes nothing at all.
                If Trim(statusText) <> "" Then
                    ReportHelpers.ProcessInputText(statusText, reportFlag)
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(536932), reportFlag)
                End If
            Else
                ' With no matching records and the status text equal to this entry, the table is
                ' still built with one counted row, and the status text is changed to a second
                ' entry. The closing test after the rows compares against that second entry.
                If riskCount < 1 And statusText = StringTable.StringTable.GetString(536938) Then
                    riskCount = 1
                    statusText = StringTable.StringTable.GetString(536944)
                End If
                ' Non-blank response text is split and processed before the table starts, so it
                ' comes ahead of the table in the output.
                If Trim(response) <> "" Then
                    ReportGeneration.ReportBuilder.SplitAndProcessEntries(response, "", reportFlag)
                End If
                'calculate the number data fields that will be displayed in the report line text
                componentCount = 0
                ' Counts the shown columns using the same = or <> form per field as the weight and
                ' share steps, so that the column count in the table header matches the cells
                ' written.
                If field1 <> StringTable.StringTable.GetString(536958) Then componentCount += 1
                If field2 <> StringTable.StringTable.GetString(536964) Then componentCount += 1
                If field4 = StringTable.StringTable.GetString(536970) Then componentCount += 1
                If field5 = StringTable.StringTable.GetString(536976) Then componentCount += 1
                If field10 <> StringTable.StringTable.GetString(536982) Then componentCount += 1
                If field3 = StringTable.StringTable.GetString(536988) Then componentCount += 1
                If field8 = StringTable.StringTable.GetString(536994) Then componentCount += 1
                If field7 = StringTable.StringTable.GetString(537000) Then componentCount += 1
                If field9 = StringTable.StringTable.GetString(537006) Then componentCount += 1
                If field6 = StringTable.StringTable.GetString(537012) Then componentCount += 1
                If field11 = StringTable.StringTable.GetString(537018) Then componentCount += 1
                If field12 = StringTable.StringTable.GetString(537024) Then componentCount += 1
                If field13 = StringTable.StringTable.GetString(537030) Then componentCount += 1
                ' Adds one row to the record count for the heading row written by the first
                ' category loop below.
                riskCount += 1
                'add a new table
                General.LKE(StringTable.StringTable.GetString(537036) & Str(componentCount) & StringTable.StringTable.GetString(537100) & Str(riskCount) & StringTable.StringTable.GetString(537126))
                ' Fixed layout text written before the score and rating lines.
                General.LKE(StringTable.StringTable.GetString(537132))
                If headingNote <> "" Then
                    ' headingNote is initialised to "" and not changed in this method, so the Else
                    ' branch is the one taken here.
                    General.LKE(StringTable.StringTable.GetString(537172) & Str(score) & StringTable.StringTable.GetString(537218) & headingNote & StringTable.StringTable.GetString(537242))
                Else
                    General.LKE(StringTable.StringTable.GetString(537250) & Str(score) & StringTable.StringTable.GetString(537296))
                End If
                ' Both labels come from the rating logic above. They are either the same trimmed
                ' number or a pair of string-table texts.
                General.LKE(StringTable.StringTable.GetString(537304) & ratingLabel & StringTable.StringTable.GetString(537360) & scoreLabel & StringTable.StringTable.GetString(537392))
                General.LKE(StringTable.StringTable.GetString(537488))
                General.LKE(StringTable.StringTable.GetString(537562))
                General.LKE(StringTable.StringTable.GetString(537632))
                General.LKE(StringTable.StringTable.GetString(537660))
                General.LKE(StringTable.StringTable.GetString(537696))
                General.LKE(StringTable.StringTable.GetString(537716))
                General.LKE(StringTable.StringTable.GetString(537746))
                ' Writes one string-table text as cell content before the heading cells start.
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(537782), reportFlag)
                ' firstCell stops ShowNotice from running before the first heading cell.
                ' treatmentNumber numbers the treatment cells across every record row.
                firstCell = True
                treatmentNumber = 0
                remainder = 0
                ' Walks the category list by 1-based field position until General.GetField returns
                ' an empty field. The Double remainder is reused here as the position counter. An
                ' entry that matches no Case is skipped, and an entry listed twice produces the
                ' cell twice.
                Do
                    remainder += 1
                    listItem = General.GetField(categoryList, remainder)
                    If listItem = "" Then
                        Exit Do
                    End If
                    Select Case listItem
                        Case StringTable.StringTable.GetString(537800)
                            If field1 <> StringTable.StringTable.GetString(537806) Then
                                ' ShowNotice runs between heading cells but not before the first
                                ' one, since firstCell is only cleared once a cell has been
                                ' written.
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                ' Heading cell: the share is joined in as the column width,
                                ' followed by unitText, which is "" in this method, and then the
                                ' display name from MessageBuilder.
                                General.LKE(StringTable.StringTable.GetString(537812) & share1 & StringTable.StringTable.GetString(537880) & unitText & StringTable.StringTable.GetString(537934))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(650), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(537942)
                            If field2 <> StringTable.StringTable.GetString(537948) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(537954) & share2 & StringTable.StringTable.GetString(538022) & unitText & StringTable.StringTable.GetString(538076))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(651), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538084)
                            If field3 = StringTable.StringTable.GetString(538090) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538096) & share3 & StringTable.StringTable.GetString(538164) & unitText & StringTable.StringTable.GetString(538218))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(655), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538226)
                            If field4 = StringTable.StringTable.GetString(538232) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538238) & share4 & StringTable.StringTable.GetString(538306) & unitText & StringTable.StringTable.GetString(538360))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(652), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538368)
                            If field5 = StringTable.StringTable.GetString(538374) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538380) & share5 & StringTable.StringTable.GetString(538448) & unitText & StringTable.StringTable.GetString(538502))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(653), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538510)
                            If field6 = StringTable.StringTable.GetString(538516) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538522) & share6 & StringTable.StringTable.GetString(538590) & unitText & StringTable.StringTable.GetString(538644))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(659), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538652)
                            If field7 = StringTable.StringTable.GetString(538658) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538664) & share7 & StringTable.StringTable.GetString(538732) & unitText & StringTable.StringTable.GetString(538786))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(658), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538794)
                            If field8 = StringTable.StringTable.GetString(538800) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538806) & share8 & StringTable.StringTable.GetString(538874) & unitText & StringTable.StringTable.GetString(538928))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(656), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(538936)
                            If field9 = StringTable.StringTable.GetString(538942) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(538948) & share9 & StringTable.StringTable.GetString(539016) & unitText & StringTable.StringTable.GetString(539070))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(657), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(539078)
                            If field10 <> StringTable.StringTable.GetString(539086) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(539092) & share10 & StringTable.StringTable.GetString(539160) & unitText & StringTable.StringTable.GetString(539214))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(654), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(539222)
                            If field11 <> StringTable.StringTable.GetString(539230) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(539236) & share11 & StringTable.StringTable.GetString(539304) & unitText & StringTable.StringTable.GetString(539358))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(660), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(539366)
                            If field12 <> StringTable.StringTable.GetString(539374) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(539380) & share12 & StringTable.StringTable.GetString(539448) & unitText & StringTable.StringTable.GetString(539502))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(661), reportFlag)
                            End If
                        Case StringTable.StringTable.GetString(539510)
                            If field13 <> StringTable.StringTable.GetString(539518) Then
                                If Not firstCell Then ReportFormatter.ShowNotice()
                                firstCell = False
                                General.LKE(StringTable.StringTable.GetString(539524) & share13 & StringTable.StringTable.GetString(539592) & unitText & StringTable.StringTable.GetString(539646))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(665), reportFlag)
                            End If
                    End Select
                Loop
                ' Second pass with the same status and unit filters as the counting pass. If the
                ' two differ, the row count given in the table header stops matching the rows
                ' written.
                For index = 1 To ReportHelpers.RecordCount
                    includeRisk = True
                    recordStatus = General.GetField(ReportHelpers.Records(index), 6)
                    recordUnit = General.GetField(ReportHelpers.Records(index), 8)
                    ' A record whose status field does not match is skipped completely, and no
                    ' cells are written for it.
                    If recordStatus <> StringTable.StringTable.GetString(539654) Then includeRisk = False
                    If includeText <> "" Then
                        If recordUnit <> "" Then
                            If InStr(includeText, StringTable.StringTable.GetString(539660) & recordUnit & StringTable.StringTable.GetString(539666)) = 0 Then includeRisk = False
                        End If
                    End If
                    If excludeText <> "" Then
                        If recordUnit <> "" Then
                            If InStr(excludeText, StringTable.StringTable.GetString(539672) & recordUnit & StringTable.StringTable.GetString(539678)) > 0 Then includeRisk = False
                        End If
                    End If
                    ' For each record that passes, cells are written in the same category order as
                    ' the heading row, so the columns line up with their headings.
                    If includeRisk Then
                        ' remainder is reset here so that every record row starts again at the
                        ' first category position.
                        remainder = 0
                        Do
                            remainder += 1
                            listItem = General.GetField(categoryList, remainder)
                            If listItem = "" Then
                                Exit Do
                            End If
                            Select Case listItem
                                Case StringTable.StringTable.GetString(539684)
                                    If field1 <> StringTable.StringTable.GetString(539690) Then
                                        ' In data rows, ShowNotice runs before every cell,
                                        ' including the first cell of each row.
                                        ReportFormatter.ShowNotice()
                                        ' Column 1 shows record field 2 as it is.
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 2), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539696)
                                    If field2 <> StringTable.StringTable.GetString(539702) Then
                                        ReportFormatter.ShowNotice()
                                        ' Column 2 takes record field 3. dateText keeps the raw
                                        ' value and parsedDate is cleared before ValidateDateInput
                                        ' fills it in and sets isDate.
                                        parsedDate = General.GetField(ReportHelpers.Records(index), 3)
                                        dateText = parsedDate
                                        parsedDate = ""
                                        cellText = ""
                                        isDate = False
                                        ConfigFileReader.ValidateDateInput(dateText, parsedDate, isDate)
                                        If isDate Then
                                            ' For a valid date, the text is rebuilt through
                                            ' BuildDateReport using a string-table pattern unless
                                            ' the date option equals the string-table entry. In
                                            ' that case the parsed form is used directly.
                                            If dateFormatText <> StringTable.StringTable.GetString(539708) Then
                                                ConfigFileReader.BuildDateReport(parsedDate, dateText, StringTable.StringTable.GetString(539714))
                                            Else
                                                dateText = parsedDate
                                            End If
                                        Else
                                            ' For a value that is not a valid date, the raw field
                                            ' is used. If a string-table marker is present, only
                                            ' the trimmed text before the marker is kept.
                                            dateText = General.GetField(ReportHelpers.Records(index), 3)
                                            If InStr(dateText, StringTable.StringTable.GetString(539720)) > 0 Then dateText = Trim(Left(dateText, InStr(dateText, StringTable.StringTable.GetString(539738)) - 1))
                                        End If
                                        cellText = Trim(dateText)
                                        ReportHelpers.ProcessInputText(cellText, reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539756)
                                    If field3 = StringTable.StringTable.GetString(539762) Then
                                        ReportFormatter.ShowNotice()
                                        ' Columns 3 to 9 each show one record field as it is: 11,
                                        ' 4, 5, 14, 16, 12 and 13 for columns 3, 4, 5, 6, 7, 8 and
                                        ' 9.
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 11), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539768)
                                    If field4 = StringTable.StringTable.GetString(539774) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 4), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539780)
                                    If field5 = StringTable.StringTable.GetString(539786) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 5), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539792)
                                    If field6 = StringTable.StringTable.GetString(539798) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 14), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539804)
                                    If field7 = StringTable.StringTable.GetString(539810) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 16), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539816)
                                    If field8 = StringTable.StringTable.GetString(539822) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 12), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539828)
                                    If field9 = StringTable.StringTable.GetString(539834) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(index), 13), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539840)
                                    If field10 <> StringTable.StringTable.GetString(539848) Then
                                        ReportFormatter.ShowNotice()
                                        ' Column 10 shows record field 7 after one string-table
                                        ' substitution. An empty field is written unchanged.
                                        cellText = General.GetField(ReportHelpers.Records(index), 7)
                                        If cellText <> "" Then cellText = Replace(cellText, StringTable.StringTable.GetString(539854), StringTable.StringTable.GetString(539862))
                                        ReportHelpers.ProcessInputText(cellText, reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539870)
                                    'treatments: increment the treatment number
                                    treatmentNumber += 1
                                    If field11 <> StringTable.StringTable.GetString(539878) Then
                                        ReportFormatter.ShowNotice()
                                        ' treatmentNumber goes up on every pass through this Case,
                                        ' even when the column is hidden, and is not reset between
                                        ' records. With three matching records and this column
                                        ' shown, the cells read 1, 2 and 3, each followed by
                                        ' display name 664.
                                        ReportHelpers.ProcessInputText(treatmentNumber & MessageBuilder.GetDisplayName(664), reportFlag)
                                    End If
                                Case StringTable.StringTable.GetString(539884)
                                    If field12 <> StringTable.StringTable.GetString(539892) Then
                                        ReportFormatter.ShowNotice()
                                        ' Column 12 does not show record field 17 itself. Instead
                                        ' it writes display name 662 when the field equals the
                                        ' string-table entry, and 663 for any other value,
                                        ' including an empty one.
                                        cellText = General.GetField(ReportHelpers.Records(index), 17)
                                        If cellText = StringTable.StringTable.GetString(539898) Then
                                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(662), reportFlag)
                                        Else
                                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(663), reportFlag)
                                        End If
                                    End If
                                Case StringTable.StringTable.GetString(539904)
                                    If field13 <> StringTable.StringTable.GetString(539912) Then
                                        ReportFormatter.ShowNotice()
                                        ' Column 13 shows record field 18 as it is.
                                        cellText = General.GetField(ReportHelpers.Records(index), 18)
                                        ReportHelpers.ProcessInputText(cellText, reportFlag)
                                    End If
                            End Select
                        Loop
                    End If
                Next index
                ' After all record rows, one more cell with display name 666 is written when the
                ' status text equals this entry, such as after the no-record substitution above.
                If statusText = StringTable.StringTable.GetString(539918) Then
                    ReportFormatter.ShowNotice()
                    ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(666), reportFlag)
                End If
                ' Fixed layout text that follows the rows.
                General.LKE(StringTable.StringTable.GetString(539932))
                General.LKE(StringTable.StringTable.GetString(539968))
                General.LKE(StringTable.StringTable.GetString(540004))
                ' The review text is inserted between two string-table texts only when it is
                ' non-empty. Otherwise nothing is written at this point.
                If reviewText <> "" Then
                    General.LKE(StringTable.StringTable.GetString(540074) & reviewText & StringTable.StringTable.GetString(540116))
                End If
                ' Final layout text, written in both cases, whether or not review text was given.
                General.LKE(StringTable.StringTable.GetString(540136))
                General.LKE(StringTable.StringTable.GetString(540170))
            End If
        End Sub
    End Module
End Namespace

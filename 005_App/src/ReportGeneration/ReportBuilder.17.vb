' Builds one section of a report from a field array. It normalises the hazard rating and the
' action code, turns paragraph markers in the notes into line breaks, reads seven
' semicolon-separated categories, and splits a fixed total score among the matched categories by
' weight. When StaticTables.ShortSlotAS is positive, or the material begins with "REMOVAL", it
' writes header lines through General.LKE and text through ReportHelpers.ProcessInputText. It then
' walks the description once to print each category's share, and once per stored row to print that
' row's columns from StaticTables.TextSlotsDZ. Otherwise it writes only the material text.
Imports App.Configuration
Imports App.Dialogs
Imports App.ReportFiles
Imports AsbestosReportTools
Imports ZalroRel
Imports LookupTables
Imports ReportDiagnostics

Namespace ReportGeneration
    Partial Module ReportBuilder
        'parameter list passes Report details
        Public Sub ProcessElementReportSG(ByRef fields() As String) '20140106 old code pre-2014
            'called from SG Form after form preloaded with data
            'not the cleanest of code. Work through every line
            'ProcessElement_Report_SG
            'Do variables first  anything with a Dim in it
            Dim adjustment As Short
            Dim extraText As String
            Dim firstEntry As Boolean
            Dim notesEmpty As Boolean
            Dim listDone As Boolean
            Dim rating As Short
            ' share1 to share7 hold each category's part of totalScore. share7 is a Short, so its
            ' value is rounded to a whole number when the formatted string is stored.
            Dim share1 As Double
            Dim share5 As Double
            Dim share6 As Double
            Dim share3 As Double
            Dim share2 As Double
            Dim share7 As Short
            Dim share4 As Double
            Dim rowIndex As Short
            Dim matchCount As Short
            Dim contractorCount As Short
            Dim totalWeight As Double
            ' weight1 to weight7 are the relative weights of the seven categories. A category's
            ' share is totalScore times its weight divided by the sum of the weights of the
            ' categories that matched.
            Dim weight1 As Short
            Dim weight5 As Short
            Dim weight6 As Short
            Dim weight3 As Short
            Dim weight2 As Short
            Dim weight7 As Short
            Dim weight4 As Short
            Dim tally As Double
            Dim rowNumber As Short
            Dim totalScore As Double
            Dim headerText As String
            Dim riskLabel As String
            Dim riskText As String
            Dim hazardText As String
            Dim materialText As String
            Dim headingText As String
            Dim textureText As String
            Dim descriptionText As String
            ' cellSuffix is never reassigned, so the empty string is what gets joined into every
            ' share line in the first description pass.
            Dim cellSuffix As String = ""
            Dim actionText As String
            Dim category1 As String
            Dim category5 As String
            Dim category6 As String
            Dim category3 As String
            Dim category2 As String
            Dim category7 As String
            Dim category4 As String
            Dim fieldText As String
            Dim summaryText As String
            Dim entry As String
            Dim lastRow As Short
            Dim firstRow As Short

            ' The array must reach at least index 9, because indices 2 to 9 are read with no
            ' bounds check. fields(9) is also rewritten below, and that change is visible to the
            ' caller.
            extraText = fields(2)
            'Repeated from first page - need them here too
            hazardText = fields(3)
            'hazard
            actionText = fields(4)
            'action
            headingText = fields(5)
            textureText = fields(6)
            'surface texture
            materialText = fields(7)
            'material

            'figure out rating
            If hazardText = "" Then
                rating = 8
            ElseIf Val(hazardText) < 6 Or Val(hazardText) > 12 Then
                rating = 8
            Else
                rating = Val(hazardText)
            End If

            ' A blank action, or one outside 0..15, becomes "N". Otherwise the numeric value is
            ' stored without padding, so " 7 " becomes "7". Non-blank, non-numeric text such as
            ' "abc" gives Val 0, so it becomes "0" rather than "N".
            If Trim(actionText) = "" Then
                riskText = "N"
                riskLabel = "N"
            ElseIf Val(actionText) < 0 Or Val(actionText) > 15 Then
                riskText = "N"
                riskLabel = "N"
            Else
                riskText = Trim(Str(Val(actionText)))
                riskLabel = Trim(Str(Val(actionText)))
            End If
            ' totalScore is the amount shared among the categories. It is 25 only for this exact
            ' texture string and 16.3 for any other value, including an empty one.
            If textureText = "82-Desislops 2.5 R 1133" Then
                totalScore = 25
            Else
                totalScore = 16.3
            End If
            ' notesEmpty records whether fields(9) arrived empty. That decides below whether
            ' descriptionText is rebuilt from keyword tests.
            notesEmpty = True
            '20080320 changed an Mid function to use the vbtextcompare option " "  to "" seems that there is a differece between spaces and empty strings v converted null
            '20080327 checked changes and it is not really getting empty values and gets an empty field
            If fields(9) <> "" Then
                notesEmpty = False
                ' ")\par" is replaced first, so a paragraph that ends in a closing bracket loses
                ' the marker and gets no line break. Every remaining "\par" becomes CRLF.
                fields(9) = Replace(fields(9), ")\par", ")", 1,  , vbBinaryCompare)
                Do
                    ' Replace called with start 1 returns the whole string with all
                    ' non-overlapping matches swapped, so the loop normally finishes after a
                    ' single pass.
                    fields(9) = Replace(fields(9), "\par", vbCrLf, 1,  , vbBinaryCompare)
                Loop Until InStr(fields(9), "\par") = 0 '20071128
                ' One leading space is dropped and a trailing CRLF is guaranteed. For example
                ' "a\par b)\par" becomes "a" CRLF " b)" and then gains a final CRLF.
                If Left(fields(9), 1) = " " Then fields(9) = Mid(fields(9), 2)
                If Right(fields(9), 2) <> vbCrLf Then fields(9) = fields(9) & vbCrLf
            End If
            descriptionText = fields(9)
            'asbestosrisk
            category1 = ReadToken(fields(8), 1, ";", descriptionText)
            category2 = ReadToken(fields(8), 2, ";", descriptionText)
            category3 = ReadToken(fields(8), 3, ";", descriptionText)
            category4 = ReadToken(fields(8), 4, ";", descriptionText)
            category5 = ReadToken(fields(8), 5, ";", descriptionText)
            category6 = ReadToken(fields(8), 6, ";", descriptionText)
            category7 = ReadToken(fields(8), 7, ";", descriptionText)
            '20080313 changed spray insulation to isolate rather than just spray as masters have no spray acm that is not "other products containing asbestos"
            '20100118 complete revamp not picking up spray stuff also bridge deck somewhere
            If notesEmpty = True Then
                summaryText = ""
                descriptionText = "start, " & descriptionText
                If InStr(descriptionText, "1a", vbBinaryCompare) > 0 Then summaryText = summaryText & "Asb Pipe Insulation,"
                If InStr(descriptionText, "5a", vbBinaryCompare) > 0 Then summaryText = summaryText & "Combustable Insulation,"
                If InStr(descriptionText, "R1a", vbBinaryCompare) > 0 Then summaryText = summaryText & "Acm,"
                If InStr(descriptionText, "3a", vbBinaryCompare) > 0 Then summaryText = summaryText & "Brake Pads/Clutch,"
                If InStr(descriptionText, "6", vbBinaryCompare) > 0 Then summaryText = summaryText & "Textured Coating,"
                If InStr(descriptionText, "8", vbBinaryCompare) > 0 Then summaryText = summaryText & "Plaster/Artex,"
                If InStr(descriptionText, "11", vbBinaryCompare) > 0 Then summaryText = summaryText & "Lift Shaft,"
                descriptionText = summaryText
            End If
            weight1 = 1 'isolation =1
            weight2 = 3 'sept =3 wearing pads =3 cladding
            weight3 = 3 'enclose =3 boards =3 gasket
            weight4 = 4 'none also mixed for jointing
            weight5 = 2
            weight6 = 2
            weight7 = 4
            '20060105 changes to weightings as low impact categories get little prominence see 2 and 5 were 1
            '20060120 additional changes to other low impact group add environment of 5 versions
            totalWeight = 0
            If category1 = "1 Isolation" Or category1 = "1a Totally Enclosed" Then totalWeight = totalWeight + weight1
            If category2 = "11 Sealing A Source" Or category2 = "11a Sealing" Then totalWeight = totalWeight + weight2
            If category3 = "9 Sealing In" Then totalWeight = totalWeight + weight3
            If category4 = "10 Encapsulation" Then totalWeight = totalWeight + weight4
            If category5 = "2 Asbestos Liquid Insulation" Then totalWeight = totalWeight + weight5
            If category6 = "3 Textured Surfaces" Then totalWeight = totalWeight + weight6
            If category7 = StringTable.StringTable.GetString(448658) Then totalWeight = totalWeight + weight7
            share1 = 0
            share2 = 0
            share3 = 0
            share4 = 0
            share5 = 0
            share6 = 0
            share7 = 0
            ' Each share divides by totalWeight only inside the same label test. With totalScore
            ' 16.3 and totalWeight 5, share1 starts from 3.26 and share4 from 13.04, before the
            ' table format string is applied.
            If category1 = "1 Isolation" Or category1 = "1a Totally Enclosed" Then
                share1 = Format(totalScore / totalWeight * weight1, StringTable.StringTable.GetString(448676))
            End If
            If category2 = "11 Sealing A Source" Or category2 = "11a Sealing" Then
                share2 = Format(totalScore / totalWeight * weight2, StringTable.StringTable.GetString(448692))
            End If
            If category3 = "9 Sealing In" Then
                share3 = Format(totalScore / totalWeight * weight3, StringTable.StringTable.GetString(448708))
            End If
            If category4 = "10 Encapsulation" Then
                share4 = Format(totalScore / totalWeight * weight4, StringTable.StringTable.GetString(448724))
            End If
            If category5 = "2 Asbestos Liquid Insulation" Then
                share5 = Format(totalScore / totalWeight * weight5, StringTable.StringTable.GetString(448740))
            End If
            If category6 = "3 Textured Surfaces" Then
                share6 = Format(totalScore / totalWeight * weight6, StringTable.StringTable.GetString(448756))
            End If
            If category7 = "13 Paint Sealed" Then
                share7 = Format(totalScore / totalWeight * weight7, StringTable.StringTable.GetString(448772))
            End If
            '20081008 changed so that expose isn't totally isolated to full forcing result to be no less than 1
            If share1 < 1 And category1 = "1 Isolation" Then
                If share2 > 0 Then
                    share2 = share2 - (1 - share1)
                ElseIf share3 > 0 Then
                    share3 = share3 - (1 - share1)
                ElseIf adjustment > 0 Then
                    adjustment = adjustment - (1 - share1)
                End If
                share1 = 1
            End If

            '20080325 changed 1z and 1x to end in the string in case 10a appears and it is an encapsulation type
            '20090118 shortcircuit wheere we have covers we shouldn't also explain in free text action description - assume action description relates to those with no covers 20090117

            'calculate good answer
            tally = share1 + share2 + share3 + share4 + share5 + share6 + share7
            tally = Format(totalScore - tally, StringTable.StringTable.GetString(448788))
            If tally <> 0 Then
                ' share1, share4, share5 and share6 only take a positive gap, while share2, share3
                ' and share7 take either sign. For example, a gap of -0.1 with share1 and share4
                ' non-zero goes to share7 if share7 is positive; otherwise it is dropped.
                If tally > 0 And share1 > 0 Then
                    share1 = share1 + tally
                    tally = 0
                End If
                If tally <> 0 And share2 > 0 Then
                    share2 = share2 + tally
                    tally = 0
                End If
                If tally <> 0 And share3 > 0 Then
                    share3 = share3 + tally
                    tally = 0
                End If
                If tally > 0 And share4 > 0 Then
                    share4 = share4 + tally
                    tally = 0
                End If
                If tally > 0 And share5 > 0 Then
                    share5 = share5 + tally
                    tally = 0
                End If
                If tally > 0 And share6 > 0 Then
                    share6 = share6 + tally
                    tally = 0
                End If
                If tally <> 0 And share7 > 0 Then
                    share7 = share7 + tally
                    tally = 0
                End If
            End If

            'write it up
            firstRow = 1
            ' lastRow is the stored row count, which bounds the per-row pass over
            ' StaticTables.TextSlotsDZ. In the removal-only case it is 0, so that pass writes
            ' nothing.
            lastRow = StaticTables.ShortSlotAS
            headerText = "        Text myHazardstext, font:=wdfontarial, size:=wdfonts +1, type:=wdcharacter: Styleid = wdstylegeneral"
            ' A negative row count, or zero rows with a material not starting "REMOVAL" (tested
            ' case-insensitively), goes to the Else branch, which writes only the material text.
            If StaticTables.ShortSlotAS > 0 Or (StaticTables.ShortSlotAS = 0 And (Left(UCase(materialText), 7) = "REMOVAL")) Then   'treat as removal if we have a contractor
                contractorCount = StaticTables.ShortSlotAS
                ' With no rows but a removal material, any text after the first seven characters
                ' replaces extraText from fields(2). For example "Removal - loft" leaves " -
                ' loft". The material is then given a fixed label.
                If StaticTables.ShortSlotAS = 0 And (Left(UCase(materialText), 7) = "REMOVAL") Then
                    'treat as removal if we have a contractor
                    If Len(materialText) > 7 Then extraText = Mid(materialText, 8) 'original 20120620
                    materialText = "Removal of Asbestos"
                    contractorCount = 1
                End If

                ' contractorCount ends up as the row count plus one, or 2 in the removal-only
                ' case. A value above 100 is reset to 3, so 100 rows become 101 and then 3.
                contractorCount = contractorCount + 1
                If contractorCount > 100 Then contractorCount = 3
                ' matchCount counts only the primary labels, so "1a Totally Enclosed" and "11a
                ' Sealing" add to the weights but not here. Its range is 0 to 7.
                matchCount = 0 'removals - checks to add depending on acm type
                'check exposure
                If category1 = "1 Isolation" Then matchCount = matchCount + 1
                'more room
                If category2 = "11 Sealing A Source" Then matchCount = matchCount + 1
                'external building
                If category3 = "9 Sealing In" Then 'if in the bowels of the building set up additional requirements
                    matchCount = matchCount + 1
                End If
                If category4 = "10 Encapsulation" Then matchCount = matchCount + 1
                If category5 = "2 Asbestos Liquid Insulation" Then matchCount = matchCount + 1
                If category6 = "3 Textured Surfaces" Then matchCount = matchCount + 1
                If category7 = "13 Paint Sealed" Then matchCount = matchCount + 1
                ' Non-blank extra text is handed to SplitAndProcessEntries before any header line,
                ' so it comes first in this section.
                If Trim(extraText) <> "" Then SplitAndProcessEntries(extraText, "", StaticTables.TextFlag)
                '20130409 this is starting to make no sense and starting to add weird and partial stuff
                General.LKE(StringTable.StringTable.GetString(448896) & Str(matchCount) & StringTable.StringTable.GetString(448960) & Str(contractorCount) & StringTable.StringTable.GetString(448986))
                General.LKE(StringTable.StringTable.GetString(448992))
                General.LKE(StringTable.StringTable.GetString(449032) & Str(rating) & StringTable.StringTable.GetString(449078))
                General.LKE(StringTable.StringTable.GetString(449086) & riskText & StringTable.StringTable.GetString(449142) & riskLabel & StringTable.StringTable.GetString(449174))
                General.LKE(StringTable.StringTable.GetString(449270))
                General.LKE(StringTable.StringTable.GetString(449344))
                General.LKE(StringTable.StringTable.GetString(449364))
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(449434), StaticTables.TextFlag)
                General.LKE(StringTable.StringTable.GetString(449452))
                General.LKE(StringTable.StringTable.GetString(449488))
                ' The two extra lines appear only when no heading was supplied. A supplied heading
                ' is written near the end of the section instead.
                If headingText = "" Then
                    General.LKE(StringTable.StringTable.GetString(449508))
                    General.LKE(StringTable.StringTable.GetString(449538))
                End If
                General.LKE(StringTable.StringTable.GetString(449574))
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(449608), StaticTables.TextFlag)

                ' First description pass: numbered fields are read from 1 upward until an empty
                ' one comes back. An empty field in the middle therefore ends the pass, and later
                ' entries are ignored.
                firstEntry = True
                tally = 0
nextdesc:
                'Repeated routine for each line of description
                tally = tally + 1
                entry = General.GetField(descriptionText, tally)
                If entry = "" Then GoTo haveAllDescLines 'original 20120620
                ' An entry prints only when it matches a table key and its category slot holds the
                ' matching label. Entries that match nothing are skipped silently.
                Select Case entry
                    Case StringTable.StringTable.GetString(449626)
                        If category1 = StringTable.StringTable.GetString(449632) Then
                            ' firstEntry ensures ReportFormatter.ShowNotice runs between printed
                            ' shares but never before the first one.
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(449638) & share1 & StringTable.StringTable.GetString(449706) & cellSuffix & StringTable.StringTable.GetString(449760))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1100), StaticTables.TextFlag)
                        End If
                    Case StringTable.StringTable.GetString(449768)
                        If category2 = StringTable.StringTable.GetString(449774) Then
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(449780) & share2 & StringTable.StringTable.GetString(449848) & cellSuffix & StringTable.StringTable.GetString(449902))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1101), StaticTables.TextFlag)
                        End If
                    Case StringTable.StringTable.GetString(449910)
                        If category3 = StringTable.StringTable.GetString(449916) Then
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(449922) & share3 & StringTable.StringTable.GetString(449990) & cellSuffix & StringTable.StringTable.GetString(450044))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1102), StaticTables.TextFlag)
                        End If
                    Case StringTable.StringTable.GetString(450052)
                        If category4 = StringTable.StringTable.GetString(450058) Then
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(450064) & share4 & StringTable.StringTable.GetString(450132) & cellSuffix & StringTable.StringTable.GetString(450186))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1103), StaticTables.TextFlag)
                        End If
                    Case StringTable.StringTable.GetString(450194)
                        If category5 = StringTable.StringTable.GetString(450200) Then
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(450206) & share5 & StringTable.StringTable.GetString(450274) & cellSuffix & StringTable.StringTable.GetString(450328))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1104), StaticTables.TextFlag)
                        End If
                    Case StringTable.StringTable.GetString(450336)
                        If category6 = StringTable.StringTable.GetString(450342) Then
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(450348) & share6 & StringTable.StringTable.GetString(450416) & cellSuffix & StringTable.StringTable.GetString(450470))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1105), StaticTables.TextFlag)
                        End If
                    Case StringTable.StringTable.GetString(450478)
                        If category7 = StringTable.StringTable.GetString(450484) Then
                            If Not firstEntry Then ReportFormatter.ShowNotice()
                            firstEntry = False
                            General.LKE(StringTable.StringTable.GetString(450490) & share7 & StringTable.StringTable.GetString(450558) & cellSuffix & StringTable.StringTable.GetString(450612))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1106), StaticTables.TextFlag)
                        End If
                End Select
                ' The jump closes the field loop, and an empty field is its only exit. The label
                ' below is where that exit lands.
                GoTo nextdesc
haveAllDescLines:
                '20071229 new bit at end to free flow the description on a line by line basis
                listDone = False
                ' headerText is reassigned here but not written anywhere afterwards.
                headerText = StringTable.StringTable.GetString(450620)
                rowNumber = 0
                tally = 0
                'step through each row
                For rowIndex = firstRow To lastRow
                    tally = 0
                    rowNumber = rowNumber + 1
                    Do
                        tally = tally + 1
                        entry = General.GetField(descriptionText, tally)
                        If entry = "" Then Exit Do
                        Select Case entry
                            Case StringTable.StringTable.GetString(450626)
                                If category1 = StringTable.StringTable.GetString(450632) Then
                                    ReportFormatter.ShowNotice()
                                    ' Category 1 prints the running row number, not a column.
                                    ' rowNumber starts at 1 and rises by one per row, in step with
                                    ' rowIndex.
                                    ReportHelpers.ProcessInputText(CStr(rowNumber), StaticTables.TextFlag)
                                End If
                            Case StringTable.StringTable.GetString(450638)
                                If category2 = StringTable.StringTable.GetString(450644) Then
                                    ReportFormatter.ShowNotice()
                                    ' Categories 2 to 7 print the column of the row text whose
                                    ' number matches the category, read through General.GetField.
                                    ReportHelpers.ProcessInputText(ConfigFileReader.TrimText(General.GetField(StaticTables.TextSlotsDZ(rowIndex), 2)), StaticTables.TextFlag)
                                End If
                            Case StringTable.StringTable.GetString(450650)
                                If category3 = StringTable.StringTable.GetString(450656) Then
                                    ReportFormatter.ShowNotice()
                                    ReportHelpers.ProcessInputText(ConfigFileReader.TrimText(General.GetField(StaticTables.TextSlotsDZ(rowIndex), 3)), StaticTables.TextFlag)
                                End If
                            Case StringTable.StringTable.GetString(450662)
                                If category4 = StringTable.StringTable.GetString(450668) Then
                                    ReportFormatter.ShowNotice()
                                    fieldText = General.GetField(StaticTables.TextSlotsDZ(rowIndex), 4)
                                    ' For category 4, a trailing two-character table string is cut
                                    ' off first, and then a table substitution is applied to the
                                    ' rest.
                                    If Right(fieldText, 2) = StringTable.StringTable.GetString(450674) Then fieldText = Left(fieldText, Len(fieldText) - 2)
                                    ReportHelpers.ProcessInputText(Replace(fieldText, StringTable.StringTable.GetString(450682), StringTable.StringTable.GetString(450690)), StaticTables.TextFlag)
                                End If
                            Case StringTable.StringTable.GetString(450698)
                                If category5 = StringTable.StringTable.GetString(450704) Then
                                    ReportFormatter.ShowNotice()
                                    ReportHelpers.ProcessInputText(ConfigFileReader.TrimText(General.GetField(StaticTables.TextSlotsDZ(rowIndex), 5)), StaticTables.TextFlag)
                                End If
                            Case StringTable.StringTable.GetString(450710)
                                If category6 = StringTable.StringTable.GetString(450716) Then
                                    ReportFormatter.ShowNotice()
                                    fieldText = General.GetField(StaticTables.TextSlotsDZ(rowIndex), 6)
                                    ' The presence tests lowercase the text, but Replace uses its
                                    ' default binary comparison, so a substitution only fires
                                    ' where the case matches exactly.
                                    If InStr(LCase(fieldText), StringTable.StringTable.GetString(450722)) > 0 Then
                                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(450730), StringTable.StringTable.GetString(450738))
                                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(450758), StringTable.StringTable.GetString(450766))
                                    End If
                                    If InStr(LCase(fieldText), StringTable.StringTable.GetString(450786)) > 0 Then
                                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(450794), StringTable.StringTable.GetString(450802))
                                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(450822), StringTable.StringTable.GetString(450830))
                                    End If
                                    If InStr(LCase(fieldText), StringTable.StringTable.GetString(450850)) > 0 Then
                                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(450858), StringTable.StringTable.GetString(450866))
                                        fieldText = Replace(fieldText, StringTable.StringTable.GetString(450886), StringTable.StringTable.GetString(450894))
                                    End If
                                    ReportHelpers.ProcessInputText(ConfigFileReader.TrimText(fieldText), StaticTables.TextFlag)
                                End If
                            Case StringTable.StringTable.GetString(450914)
                                If category7 = StringTable.StringTable.GetString(450920) Then
                                    ReportFormatter.ShowNotice()
                                    ReportHelpers.ProcessInputText(Replace(General.GetField(StaticTables.TextSlotsDZ(rowIndex), 7), StringTable.StringTable.GetString(450926), StringTable.StringTable.GetString(450934)), StaticTables.TextFlag)
                                End If
                        End Select
                    Loop
                Next rowIndex
                ' A material equal to this table string adds one more separated paragraph built
                ' from display name 436.
                If materialText = StringTable.StringTable.GetString(450942) Then
                    ReportFormatter.ShowNotice()
                    ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(436), StaticTables.TextFlag)
                End If
                General.LKE(StringTable.StringTable.GetString(450956))
                General.LKE(StringTable.StringTable.GetString(450992))
                If headingText = "" Then
                    General.LKE(StringTable.StringTable.GetString(451062))
                    General.LKE(StringTable.StringTable.GetString(451098))
                End If
                If headingText <> "" Then
                    General.LKE(StringTable.StringTable.GetString(451134) & headingText & StringTable.StringTable.GetString(451176))
                End If
                ' DiagnosticLog.WaitSeconds is called between the closing lines, with delays taken
                ' from StaticTables.FloatTable entries 33 and 34.
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(33))
                General.LKE(StringTable.StringTable.GetString(451196))
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(34))
                General.LKE(StringTable.StringTable.GetString(451224))
                General.LKE(StringTable.StringTable.GetString(451258))
                ' The final extra line is written when shared flag slot 11 equals 1 or
                ' ReportHelpers.GroupCount exceeds 50.
                If StaticTables.ShortSlotsA(11) = 1 Or ReportHelpers.GroupCount > 50 Then
                    General.LKE(StringTable.StringTable.GetString(451294))
                End If
            Else
                ' No rows and no removal: a material equal to this table string writes nothing. A
                ' blank material writes display name 420 instead, and either way a fixed table
                ' string follows.
                If Trim(materialText) <> StringTable.StringTable.GetString(451318) Then
                    If Trim(materialText) <> "" Then
                        ReportHelpers.ProcessInputText(Trim(materialText), StaticTables.TextFlag)
                    Else
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(420), StaticTables.TextFlag)
                    End If
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(451324), StaticTables.TextFlag)
                End If
            End If
        End Sub

    End Module
End Namespace

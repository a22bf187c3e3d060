' Writes the body of a report from the group and column tables held in ReportHelpers.
' WriteReportBody first turns its text inputs and the settings array into bounded values and
' single-character option flags. It then makes a counting pass over every cell to learn whether
' any passes the selection, filter and grouping rules. If one does, a second pass applies those
' rules per cell, gathers photo items whose files open, works out a row figure and sends each
' entry out through General.LKE, WriteEntryBlock and BuildReportEntry while moving a progress bar;
' otherwise it sends an empty-result message.
Imports App.Configuration
Imports App.ReportFiles
Imports AsbestosReportTools
Imports ZalroRel
Imports LookupTables
Imports ReportDiagnostics

Namespace AsbestosReport
    Partial Module ReportBuilder

        ''' <summary>
        ''' The options arrive as ByRef strings, so the caller sees the values this method
        ''' reassigns: grouping when the version label matches, orient after its mapping, and header
        ''' when it starts blank. settings is read at indexes 30 to 38, so it must reach at least
        ''' index 38. cancelled is handed on to the text-processing calls and is not tested here.
        ''' </summary>
        Public Sub WriteReportBody(ByRef intro As String, ByRef levelText As String, ByRef fontSizeText As String, ByRef fontName As String, ByRef style As String, ByRef scoreText As String, ByRef riskText As String, ByRef orient As String, ByRef filter As String, ByRef emptyMessage As String, ByRef widthText As String, ByRef layout As String, ByRef pageSetup As String, ByRef columnFlags As String, ByRef breakMode As String, ByRef selection As String, ByRef footer As String, ByRef legend As String, ByRef title As String, ByRef grouping As String, ByRef header As String, ByRef reportType As String, ByRef section As String, ByRef sortMode As String, ByRef extraMode As String, ByRef periodText As String, ByRef ageText As String, ByRef endWidthText As String, ByRef settings() As String, ByRef cancelled As Boolean)
            ' endWidth is only assigned inside the extraMode block below. In any other mode it
            ' keeps the Short default of 0 when it is passed to WriteEntryBlock.
            Dim endWidth As Short
            Dim detail13, detail14 As String
            Dim fileNr, openError As Short
            Dim setting36 As String
            ' found first records whether any cell qualifies at all. The writing pass then reuses
            ' it per group and per cell, and include plays the same part during the counting pass.
            Dim written, photoFound, found, include As Boolean
            Dim term, fontSizeValue As Double
            ' tk and tel index the current group and column, and tr and bm drive the inner scan
            ' over all cells when entries are grouped by name. counter is reused: first it counts
            ' qualifying cells, then it holds the per-entry figure sent to General.LKE.
            Dim widthValue, tk, tel, tr, bm, idx, columns, photoCount, upper, counter, startNr, entryNr, progress, total As Short
            Dim setting31, setting33, setting34, setting35, setting37, conc, doneCodes, scoreValue, periodValue, levelValue, unitText As String
            Dim values() As String
            Dim markChar, photoList, riskValue, ageValue, termText, shareF, shareM, codeText As String
            Dim listEntry, unitLabel, version, work, prefix, codeChar As String
            ' detail01, detail02 and detail12 to detail14 are only passed to BuildReportFields.
            ' The remaining details also fill slots of values, where they alternate with flags
            ' from slot 37 on.
            Dim detail01, detail02, detail03, detail04, detail05, detail06, detail07, detail08, detail09, detail10, detail11, detail12, detail15, detail16 As String
            Dim item01, item02, item03, item04, item05, item06, item07, item08, item09, item10, item11, item12, item13 As String
            Dim item14, item15, item16, item17, item18, item19, item20, item21, item22, item23, item24, item25 As String
            Dim flag01, flag02, flag03, flag04, flag05, flag06, flag07, flag08, flag09, flag10, flag11, flag12, flag13, flag14, flag15, flag16 As String
            Dim flag18, flag19, flag20, flag21, flag22, flag23, flag24, flag25, flag26, flag27, flag28, flag29, flag30, flag31, flag32 As String
            Dim flag33, flag34, flag35, flag36, flag37, flag38, flag39, flag40, flag41, flag42, flag43, flag44, flag45, flag46, flag47 As String
            Dim photoIdx As Short
            Dim matchA, matchB, useStoredA, useStoredB As Boolean
            Dim indexA, indexB, gridIndex As Integer
            Dim storedA, storedB As String

            ' These start empty because several branches below leave them untouched: termText
            ' outside the term report types, riskValue when risk is blank but a score exists,
            ' ageValue and periodValue outside extraMode, and codeText before the first
            ' ResolveCodeEntry call.
            termText = ""
            riskValue = ""
            ageValue = ""
            periodValue = ""
            codeText = ""
            detail12 = ""
            ' version is chosen in three steps. It starts as a default label and is replaced when
            ' settings(38) matches a given label. It is replaced again when
            ' ConfigFileReader.HasChanged is False, so that last test wins over settings(38). The
            ' result later decides whether IndexGrid lookups happen and whether TransferAndClear
            ' runs at the end.
            version = StringTable.StringTable.GetLabel(498560)
            If settings(38) = StringTable.StringTable.GetLabel(498566) Then
                version = StringTable.StringTable.GetLabel(498572)
            End If
            conc = ""
            If ConfigFileReader.HasChanged = False Then
                version = StringTable.StringTable.GetLabel(498578)
            End If
            ' When version equals this label, grouping is forced to a fixed value and LoadTables
            ' runs with sortMode before any table is read. Because grouping is ByRef, the caller's
            ' value is overridden both here and on return.
            If version = StringTable.StringTable.GetLabel(498584) Then
                grouping = StringTable.StringTable.GetLabel(498590)
                ReportGeneration.ReportBuilder.LoadTables(sortMode)
            End If
            startNr = 0
            ' Only the first character of settings(30) is kept. An empty entry stays empty and is
            ' not passed to Mid.
            codeChar = settings(30)
            If codeChar <> "" Then
                codeChar = Mid(codeChar, 1, 1)
            End If
            ' Settings 31 and 33 to 37 are copied unchanged. Setting 36 is sent as text before
            ' each entry, and the others go into values for WriteEntryBlock or are passed to
            ' BuildReportEntry.
            setting31 = settings(31)
            setting33 = settings(33)
            setting34 = settings(34)
            setting35 = settings(35)
            setting36 = settings(36)
            setting37 = settings(37)
            ' unitLabel is a fixed label written after the term and share figures in the
            ' General.LKE lines, and it is also passed to WriteEntryBlock.
            unitLabel = StringTable.StringTable.GetLabel(498596)

            ' Font size accepts 6 to 20 inclusive and falls back to 10 otherwise. A blank entry
            ' gives 10, a parsed 4 or 25 gives 10, and a parsed 12 gives 12. The number is parsed
            ' again for each comparison rather than stored.
            If fontSizeText = "" Then
                fontSizeValue = 10
            Else
                If ReportHelpers.ParseLeadingNumber(fontSizeText) < 6 Or ReportHelpers.ParseLeadingNumber(fontSizeText) > 20 Then
                    fontSizeValue = 10
                Else
                    fontSizeValue = ReportHelpers.ParseLeadingNumber(fontSizeText)
                End If
            End If
            ' Width follows the same pattern with a range of 8 to 40 and a default of 10. CShort
            ' rounds to the nearest whole number and sends halves to the even neighbour, so a
            ' parsed 12.5 becomes 12 and 13.5 becomes 14.
            If widthText = "" Then
                widthValue = 10
            Else
                If ReportHelpers.ParseLeadingNumber(widthText) < 8 Or ReportHelpers.ParseLeadingNumber(widthText) > 40 Then
                    widthValue = 10
                Else
                    widthValue = CShort(ReportHelpers.ParseLeadingNumber(widthText))
                End If
            End If

            ' Level must fall between 0 and 9, and a blank value and an out-of-range value each
            ' get their own pair of labels. For a valid level, levelValue and unitText hold the
            ' same number text. Str puts a leading space before non-negative numbers and Trim
            ' removes it, so 3 is stored without that space.
            If Trim(levelText) = "" Then
                levelValue = StringTable.StringTable.GetLabel(498612)
                unitText = StringTable.StringTable.GetLabel(498618)
            Else
                If ReportHelpers.ParseLeadingNumber(levelText) < 0 Or ReportHelpers.ParseLeadingNumber(levelText) > 9 Then
                    levelValue = StringTable.StringTable.GetLabel(498624)
                    unitText = StringTable.StringTable.GetLabel(498630)
                Else
                    levelValue = Trim(Str(ReportHelpers.ParseLeadingNumber(levelText)))
                    unitText = Trim(Str(ReportHelpers.ParseLeadingNumber(levelText)))
                End If
            End If
            ' Score accepts 0 to 7.8, the only non-integer bound in these checks, so a parsed 7.9
            ' takes the out-of-range label. Str writes a period as the decimal separator whatever
            ' the regional settings, so a score of 2.5 is stored as 2.5.
            If Trim(scoreText) = "" Then
                scoreValue = StringTable.StringTable.GetLabel(498636)
            Else
                If ReportHelpers.ParseLeadingNumber(scoreText) < 0 Or ReportHelpers.ParseLeadingNumber(scoreText) > 7.8 Then
                    scoreValue = StringTable.StringTable.GetLabel(498646)
                Else
                    scoreValue = Trim(Str(ReportHelpers.ParseLeadingNumber(scoreText)))
                End If
            End If

            ' Risk stays empty when no risk was entered but scoreValue is non-blank. Otherwise a
            ' blank risk gets one label, a value outside 0 to 10 gets another, and a valid value
            ' gets its number text.
            If Trim(riskText) = "" And Trim(scoreValue) <> "" Then

            Else
                If Trim(riskText) = "" Then
                    riskValue = StringTable.StringTable.GetLabel(498656)
                Else
                    If ReportHelpers.ParseLeadingNumber(riskText) < 0 Or ReportHelpers.ParseLeadingNumber(riskText) > 10 Then
                        riskValue = StringTable.StringTable.GetLabel(498666)
                    Else
                        riskValue = Trim(Str(ReportHelpers.ParseLeadingNumber(riskText)))
                    End If
                End If
            End If
            ' Period, age and end width are only worked out when extraMode matches this label.
            ' Outside that mode, periodValue and ageValue stay empty and endWidth stays 0.
            If extraMode = StringTable.StringTable.GetLabel(498676) Then
                ' A blank period leaves periodValue empty at this point. The fallback after the
                ' age check can still fill it.
                If Trim(periodText) = "" Then

                Else
                    ' Period accepts 0 to 17. Anything outside that range takes the out-of-range
                    ' label instead of its number.
                    If ReportHelpers.ParseLeadingNumber(periodText) < 0 Or ReportHelpers.ParseLeadingNumber(periodText) > 17 Then
                        periodValue = StringTable.StringTable.GetLabel(498682)
                    Else
                        periodValue = Trim(Str(ReportHelpers.ParseLeadingNumber(periodText)))
                    End If
                End If

                ' Age follows the same rule against period that risk follows against score. It
                ' stays empty when it is blank and a period value exists. Otherwise it gets a
                ' blank label, an out-of-range label for values outside 0 to 30, or its number
                ' text.
                If Trim(ageText) = "" And Trim(periodValue) <> "" Then

                Else
                    If Trim(ageText) = "" Then
                        ageValue = StringTable.StringTable.GetLabel(498694)
                    Else
                        If ReportHelpers.ParseLeadingNumber(ageText) < 0 Or ReportHelpers.ParseLeadingNumber(ageText) > 30 Then
                            ageValue = StringTable.StringTable.GetLabel(498704)
                        Else
                            ageValue = Trim(Str(ReportHelpers.ParseLeadingNumber(ageText)))
                        End If
                    End If
                End If
                ' End width uses the same 8 to 40 range as width, but falls back to 16 instead of
                ' 10.
                If endWidthText = "" Then
                    endWidth = 16
                Else
                    If ReportHelpers.ParseLeadingNumber(endWidthText) < 8 Or ReportHelpers.ParseLeadingNumber(endWidthText) > 40 Then
                        endWidth = 16
                    Else
                        endWidth = CShort(ReportHelpers.ParseLeadingNumber(endWidthText))
                    End If
                End If

                ' This runs last so it sees the final periodValue. periodValue gets the fallback
                ' label only when the age input is blank and no period value was set; it tests the
                ' raw age text, not ageValue.
                If Trim(ageText) = "" And Trim(periodValue) = "" Then
                    periodValue = StringTable.StringTable.GetLabel(498714)
                End If
            End If

            ' orient is rewritten in place, each of two input labels mapping to its own
            ' replacement. Any other value passes through unchanged to WriteEntryBlock.
            If orient = StringTable.StringTable.GetLabel(498726) Then
                orient = StringTable.StringTable.GetLabel(498732)
            ElseIf orient = StringTable.StringTable.GetLabel(498740) Then
                orient = StringTable.StringTable.GetLabel(498746)
            End If

            ' For three report types a term figure is derived from the score. term is the leading
            ' number of scoreValue plus 0.5, and the two shares split what remains below 16.3 in a
            ' 40/60 ratio. With a score of 3, term is 3.5 and the shares are about 5.12 and 7.68
            ' before their labels are appended.
            If reportType = StringTable.StringTable.GetLabel(498754) Or reportType = StringTable.StringTable.GetLabel(498760) Or reportType = StringTable.StringTable.GetLabel(498766) Then
                ' -1 marks a failed conversion. Resume Next swallows any error in the assignment,
                ' so term keeps -1 and is replaced by 7, which gives shares of about 3.72 and
                ' 5.58.
                term = -1
                On Error Resume Next
                term = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(scoreValue)) + 0.5
                On Error GoTo 0
                If term = -1 Then
                    term = 7
                End If
                termText = CStr(term) + StringTable.StringTable.GetLabel(498772)
                ' shareF takes 0.4 and shareM 0.6 of 16.3 minus term, so together they come to
                ' 16.3 minus term, apart from floating-point rounding in their text form.
                shareF = CStr((16.3 - term) * 0.4) + StringTable.StringTable.GetLabel(498782)
                shareM = CStr((16.3 - term) * 0.6) + StringTable.StringTable.GetLabel(498792)
            Else
                ' Other report types get fixed share labels and no term, so termText stays empty
                ' for them.
                shareF = StringTable.StringTable.GetLabel(498802)
                shareM = StringTable.StringTable.GetLabel(498814)
            End If

            ' Each flag starts from its own default label and is overridden below by the matching
            ' character of columnFlags when that string is long enough. There is no flag17, and
            ' flag28 starts empty instead of from a label.
            flag01 = StringTable.StringTable.GetLabel(498830)
            flag02 = StringTable.StringTable.GetLabel(498836)
            flag03 = StringTable.StringTable.GetLabel(498842)
            ' These detail variables start empty before BuildReportFields is handed them; the
            ' first five are cleared further down, and detail12 at the start.
            detail06 = ""
            detail07 = ""
            detail08 = ""
            detail09 = ""
            detail15 = ""
            detail10 = ""
            detail11 = ""
            detail16 = ""
            flag04 = StringTable.StringTable.GetLabel(498848)
            flag05 = StringTable.StringTable.GetLabel(498854)
            flag06 = StringTable.StringTable.GetLabel(498860)
            flag07 = StringTable.StringTable.GetLabel(498866)
            flag08 = StringTable.StringTable.GetLabel(498872)
            flag09 = StringTable.StringTable.GetLabel(498878)
            flag10 = StringTable.StringTable.GetLabel(498884)
            flag11 = StringTable.StringTable.GetLabel(498890)
            flag12 = StringTable.StringTable.GetLabel(498896)
            flag13 = StringTable.StringTable.GetLabel(498902)
            flag14 = StringTable.StringTable.GetLabel(498908)
            flag15 = StringTable.StringTable.GetLabel(498914)
            flag16 = StringTable.StringTable.GetLabel(498920)
            flag18 = StringTable.StringTable.GetLabel(498926)
            flag19 = StringTable.StringTable.GetLabel(498932)
            flag20 = StringTable.StringTable.GetLabel(498938)
            flag21 = StringTable.StringTable.GetLabel(498944)
            flag22 = StringTable.StringTable.GetLabel(498950)
            flag23 = StringTable.StringTable.GetLabel(498956)
            flag24 = StringTable.StringTable.GetLabel(498962)
            flag25 = StringTable.StringTable.GetLabel(498968)
            flag26 = StringTable.StringTable.GetLabel(498974)
            flag27 = StringTable.StringTable.GetLabel(498980)
            flag28 = ""
            flag29 = StringTable.StringTable.GetLabel(498986)
            flag30 = StringTable.StringTable.GetLabel(498992)
            flag31 = StringTable.StringTable.GetLabel(498998)
            flag32 = StringTable.StringTable.GetLabel(499004)
            flag33 = StringTable.StringTable.GetLabel(499010)
            flag34 = StringTable.StringTable.GetLabel(499016)
            flag35 = StringTable.StringTable.GetLabel(499022)
            flag36 = StringTable.StringTable.GetLabel(499028)
            flag37 = StringTable.StringTable.GetLabel(499034)
            flag38 = StringTable.StringTable.GetLabel(499040)
            flag39 = StringTable.StringTable.GetLabel(499046)
            flag40 = StringTable.StringTable.GetLabel(499052)
            flag41 = StringTable.StringTable.GetLabel(499058)
            flag42 = StringTable.StringTable.GetLabel(499064)
            flag43 = StringTable.StringTable.GetLabel(499070)
            flag44 = StringTable.StringTable.GetLabel(499076)
            flag45 = StringTable.StringTable.GetLabel(499082)
            flag46 = StringTable.StringTable.GetLabel(499088)
            flag47 = StringTable.StringTable.GetLabel(499094)

            ' Character n of columnFlags sets flag n. A 20-character string overrides flag01 to
            ' flag16 and flag18 to flag20, while flag21 onward keep their defaults, and the 17th
            ' character is never read.
            If Len(columnFlags) >= 1 Then flag01 = Mid(columnFlags, 1, 1)
            If Len(columnFlags) >= 2 Then flag02 = Mid(columnFlags, 2, 1)
            If Len(columnFlags) >= 3 Then flag03 = Mid(columnFlags, 3, 1)
            If Len(columnFlags) >= 4 Then flag04 = Mid(columnFlags, 4, 1)
            If Len(columnFlags) >= 5 Then flag05 = Mid(columnFlags, 5, 1)
            If Len(columnFlags) >= 6 Then flag06 = Mid(columnFlags, 6, 1)
            If Len(columnFlags) >= 7 Then flag07 = Mid(columnFlags, 7, 1)
            If Len(columnFlags) >= 8 Then flag08 = Mid(columnFlags, 8, 1)
            If Len(columnFlags) >= 9 Then flag09 = Mid(columnFlags, 9, 1)
            If Len(columnFlags) >= 10 Then flag10 = Mid(columnFlags, 10, 1)
            If Len(columnFlags) >= 11 Then flag11 = Mid(columnFlags, 11, 1)
            If Len(columnFlags) >= 12 Then flag12 = Mid(columnFlags, 12, 1)
            If Len(columnFlags) >= 13 Then flag13 = Mid(columnFlags, 13, 1)
            If Len(columnFlags) >= 14 Then flag14 = Mid(columnFlags, 14, 1)
            If Len(columnFlags) >= 15 Then flag15 = Mid(columnFlags, 15, 1)
            If Len(columnFlags) >= 16 Then flag16 = Mid(columnFlags, 16, 1)
            If Len(columnFlags) >= 18 Then flag18 = Mid(columnFlags, 18, 1)
            If Len(columnFlags) >= 19 Then flag19 = Mid(columnFlags, 19, 1)
            If Len(columnFlags) >= 20 Then flag20 = Mid(columnFlags, 20, 1)
            If Len(columnFlags) >= 21 Then flag21 = Mid(columnFlags, 21, 1)
            If Len(columnFlags) >= 22 Then flag22 = Mid(columnFlags, 22, 1)
            If Len(columnFlags) >= 23 Then flag23 = Mid(columnFlags, 23, 1)
            If Len(columnFlags) >= 24 Then flag24 = Mid(columnFlags, 24, 1)
            If Len(columnFlags) >= 25 Then flag25 = Mid(columnFlags, 25, 1)
            If Len(columnFlags) >= 26 Then flag26 = Mid(columnFlags, 26, 1)
            If Len(columnFlags) >= 27 Then flag27 = Mid(columnFlags, 27, 1)
            If Len(columnFlags) >= 28 Then flag28 = Mid(columnFlags, 28, 1)

            ' flag28 is blanked for four report types. It is then blanked again unless it equals
            ' one of two accepted labels, so after this only those two labels or an empty value
            ' remain. Characters 29 to 47 are read afterwards and do not affect it.
            If reportType = StringTable.StringTable.GetLabel(499100) Or reportType = StringTable.StringTable.GetLabel(499106) Or reportType = StringTable.StringTable.GetLabel(499112) Or reportType = StringTable.StringTable.GetLabel(499118) Then
                flag28 = ""
            End If
            If flag28 <> StringTable.StringTable.GetLabel(499124) And flag28 <> StringTable.StringTable.GetLabel(499130) Then
                flag28 = ""
            End If

            If Len(columnFlags) >= 29 Then flag29 = Mid(columnFlags, 29, 1)
            If Len(columnFlags) >= 30 Then flag30 = Mid(columnFlags, 30, 1)
            If Len(columnFlags) >= 31 Then flag31 = Mid(columnFlags, 31, 1)
            If Len(columnFlags) >= 32 Then flag32 = Mid(columnFlags, 32, 1)
            If Len(columnFlags) >= 33 Then flag33 = Mid(columnFlags, 33, 1)
            If Len(columnFlags) >= 34 Then flag34 = Mid(columnFlags, 34, 1)
            If Len(columnFlags) >= 35 Then flag35 = Mid(columnFlags, 35, 1)
            If Len(columnFlags) >= 36 Then flag36 = Mid(columnFlags, 36, 1)
            If Len(columnFlags) >= 37 Then flag37 = Mid(columnFlags, 37, 1)
            If Len(columnFlags) >= 38 Then flag38 = Mid(columnFlags, 38, 1)
            If Len(columnFlags) >= 39 Then flag39 = Mid(columnFlags, 39, 1)
            If Len(columnFlags) >= 40 Then flag40 = Mid(columnFlags, 40, 1)
            If Len(columnFlags) >= 41 Then flag41 = Mid(columnFlags, 41, 1)
            If Len(columnFlags) >= 42 Then flag42 = Mid(columnFlags, 42, 1)
            If Len(columnFlags) >= 43 Then flag43 = Mid(columnFlags, 43, 1)
            If Len(columnFlags) >= 44 Then flag44 = Mid(columnFlags, 44, 1)
            If Len(columnFlags) >= 45 Then flag45 = Mid(columnFlags, 45, 1)
            If Len(columnFlags) >= 46 Then flag46 = Mid(columnFlags, 46, 1)
            If Len(columnFlags) >= 47 Then flag47 = Mid(columnFlags, 47, 1)

            ' The item variables are cleared before CollectEntryFields is handed them in the
            ' writing pass.
            item05 = ""
            item03 = ""
            item01 = ""
            doneCodes = ""
            item02 = ""
            item04 = ""
            item06 = ""
            item09 = ""
            item10 = ""
            item11 = ""
            item12 = ""
            item07 = ""
            item08 = ""
            item15 = ""
            item13 = ""
            item14 = ""
            item16 = ""
            item17 = ""
            item18 = ""
            item24 = ""
            item22 = ""
            item20 = ""
            item19 = ""
            item21 = ""
            item23 = ""
            item25 = ""
            ' doneCodes records, in upper case, the names already handled when entries are grouped
            ' by name. Each lookup wraps the name between two labels and searches this string with
            ' InStr, so a name is scanned only once during the counting pass. Names that differ
            ' only in case share one record.
            doneCodes = StringTable.StringTable.GetLabel(499136)
            ' A blank header gets one of two defaults depending on flag18. This runs after the
            ' columnFlags parsing, so an override of flag18 from the 18th character already
            ' counts.
            If header = "" Then
                If flag18 = StringTable.StringTable.GetLabel(499142) Or flag18 = StringTable.StringTable.GetLabel(499148) Or flag18 = StringTable.StringTable.GetLabel(499154) Then
                    header = StringTable.StringTable.GetLabel(499160)
                Else
                    header = StringTable.StringTable.GetLabel(499268)
                End If
            End If

            counter = 0
            found = False
            ' markChar defaults to a label and is replaced by the first character of settings(32)
            ' when that entry is non-empty. It is passed to every UpdateFlagFromCell call.
            markChar = StringTable.StringTable.GetLabel(499376)
            If Len(settings(32)) >= 1 Then
                markChar = Left(settings(32), 1)
            End If

            ' Counting pass. The three selection branches differ only in which cells they look at:
            ' this one takes cells whose Modes entry equals a label, the next takes every cell,
            ' and the last takes cells whose Modes entry differs from a label. Within each branch
            ' the same three filter rules apply, and found and counter then tell whether and how
            ' many cells qualify.
            If selection = StringTable.StringTable.GetLabel(499382) Then
                For tk = 1 To ReportHelpers.GroupCount
                    For tel = 1 To ReportHelpers.ColumnCounts(tk)
                        If ReportHelpers.Modes(tk, tel) = StringTable.StringTable.GetLabel(499388) Then
                            include = True
                            ' First filter rule: a cell qualifies when ResolveCodeEntry returns
                            ' non-blank text for it.
                            If filter = StringTable.StringTable.GetLabel(499394) Then
                                include = False
                                ' In grouping mode the rule is applied to every cell that has the
                                ' same name, in all groups. The first matching cell that still
                                ' passes after UpdateFlagFromCell ends both loops through the
                                ' paired Exit For statements; the inner one alone would only leave
                                ' the column loop.
                                If grouping = StringTable.StringTable.GetLabel(499400) Then
                                    ' Only names not yet in doneCodes are scanned. The second and
                                    ' later cells that share a name keep include False, so they
                                    ' are not counted.
                                    If InStr(doneCodes, StringTable.StringTable.GetLabel(499406) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499412)) = 0 Then
                                        For tr = 1 To ReportHelpers.GroupCount
                                            For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                    If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                        include = True
                                                        UpdateFlagFromCell(include, markChar, tr, bm)
                                                        If include Then Exit For
                                                    End If
                                                End If
                                            Next
                                            If include Then Exit For
                                        Next
                                    End If
                                    ' The name is recorded whether or not a qualifying cell was
                                    ' found.
                                    doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499418)
                                Else
                                    ' Without grouping only the current cell is tested, and
                                    ' UpdateFlagFromCell is called whether the test passed or not.
                                    If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                        include = True
                                    End If
                                    UpdateFlagFromCell(include, markChar, tk, tel)
                                End If
                            Else
                                ' Second filter rule: a cell qualifies when its codeText, wrapped
                                ' between two labels, contains any of four search labels. codeText
                                ' is read after ResolveCodeEntry has run for that cell.
                                If filter = StringTable.StringTable.GetLabel(499424) Then
                                    include = False
                                    If grouping = StringTable.StringTable.GetLabel(499430) Then
                                        If InStr(doneCodes, StringTable.StringTable.GetLabel(499436) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499442)) = 0 Then
                                            For tr = 1 To ReportHelpers.GroupCount
                                                For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                    If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                        ' ResolveCodeEntry runs for each cell even though
                                                        ' its result is not tested. The check that follows
                                                        ' works from codeText instead.
                                                        If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                        End If
                                                        If InStr(StringTable.StringTable.GetLabel(499448) + Trim(codeText) + StringTable.StringTable.GetLabel(499454), StringTable.StringTable.GetLabel(499460)) > 0 Or InStr(StringTable.StringTable.GetLabel(499470) + Trim(codeText) + StringTable.StringTable.GetLabel(499476), StringTable.StringTable.GetLabel(499482)) > 0 Or InStr(StringTable.StringTable.GetLabel(499492) + Trim(codeText) + StringTable.StringTable.GetLabel(499498), StringTable.StringTable.GetLabel(499504)) > 0 Or InStr(StringTable.StringTable.GetLabel(499514) + Trim(codeText) + StringTable.StringTable.GetLabel(499520), StringTable.StringTable.GetLabel(499526)) > 0 Then
                                                            include = True
                                                            UpdateFlagFromCell(include, markChar, tr, bm)
                                                            If include Then Exit For
                                                        End If
                                                    End If
                                                Next
                                                If include Then Exit For
                                            Next
                                        End If
                                        doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499536)
                                    Else
                                        If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                        End If
                                        If InStr(StringTable.StringTable.GetLabel(499542) + Trim(codeText) + StringTable.StringTable.GetLabel(499548), StringTable.StringTable.GetLabel(499554)) > 0 Or InStr(StringTable.StringTable.GetLabel(499564) + Trim(codeText) + StringTable.StringTable.GetLabel(499570), StringTable.StringTable.GetLabel(499576)) > 0 Or InStr(StringTable.StringTable.GetLabel(499586) + Trim(codeText) + StringTable.StringTable.GetLabel(499592), StringTable.StringTable.GetLabel(499598)) > 0 Or InStr(StringTable.StringTable.GetLabel(499608) + Trim(codeText) + StringTable.StringTable.GetLabel(499614), StringTable.StringTable.GetLabel(499620)) > 0 Then
                                            include = True
                                        End If
                                        UpdateFlagFromCell(include, markChar, tk, tel)
                                    End If
                                Else
                                    ' Third filter rule: a cell qualifies when ResolveCodeEntry
                                    ' returns blank, or when it returns text and the wrapped
                                    ' codeText contains one search label. In grouping mode the
                                    ' column loop has no Exit For, so every cell of that name in a
                                    ' group is visited and given to UpdateFlagFromCell before the
                                    ' group loop can stop.
                                    If filter = StringTable.StringTable.GetLabel(499630) Then
                                        include = False
                                        If grouping = StringTable.StringTable.GetLabel(499636) Then
                                            If InStr(doneCodes, StringTable.StringTable.GetLabel(499642) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499648)) = 0 Then
                                                For tr = 1 To ReportHelpers.GroupCount
                                                    For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                        If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                            If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                                If InStr(StringTable.StringTable.GetLabel(499654) + Trim(codeText) + StringTable.StringTable.GetLabel(499660), StringTable.StringTable.GetLabel(499666)) > 0 Then
                                                                    include = True
                                                                End If
                                                            Else
                                                                include = True
                                                            End If
                                                            UpdateFlagFromCell(include, markChar, tr, bm)
                                                        End If
                                                    Next
                                                    If include Then Exit For
                                                Next
                                            End If
                                            doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499676)
                                        Else
                                            If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                                If InStr(StringTable.StringTable.GetLabel(499682) + Trim(codeText) + StringTable.StringTable.GetLabel(499688), StringTable.StringTable.GetLabel(499694)) > 0 Then
                                                    include = True
                                                End If
                                            Else
                                                include = True
                                            End If
                                            UpdateFlagFromCell(include, markChar, tk, tel)
                                        End If
                                    Else
                                        ' Any other filter value keeps include True from above, so
                                        ' only UpdateFlagFromCell can change the outcome.
                                        UpdateFlagFromCell(include, markChar, tk, tel)
                                    End If
                                End If
                            End If
                            ' found becomes True at the first qualifying cell and stays True,
                            ' while counter tallies all of them.
                            If include Then
                                found = True
                                counter = counter + 1
                            End If
                        End If
                    Next
                Next
            Else
                ' Second selection mode: every cell is considered, whatever its Modes entry, and
                ' the same filter rules apply as above.
                If selection = StringTable.StringTable.GetLabel(499704) Then
                    For tk = 1 To ReportHelpers.GroupCount
                        For tel = 1 To ReportHelpers.ColumnCounts(tk)
                            include = True
                            If filter = StringTable.StringTable.GetLabel(499710) Then
                                include = False
                                If grouping = StringTable.StringTable.GetLabel(499716) Then
                                    If InStr(doneCodes, StringTable.StringTable.GetLabel(499722) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499728)) = 0 Then
                                        For tr = 1 To ReportHelpers.GroupCount
                                            For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                    If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                        include = True
                                                        UpdateFlagFromCell(include, markChar, tr, bm)
                                                        If include Then Exit For
                                                    End If
                                                End If
                                            Next
                                            If include Then Exit For
                                        Next
                                    End If
                                    doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499734)
                                Else
                                    If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                        include = True
                                    End If
                                    UpdateFlagFromCell(include, markChar, tk, tel)
                                End If
                            Else
                                If filter = StringTable.StringTable.GetLabel(499740) Then
                                    include = False
                                    If grouping = StringTable.StringTable.GetLabel(499746) Then
                                        If InStr(doneCodes, StringTable.StringTable.GetLabel(499752) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499758)) = 0 Then
                                            For tr = 1 To ReportHelpers.GroupCount
                                                For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                    If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                        If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                        End If
                                                        If InStr(StringTable.StringTable.GetLabel(499764) + Trim(codeText) + StringTable.StringTable.GetLabel(499770), StringTable.StringTable.GetLabel(499776)) > 0 Or InStr(StringTable.StringTable.GetLabel(499786) + Trim(codeText) + StringTable.StringTable.GetLabel(499792), StringTable.StringTable.GetLabel(499798)) > 0 Or InStr(StringTable.StringTable.GetLabel(499808) + Trim(codeText) + StringTable.StringTable.GetLabel(499814), StringTable.StringTable.GetLabel(499820)) > 0 Or InStr(StringTable.StringTable.GetLabel(499830) + Trim(codeText) + StringTable.StringTable.GetLabel(499836), StringTable.StringTable.GetLabel(499842)) > 0 Then
                                                            include = True
                                                            UpdateFlagFromCell(include, markChar, tr, bm)
                                                            If include Then Exit For
                                                        End If
                                                    End If
                                                Next
                                                If include Then Exit For
                                            Next
                                        End If
                                        doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499852)
                                    Else
                                        If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                        End If
                                        If InStr(StringTable.StringTable.GetLabel(499858) + Trim(codeText) + StringTable.StringTable.GetLabel(499864), StringTable.StringTable.GetLabel(499870)) > 0 Or InStr(StringTable.StringTable.GetLabel(499880) + Trim(codeText) + StringTable.StringTable.GetLabel(499886), StringTable.StringTable.GetLabel(499892)) > 0 Or InStr(StringTable.StringTable.GetLabel(499902) + Trim(codeText) + StringTable.StringTable.GetLabel(499908), StringTable.StringTable.GetLabel(499914)) > 0 Or InStr(StringTable.StringTable.GetLabel(499924) + Trim(codeText) + StringTable.StringTable.GetLabel(499930), StringTable.StringTable.GetLabel(499936)) > 0 Then
                                            include = True
                                        End If
                                        UpdateFlagFromCell(include, markChar, tk, tel)
                                    End If
                                Else
                                    If filter = StringTable.StringTable.GetLabel(499946) Then
                                        include = False
                                        If grouping = StringTable.StringTable.GetLabel(499952) Then
                                            If InStr(doneCodes, StringTable.StringTable.GetLabel(499958) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499964)) = 0 Then
                                                For tr = 1 To ReportHelpers.GroupCount
                                                    For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                        If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                            If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                                If InStr(StringTable.StringTable.GetLabel(499970) + Trim(codeText) + StringTable.StringTable.GetLabel(499976), StringTable.StringTable.GetLabel(499982)) > 0 Then
                                                                    include = True
                                                                End If
                                                            Else
                                                                include = True
                                                            End If
                                                            UpdateFlagFromCell(include, markChar, tr, bm)
                                                        End If
                                                    Next
                                                    If include Then Exit For
                                                Next
                                            End If
                                            doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(499992)
                                        Else
                                            If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                                If InStr(StringTable.StringTable.GetLabel(499998) + Trim(codeText) + StringTable.StringTable.GetLabel(500004), StringTable.StringTable.GetLabel(500010)) > 0 Then
                                                    include = True
                                                End If
                                            Else
                                                include = True
                                            End If
                                            UpdateFlagFromCell(include, markChar, tk, tel)
                                        End If
                                    Else
                                        UpdateFlagFromCell(include, markChar, tk, tel)
                                    End If
                                End If
                            End If
                            If include Then
                                found = True
                                counter = counter + 1
                            End If
                        Next
                    Next
                Else
                    ' Third selection mode: cells whose Modes entry differs from the label are
                    ' considered. Unlike the first two modes, the second filter rule here also
                    ' requires ResolveCodeEntry to return non-blank text before the four-label
                    ' test.
                    For tk = 1 To ReportHelpers.GroupCount
                        For tel = 1 To ReportHelpers.ColumnCounts(tk)
                            If ReportHelpers.Modes(tk, tel) <> StringTable.StringTable.GetLabel(500020) Then
                                include = True
                                If filter = StringTable.StringTable.GetLabel(500026) Then
                                    include = False
                                    If grouping = StringTable.StringTable.GetLabel(500032) Then
                                        If InStr(doneCodes, StringTable.StringTable.GetLabel(500038) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500044)) = 0 Then
                                            For tr = 1 To ReportHelpers.GroupCount
                                                For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                    If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                        If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                            include = True
                                                            UpdateFlagFromCell(include, markChar, tr, bm)
                                                            If include Then Exit For
                                                        End If
                                                    End If
                                                Next
                                                If include Then Exit For
                                            Next
                                        End If
                                        doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500050)
                                    Else
                                        If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                            include = True
                                        End If
                                        UpdateFlagFromCell(include, markChar, tk, tel)
                                    End If
                                Else
                                    If filter = StringTable.StringTable.GetLabel(500056) Then
                                        include = False
                                        If grouping = StringTable.StringTable.GetLabel(500062) Then
                                            If InStr(doneCodes, StringTable.StringTable.GetLabel(500068) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500074)) = 0 Then
                                                For tr = 1 To ReportHelpers.GroupCount
                                                    For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                        If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                            If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                                If InStr(StringTable.StringTable.GetLabel(500080) + Trim(codeText) + StringTable.StringTable.GetLabel(500086), StringTable.StringTable.GetLabel(500092)) > 0 Or InStr(StringTable.StringTable.GetLabel(500102) + Trim(codeText) + StringTable.StringTable.GetLabel(500108), StringTable.StringTable.GetLabel(500114)) > 0 Or InStr(StringTable.StringTable.GetLabel(500124) + Trim(codeText) + StringTable.StringTable.GetLabel(500130), StringTable.StringTable.GetLabel(500136)) > 0 Or InStr(StringTable.StringTable.GetLabel(500146) + Trim(codeText) + StringTable.StringTable.GetLabel(500152), StringTable.StringTable.GetLabel(500158)) > 0 Then
                                                                    include = True
                                                                    UpdateFlagFromCell(include, markChar, tr, bm)
                                                                    If include Then Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                    If include Then Exit For
                                                Next
                                            End If
                                            doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500168)
                                        Else
                                            If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                                If InStr(StringTable.StringTable.GetLabel(500174) + Trim(codeText) + StringTable.StringTable.GetLabel(500180), StringTable.StringTable.GetLabel(500186)) > 0 Or InStr(StringTable.StringTable.GetLabel(500196) + Trim(codeText) + StringTable.StringTable.GetLabel(500202), StringTable.StringTable.GetLabel(500208)) > 0 Or InStr(StringTable.StringTable.GetLabel(500218) + Trim(codeText) + StringTable.StringTable.GetLabel(500224), StringTable.StringTable.GetLabel(500230)) > 0 Or InStr(StringTable.StringTable.GetLabel(500240) + Trim(codeText) + StringTable.StringTable.GetLabel(500246), StringTable.StringTable.GetLabel(500252)) > 0 Then
                                                    include = True
                                                End If
                                            End If
                                            UpdateFlagFromCell(include, markChar, tk, tel)
                                        End If
                                    Else
                                        If filter = StringTable.StringTable.GetLabel(500262) Then
                                            include = False
                                            If grouping = StringTable.StringTable.GetLabel(500268) Then
                                                If InStr(doneCodes, StringTable.StringTable.GetLabel(500274) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500280)) = 0 Then
                                                    For tr = 1 To ReportHelpers.GroupCount
                                                        For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                            If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                                If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                                    If InStr(StringTable.StringTable.GetLabel(500286) + Trim(codeText) + StringTable.StringTable.GetLabel(500292), StringTable.StringTable.GetLabel(500298)) > 0 Then
                                                                        include = True
                                                                    End If
                                                                Else
                                                                    include = True
                                                                End If
                                                                UpdateFlagFromCell(include, markChar, tr, bm)
                                                            End If
                                                        Next
                                                        If include Then Exit For
                                                    Next
                                                End If
                                                doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500308)
                                            Else
                                                If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                                    If InStr(StringTable.StringTable.GetLabel(500314) + Trim(codeText) + StringTable.StringTable.GetLabel(500320), StringTable.StringTable.GetLabel(500326)) > 0 Then
                                                        include = True
                                                    End If
                                                Else
                                                    include = True
                                                End If
                                                UpdateFlagFromCell(include, markChar, tk, tel)
                                            End If
                                        Else
                                            UpdateFlagFromCell(include, markChar, tk, tel)
                                        End If
                                    End If
                                End If
                                If include Then
                                    found = True
                                    counter = counter + 1
                                End If
                            End If
                        Next
                    Next
                End If
            End If
            ' doneCodes is reset before the writing pass, so names seen while counting are not
            ' treated as already written.
            doneCodes = StringTable.StringTable.GetLabel(500336)

            ' Sorted mode rebuilds StaticTables.TextSlotsEA with one entry per cell, counted by
            ' StaticTables.CodeCount. Slot 0 is left unset, and Array.Sort places a Nothing slot
            ' ahead of every string, so the cell entries stay in slots 1 to CodeCount.
            If sortMode = StringTable.StringTable.GetLabel(500342) Then
                ReDim StaticTables.TextSlotsEA(0)
                StaticTables.CodeCount = 0
                For tk = 1 To ReportHelpers.GroupCount
                    For tel = 1 To ReportHelpers.ColumnCounts(tk)
                        work = ReportHelpers.Names(tk, tel)
                        ' The name is padded on the left with a label until it is at least 50
                        ' characters long, so sorting compares names at a common width. A name
                        ' that already has 50 or more characters is left as it is.
                        Do
                            If Len(work) >= 50 Then
                                Exit Do
                            End If
                            work = StringTable.StringTable.GetLabel(500348) + work
                        Loop
                        StaticTables.CodeCount = StaticTables.CodeCount + 1
                        ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)
                        ' Each entry joins the padded key, the plain name, the group and the
                        ' column with labels. The writing pass reads fields 3 and 4 back with
                        ' General.GetField as the group and column, so this order must be kept.
                        StaticTables.TextSlotsEA(StaticTables.CodeCount) = work + StringTable.StringTable.GetLabel(500354) + ReportHelpers.Names(tk, tel) + StringTable.StringTable.GetLabel(500360) + CStr(tk) + StringTable.StringTable.GetLabel(500366) + CStr(tel) + StringTable.StringTable.GetLabel(500372)
                    Next
                Next
                ' Any error from the sort is suppressed, and the array is then used in whatever
                ' order it holds.
                On Error Resume Next
                Array.Sort(StaticTables.TextSlotsEA)
                On Error GoTo 0
            End If

            ' The first five detail variables are cleared here, just before the writing pass.
            detail04 = ""
            detail02 = ""
            detail01 = ""
            detail03 = ""
            detail05 = ""
            ' values is sized for indexes 0 to 60. Slots 1 to 58 are filled for each entry before
            ' WriteEntryBlock runs, and the other slots are not set in this method.
            ReDim values(60)

            ' The writing pass runs only when the counting pass found at least one qualifying
            ' cell; otherwise the empty-result branch at the end runs.
            If found Then
                If Trim(intro) <> "" Then
                    ' A non-blank intro is sent once, before any entry.
                    ReportGeneration.ReportBuilder.SplitAndProcessEntries(intro, "", cancelled)
                End If
                progress = 0
                total = 0
                ' total is the number of cells in all groups and becomes the progress bar maximum.
                ' When there are four or fewer cells, or when STARTRAP.giTelOleVoortgang is -1 or
                ' lower, the progress bar is never touched.
                For tk = 1 To ReportHelpers.GroupCount
                    total = total + ReportHelpers.ColumnCounts(tk)
                Next
                If STARTRAP.giTelOleVoortgang > -1 And total > 4 Then
                    ' Errors from the progress bar property settings are suppressed. Making it
                    ' visible, DoEvents and BringToFront run outside that guard.
                    On Error Resume Next
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Minimum = 0
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Minimum = 0
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = total
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = 0
                    On Error GoTo 0
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                    Application.DoEvents()
                    RapportVoortgang.VoortgangRapportfrm.BringToFront()
                End If
                ' entryNr starts at 1 and goes up for each cell that passes the filters, including
                ' cells later dropped as grouped duplicates. So entryNr greater than 2 below means
                ' a qualifying cell came before this one.
                entryNr = 1
                ' For each group, the selection rule is first probed to see whether the group has
                ' any cell worth visiting. Groups without one only advance the progress count, in
                ' the Else branch further down.
                For tk = 1 To ReportHelpers.GroupCount
                    found = False
                    If selection = StringTable.StringTable.GetLabel(500378) Then
                        For tel = 1 To ReportHelpers.ColumnCounts(tk)
                            If ReportHelpers.Modes(tk, tel) = StringTable.StringTable.GetLabel(500384) Then
                                found = True
                                UpdateFlagFromCell(found, markChar, tk, tel)
                                If found Then Exit For
                            End If
                        Next
                    Else
                        If selection = StringTable.StringTable.GetLabel(500390) Then
                            For tel = 1 To ReportHelpers.ColumnCounts(tk)
                                found = True
                                UpdateFlagFromCell(found, markChar, tk, tel)
                                If found Then Exit For
                            Next
                        Else
                            For tel = 1 To ReportHelpers.ColumnCounts(tk)
                                If ReportHelpers.Modes(tk, tel) <> StringTable.StringTable.GetLabel(500396) Then
                                    found = True
                                    UpdateFlagFromCell(found, markChar, tk, tel)
                                    If found Then Exit For
                                End If
                            Next
                        End If
                    End If

                    ' In sorted mode the loop runs over every entry of TextSlotsEA rather than
                    ' over the current group's columns.
                    If found Then
                        If sortMode = StringTable.StringTable.GetLabel(500402) Then
                            upper = CShort(StaticTables.CodeCount)
                        Else
                            upper = ReportHelpers.ColumnCounts(tk)
                        End If

                        For idx = 1 To upper
                            If sortMode = StringTable.StringTable.GetLabel(500408) Then
                                listEntry = StaticTables.TextSlotsEA(idx)
                                ' In sorted mode tk and tel are replaced from the sorted entry,
                                ' which overwrites the outer group variable. The Exit For after
                                ' the column loop stops the group loop once the list has been
                                ' walked, so the whole sorted list is processed once, inside the
                                ' first group that passed the probe.
                                tk = CShort(General.GetField(listEntry, 3))
                                tel = CShort(General.GetField(listEntry, 4))
                            Else
                                tel = idx
                            End If
                            ' progress counts visited cells. In sorted mode it can pass total,
                            ' because earlier skipped groups also added to it, so the bar maximum
                            ' is raised before Value is set to keep Value within range.
                            progress = progress + 1
                            If STARTRAP.giTelOleVoortgang > -1 And total > 4 Then
                                On Error Resume Next
                                If RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum < progress Then
                                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = progress
                                End If
                                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = progress
                                On Error GoTo 0
                                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                                Application.DoEvents()
                                RapportVoortgang.VoortgangRapportfrm.BringToFront()
                            End If

                            ' The selection rule is applied again to this single cell, because the
                            ' group probe only showed that at least one cell in the group
                            ' qualified.
                            found = False
                            If selection = StringTable.StringTable.GetLabel(500414) Then
                                If ReportHelpers.Modes(tk, tel) = StringTable.StringTable.GetLabel(500420) Then
                                    found = True
                                    UpdateFlagFromCell(found, markChar, tk, tel)
                                End If
                            Else
                                If selection = StringTable.StringTable.GetLabel(500426) Then
                                    found = True
                                    UpdateFlagFromCell(found, markChar, tk, tel)
                                Else
                                    If ReportHelpers.Modes(tk, tel) <> StringTable.StringTable.GetLabel(500432) Then
                                        found = True
                                        UpdateFlagFromCell(found, markChar, tk, tel)
                                    End If
                                End If
                            End If

                            ' The same three filter rules as in the counting pass apply here, but
                            ' without the doneCodes check; duplicates are removed after the
                            ' filters instead.
                            If found Then
                                found = True
                                If filter = StringTable.StringTable.GetLabel(500438) Then
                                    found = False
                                    If grouping = StringTable.StringTable.GetLabel(500444) Then
                                        For tr = 1 To ReportHelpers.GroupCount
                                            For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                    If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                        found = True
                                                        UpdateFlagFromCell(found, markChar, tr, bm)
                                                        If found Then Exit For
                                                    End If
                                                End If
                                            Next
                                            If found Then Exit For
                                        Next
                                    Else
                                        If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                            found = True
                                        End If
                                        UpdateFlagFromCell(found, markChar, tk, tel)
                                    End If
                                Else
                                    If filter = StringTable.StringTable.GetLabel(500450) Then
                                        found = False
                                        If grouping = StringTable.StringTable.GetLabel(500456) Then
                                            For tr = 1 To ReportHelpers.GroupCount
                                                For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                    If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                        If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                            If InStr(StringTable.StringTable.GetLabel(500462) + Trim(codeText) + StringTable.StringTable.GetLabel(500468), StringTable.StringTable.GetLabel(500474)) > 0 Or InStr(StringTable.StringTable.GetLabel(500484) + Trim(codeText) + StringTable.StringTable.GetLabel(500490), StringTable.StringTable.GetLabel(500496)) > 0 Or InStr(StringTable.StringTable.GetLabel(500506) + Trim(codeText) + StringTable.StringTable.GetLabel(500512), StringTable.StringTable.GetLabel(500518)) > 0 Or InStr(StringTable.StringTable.GetLabel(500528) + Trim(codeText) + StringTable.StringTable.GetLabel(500534), StringTable.StringTable.GetLabel(500540)) > 0 Then
                                                                found = True
                                                                UpdateFlagFromCell(found, markChar, tr, bm)
                                                                If found Then Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                                If found Then Exit For
                                            Next
                                        Else
                                            If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                                If InStr(StringTable.StringTable.GetLabel(500550) + Trim(codeText) + StringTable.StringTable.GetLabel(500556), StringTable.StringTable.GetLabel(500562)) > 0 Or InStr(StringTable.StringTable.GetLabel(500572) + Trim(codeText) + StringTable.StringTable.GetLabel(500578), StringTable.StringTable.GetLabel(500584)) > 0 Or InStr(StringTable.StringTable.GetLabel(500594) + Trim(codeText) + StringTable.StringTable.GetLabel(500600), StringTable.StringTable.GetLabel(500606)) > 0 Or InStr(StringTable.StringTable.GetLabel(500616) + Trim(codeText) + StringTable.StringTable.GetLabel(500622), StringTable.StringTable.GetLabel(500628)) > 0 Then
                                                    found = True
                                                End If
                                            End If
                                            UpdateFlagFromCell(found, markChar, tk, tel)
                                        End If
                                    Else
                                        If filter = StringTable.StringTable.GetLabel(500638) Then
                                            found = False
                                            If grouping = StringTable.StringTable.GetLabel(500644) Then
                                                For tr = 1 To ReportHelpers.GroupCount
                                                    For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                        If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                            If Trim(ResolveCodeEntry(tr, bm, codeText, True, "")) <> "" Then
                                                                If InStr(StringTable.StringTable.GetLabel(500650) + Trim(codeText) + StringTable.StringTable.GetLabel(500656), StringTable.StringTable.GetLabel(500662)) > 0 Then
                                                                    found = True
                                                                End If
                                                            Else
                                                                found = True
                                                            End If
                                                            UpdateFlagFromCell(found, markChar, tr, bm)
                                                        End If
                                                    Next
                                                    If found Then Exit For
                                                Next
                                            Else
                                                If Trim(ResolveCodeEntry(tk, tel, codeText, True, "")) <> "" Then
                                                    If InStr(StringTable.StringTable.GetLabel(500672) + Trim(codeText) + StringTable.StringTable.GetLabel(500678), StringTable.StringTable.GetLabel(500684)) > 0 Then
                                                        found = True
                                                    End If
                                                Else
                                                    found = True
                                                End If
                                                UpdateFlagFromCell(found, markChar, tk, tel)
                                            End If
                                        End If
                                    End If
                                End If

                                ' In grouping mode a name already in doneCodes is skipped, so only
                                ' the first qualifying cell of a name produces an entry. The name
                                ' is recorded in both modes.
                                If found Then
                                    entryNr = entryNr + 1
                                    found = True
                                    If grouping = StringTable.StringTable.GetLabel(500694) Then
                                        If InStr(doneCodes, StringTable.StringTable.GetLabel(500700) + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500706)) > 0 Then
                                            found = False
                                        End If
                                    End If
                                    doneCodes = doneCodes + UCase(ReportHelpers.Names(tk, tel)) + StringTable.StringTable.GetLabel(500712)

                                    If found Then
                                        ' The item and detail variables passed to
                                        ' CollectEntryFields and BuildReportFields are the same
                                        ' ones later copied into values and passed to
                                        ' WriteEntryBlock. flag03 and flag37 are passed along with
                                        ' them.
                                        ReportGeneration.ReportBuilder.CollectEntryFields(tk, tel, grouping, item01, item02, item03, item04, flag03, item05, item06, item07, item08, item09, item10, item11, item12, item13, item14, item15, item16, item17, item18, item19, item20, item21, item22, item23, item24, item25, "", "")
                                        ReportGeneration.ReportBuilder.BuildReportFields(tk, tel, grouping, detail01, detail02, detail03, flag37, detail04, detail05, detail06, detail07, detail08, detail09, detail10, detail11, detail12, detail13, detail14)
                                        ' counter is rebuilt for each entry. One is added for each
                                        ' option flag that equals its label, or for some flags
                                        ' differs from it, and photos add more below. The result
                                        ' is the second number in the General.LKE line that also
                                        ' carries the column count.
                                        counter = 0
                                        If flag01 = StringTable.StringTable.GetLabel(500718) Then counter = counter + 1
                                        If flag02 = StringTable.StringTable.GetLabel(500724) Then counter = counter + 1
                                        If flag04 <> StringTable.StringTable.GetLabel(500730) Then counter = counter + 1
                                        If flag05 <> StringTable.StringTable.GetLabel(500736) Then counter = counter + 1
                                        If flag06 <> StringTable.StringTable.GetLabel(500742) Then counter = counter + 1
                                        If flag07 <> StringTable.StringTable.GetLabel(500748) Then counter = counter + 1
                                        If flag08 = StringTable.StringTable.GetLabel(500754) Or flag08 = StringTable.StringTable.GetLabel(500760) Then counter = counter + 1
                                        If flag09 <> StringTable.StringTable.GetLabel(500766) Then counter = counter + 1
                                        If flag10 <> StringTable.StringTable.GetLabel(500772) Then counter = counter + 1
                                        If flag11 <> StringTable.StringTable.GetLabel(500778) Then counter = counter + 1
                                        If flag12 <> StringTable.StringTable.GetLabel(500784) Then counter = counter + 1
                                        If flag13 <> StringTable.StringTable.GetLabel(500790) Then counter = counter + 1
                                        If flag14 <> StringTable.StringTable.GetLabel(500796) Then counter = counter + 1
                                        If flag15 <> StringTable.StringTable.GetLabel(500802) Then counter = counter + 1
                                        ' flag15 is tested against two labels, once for inequality
                                        ' and once for equality. It can therefore add two to
                                        ' counter when it matches the second label and that label
                                        ' differs from the first.
                                        If flag15 = StringTable.StringTable.GetLabel(500808) Then counter = counter + 1
                                        If flag16 = StringTable.StringTable.GetLabel(500814) Then counter = counter + 1
                                        If flag18 <> StringTable.StringTable.GetLabel(500820) Then counter = counter + 1
                                        If flag19 <> StringTable.StringTable.GetLabel(500826) Then counter = counter + 1
                                        If flag20 = StringTable.StringTable.GetLabel(500832) Then counter = counter + 1
                                        If flag21 = StringTable.StringTable.GetLabel(500838) Then counter = counter + 1
                                        If flag22 = StringTable.StringTable.GetLabel(500844) Then counter = counter + 1
                                        If flag23 = StringTable.StringTable.GetLabel(500850) Then counter = counter + 1
                                        If flag24 = StringTable.StringTable.GetLabel(500856) Then counter = counter + 1
                                        If flag25 = StringTable.StringTable.GetLabel(500862) Or flag25 = StringTable.StringTable.GetLabel(500868) Then counter = counter + 1
                                        If flag26 = StringTable.StringTable.GetLabel(500874) Then counter = counter + 1
                                        If flag27 = StringTable.StringTable.GetLabel(500880) Then counter = counter + 1
                                        If flag29 = StringTable.StringTable.GetLabel(500886) Then counter = counter + 1
                                        If flag30 = StringTable.StringTable.GetLabel(500892) Or flag30 = StringTable.StringTable.GetLabel(500898) Then counter = counter + 1
                                        If flag31 = StringTable.StringTable.GetLabel(500904) Then counter = counter + 1
                                        If flag32 = StringTable.StringTable.GetLabel(500910) Then counter = counter + 1
                                        If flag33 = StringTable.StringTable.GetLabel(500916) Then counter = counter + 1
                                        If flag34 = StringTable.StringTable.GetLabel(500922) Then counter = counter + 1
                                        If flag35 = StringTable.StringTable.GetLabel(500928) Then counter = counter + 1
                                        If flag36 = StringTable.StringTable.GetLabel(500934) Then counter = counter + 1
                                        If flag37 = StringTable.StringTable.GetLabel(500940) Or flag37 = StringTable.StringTable.GetLabel(500946) Then counter = counter + 1
                                        If flag38 = StringTable.StringTable.GetLabel(500952) Then counter = counter + 1
                                        If flag39 = StringTable.StringTable.GetLabel(500958) Then counter = counter + 1
                                        If flag40 = StringTable.StringTable.GetLabel(500964) Then counter = counter + 1
                                        If flag41 = StringTable.StringTable.GetLabel(500970) Then counter = counter + 1
                                        If flag42 = StringTable.StringTable.GetLabel(500976) Then counter = counter + 1
                                        If flag43 = StringTable.StringTable.GetLabel(500982) Then counter = counter + 1
                                        If flag44 = StringTable.StringTable.GetLabel(500988) Then counter = counter + 1
                                        If flag45 = StringTable.StringTable.GetLabel(500994) Then counter = counter + 1
                                        If flag46 = StringTable.StringTable.GetLabel(501000) Then counter = counter + 1
                                        If flag47 = StringTable.StringTable.GetLabel(501006) Or flag47 = StringTable.StringTable.GetLabel(501012) Then counter = counter + 1

                                        ' Photo items are only gathered when
                                        ' ReportHelpers.ItemCount is positive. photoList,
                                        ' photoCount and photoFound start empty for each entry.
                                        photoFound = False
                                        photoList = ""
                                        photoCount = 0
                                        If ReportHelpers.ItemCount > 0 Then
                                            ' In grouping mode items are checked for every cell
                                            ' that shares the entry's name, in all groups, so
                                            ' photos from all of them are collected into one
                                            ' entry.
                                            If grouping = StringTable.StringTable.GetLabel(501018) Then
                                                For tr = 1 To ReportHelpers.GroupCount
                                                    For bm = 1 To ReportHelpers.ColumnCounts(tr)
                                                        If ReportHelpers.Names(tr, bm) = ReportHelpers.Names(tk, tel) Then
                                                            For photoIdx = 1 To ReportHelpers.ItemCount
                                                                ' Only items whose sixth field equals a label or is
                                                                ' empty are considered.
                                                                If General.GetField(ReportHelpers.ItemsCopy(photoIdx), 6) = StringTable.StringTable.GetLabel(501024) Or General.GetField(ReportHelpers.ItemsCopy(photoIdx), 6) = "" Then
                                                                    ' An item belongs to the cell when its trimmed text
                                                                    ' begins with the cell's ItemKeys value wrapped
                                                                    ' between two labels.
                                                                    prefix = StringTable.StringTable.GetLabel(501030) + ReportHelpers.ItemKeys(tr, bm) + StringTable.StringTable.GetLabel(501040)
                                                                    matchA = False
                                                                    indexA = -1
                                                                    storedA = ""
                                                                    ' When version matches, the cell's IndexGrid
                                                                    ' position picks an ItemNames entry, and that
                                                                    ' entry's 13th field becomes an extra key. Errors
                                                                    ' are suppressed, so an index outside ItemNames
                                                                    ' leaves storedA empty. A negative index or an empty
                                                                    ' stored value means only the prefix is checked.
                                                                    If version = StringTable.StringTable.GetLabel(501046) Then
                                                                        indexA = ReportGeneration.ReportBuilder.IndexGrid(tr, bm)
                                                                        On Error Resume Next
                                                                        storedA = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(indexA), 13)
                                                                        On Error GoTo 0
                                                                    End If
                                                                    If indexA <= -1 OrElse storedA = "" Then
                                                                        useStoredA = False
                                                                    Else
                                                                        useStoredA = True
                                                                    End If
                                                                    ' With a stored key, an item must also have a tenth
                                                                    ' field equal to that key.
                                                                    If useStoredA Then
                                                                        If Left(Trim(ReportHelpers.ItemsCopy(photoIdx)), Len(prefix)) = prefix Then
                                                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(photoIdx), 10) = storedA Then
                                                                                matchA = True
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If Left(Trim(ReportHelpers.ItemsCopy(photoIdx)), Len(prefix)) = prefix Then
                                                                            matchA = True
                                                                        End If
                                                                    End If
                                                                    ' The item's file path is DefaultOutputPath plus the
                                                                    ' item's third field. The file is opened for reading
                                                                    ' only to see whether it can be opened. A failure
                                                                    ' jumps to fout1, which sets openError to 1 and
                                                                    ' resumes after FileOpen, so the item is skipped
                                                                    ' without stopping the report. On success the file
                                                                    ' is closed at once and the item's number is added.
                                                                    If matchA Then
                                                                        ' openError is reset before each attempt, so one
                                                                        ' failed file does not suppress the ones after it.
                                                                        openError = 0
                                                                        On Error GoTo fout1
                                                                        fileNr = FreeFile()
                                                                        FileOpen(fileNr, ReportHelpers.DefaultOutputPath + General.GetField(ReportHelpers.ItemsCopy(photoIdx), 3), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                                                                        On Error GoTo 0
                                                                        If openError = 0 Then
                                                                            photoCount = photoCount + 1
                                                                            photoList = photoList + ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(photoIdx) + StringTable.StringTable.GetLabel(501052)
                                                                            photoFound = True
                                                                            FileClose(fileNr)
                                                                        End If
                                                                    End If
                                                                End If
                                                            Next
                                                        End If
                                                    Next
                                                Next
                                            Else
                                                ' Without grouping only the current cell's key is
                                                ' matched, by the same rules as above.
                                                For photoIdx = 1 To ReportHelpers.ItemCount
                                                    If General.GetField(ReportHelpers.ItemsCopy(photoIdx), 6) = StringTable.StringTable.GetLabel(501058) Or General.GetField(ReportHelpers.ItemsCopy(photoIdx), 6) = "" Then
                                                        prefix = StringTable.StringTable.GetLabel(501064) + ReportHelpers.ItemKeys(tk, tel) + StringTable.StringTable.GetLabel(501074)
                                                        matchB = False
                                                        indexB = -1
                                                        storedB = ""
                                                        If version = StringTable.StringTable.GetLabel(501080) Then
                                                            indexB = ReportGeneration.ReportBuilder.IndexGrid(tk, tel)
                                                            On Error Resume Next
                                                            storedB = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(indexB), 13)
                                                            On Error GoTo 0
                                                        End If
                                                        If indexB <= -1 OrElse storedB = "" Then
                                                            useStoredB = False
                                                        Else
                                                            useStoredB = True
                                                        End If
                                                        If useStoredB Then
                                                            If Left(Trim(ReportHelpers.ItemsCopy(photoIdx)), Len(prefix)) = prefix Then
                                                                If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(photoIdx), 10) = storedB Then
                                                                    matchB = True
                                                                End If
                                                            End If
                                                        Else
                                                            If Left(Trim(ReportHelpers.ItemsCopy(photoIdx)), Len(prefix)) = prefix Then
                                                                matchB = True
                                                            End If
                                                        End If
                                                        If matchB Then
                                                            openError = 0
                                                            On Error GoTo fout1
                                                            fileNr = FreeFile()
                                                            FileOpen(fileNr, ReportHelpers.DefaultOutputPath + General.GetField(ReportHelpers.ItemsCopy(photoIdx), 3), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                                                            On Error GoTo 0
                                                            If openError = 0 Then
                                                                photoCount = photoCount + 1
                                                                photoList = photoList + ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(photoIdx) + StringTable.StringTable.GetLabel(501086)
                                                                photoFound = True
                                                                FileClose(fileNr)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If

                                            ' Photos add rows to counter equal to half the photo
                                            ' count rounded up. photoCount / 2 + 0.1 is rounded,
                                            ' and the 0.1 stops Math.Round from sending halves to
                                            ' the even neighbour. One photo gives 1 row, two give
                                            ' 1, three give 2 and four give 2. Three report types
                                            ' add nothing.
                                            If photoCount > 0 Then
                                                If reportType = StringTable.StringTable.GetLabel(501092) Or reportType = StringTable.StringTable.GetLabel(501098) Then

                                                Else
                                                    If reportType = StringTable.StringTable.GetLabel(501104) Then

                                                    Else
                                                        ' How much the photo rows weigh depends on flag28.
                                                        ' With 10 counted flags and 3 photos, which make two
                                                        ' photo rows, the first label gives 10 + 2 + 2 = 14,
                                                        ' the second gives 10 + 2 + 4 = 16, and any other
                                                        ' flag28 gives 10 + 1 + 4 = 15.
                                                        If flag28 = StringTable.StringTable.GetLabel(501110) Then
                                                            counter = CShort(counter + 2 + Math.Round(photoCount / 2 + 0.1, 0) * 1)
                                                        Else
                                                            If flag28 = StringTable.StringTable.GetLabel(501116) Then
                                                                counter = CShort(counter + 2 + Math.Round(photoCount / 2 + 0.1, 0) * 2)
                                                            Else
                                                                counter = CShort(counter + 1 + Math.Round(photoCount / 2 + 0.1, 0) * 2)
                                                            End If
                                                        End If
                                                    End If
                                                End If

                                                ' photoList is tidied in three steps. A trailing
                                                ' character equal to a label is dropped. The single
                                                ' character at the last occurrence of a search label
                                                ' is replaced by another label. Every remaining
                                                ' occurrence of one label is then swapped for
                                                ' another.
                                                If photoList <> "" Then
                                                    If Right(photoList, 1) = StringTable.StringTable.GetLabel(501122) Then
                                                        photoList = Left(photoList, Len(photoList) - 1)
                                                    End If
                                                    If InStrRev(photoList, StringTable.StringTable.GetLabel(501128)) > 0 Then
                                                        photoList = Left(photoList, InStrRev(photoList, StringTable.StringTable.GetLabel(501134)) - 1) + StringTable.StringTable.GetLabel(501140) + Mid(photoList, InStrRev(photoList, StringTable.StringTable.GetLabel(501152)) + 1)
                                                    End If
                                                    photoList = Replace(photoList, StringTable.StringTable.GetLabel(501158), StringTable.StringTable.GetLabel(501164))
                                                End If
                                            End If
                                        End If

                                        ' For two breakMode values, text is sent before every
                                        ' qualifying entry except the first, and one of those
                                        ' values sends a second text as well.
                                        If breakMode = StringTable.StringTable.GetLabel(501172) Or breakMode = StringTable.StringTable.GetLabel(501178) Then
                                            If entryNr > 2 Then
                                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(501184), cancelled)
                                                If breakMode = StringTable.StringTable.GetLabel(501192) Then
                                                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(501198), cancelled)
                                                End If
                                            End If
                                        End If
                                        ' settings(36), when non-blank, is sent before each
                                        ' entry's lines.
                                        If Trim(setting36) <> "" Then
                                            ReportGeneration.ReportBuilder.SplitAndProcessEntries(setting36, "", cancelled)
                                        End If
                                        ' Three report types use 3 as the column figure and all
                                        ' others use 2. Str puts a leading space before both this
                                        ' figure and counter in the composed line.
                                        If reportType = StringTable.StringTable.GetLabel(501206) Or reportType = StringTable.StringTable.GetLabel(501212) Or reportType = StringTable.StringTable.GetLabel(501218) Then
                                            columns = 3
                                        Else
                                            columns = 2
                                        End If
                                        General.LKE(StringTable.StringTable.GetLabel(501224) + Str(columns) + StringTable.StringTable.GetLabel(501288) + Str(counter) + StringTable.StringTable.GetLabel(501314))
                                        General.LKE(StringTable.StringTable.GetLabel(501320))
                                        ' With a font name, the size is trimmed and the name is
                                        ' inserted. Without one, the untrimmed Str output of the
                                        ' size is used.
                                        If fontName <> "" Then
                                            General.LKE(StringTable.StringTable.GetLabel(501360) + Trim(Str(fontSizeValue)) + StringTable.StringTable.GetLabel(501406) + fontName + StringTable.StringTable.GetLabel(501430))
                                        Else
                                            General.LKE(StringTable.StringTable.GetLabel(501438) + Str(fontSizeValue) + StringTable.StringTable.GetLabel(501484))
                                        End If
                                        ' levelValue and unitText carry either the same number
                                        ' text or the labels chosen when level was blank or out of
                                        ' range.
                                        General.LKE(StringTable.StringTable.GetLabel(501492) + levelValue + StringTable.StringTable.GetLabel(501548) + unitText + StringTable.StringTable.GetLabel(501580))
                                        General.LKE(StringTable.StringTable.GetLabel(501676))
                                        General.LKE(StringTable.StringTable.GetLabel(501750))
                                        General.LKE(StringTable.StringTable.GetLabel(501820))
                                        ' The term line is written before the share lines for two
                                        ' report types and after them for a third.
                                        ' ReportFormatter.ShowNotice is called between the lines
                                        ' in each case.
                                        If reportType = StringTable.StringTable.GetLabel(501848) Or reportType = StringTable.StringTable.GetLabel(501854) Then
                                            General.LKE(StringTable.StringTable.GetLabel(501860) + termText + StringTable.StringTable.GetLabel(501928) + unitLabel + StringTable.StringTable.GetLabel(501976))
                                            ReportFormatter.ShowNotice()
                                        End If
                                        General.LKE(StringTable.StringTable.GetLabel(501984) + shareF + StringTable.StringTable.GetLabel(502052) + unitLabel + StringTable.StringTable.GetLabel(502100))
                                        ReportFormatter.ShowNotice()
                                        General.LKE(StringTable.StringTable.GetLabel(502108) + shareM + StringTable.StringTable.GetLabel(502176) + unitLabel + StringTable.StringTable.GetLabel(502224))
                                        If reportType = StringTable.StringTable.GetLabel(502232) Then
                                            ReportFormatter.ShowNotice()
                                            General.LKE(StringTable.StringTable.GetLabel(502238) + termText + StringTable.StringTable.GetLabel(502306) + unitLabel + StringTable.StringTable.GetLabel(502354))
                                        End If
                                        General.LKE(StringTable.StringTable.GetLabel(502362))
                                        General.LKE(StringTable.StringTable.GetLabel(502398))

                                        ' values gathers per-entry and per-report settings into
                                        ' numbered slots for WriteEntryBlock. The slot numbers are
                                        ' positional, so any slot that moves here must also move
                                        ' wherever WriteEntryBlock reads it.
                                        written = True
                                        values(1) = flag27
                                        values(2) = item23
                                        values(3) = item15
                                        values(4) = grouping
                                        values(5) = scoreValue
                                        values(6) = riskValue
                                        values(7) = codeChar
                                        values(8) = setting31
                                        values(9) = periodValue
                                        values(10) = ageValue
                                        values(11) = setting33
                                        values(12) = flag26
                                        values(13) = flag28
                                        values(14) = layout
                                        values(15) = legend
                                        values(16) = levelValue
                                        values(17) = unitText
                                        values(18) = fontName
                                        values(19) = title
                                        values(20) = extraMode
                                        values(21) = flag24
                                        values(22) = flag25
                                        values(23) = item22
                                        values(24) = flag29
                                        values(25) = flag30
                                        values(26) = item24
                                        values(27) = setting34
                                        values(28) = setting35
                                        values(29) = flag31
                                        values(30) = item25
                                        values(31) = flag32
                                        values(32) = flag33
                                        values(33) = flag34
                                        values(34) = flag35
                                        values(35) = flag36
                                        values(36) = flag37
                                        values(37) = detail03
                                        values(38) = flag38
                                        values(39) = detail04
                                        values(40) = flag39
                                        values(41) = detail05
                                        values(42) = setting37
                                        values(43) = flag40
                                        values(44) = detail06
                                        values(45) = flag41
                                        values(46) = detail07
                                        values(47) = flag42
                                        values(48) = detail08
                                        values(49) = flag43
                                        values(50) = detail09
                                        values(51) = flag44
                                        values(52) = detail15
                                        values(53) = flag45
                                        values(54) = detail10
                                        values(55) = flag46
                                        values(56) = detail11
                                        values(57) = flag47
                                        values(58) = detail16

                                        ' WriteEntryBlock receives the cell position, the photo
                                        ' results, the parsed widths and most flags and items
                                        ' directly, and the rest through values.
                                        WriteEntryBlock(header, tk, tel, footer, photoList, style, flag18, flag19, flag01, flag02, flag04, flag05, flag06, flag07, flag08, flag09, flag10, flag11, flag12, flag13, flag14, flag15, flag16, item01, item02, item03, item04, item05, item06, item07, item08, item09, item10, item11, item12, item13, item14, shareF, shareM, unitLabel, pageSetup, orient, reportType, section, flag20, item17, item18, flag21, flag22, item19, item20, item21, flag23, photoFound, startNr, widthValue, photoCount, endWidth, item16, values, version)

                                        ' This footer handling applies outside three report types.
                                        ' When the first four characters match one label, the rest
                                        ' from the fifth character is written, but only if no
                                        ' photo was found. A second four-character label
                                        ' suppresses the footer here, and any other footer is
                                        ' written whole.
                                        If footer <> "" Then
                                            If reportType = StringTable.StringTable.GetLabel(502426) Or reportType = StringTable.StringTable.GetLabel(502432) Or reportType = StringTable.StringTable.GetLabel(502438) Then
                                            Else
                                                work = footer
                                                If Left(work, 4) = StringTable.StringTable.GetLabel(502444) Then
                                                    If photoFound = False Then
                                                        work = Mid(footer, 5)
                                                        General.LKE(StringTable.StringTable.GetLabel(502456) + work + StringTable.StringTable.GetLabel(502498))
                                                    End If
                                                ElseIf Left(work, 4) = StringTable.StringTable.GetLabel(502518) Then

                                                Else
                                                    General.LKE(StringTable.StringTable.GetLabel(502530) + footer + StringTable.StringTable.GetLabel(502572))
                                                End If
                                            End If
                                        End If
                                        ' BuildReportEntry runs unless flag28 equals one of two
                                        ' labels. gridIndex stays -1 unless version matches, in
                                        ' which case it is the cell's IndexGrid value.
                                        If flag28 <> StringTable.StringTable.GetLabel(502592) And flag28 <> StringTable.StringTable.GetLabel(502598) Then
                                            gridIndex = -1
                                            If version = StringTable.StringTable.GetLabel(502604) Then
                                                gridIndex = ReportGeneration.ReportBuilder.IndexGrid(tk, tel)
                                            End If
                                            BuildReportEntry(photoFound, reportType, header, flag15, footer, tk, tel, grouping, scoreValue, riskValue, codeChar, setting31, startNr, periodValue, ageValue, style, layout, legend, levelValue, unitText, fontName, widthValue, title, extraMode, photoCount, endWidth, flag28, item22, setting35, gridIndex)
                                        End If

                                        ' One report type gets a fixed block of lines, with one
                                        ' text sent through ProcessInputText in the middle.
                                        If reportType = StringTable.StringTable.GetLabel(502610) Then
                                            General.LKE(StringTable.StringTable.GetLabel(502616))
                                            General.LKE(StringTable.StringTable.GetLabel(502656))
                                            General.LKE(StringTable.StringTable.GetLabel(502684))
                                            General.LKE(StringTable.StringTable.GetLabel(502720))
                                            General.LKE(StringTable.StringTable.GetLabel(502758))
                                            General.LKE(StringTable.StringTable.GetLabel(502786))
                                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(502812), cancelled)
                                            General.LKE(StringTable.StringTable.GetLabel(502818))
                                        End If
                                        ' WaitSeconds pauses for the value held in
                                        ' StaticTables.FloatTable(44) between output steps. Index
                                        ' 45 supplies the second pause further on.
                                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(44))
                                        ' Three report types skip the two lines that follow.
                                        If reportType = StringTable.StringTable.GetLabel(502844) Or reportType = StringTable.StringTable.GetLabel(502850) Or reportType = StringTable.StringTable.GetLabel(502856) Then

                                        Else
                                            General.LKE(StringTable.StringTable.GetLabel(502862))
                                            General.LKE(StringTable.StringTable.GetLabel(502898))
                                        End If

                                        ' A footer that starts with this four-character label is
                                        ' written from its fifth character after the entry,
                                        ' whether or not a photo was found.
                                        If footer <> "" Then
                                            work = footer
                                            If Left(work, 4) = StringTable.StringTable.GetLabel(502968) Then
                                                work = Mid(footer, 5)
                                                General.LKE(StringTable.StringTable.GetLabel(502980) + work + StringTable.StringTable.GetLabel(503022))
                                            End If
                                        End If
                                        General.LKE(StringTable.StringTable.GetLabel(503042))
                                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(44))
                                        General.LKE(StringTable.StringTable.GetLabel(503082))
                                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(45))
                                        General.LKE(StringTable.StringTable.GetLabel(503110))
                                        General.LKE(StringTable.StringTable.GetLabel(503144))

                                        ' Unless breakMode equals this label, a text is sent after
                                        ' each entry.
                                        If breakMode <> StringTable.StringTable.GetLabel(503180) Then
                                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(503186), cancelled)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' In sorted mode the whole sorted list has just been processed, so the
                        ' group loop ends here.
                        If sortMode = StringTable.StringTable.GetLabel(503192) Then Exit For
                    Else
                        ' Groups whose probe found nothing still advance progress by their column
                        ' count, so the bar moves past them.
                        For tel = 1 To ReportHelpers.ColumnCounts(tk)
                            progress = progress + 1
                            If STARTRAP.giTelOleVoortgang > -1 And total > 4 Then
                                On Error Resume Next
                                If RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum < progress Then
                                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = progress
                                End If
                                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = progress
                                On Error GoTo 0
                                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                                Application.DoEvents()
                                RapportVoortgang.VoortgangRapportfrm.BringToFront()
                            End If
                        Next
                    End If
                Next
                ' When version matches, TransferAndClear runs after all entries are written. It
                ' also runs in the empty branch, so both outcomes finish with it.
                If version = StringTable.StringTable.GetLabel(503198) Then
                    ReportGeneration.ReportBuilder.TransferAndClear()
                End If
                ' The progress bar is hidden again under the same condition that showed it.
                If STARTRAP.giTelOleVoortgang > -1 And total > 4 Then
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = False
                    Application.DoEvents()
                    RapportVoortgang.VoortgangRapportfrm.BringToFront()
                End If
            Else
                ' Empty result: an emptyMessage equal to this label sends nothing. Any other
                ' non-blank message is sent trimmed and followed by a label, and a blank message
                ' is replaced by two fixed texts.
                If Trim(emptyMessage) = StringTable.StringTable.GetLabel(503204) Then

                Else
                    If Trim(emptyMessage) <> "" Then
                        ReportHelpers.ProcessInputText(Trim(emptyMessage), cancelled)
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(503218), cancelled)
                    Else
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(503224), cancelled)
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetLabel(503372), cancelled)
                    End If
                End If
                If version = StringTable.StringTable.GetLabel(503378) Then
                    ReportGeneration.ReportBuilder.TransferAndClear()
                End If
            End If
            ' Exit Sub keeps normal flow from falling into the fout1 handler below.
            Exit Sub
' Only the FileOpen guards reach this handler. It flags the failure and resumes at the statement
' after the failed one, which turns error handling off again.
fout1:
            openError = 1
            Resume Next

        End Sub
    End Module
End Namespace

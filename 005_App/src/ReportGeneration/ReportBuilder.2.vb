' Builds a table-based survey report from the site rows in StaticTables.WideRowsA and the test
' rows in StaticTables.ExtendedRowsA. It first checks the font size and spacing inputs and maps
' the layout and week-start texts to numbers in StaticTables. Then, for each of six phases, it
' asks BuildFieldList for that phase's tests and writes them as tables of at most four tests each.
' Each table is sized by counting the distinct locations that match the tests, gets its header,
' sample-number and location rows, and is passed to GenerateReport. Fallback texts are written
' when there are no sites at all or no tests in any phase.
Imports AsbestosReportTools
Imports LookupTables
Imports App.ReportFiles
Imports App.Dialogs
Imports ReportDiagnostics

Namespace ReportGeneration
Partial Module ReportBuilder

    ''' <summary>
    ''' All parameters are ByRef, so when noSitesText or noTestsText arrives empty it is replaced by
    ''' a resource default, and the caller sees that replacement after the call returns. recordIndex
    ''' is passed unchanged to BuildFieldList for every phase, and outputFlag is passed along with
    ''' every text that is written.
    ''' </summary>
    Public Sub BuildSurveyReport(ByRef recordIndex As Int16, ByRef headingText As String, ByRef fontSizeText As String, ByRef spacingText As String, ByRef layoutText As String, ByRef numberingText As String, ByRef reservedText As String, ByRef weekStartText As String, ByRef noSitesText As String, ByRef noTestsText As String, ByRef outputFlag As Boolean)
        Static _cachedNames(5) As String
        Static _cachedCodes(5) As String

        Dim groupIndex As Int16
        Dim tableIndex As Int16
        Dim columnIndex As Int16
        Dim testCount As Int16
        Dim rowIndex As Int16
        Dim spareCount As Int16
        Dim reportText As String = ""
        Dim resultText As String
        Dim testIndex As Int16
        Dim siteRow As Int16
        Dim siteReference As String
        Dim siteIndex As Int16
        Dim firstTest As Int16
        Dim noFields As Boolean
        Dim firstLine As Boolean
        Dim testsOnLine As Int16
        Dim fontSize As Int16
        Dim phase As Int16
        Dim maxTestsPerLine As Int16
        Dim columnCount As Int16
        Dim rowCount As Int16
        Dim fieldIndex As Int16
        Dim lineIndex As Int16
        Dim matchIndex As Int16
        Dim siteType As Int32
        Dim testSiteType As Int32
        Dim locationList As String
        Dim areaHeading As String
        Dim spacingAfter As String
        Dim spacingBefore As String
        Dim preambleNumber As String
        Dim preambleJobRef As String
        Dim preambleTests As String
        Dim preambleDate As String
        Dim preambleSetting As String
        Dim locationName As String
        Dim reportCounter As Int16
        Dim totalTests As Int16
        Dim sampleNumber As Int16
        Dim siteTitle As String
        Dim layoutName As String
        Dim weekStart As String

        ' These five preamble texts are fetched once here and then reused in the header strings of
        ' every table built below.
        preambleNumber = StringTable.StringTable.GetResourceText(340966)
        preambleJobRef = StringTable.StringTable.GetResourceText(340982)
        preambleTests = StringTable.StringTable.GetResourceText(340998)
        preambleDate = StringTable.StringTable.GetResourceText(341014)
        preambleSetting = StringTable.StringTable.GetResourceText(341030)

        maxTestsPerLine = 4   'This variable is set to the maximum number of distinct sites on an air test line...

        ' The font size falls back to 10 when the text is empty or Val gives a value outside 8 to
        ' 12. For example, "14" gives 10 and "abc" gives Val 0, which also gives 10. A fractional
        ' value such as "9.5" is rounded when it is stored in the Int16.
        If fontSizeText = "" Then
            fontSize = 10
        Else
            If Val(fontSizeText) < 8 Or Val(fontSizeText) > 12 Then
                fontSize = 10
            Else
                fontSize = Val(fontSizeText)
            End If
        End If

        ' A blank spacing text and an out-of-range value (below 0 or above 6) each take their own
        ' pair of resource defaults. A valid value is used for both before and after, and Trim
        ' removes the leading space that Str adds, so "3" becomes "3" and not " 3".
        If Trim(spacingText) = "" Then
            spacingBefore = StringTable.StringTable.GetResourceText(341046)
            spacingAfter = StringTable.StringTable.GetResourceText(341052)
        Else
            If Val(spacingText) < 0 Or Val(spacingText) > 6 Then
                spacingBefore = StringTable.StringTable.GetResourceText(341058)
                spacingAfter = StringTable.StringTable.GetResourceText(341064)
            Else
                spacingBefore = Trim(Str(Val(spacingText)))
                spacingAfter = Trim(Str(Val(spacingText)))
            End If
        End If

        areaHeading = StringTable.StringTable.GetResourceText(341070)
        ' The trimmed layout text is compared against seven resource texts, which set ObjectSlotCD
        ' to a value from 0 to 3. Four of those matches also replace areaHeading, which is later
        ' handed to GenerateReport for every table. Any text that matches none of them gives 0 and
        ' keeps the default heading.
        layoutName = Trim(layoutText)
        If layoutName = StringTable.StringTable.GetResourceText(341076) Then
            StaticTables.ObjectSlotCD = 1
        ElseIf layoutName = StringTable.StringTable.GetResourceText(341082) Then
            StaticTables.ObjectSlotCD = 2
        ElseIf layoutName = StringTable.StringTable.GetResourceText(341088) Then
            StaticTables.ObjectSlotCD = 3
        ElseIf layoutName = StringTable.StringTable.GetResourceText(341094) Then
            StaticTables.ObjectSlotCD = 1
            areaHeading = StringTable.StringTable.GetResourceText(341100)
        ElseIf layoutName = StringTable.StringTable.GetResourceText(341106) Then
            StaticTables.ObjectSlotCD = 2
            areaHeading = StringTable.StringTable.GetResourceText(341112)
        ElseIf layoutName = StringTable.StringTable.GetResourceText(341118) Then
            StaticTables.ObjectSlotCD = 3
            areaHeading = StringTable.StringTable.GetResourceText(341124)
        ElseIf layoutName = StringTable.StringTable.GetResourceText(341130) Then
            StaticTables.ObjectSlotCD = 0
            areaHeading = StringTable.StringTable.GetResourceText(341136)
        Else
            StaticTables.ObjectSlotCD = 0
        End If

        ' These five StaticTables values are set to the same constants on every call, whatever the
        ' inputs are.
        StaticTables.ObjectSlotBW = 0
        StaticTables.ObjectSlotBX = 0
        StaticTables.ObjectSlotCB = 1
        StaticTables.PEVD92rKQf = 0
        StaticTables.ObjectSlotCE = 2

        ' The trimmed week-start text is mapped to a value from 1 to 5 by exact comparison with
        ' five resource texts, and any other text gives 0.
        weekStart = Trim(weekStartText)
        If weekStart = StringTable.StringTable.GetResourceText(341142) Then
            StaticTables.ObjectSlotCF = 1
        ElseIf weekStart = StringTable.StringTable.GetResourceText(341148) Then
            StaticTables.ObjectSlotCF = 2
        ElseIf weekStart = StringTable.StringTable.GetResourceText(341154) Then
            StaticTables.ObjectSlotCF = 3
        ElseIf weekStart = StringTable.StringTable.GetResourceText(341160) Then
            StaticTables.ObjectSlotCF = 4
        ElseIf weekStart = StringTable.StringTable.GetResourceText(341166) Then
            StaticTables.ObjectSlotCF = 5
        Else
            StaticTables.ObjectSlotCF = 0
        End If

        StaticTables.TextValueEU = StringTable.StringTable.GetResourceText(341172)

        ' firstLine, sampleNumber and totalTests are reset only here, so they carry on across all
        ' phases and tables of one call.
        firstLine = True
        sampleNumber = 0
        reportCounter = 0
        totalTests = 0

        ' ShortSlotAQ is the upper bound of every loop over WideRowsA below. When it is 0, only
        ' the no-sites text is written and no phase is processed.
        If StaticTables.ShortSlotAQ = 0 Then
            If noSitesText = "" Then
                noSitesText = StringTable.StringTable.GetResourceText(341178)
            End If
            Call SplitAndProcessEntries(noSitesText, "", outputFlag)
        Else
            ' The heading text is written only when it is not blank after trimming.
            If Trim(headingText) <> "" Then Call SplitAndProcessEntries(headingText, "", outputFlag)

            For phase = 1 To 6
                ' BuildFieldList is passed the phase, testCount and StaticTables.ObjectSlotsS. The
                ' code below then reads the first testCount entries of ObjectSlotsS as row indices
                ' into ExtendedRowsA, so that array must hold this phase's tests before the chunk
                ' loop starts.
                Call App.Reporting.ReportBuilder.BuildFieldList(recordIndex, phase, testCount, StaticTables.ObjectSlotsS, "", StringTable.StringTable.GetResourceText(341280), "")
                ' totalTests sums testCount over all six phases, and only that sum decides whether
                ' the no-tests text is written at the end.
                totalTests = totalTests + testCount
                If testCount > 0 Then
                    firstTest = 1
                    Do
                        ' Each pass takes the tests that remain from firstTest onward, capped at
                        ' maxTestsPerLine. With 10 tests the chunks start at 1, 5 and 9 with sizes
                        ' 4, 4 and 2; at firstTest 11 the remaining count is 0 and the loop exits.
                        testsOnLine = testCount - firstTest + 1
                        If testsOnLine = 0 Then Exit Do
                        If testsOnLine > maxTestsPerLine Then testsOnLine = maxTestsPerLine
                        ' The separator text goes before every table except the very first of the
                        ' whole call, because firstLine is not reset between phases.
                        If Not firstLine Then Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(341286), outputFlag)
                        firstLine = False
                        rowCount = 2                                   'rowCount records the rows of the table - it starts at 2 and is incremented for every new location
                        noFields = True

                        ' A location is added to locationList only when its lowercased name,
                        ' wrapped in two resource texts, is not already found in the lowercased
                        ' list. This keeps one entry per location even if several sites share a
                        ' name with different letter case.
                        locationList = StringTable.StringTable.GetResourceText(341294)
                        ' A site counts for this table when its SiteType equals the SiteType of
                        ' any test in the chunk, and Exit For stops checking the tests after the
                        ' first match. For example, three distinct matching locations raise
                        ' rowCount from 2 to 5, and the extra row added after the loop makes it 6.
                        For siteIndex = 1 To StaticTables.ShortSlotAQ
                            siteType = StaticTables.WideRowsA(siteIndex).SiteType
                            For lineIndex = 1 To testsOnLine
                                siteRow = CShort(StaticTables.ObjectSlotsS(lineIndex + firstTest - 1))
                                If StaticTables.ExtendedRowsA(siteRow).SiteType = siteType Then
                                    If InStr(LCase(locationList), StringTable.StringTable.GetResourceText(341300) & LCase(StaticTables.WideRowsA(siteIndex).LocationName) & StringTable.StringTable.GetResourceText(341306)) = 0 Then
                                        rowCount = rowCount + 1
                                        locationList = locationList & StaticTables.WideRowsA(siteIndex).LocationName & StringTable.StringTable.GetResourceText(341312)
                                    End If
                                    Exit For
                                End If
                            Next lineIndex
                        Next siteIndex

                        rowCount = rowCount + 1
                        ' Each test takes two columns on top of two fixed ones, so a full chunk of
                        ' 4 tests gives 10 columns and a single test gives 4.
                        columnCount = 2 + testsOnLine * 2
                        ' Str puts a leading space before non-negative numbers, so the column and
                        ' row counts go into the text with that space included.
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341318) & Str(columnCount) & StringTable.StringTable.GetResourceText(341382) & Str(rowCount) & StringTable.StringTable.GetResourceText(341408))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341414))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341454) & Str(fontSize) & StringTable.StringTable.GetResourceText(341500))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341508) & spacingBefore & StringTable.StringTable.GetResourceText(341564) & spacingAfter & StringTable.StringTable.GetResourceText(341596))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341692))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341766))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341786))
                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(341856), outputFlag)
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341874) & preambleNumber & StringTable.StringTable.GetResourceText(341942) & preambleSetting & StringTable.StringTable.GetResourceText(341990))
                        Call ReportFormatter.ShowNotice()
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(341998) & preambleJobRef & StringTable.StringTable.GetResourceText(342066) & preambleSetting & StringTable.StringTable.GetResourceText(342114))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342122))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342164))
                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342190), outputFlag)
                        Call ReportFormatter.ShowNotice()

                        ' One header group is written per test, using the same testsOnLine count
                        ' that sized columnCount. ShowNotice is called before every group except
                        ' the first.
                        For testIndex = 1 To testsOnLine
                            If testIndex > 1 Then Call ReportFormatter.ShowNotice()
                            ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342196) & preambleTests & StringTable.StringTable.GetResourceText(342264) & preambleSetting & StringTable.StringTable.GetResourceText(342312))
                            ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342320))
                            ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342362))
                            Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342388), outputFlag)
                            Call ReportFormatter.ShowNotice()
                            ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342394) & preambleDate & StringTable.StringTable.GetResourceText(342462) & preambleSetting & StringTable.StringTable.GetResourceText(342510))
                        Next testIndex

                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342518), outputFlag)
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342536))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342572))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342592))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342622))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342660))
                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342686), outputFlag)
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342704))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(342728) & preambleNumber & StringTable.StringTable.GetResourceText(342782))
                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342826), outputFlag)

                        ' The heading text depends on the phase and on whether the chunk holds a
                        ' single test. Since phase runs from 1 to 6, the final Else branch is
                        ' reached only for phase 2.
                        If phase = 1 Then
                            If testsOnLine = 1 Then
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342842), outputFlag)
                            Else
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342878), outputFlag)
                            End If
                        ElseIf phase = 3 Then
                            If testsOnLine = 1 Then
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342916), outputFlag)
                            Else
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342944), outputFlag)
                            End If
                        ElseIf phase = 4 Then
                            If testsOnLine = 1 Then
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(342974), outputFlag)
                            Else
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343000), outputFlag)
                            End If
                        ElseIf phase = 5 Then
                            If testsOnLine = 1 Then
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343028), outputFlag)
                            Else
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343046), outputFlag)
                            End If
                        ElseIf phase = 6 Then
                            If testsOnLine = 1 Then
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343064), outputFlag)
                            Else
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343080), outputFlag)
                            End If
                        Else
                            If testsOnLine = 1 Then
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343096), outputFlag)
                            Else
                                Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343124), outputFlag)
                            End If
                        End If

                        Call ReportFormatter.ShowNotice()
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343154))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343190))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343210))
                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343246), outputFlag)
                        Call ReportFormatter.ShowNotice()
                        Call ReportFormatter.ShowNotice()

                        ' When numberingText matches, sampleNumber is a running count. It is reset
                        ' only at the start of this method, so it carries on across tables and
                        ' phases. Otherwise each test shows its own SampleNumber value.
                        For testIndex = 1 To testsOnLine
                            If testIndex > 1 Then Call ReportFormatter.ShowNotice()
                            ' siteRow maps a position in the chunk to a row in ExtendedRowsA. For
                            ' a chunk starting at firstTest 5, testIndex 2 reads ObjectSlotsS(6).
                            siteRow = CShort(StaticTables.ObjectSlotsS(testIndex + firstTest - 1))
                            If numberingText = StringTable.StringTable.GetResourceText(343264) Then
                                sampleNumber = sampleNumber + 1
                                Call ReportHelpers.ProcessInputText(Trim(Str(sampleNumber)), outputFlag)
                            Else
                                ' Without running numbering, the test's own SampleNumber is
                                ' written exactly as stored in ExtendedRowsA.
                                Call ReportHelpers.ProcessInputText(StaticTables.ExtendedRowsA(siteRow).SampleNumber, outputFlag)
                            End If
                            Call ReportFormatter.ShowNotice()
                        Next testIndex

                        noFields = True
                        spareCount = 0
                        fieldIndex = 0
                        ' Mid from position 2 removes the list's first character before the list
                        ' is split into fields.
                        locationList = Mid(locationList, 2)
                        ' Fields are read by 1-based position until GetField returns an empty
                        ' string. Each distinct location collected above therefore produces one
                        ' table row, in the order the locations were added.
                        Do
                            fieldIndex = fieldIndex + 1
                            locationName = ZalroRel.General.GetField(locationList, CStr(fieldIndex))
                            If locationName = "" Then Exit Do
                            Call ReportFormatter.ShowNotice()
                            noFields = False
                            ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343270))
                            Call ReportHelpers.ProcessInputText(Trim(locationName), outputFlag)
                            Call ReportFormatter.ShowNotice()

                            ' For each test column, this looks for the first site whose location
                            ' name matches case-insensitively and whose SiteType equals the test's
                            ' SiteType. When no site matches, siteTitle and siteReference stay
                            ' empty.
                            For lineIndex = 1 To testsOnLine
                                siteRow = CShort(StaticTables.ObjectSlotsS(lineIndex + firstTest - 1))
                                testSiteType = StaticTables.ExtendedRowsA(siteRow).SiteType

                                siteTitle = ""
                                resultText = ""
                                siteReference = ""
                                For matchIndex = 1 To StaticTables.ShortSlotAQ
                                    If LCase(StaticTables.WideRowsA(matchIndex).LocationName) = LCase(locationName) Then
                                        If StaticTables.WideRowsA(matchIndex).SiteType = testSiteType Then
                                            siteTitle = StaticTables.WideRowsA(matchIndex).SiteTitle
                                            resultText = ""
                                            siteReference = StaticTables.WideRowsA(matchIndex).SiteReference
                                            Exit For
                                        End If
                                    End If
                                Next matchIndex
                                ' The site reference is written only for the first test column, so
                                ' each location row has one reference cell followed by a title and
                                ' a result for each test. An empty string is written when the
                                ' reference is blank.
                                If lineIndex = 1 Then
                                    If Trim(siteReference) <> "" Then
                                        Call ReportHelpers.ProcessInputText(siteReference, outputFlag)
                                    Else
                                        Call ReportHelpers.ProcessInputText("", outputFlag)
                                    End If
                                End If
                                Call ReportFormatter.ShowNotice()

                                ' The first check compares the trimmed, uppercased title with a
                                ' resource text. The other two checks lowercase that uppercased
                                ' title before comparing, so they compare lowercase forms.
                                ' GetDisplayName(800) or GetDisplayName(801) replaces the title
                                ' only when it returns non-empty text; otherwise the original
                                ' title is kept.
                                If Trim(UCase(siteTitle)) = StringTable.StringTable.GetResourceText(343294) Then
                                    siteTitle = StringTable.StringTable.GetResourceText(343306)
                                ElseIf LCase(Trim(UCase(siteTitle))) = StringTable.StringTable.GetResourceText(343318) Then
                                    If MessageBuilder.GetDisplayName(800) <> "" Then siteTitle = MessageBuilder.GetDisplayName(800)
                                ElseIf LCase(Trim(UCase(siteTitle))) = StringTable.StringTable.GetResourceText(343354) Then
                                    If MessageBuilder.GetDisplayName(801) <> "" Then siteTitle = MessageBuilder.GetDisplayName(801)
                                End If
                                Call ReportHelpers.ProcessInputText(siteTitle, outputFlag)
                                Call ReportFormatter.ShowNotice()
                                Call ReportHelpers.ProcessInputText(resultText, outputFlag)
                            Next lineIndex
                        Loop

                        Call ReportFormatter.ShowNotice()
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343396))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343432))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343502))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343532))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343568))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343606))
                        Call ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(343632), outputFlag)
                        ' GenerateReport receives the chunk size, the chunk's first position, the
                        ' final rowCount and areaHeading. firstTest is advanced only after this
                        ' call, so GenerateReport sees the start of the current chunk.
                        Call App.Reporting.ReportBuilder.GenerateReport(testsOnLine, firstTest, rowCount, tableIndex, rowIndex, columnIndex, reportText, groupIndex, reportCounter, areaHeading)
                        firstTest = firstTest + testsOnLine
                        ' The two pauses between the closing texts take their durations from
                        ' FloatTable(5) and FloatTable(6).
                        Call DiagnosticLog.WaitSeconds(StaticTables.FloatTable(5))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343650))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343678))
                        Call DiagnosticLog.WaitSeconds(StaticTables.FloatTable(6))
                        ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343712))
                        ' This extra text is written only when ReportHelpers.GroupCount is greater
                        ' than 100 at the end of a table.
                        If ReportHelpers.GroupCount > 100 Then
                            ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343748))
                        End If
                    Loop
                End If
            Next phase

            ' An empty noTestsText gets its default even when tests exist, and the caller sees
            ' that through ByRef. The text is written only when no phase returned any tests.
            If noTestsText = "" Then noTestsText = StringTable.StringTable.GetResourceText(343772)
            If totalTests = 0 Then Call SplitAndProcessEntries(noTestsText, "", outputFlag)

            ' This final text is written once, after all phases, only when ShortSlotsA(7) equals
            ' 1.
            If StaticTables.ShortSlotsA(7) = 1 Then
                ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(343836))
            End If
        End If
    End Sub


End Module
End Namespace

' Builds the photo table of a report. It reads the layout, font, spacing, caption, size,
' background and filter options, copies the item list, then writes a table with one cell per
' selected photo through General.LKE and ReportHelpers.ProcessInputText. BuildReport makes two
' passes over the same items and groups: the first only counts cells, to size the table rows and
' the progress bar, and the second writes them, so both passes must apply the same grouping,
' filters, uniqueness and key lookups. IsCodeListed and IsMappedCodeListed give the counting pass
' the key lookup that the printing pass does inline. Group keys, sub-keys, modes, labels and
' suffixes come from ReportHelpers, mapping rows from StaticTables and group names from
' ConfigFileReader. Each photo goes through a fixed order: caption before, open test, picture,
' optional scale, size, background and bar, temporary-file cleanup, then caption after.
Imports System.Collections.Generic
Imports ZalroRel
Imports LookupTables
Imports AsbestosReportTools
Imports App.Configuration
Imports App.Dialogs
Imports App.ReportFiles
Imports App.Folders
Imports ReportDiagnostics
Imports RALVORIA.Asbestos.Investigation
Imports StringTable.StringTable

Namespace ReportGeneration
Partial Module ReportBuilder

    ''' <summary>
    ''' Several ByRef parameters are rewritten, and the caller sees the result. paddingText is
    ''' replaced by a default when blank or out of range, captionSpec and backgroundSpec are cut to
    ''' their first character, and scaleText is cleared when it is 10 or less or once a photo is
    ''' sized. settings must reach index 19. tableRow, tableColumn and tableIndex go to
    ''' ReportFormatter.ProcessRecord, and textWritten goes to every ProcessInputText call.
    ''' </summary>
    Public Sub BuildReport(ByRef reportKind As String, ByRef layoutOption As String, ByRef fontSizeText As String, ByRef spacingText As String, ByRef captionSpec As String, ByRef extraOptionText As String, ByRef archiveText As String, ByRef scaleText As String, ByRef captionPrefix As String, ByRef paddingText As String, ByRef extraSetting As String, ByRef backgroundSpec As String, ByRef barSpec As String, ByRef filterMode As String, ByRef settings() As String, ByRef tableRow As Integer, ByRef tableColumn As Integer, ByRef tableIndex As Integer, ByRef textWritten As Boolean)
        Dim matchColumn As Short
        Dim matchGroup As Short
        Dim itemIndex As Short
        Dim fileNumber As Short
        ' Set to 1 only by the L1 handler. The open test on each photo path reads it to tell
        ' whether the file could be opened.
        Dim fileOpenFailed As Short
        Dim found As Boolean
        Dim include As Boolean
        Dim blackBar As Boolean
        Dim includeItem As Boolean
        Dim printItem As Boolean
        Dim entryFlag As Boolean
        ' Either 0 or -1, fixed by the layout option. At -1 the default caption position changes,
        ' one extra set-up line is written, and a different line precedes each picture.
        Dim altMode As Short
        Dim fontSize As Short
        Dim searchIndex As Short
        Dim groupIndex As Short
        Dim columnIndex As Short
        Dim extraOption As Short
        Dim itemNo As Short
        Dim modeColumn As Short
        ' Set to 1, 2 or 3 by the layout option. Every row, filler and heading calculation divides
        ' by it, and none of the layout cases sets it to zero.
        Dim columnsPerRow As Short
        ' Holds the cells the table will need, counted before anything is written: included photos
        ' plus, in grouped order, filler cells and one heading row per group. It sets the row
        ' count and the progress bar maximum.
        Dim photoCount As Short
        Dim itemTotal As Short
        Dim rowCount As Short
        Dim printedCount As Short
        Dim sequenceNo As Short
        Dim keyGroup As Short
        Dim keyColumn As Short
        Dim extraIndex As Short
        Dim entryKind As String
        Dim barName As String
        Dim imageHeight As String
        Dim defaultHeight As String
        Dim frameKind As String
        Dim entryLabel As String
        Dim seenCodes As String
        Dim entryAmount As String
        Dim verticalSpacing As String
        Dim horizontalSpacing As String
        Dim fileName As String
        Dim photoPath As String
        Dim savedPath As String
        Dim originalFileName As String
        Dim frameSuffix As String
        Dim imageWidth As String
        Dim defaultWidth As String
        Dim code As String
        Dim backgroundStyle As String
        Dim barText As String
        Dim codeEntry As String = ""
        Dim captionPosition As String
        Dim items() As String
        Dim tableStyle As String
        Dim orderMode As String
        Dim captionMode As String
        Dim textValue As String
        Dim sequenceText As String
        Dim tempFile As String
        Dim startTime As String
        Dim selectFlag1 As String
        Dim selectFlag2 As String
        Dim selectFlag3 As String
        Dim selectFlag4 As String
        Dim bgOption2 As String
        Dim bgOption3 As String
        Dim bgOption4 As String
        Dim description As String
        Dim altDescription As String
        Dim matchResult As String = ""
        Dim alignment As String
        Dim uniqueMode As String
        Dim firstGroup As Integer
        Dim lastGroup As Integer
        Dim previousGroup As Integer
        Dim groupNo As Integer
        Dim countBefore As Integer
        Dim rowQuotient As Double
        Dim startGroup As Integer
        Dim endGroup As Integer
        Dim lastPrintedGroup As Integer
        Dim printGroup As Integer
        Dim groupName As String
        Dim printQuotient As Double
        ' Holds the codes already used in the current group when uniqueMode is on. Both passes
        ' clear it at the start of each group, so a code may appear once per group. seenCodes
        ' collects the same codes as text.
        Dim seenCodeList As New List(Of String)
        ' Marks the items already placed in the current group, so the number-order search hands
        ' out each item once. It is re-dimensioned, and so cleared, for every group.
        Dim itemUsed() As Boolean

        entryAmount = ""
        entryKind = ""
        entryLabel = ""


        ' Five layout values set the columns and altMode directly. Any other value, including
        ' empty, gives two columns with altMode 0.
        Select Case layoutOption
            Case Is = GetString(349648)
                columnsPerRow = 1
                altMode = 0
            Case Is = GetString(349654)
                columnsPerRow = 3
                altMode = 0
            Case Is = GetString(349660)
                columnsPerRow = 1
                altMode = -1
            Case Is = GetString(349666)
                columnsPerRow = 2
                altMode = -1
            Case Is = GetString(349672)
                columnsPerRow = 3
                altMode = -1
            Case Else
                columnsPerRow = 2
                altMode = 0
        End Select

        tableStyle = GetString(349678)


        ' A blank size, or a number outside 5 to 12, gives size 10. Val ignores trailing text, so
        ' "9pt" gives 9. The Double from Val is rounded when stored in a Short, using banker's
        ' rounding, so "8.5" gives 8 and "9.6" gives 10.
        If fontSizeText = "" Then
            fontSize = 10
        Else
            If Val(fontSizeText) < 5 Or Val(fontSizeText) > 12 Then
                fontSize = 10
            Else
                fontSize = Val(fontSizeText)
            End If
        End If

        ' Blank input and negative input each use their own pair of defaults. Otherwise the same
        ' number is used both ways, normalised through Str and Trim, so "07" becomes "7" and
        ' "2.50" becomes "2.5".
        If Trim(spacingText) = "" Then
            horizontalSpacing = GetString(349690)
            verticalSpacing = GetString(349696)
        Else
            If Val(spacingText) < 0 Then
                horizontalSpacing = GetString(349702)
                verticalSpacing = GetString(349708)
            Else
                horizontalSpacing = Trim(Str(Val(spacingText)))
                verticalSpacing = Trim(Str(Val(spacingText)))
            End If
        End If

        ' The result is written back into the ByRef paddingText. Blank input and values below 0 or
        ' above 10 get separate defaults, while an accepted value keeps its original text, so "04"
        ' stays "04".
        If Trim(paddingText) = "" Then
            paddingText = GetString(349714)
        Else
            If Val(paddingText) < 0 Or Val(paddingText) > 10 Then
                paddingText = GetString(349720)
            End If
        End If

        ' imageWidth starts empty so that the skipped case below leaves it empty.
        imageWidth = ""

        ' settings(15) gives the default picture height. Blank leaves no height, a number from 0
        ' to 16 is kept in normalised form, and anything else gets a default. ParseLeadingNumber
        ' is called up to three times on the same text.
        If Trim(settings(15)) = "" Then
            imageHeight = ""
        Else
            If ReportHelpers.ParseLeadingNumber(settings(15)) < 0 Or ReportHelpers.ParseLeadingNumber(settings(15)) > 16 Then
                imageHeight = GetString(349726)
            Else
                imageHeight = Trim(Str(ReportHelpers.ParseLeadingNumber(settings(15))))
            End If
        End If

        ' The Then branch is empty on purpose: when a height is set and settings(16) is blank,
        ' imageWidth stays empty. Otherwise a width from 0 to 10 is kept, a width out of range
        ' gets a default, and a blank width leaves it empty.
        If Trim(settings(16)) = "" And Trim(imageHeight) <> "" Then
        Else
            If Trim(settings(16)) = "" Then
                imageWidth = ""
            Else
                If ReportHelpers.ParseLeadingNumber(settings(16)) < 0 Or ReportHelpers.ParseLeadingNumber(settings(16)) > 10 Then
                    imageWidth = GetString(349736)
                Else
                    imageWidth = Trim(Str(ReportHelpers.ParseLeadingNumber(settings(16))))
                End If
            End If
        End If

        ' These four switches are used by both passes. selectFlag4 and selectFlag1 govern prefixed
        ' items, flag 4 when field 10 is filled and flag 1 when it is empty. selectFlag2 and
        ' selectFlag3 govern the FindMatchingCode result of all other items.
        selectFlag1 = GetString(349746)
        selectFlag2 = GetString(349752)
        selectFlag3 = GetString(349758)
        selectFlag4 = GetString(349764)

        ' Each of the first four characters of settings(17) can override one flag. It does so only
        ' when it is one of the two values accepted for that position; otherwise the default
        ' stays.
        If settings(17) <> "" Then
            textValue = Mid(settings(17), 1, 1)
            If textValue = GetString(349770) Or textValue = GetString(349776) Then selectFlag1 = textValue
            textValue = Mid(settings(17), 2, 1)
            If textValue = GetString(349782) Or textValue = GetString(349788) Then selectFlag2 = textValue
            textValue = Mid(settings(17), 3, 1)
            If textValue = GetString(349794) Or textValue = GetString(349800) Then selectFlag3 = textValue
            textValue = Mid(settings(17), 4, 1)
            If textValue = GetString(349806) Or textValue = GetString(349812) Then selectFlag4 = textValue
        End If


        ' The item list is copied into a local 1-based array with element 0 unused. One report
        ' kind copies from the static text slots, every other kind from ReportHelpers.ItemsCopy.
        ' Items are field-separated strings read through General.GetField: field 2 holds the code,
        ' 3 the file name, 4 a description and 5 a stored number. Field 6 must be one set value or
        ' empty, and field 10 is compared with group names.
        If reportKind = GetString(349818) Then
            itemTotal = StaticTables.ShortSlotAR
            ReDim items(itemTotal)
            For itemIndex = 1 To StaticTables.ShortSlotAR
                items(itemIndex) = StaticTables.TextSlotsDY(itemIndex)
            Next
        Else
            itemTotal = ReportHelpers.ItemCount
            ReDim items(itemTotal)
            For itemIndex = 1 To ReportHelpers.ItemCount
                items(itemIndex) = ReportHelpers.ItemsCopy(itemIndex)
            Next
        End If

        ' These defaults are kept so that each photo restarts from the configured size.
        defaultHeight = imageHeight
        defaultWidth = imageWidth


        ' settings(18) turns on one photo per code only when it holds exactly the enabling value.
        ' Any other value is reduced to empty.
        uniqueMode = settings(18)

        If uniqueMode <> GetString(349838) Then
            uniqueMode = ""
        End If

        ' captionSpec packs up to three characters: alignment, caption position and caption mode.
        ' Three characters set all three, and two characters leave captionMode at its default. One
        ' character keeps only the alignment and takes the position from altMode. An empty spec
        ' also uses a default alignment character. The ByRef captionSpec ends up holding the
        ' alignment character only.
        captionSpec = Trim(captionSpec)
        captionMode = GetString(349844)
        If Len(captionSpec) = 3 Then
            captionMode = Mid(captionSpec, 3, 1)
            captionPosition = Mid(captionSpec, 2, 1)
            captionSpec = Mid(captionSpec, 1, 1)
        ElseIf Len(captionSpec) = 2 Then
            captionPosition = Mid(captionSpec, 2, 1)
            captionSpec = Mid(captionSpec, 1, 1)
        ElseIf Len(captionSpec) = 1 Then
            If altMode = -1 Then
                captionPosition = GetString(349850)
            Else
                captionPosition = GetString(349856)
            End If
            captionSpec = captionSpec
        Else
            If altMode = -1 Then
                captionPosition = GetString(349862)
            Else
                captionPosition = GetString(349868)
            End If
            captionSpec = GetString(349874)
        End If

        ' A position equal to one placeholder value, or an empty position, is replaced by the
        ' default that depends on altMode.
        If captionPosition = GetString(349880) Or captionPosition = "" Then
            If altMode = -1 Then
                captionPosition = GetString(349886)
            Else
                captionPosition = GetString(349892)
            End If
        End If

        ' Three alignment characters map to their own alignment strings, and any other character
        ' gives the fourth. The result is passed to ReportFormatter.ProcessRecord for each caption
        ' cell.
        Select Case Trim(captionSpec)
            Case Is = GetString(349898)
                alignment = GetString(349904)
            Case Is = GetString(349910)
                alignment = GetString(349916)
            Case Is = GetString(349922)
                alignment = GetString(349928)
            Case Else
                alignment = GetString(349934)
        End Select

        ' extraOption becomes -1 only for one exact option text. That value adds two lines to the
        ' table set-up.
        Select Case extraOptionText
            Case Is = GetString(349942)
                extraOption = -1
            Case Else
                extraOption = 0
        End Select

        ' A scale of 10 or less is cleared, and so is non-numeric text, since Val gives 0 for it.
        ' So "25" is kept and "8" is dropped. The ByRef scaleText carries the change back to the
        ' caller.
        If Val(scaleText) <= 10 Then scaleText = ""

        ' backgroundSpec packs up to four characters. The first decides whether backgrounds are
        ' drawn, and characters 2 to 4 override bgOption2 to bgOption4 when present. The ByRef
        ' backgroundSpec is then cut to its first character.
        bgOption2 = GetString(349948)
        bgOption3 = GetString(349954)
        bgOption4 = GetString(349960)
        If backgroundSpec <> "" Then
            If Len(backgroundSpec) >= 2 Then bgOption2 = Mid(backgroundSpec, 2, 1)
            If Len(backgroundSpec) >= 3 Then bgOption3 = Mid(backgroundSpec, 3, 1)
            If Len(backgroundSpec) >= 4 Then bgOption4 = Mid(backgroundSpec, 4, 1)
            backgroundSpec = Mid(backgroundSpec, 1, 1)
        End If

        ' settings(19) selects grouped order only when it equals one value; any other value sets
        ' the plain mode. After that, one report kind and a false ConfigFileReader.HasChanged each
        ' force a fixed mode, and when both apply the last assignment stands.
        orderMode = settings(19)

        If orderMode <> GetString(349966) Then orderMode = GetString(349972)
        If reportKind = GetString(349978) Then orderMode = GetString(349998)
        If Not ConfigFileReader.HasChanged Then orderMode = GetString(350004)

        ' This first pass counts the cells the printing pass will fill, without writing anything.
        ' It must apply the same grouping, filters, uniqueness and key lookups as the printing
        ' pass. If the two drift apart, the row count and the progress bar no longer match the
        ' cells written.
        photoCount = 0

        seenCodes = GetString(350010)
        ' In grouped order the outer loop runs group 0 and then groups 1 to
        ' ConfigFileReader.LineCount. Otherwise it runs once, with group 1.
        If itemTotal > 0 Then
            firstGroup = 1
            lastGroup = 1
            ' Holds the last group that counted a photo. Filler and heading cells are added only
            ' for the first counted photo of a group.
            previousGroup = -1
            If orderMode = GetString(350016) Then
                firstGroup = 0
                lastGroup = ConfigFileReader.LineCount
            End If
            For groupNo = firstGroup To lastGroup
                seenCodeList.Clear()
                ' Items are scanned in stored order here, since only the count matters. The
                ' printing pass uses number order.
                For itemIndex = 1 To itemTotal
                    include = True
                    Dim itemCode As String = General.GetField(items(itemIndex), 2)

                    ' When uniqueMode is on, duplicate codes within one group are skipped. An
                    ' empty code is never treated as a duplicate.
                    If include And uniqueMode = GetString(350022) Then
                        If itemCode <> "" AndAlso seenCodeList.Contains(itemCode) Then include = False
                    End If
                    If include Then
                        ' Only items whose field 6 is one set value or empty are considered, as in
                        ' the printing pass.
                        If General.GetField(items(itemIndex), 6) = GetString(350028) Or General.GetField(items(itemIndex), 6) = "" Then
                            If reportKind = GetString(350034) Then
                                includeItem = False
                                ' For this report kind and filter, the item code is mapped through
                                ' StringSlotB, from a row's field 19 to that row's field 2. The
                                ' item is taken when the mapped sub-key has the required mode in
                                ' any group. code is overwritten on a match, so later rows are
                                ' compared with the mapped code.
                                If filterMode = GetString(350054) Then
                                    code = General.GetField(items(itemIndex), 2)
                                    For extraIndex = 1 To StaticTables.ShortSlotC
                                        If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = code Then
                                            code = General.GetField(StaticTables.StringSlotB(extraIndex), 2)

                                            For groupIndex = 1 To ReportHelpers.GroupCount
                                                For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                    If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                        If ReportHelpers.Modes(groupIndex, columnIndex) = GetString(350060) Then
                                                            includeItem = True
                                                        End If
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Next
                                Else
                                    includeItem = True
                                End If
                                ' Counted once, and only when the printing pass will find the code
                                ' among the group keys or sub-keys.
                                If includeItem AndAlso (itemCode = GetString(351622) OrElse IsMappedCodeListed(itemCode)) Then
                                    photoCount = photoCount + 1
                                    seenCodes = seenCodes & itemCode & GetString(350072)
                                    seenCodeList.Add(itemCode)
                                End If
                            Else
                                ' For the other report kinds in grouped order, an item must first
                                ' belong to the current group. Group 0 takes items with the
                                ' five-character prefix and an empty field 10, and group n takes
                                ' items whose field 10 equals field 13 of
                                ' ConfigFileReader.ItemNames(n).
                                includeItem = True
                                If orderMode = GetString(350078) Then
                                    includeItem = False

                                    If groupNo = 0 And Left(items(itemIndex), 5) = GetString(350084) And ConfigFileReader.GeneralFunctions.GetField(items(itemIndex), 10) = "" Then
                                        includeItem = True
                                    ElseIf groupNo > 0 AndAlso ConfigFileReader.GeneralFunctions.GetField(items(itemIndex), 10) = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(groupNo), 13) Then
                                        includeItem = True
                                    End If
                                End If
                                ' As above, an item whose code the printing pass won't find is not counted.
                                If includeItem AndAlso (itemCode = GetString(351652) OrElse IsCodeListed(itemCode)) Then
                                    ' countBefore records the count before this item. The code
                                    ' below uses it to tell whether the item was counted, and it
                                    ' serves as the running cell position for filler cells.
                                    countBefore = photoCount
                                    ' Prefixed items are taken by selectFlag4 when field 10 is
                                    ' filled and by selectFlag1 when it is empty. All other items
                                    ' are decided by filterMode and the FindMatchingCode result.
                                    If Left(items(itemIndex), 5) = GetString(350098) Then
                                        If ConfigFileReader.GeneralFunctions.GetField(items(itemIndex), 10) <> "" Then
                                            If selectFlag4 = GetString(350112) Then
                                                photoCount = photoCount + 1
                                                seenCodes = seenCodes & itemCode & GetString(350118)
                                            End If
                                        Else
                                            If selectFlag1 = GetString(350124) Then
                                                photoCount = photoCount + 1
                                                seenCodes = seenCodes & itemCode & GetString(350130)
                                            End If
                                        End If
                                    Else
                                        ' Two filter modes keep only matched items whose mode
                                        ' equals, or differs from, one value. Modes is read at
                                        ' matchGroup and matchColumn as they stand after the call,
                                        ' and an empty or excluded result counts nothing.
                                        If filterMode = GetString(350136) Then
                                            matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)
                                            If matchResult <> GetString(350142) And matchResult <> "" Then
                                                If ReportHelpers.Modes(matchGroup, matchColumn) = GetString(350158) Then
                                                    photoCount = photoCount + 1
                                                    seenCodes = seenCodes & itemCode & GetString(350164)
                                                End If
                                            End If
                                        ElseIf filterMode = GetString(350170) Then
                                            matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)
                                            If matchResult <> GetString(350176) And matchResult <> "" Then
                                                If ReportHelpers.Modes(matchGroup, matchColumn) <> GetString(350192) Then
                                                    photoCount = photoCount + 1
                                                    seenCodes = seenCodes & itemCode & GetString(350198)
                                                End If
                                            End If
                                        Else
                                            matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)

                                            ' And binds tighter than Or, so the test reads:
                                            ' selectFlag2 set with the first match result, or
                                            ' selectFlag3 set with the second. The printing pass
                                            ' uses the same test.
                                            If selectFlag2 = GetString(350204) And matchResult = GetString(350210) Or selectFlag3 = GetString(350226) And matchResult = GetString(350232) Then
                                                photoCount = photoCount + 1
                                                seenCodes = seenCodes & itemCode & GetString(350248)
                                            End If
                                        End If
                                    End If
                                    If countBefore <> photoCount Then
                                        seenCodeList.Add(itemCode)
                                        ' At the first counted photo of a new group in grouped
                                        ' order (group 0 excepted), filler cells complete the
                                        ' partly used row, then a full row is added for the
                                        ' heading. With 3 columns and countBefore 4: 4/3 and 5/3
                                        ' are not whole, so two fillers are added and countBefore
                                        ' reaches 6, then 3 more for the heading. This photo
                                        ' already counted, photoCount goes from 5 to 10.
                                        If groupNo > 0 AndAlso previousGroup <> groupNo AndAlso orderMode = GetString(350254) Then
                                            Do
                                                rowQuotient = Fix(countBefore / columnsPerRow)
                                                If rowQuotient <> countBefore / columnsPerRow Then
                                                    photoCount = photoCount + 1
                                                    seenCodes = seenCodes & itemCode & GetString(350260)
                                                    countBefore = countBefore + 1
                                                Else
                                                    Exit Do
                                                End If
                                            Loop
                                            photoCount = photoCount + columnsPerRow
                                        End If
                                        previousGroup = groupNo
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If

        ' Nothing is written unless at least one cell was counted. When none was, only the archive
        ' message at the end applies.
        If photoCount > 0 Then

            ' This rounds up for the column counts used here. 7 cells in 3 columns give Fix(2.33 +
            ' 0.99) = 3 rows, and 6 cells give Fix(2.99) = 2. Adding 0.99 is enough because with 1
            ' to 3 columns any fraction is at least one third.
            rowCount = Fix(photoCount / columnsPerRow + 0.99)

            General.LKE((GetString(350266) & Str(columnsPerRow) & GetString(350330) & Str(rowCount) & GetString(350356)))

            General.LKE(GetString(350362) & tableStyle & GetString(350440))

            General.LKE(GetString(350448))

            General.LKE(GetString(350488) & Str(fontSize) & GetString(350534))

            ' For two caption modes only one spacing is written: horizontal for two caption
            ' positions, vertical otherwise. Every other mode writes both spacings.
            If captionMode = GetString(350542) Or captionMode = GetString(350548) Then
                If captionPosition = GetString(350554) Or captionPosition = GetString(350560) Then
                    General.LKE(GetString(350566) & horizontalSpacing & GetString(350622))
                Else
                    General.LKE(GetString(350748) & verticalSpacing & GetString(350834))
                End If
            Else
                General.LKE((GetString(350930) & horizontalSpacing & GetString(350986) & verticalSpacing & GetString(351018)))
            End If

            General.LKE(GetString(351114))

            ' paddingText was checked earlier, so it is either a number from 0 to 10 as typed or a
            ' default.
            General.LKE(GetString(351188) & paddingText & GetString(351252))

            If altMode = -1 Then General.LKE(GetString(351266))

            If extraOption = -1 Then
                General.LKE(GetString(351294))
                General.LKE(GetString(351330))
            End If

            ' textWritten is handed to every ProcessInputText call, so the caller's flag passes
            ' through all of them.
            ReportHelpers.ProcessInputText(GetString(351368), textWritten)

            ' The progress bar is used only when STARTRAP.giTelOleVoortgang is above -1 and more
            ' than two cells were counted. Its set-up runs under On Error Resume Next, so a
            ' failure there does not stop the report. The Visible, DoEvents and BringToFront calls
            ' run with normal error handling.
            If STARTRAP.giTelOleVoortgang > -1 And photoCount > 2 Then
                On Error Resume Next
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Minimum = 0
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = photoCount
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = 0
                On Error GoTo 0
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                Application.DoEvents()
                RapportVoortgang.VoortgangRapportfrm.BringToFront()
            End If
            ' Counts the cells written, fillers included, and is not reset between groups. It
            ' drives the progress bar, filler placement and the bar name.
            printedCount = 0

            startTime = Now

            ' This second pass uses the same group loop as the counting pass and now writes one
            ' cell per included photo.
            startGroup = 1
            endGroup = 1
            lastPrintedGroup = -1
            If orderMode = GetString(351386) Then
                startGroup = 0
                endGroup = ConfigFileReader.LineCount
            End If
            For printGroup = startGroup To endGroup
                ' sequenceNo restarts for each group, so number order applies within a group.
                sequenceNo = 0
                seenCodes = GetString(351392)
                seenCodeList.Clear()
                ' itemUsed is sized to itemTotal, so indexes 1 to itemTotal are valid, and it
                ' starts all False in every group.
                ReDim itemUsed(itemTotal)

                For itemNo = 1 To itemTotal
                    include = False
                    ' Photos are printed in number order. For each number from 1 to itemTotal, the
                    ' search finds the unused item carrying that number; when none does, the first
                    ' unused item whose number no later photo carries is used, else the first
                    ' unused item, so each item comes once. This search costs itemTotal squared
                    ' lookups per group.
                    sequenceNo = sequenceNo + 1

                    found = False
                    ' One report kind takes the number from field 5, and the others take it from
                    ' GetOrAssignPhotoNumber. The first unused item whose number text equals
                    ' sequenceNo wins.
                    If reportKind = GetString(351398) Then
                        For searchIndex = 1 To itemTotal
                            sequenceText = General.GetField(items(searchIndex), 5)
                            If sequenceText = CStr(sequenceNo) And Not itemUsed(searchIndex) Then
                                found = True
                                itemIndex = searchIndex
                                Exit For
                            End If
                        Next
                    Else
                        For searchIndex = 1 To itemTotal
                            sequenceText = GetOrAssignPhotoNumber(searchIndex)
                            If sequenceText = CStr(sequenceNo) And Not itemUsed(searchIndex) Then
                                found = True
                                itemIndex = searchIndex
                                Exit For
                            End If
                        Next
                    End If
                    ' An item is held back only when its number is plain integer text, where
                    ' CStr(Val(x)) equals x, in the range sequenceNo+1 to itemTotal. With
                    ' itemTotal 5 and sequenceNo 2, an unused item numbered "4" is kept for step
                    ' 4. One numbered "x" or "07" is taken now.
                    If Not found Then
                        For searchIndex = 1 To itemTotal
                            If Not itemUsed(searchIndex) Then
                                If reportKind = GetString(351398) Then
                                    sequenceText = General.GetField(items(searchIndex), 5)
                                Else
                                    sequenceText = GetOrAssignPhotoNumber(searchIndex)
                                End If
                                If Not (CStr(Val(sequenceText)) = sequenceText AndAlso Val(sequenceText) > sequenceNo AndAlso Val(sequenceText) <= itemTotal) Then
                                    found = True
                                    itemIndex = searchIndex
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    If Not found Then
                        For searchIndex = 1 To itemTotal
                            If Not itemUsed(searchIndex) Then itemIndex = searchIndex : Exit For
                        Next
                    End If
                    ' The item is marked used before the include checks. So an item left out of
                    ' this group still takes its step in the number order.
                    itemUsed(itemIndex) = True

                    ' These include checks mirror the counting pass case for case. A change to one
                    ' needs the same change to the other.
                    If reportKind = GetString(351418) Then
                        If filterMode = GetString(351438) Then
                            code = General.GetField(items(itemIndex), 2)

                            If StaticTables.ShortSlotC > 0 Then
                                For extraIndex = 1 To StaticTables.ShortSlotC
                                    If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = code Then
                                        code = General.GetField(StaticTables.StringSlotB(extraIndex), 2)

                                        For groupIndex = 1 To ReportHelpers.GroupCount
                                            For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                    If ReportHelpers.Modes(groupIndex, columnIndex) = GetString(351444) Then
                                                        include = True
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End If
                                Next
                            End If
                        Else
                            include = True
                        End If
                    Else
                        printItem = True

                        If orderMode = GetString(351450) Then
                            printItem = False
                            If printGroup = 0 And Left(items(itemIndex), 5) = GetString(351456) And ConfigFileReader.GeneralFunctions.GetField(items(itemIndex), 10) = "" Then
                                printItem = True
                            ElseIf printGroup > 0 AndAlso ConfigFileReader.GeneralFunctions.GetField(items(itemIndex), 10) = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(printGroup), 13) Then
                                printItem = True
                            End If
                        End If
                        If printItem Then
                            If Left(items(itemIndex), 5) = GetString(351470) Then
                                If ConfigFileReader.GeneralFunctions.GetField(items(itemIndex), 10) <> "" Then
                                    If selectFlag4 = GetString(351484) Then
                                        include = True
                                    End If
                                Else
                                    If selectFlag1 = GetString(351490) Then
                                        include = True
                                    End If
                                End If
                            Else
                                If filterMode = GetString(351496) Then
                                    matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)
                                    If matchResult <> GetString(351502) And matchResult <> "" Then
                                        If ReportHelpers.Modes(matchGroup, matchColumn) = GetString(351518) Then
                                            include = True
                                        End If
                                    End If
                                ElseIf filterMode = GetString(351524) Then
                                    matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)
                                    If matchResult <> GetString(351530) And matchResult <> "" Then
                                        If ReportHelpers.Modes(matchGroup, matchColumn) <> GetString(351546) Then
                                            include = True
                                        End If
                                    End If
                                Else
                                    matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)

                                    If selectFlag2 = GetString(351552) And matchResult = GetString(351558) Or selectFlag3 = GetString(351574) And matchResult = GetString(351580) Then
                                        include = True
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' This check runs after the others and overrides them. Any item whose field 6
                    ' is neither the set value nor empty is dropped, just as the counting pass
                    ' skips it.
                    If General.GetField(items(itemIndex), 6) <> GetString(351596) And General.GetField(items(itemIndex), 6) <> "" Then include = False


                    ' frameKind is set only when the code matches a sub-key rather than a group
                    ' key. It takes one value when the sub-key mode equals the reference value and
                    ' another when it differs. It later selects the file-name suffix.
                    frameKind = ""
                    If include Then
                        ' An item is printed only if its code is a group key or sub-key, or is the
                        ' one code accepted without lookup. For this report kind the code is first
                        ' mapped through StringSlotB. IsMappedCodeListed and IsCodeListed repeat
                        ' this lookup in the counting pass.
                        If reportKind = GetString(351602) Then
                            textValue = General.GetField(items(itemIndex), 2)
                            found = False
                            If textValue = GetString(351622) Then
                                found = True
                            Else
                                If StaticTables.ShortSlotC > 0 Then
                                    For extraIndex = 1 To StaticTables.ShortSlotC
                                        If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = textValue Then
                                            textValue = General.GetField(StaticTables.StringSlotB(extraIndex), 2)

                                            For groupIndex = 1 To ReportHelpers.GroupCount
                                                If ReportHelpers.Keys(groupIndex) = textValue Then
                                                    found = True
                                                    Exit For
                                                Else
                                                    For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                        If ReportHelpers.SubKeys(groupIndex, columnIndex) = textValue Then
                                                            found = True
                                                            frameKind = GetString(351628)
                                                            If ReportHelpers.Modes(groupIndex, columnIndex) <> GetString(351638) Then frameKind = GetString(351644)
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                If found Then Exit For
                                            Next
                                        End If
                                        If found Then Exit For
                                    Next
                                End If
                            End If

                            If Not found Then include = False
                        Else
                            ' This is the same lookup without the StringSlotB mapping. The first
                            ' matching group stops the search.
                            textValue = General.GetField(items(itemIndex), 2)
                            found = False
                            If textValue = GetString(351652) Then
                                found = True
                            Else

                                For keyGroup = 1 To ReportHelpers.GroupCount
                                    If ReportHelpers.Keys(keyGroup) = textValue Then
                                        found = True
                                        Exit For
                                    Else
                                        For keyColumn = 1 To ReportHelpers.ColumnCounts(keyGroup)
                                            If ReportHelpers.SubKeys(keyGroup, keyColumn) = textValue Then
                                                found = True
                                                frameKind = GetString(351658)
                                                If ReportHelpers.Modes(keyGroup, keyColumn) <> GetString(351668) Then frameKind = GetString(351674)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If found Then Exit For
                                Next
                            End If

                            If Not found Then include = False
                        End If
                    End If
                    ' The first included item with a code claims it for this group, and later
                    ' items with the same code are dropped. An empty code never blocks another.
                    If include And uniqueMode = GetString(351682) Then
                        code = General.GetField(items(itemIndex), 2)
                        If code <> "" AndAlso seenCodeList.Contains(code) Then
                            include = False
                        Else
                            seenCodes = seenCodes & code & GetString(351688)
                            seenCodeList.Add(code)
                        End If
                    End If
                    If include Then
                        ' ReportFormatter.ShowNotice is called before every cell after the first,
                        ' and once more for each filler cell below.
                        If printedCount > 0 Then
                            ReportFormatter.ShowNotice()
                        End If
                        ' photoPath is the output folder plus field 3. It may be pointed at a
                        ' renamed file, and it is restored from savedPath after the picture.
                        photoPath = ReportHelpers.DefaultOutputPath & General.GetField(items(itemIndex), 3)
                        printedCount = printedCount + 1

                        ' At the first printed photo of each group after group 0 in grouped order,
                        ' fillers complete the current row and a heading is written. With 3
                        ' columns and printedCount at 5 for this photo: 4/3 and 5/3 are not whole,
                        ' so two fillers take it to 7. Then 6/3 = 2 ends the loop, and the photo
                        ' opens a new row.
                        If printGroup > 0 AndAlso lastPrintedGroup <> printGroup AndAlso orderMode = GetString(351694) Then
                            Do
                                printQuotient = Fix((printedCount - 1) / columnsPerRow)

                                If printQuotient <> (printedCount - 1) / columnsPerRow Then
                                    ReportFormatter.ShowNotice()
                                    printedCount = printedCount + 1
                                Else
                                    Exit Do
                                End If
                            Loop

                            General.LKE(GetString(351700))

                            General.LKE(GetString(351736))
                            General.LKE(GetString(351806))
                            General.LKE(GetString(351844))

                            General.LKE(GetString(351872))

                            ' The heading uses a font two points larger, and both spacings are
                            ' raised by two through CInt of the spacing strings.
                            General.LKE(GetString(351948) & Str(fontSize + 2) & GetString(351994))

                            General.LKE((GetString(352002) & CInt(horizontalSpacing) + 2 & GetString(352058) & CInt(verticalSpacing) + 2 & GetString(352090)))

                            General.LKE(GetString(352186))

                            ' The heading text joins SetText(300, ...) with a field summary built
                            ' from this group's name, taken from field 13 of ItemNames. It is
                            ' trimmed before being written.
                            groupName = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(printGroup), 13)

                            ReportHelpers.ProcessInputText((ConfigFileReader.GeneralFunctions.SetText(300, MessageBuilder.Fragments(300), MessageBuilder.LastStamp) & GetString(352206) & AsbestosFunctionsHelper.BuildFieldSummary(groupName, GetString(352212), "")).Trim, textWritten)
                            ReportFormatter.ShowNotice()
                        End If
                        ' lastPrintedGroup limits the heading to the first printed photo of a
                        ' group.
                        lastPrintedGroup = printGroup

                        ' When printedCount has passed the maximum, the maximum is raised first,
                        ' so the Value set next stays within range.
                        If STARTRAP.giTelOleVoortgang > -1 And photoCount > 2 Then
                            On Error Resume Next
                            If RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum < printedCount Then RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = printedCount
                            RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = printedCount
                            On Error GoTo 0
                            RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                            Application.DoEvents()
                            RapportVoortgang.VoortgangRapportfrm.BringToFront()
                        End If

                        ' This block writes the caption before the picture, for two positions
                        ' only. The block after the picture writes it for the other positions. The
                        ' text starts with the trimmed prefix or a default label, followed by the
                        ' GetOrAssignPhotoNumber number.
                        If captionPosition = GetString(352218) Or captionPosition = GetString(352224) Then
                            If Trim(captionPrefix) <> "" Then
                                textValue = Trim(captionPrefix) & GetString(352230) & GetOrAssignPhotoNumber(itemIndex)
                            Else
                                textValue = GetString(352236) & GetOrAssignPhotoNumber(itemIndex)
                            End If

                            description = ""

                            ' Caption mode chooses the description. One mode adds none. Two modes
                            ' use the label of the matched group key, or the group label joined to
                            ' the sub-key suffix. Two modes use the file name, with one of them
                            ' falling back to field 4. The rest use field 4, with one falling back
                            ' to the file name.
                            If captionMode = GetString(352262) Then
                            Else
                                If captionMode = GetString(352268) Or captionMode = GetString(352274) Then
                                    code = General.GetField(items(itemIndex), 2)
                                    altDescription = ""
                                    For groupIndex = 1 To ReportHelpers.GroupCount
                                        If ReportHelpers.Keys(groupIndex) = code Then
                                            description = ReportHelpers.Labels(groupIndex)
                                            altDescription = ReportHelpers.Labels(groupIndex)
                                            Exit For
                                        Else
                                            For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                    description = ReportHelpers.Labels(groupIndex) & GetString(352280) & ReportHelpers.Suffixes(groupIndex, columnIndex)
                                                    ' With label "Roof" and suffix "sheet", description
                                                    ' is "Roof", a separator, "sheet", and
                                                    ' altDescription is "sheet", a separator, "roof".
                                                    ' One mode uses the reversed form.
                                                    altDescription = ReportHelpers.Suffixes(groupIndex, columnIndex) & GetString(352288) & LCase(Left(ReportHelpers.Labels(groupIndex), 1)) & Mid(ReportHelpers.Labels(groupIndex), 2)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If description <> "" Then
                                            Exit For
                                        End If
                                    Next

                                    If description = "" Then description = General.GetField(items(itemIndex), 4)
                                    If altDescription = "" Then altDescription = General.GetField(items(itemIndex), 4)
                                    If captionMode = GetString(352294) Then description = altDescription
                                Else

                                    If captionMode = GetString(352300) Or captionMode = GetString(352306) Then
                                        ' The file name is the text after the last separator. When
                                        ' there is none, InStrRev gives 0 and the whole trimmed
                                        ' path is used.
                                        description = Mid(Trim(photoPath), InStrRev(Trim(photoPath), GetString(352312)) + 1)
                                        If description = "" And captionMode = GetString(352318) Then
                                            description = General.GetField(items(itemIndex), 4)
                                        End If
                                    Else
                                        description = General.GetField(items(itemIndex), 4)
                                        If description = "" And captionMode = GetString(352324) Then
                                            description = Mid(Trim(photoPath), InStrRev(Trim(photoPath), GetString(352330)) + 1)
                                        End If
                                    End If
                                End If
                            End If

                            ' One mode replaces the caption with the description alone. The others
                            ' append a non-blank description after a separator.
                            If captionMode <> GetString(352336) Then
                                If Trim(description) <> "" Then
                                    If textValue <> "" Then
                                        textValue = textValue & GetString(352342)
                                    End If
                                    textValue = textValue & description
                                End If
                            Else
                                textValue = description
                            End If

                            ' For items without the prefix, outside three caption modes, the
                            ' FindFieldEntry result is added. It is wrapped in two strings when
                            ' there is a description and follows a separator when there is not.
                            If Left(items(itemIndex), 5) <> GetString(352350) And captionMode <> GetString(352364) And captionMode <> GetString(352370) And captionMode <> GetString(352376) Then
                                matchResult = FindFieldEntry(itemIndex, entryKind, entryAmount, entryLabel)
                                If Trim(description) <> "" Then
                                    textValue = textValue & GetString(352382) & matchResult & GetString(352390)
                                Else
                                    textValue = textValue & GetString(352396) & matchResult
                                End If
                            End If
                            ' The cell is opened with the alignment and the caller's table
                            ' position. One of two lines is then chosen by position, then the
                            ' caption and a closing text are written.
                            ReportFormatter.ProcessRecord(GetString(352404), alignment, tableRow, tableColumn, tableIndex)
                            If captionPosition = GetString(352410) Then
                                General.LKE(GetString(352416))
                            Else
                                General.LKE(GetString(352444))
                            End If
                            ReportHelpers.ProcessInputText(textValue, textWritten)
                            ReportHelpers.ProcessInputText(GetString(352468), textWritten)
                        End If
                        ' savedPath keeps the path before any renaming, for the missing-file
                        ' message and for restoring photoPath afterwards.
                        savedPath = photoPath
                        fileName = General.GetField(items(itemIndex), 3)

                        tempFile = ""

                        frameSuffix = ""
                        ' The suffix follows frameKind, so sub-key matches of either mode get
                        ' their own file-name suffix and other items get none.
                        If frameKind = GetString(352474) Then frameSuffix = GetString(352484)
                        If frameKind = GetString(352490) Then frameSuffix = GetString(352498)
                        originalFileName = fileName
                        code = General.GetField(items(itemIndex), 2)

                        description = ""
                        ' In unique mode the description passed on holds Names of the matched
                        ' sub-key. A match on a group key leaves it empty.
                        If uniqueMode = GetString(352504) Then
                            For groupIndex = 1 To ReportHelpers.GroupCount
                                If ReportHelpers.Keys(groupIndex) = code Then
                                    description = ""
                                    Exit For
                                Else
                                    For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                        If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                            description = ReportHelpers.Names(groupIndex, columnIndex)
                                            Exit For
                                        End If
                                    Next
                                End If
                                If description <> "" Then
                                    Exit For
                                End If
                            Next
                        End If

                        ' tempFile is empty before this call. If it is filled afterwards, that
                        ' file in the output folder is deleted once the picture is done. A changed
                        ' file name moves photoPath to the output folder, joined through
                        ' General.ProperPath.
                        fileName = AsbestosReport.ReportBuilder.ResolveReportFileName(tempFile, fileName, frameSuffix, description, uniqueMode)
                        If originalFileName <> fileName Then photoPath = General.ProperPath(ReportHelpers.DefaultOutputPath) & fileName


                        ' The file is opened for shared reading only to test that it can be read,
                        ' then closed. An error in FreeFile or FileOpen jumps to L1, which sets
                        ' fileOpenFailed and resumes at the next statement, so the check below
                        ' sees the flag.
                        fileOpenFailed = 0
                        On Error GoTo L1
                        fileNumber = FreeFile()
                        FileOpen(fileNumber, photoPath, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                        On Error GoTo 0

                        ' A failed open reports savedPath, the path before renaming, and writes a
                        ' notice into the table in place of the picture.
                        If fileOpenFailed = 1 Then
                            textValue = savedPath
                            ReportFormatter.ReportMissingFile(textValue, GetString(352510))
                            ReportHelpers.ProcessInputText(GetString(352516) & textValue & GetString(352556), textWritten)
                        Else
                            FileClose(fileNumber)
                            ' Errors from here are ignored until the sizing block ends, so one
                            ' failed step in placing the picture does not stop the report.
                            On Error Resume Next

                            If altMode = -1 Then
                                General.LKE(GetString(352598))
                            Else
                                General.LKE(GetString(352626))
                            End If

                            ' Both sizes are restored for each photo, so values changed for one
                            ' photo do not carry over to the next.
                            imageHeight = defaultHeight
                            imageWidth = defaultWidth

                            ' When any size is configured, ResolveImageSize runs for this file and
                            ' scaleText is cleared. scaleText is ByRef and never restored, so
                            ' later photos in this call, and the caller, see no scale.
                            If imageHeight <> "" Or imageWidth <> "" Then
                                ResolveImageSize(imageHeight, imageWidth, photoPath)
                                scaleText = ""
                            End If


                            ' gbInsertPictureError is cleared before the insert and read after the
                            ' pause. When it is set by then, scaling, sizing, background and bar
                            ' are all skipped for this photo.
                            General.gbInsertPictureError = False
                            ' With CopyOutputEnabled the file is copied by FileCopy to
                            ' FolderPaths.CommonAppDataPath and a fixed line is written. Otherwise
                            ' the path is embedded in the written line.
                            If ReportHelpers.CopyOutputEnabled Then
                                FileCopy(Trim(photoPath), FolderPaths.CommonAppDataPath)

                                Application.DoEvents()

                                General.LKE(GetString(352650))
                            Else
                                General.LKE(GetString(352816) & photoPath & GetString(352868))
                            End If

                            ' The pause length comes from StaticTables.FloatTable(22). The same
                            ' delay follows scaling, sizing and the bar text.
                            DiagnosticLog.WaitSeconds(StaticTables.FloatTable(22))

                            If Not General.gbInsertPictureError Then
                                ' Scaling is written only while scaleText is non-empty, that is,
                                ' above 10 and no size configured so far in this call.
                                If scaleText <> "" Then
                                    General.LKE(GetString(352914))

                                    General.LKE((GetString(352948) & scaleText & GetString(353004) & scaleText & GetString(353038)))

                                    DiagnosticLog.WaitSeconds(StaticTables.FloatTable(22))

                                    General.LKE(GetString(353048))
                                End If

                                On Error Resume Next
                                ' An explicit size is written only when both height and width are
                                ' non-empty after ResolveImageSize.
                                If imageHeight <> "" And imageWidth <> "" Then
                                    General.LKE(GetString(353078))

                                    General.LKE((GetString(353112) & imageHeight & GetString(353194) & imageWidth & GetString(353230)))

                                    DiagnosticLog.WaitSeconds(StaticTables.FloatTable(22))

                                    General.LKE(GetString(353244))
                                End If
                                On Error GoTo 0
                                backgroundStyle = ""

                                ' A background is chosen only when backgroundSpec is one of two
                                ' values, and one of those values drops the style for items whose
                                ' mode equals the reference value. The resulting style, one of
                                ' three values, selects one of three lines; any other style writes
                                ' nothing.
                                If backgroundSpec = GetString(353274) Or backgroundSpec = GetString(353280) Then
                                    backgroundStyle = GetString(353286)

                                    ' This report kind maps the code through StringSlotB and stops
                                    ' at the first sub-key found. If none is found, the starting
                                    ' style stays.
                                    If reportKind = GetString(353292) Then
                                        code = General.GetField(items(itemIndex), 2)
                                        found = False
                                        If StaticTables.ShortSlotC > 0 Then
                                            For extraIndex = 1 To StaticTables.ShortSlotC
                                                If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = code Then
                                                    code = General.GetField(StaticTables.StringSlotB(extraIndex), 2)

                                                    For groupIndex = 1 To ReportHelpers.GroupCount
                                                        For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                            If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                                If ReportHelpers.Modes(groupIndex, columnIndex) <> GetString(353312) Then
                                                                    backgroundStyle = GetString(353318)
                                                                Else
                                                                    If backgroundSpec = GetString(353324) Then
                                                                        backgroundStyle = ""
                                                                    Else
                                                                        backgroundStyle = GetString(353330)
                                                                    End If
                                                                End If
                                                                found = True
                                                                Exit For
                                                            End If
                                                        Next
                                                        If found Then Exit For
                                                    Next
                                                End If
                                                If found Then Exit For
                                            Next
                                        End If
                                    Else
                                        ' Prefixed items take their style from bgOption2. Other
                                        ' items go by FindMatchingCode: for one result value
                                        ' bgOption4 decides, and otherwise the mode at the matched
                                        ' group and column decides.
                                        If Left(items(itemIndex), 5) = GetString(353336) Then
                                            If bgOption2 = GetString(353350) Then
                                                backgroundStyle = GetString(353356)
                                            ElseIf bgOption2 = GetString(353362) Then
                                                backgroundStyle = GetString(353368)
                                            ElseIf bgOption2 = GetString(353374) Then
                                                backgroundStyle = GetString(353380)
                                            Else
                                                backgroundStyle = ""
                                            End If
                                        Else
                                            matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)

                                            If matchResult = GetString(353386) Then
                                                If bgOption4 = GetString(353402) Then
                                                    backgroundStyle = GetString(353408)
                                                ElseIf bgOption4 = GetString(353414) Then
                                                    backgroundStyle = GetString(353420)
                                                ElseIf bgOption4 = GetString(353426) Then
                                                    backgroundStyle = GetString(353432)
                                                ElseIf bgOption4 = GetString(353438) Then
                                                    ' This option scans every column of the matched
                                                    ' group. The first column whose mode differs from
                                                    ' the reference value gives one style and stops the
                                                    ' scan; if none differs, the other style remains. A
                                                    ' group with no columns keeps the style set at the
                                                    ' start of this block.
                                                    For modeColumn = 1 To ReportHelpers.ColumnCounts(matchGroup)
                                                        If ReportHelpers.Modes(matchGroup, modeColumn) <> GetString(353444) Then
                                                            backgroundStyle = GetString(353450)
                                                            Exit For
                                                        Else
                                                            backgroundStyle = GetString(353456)
                                                        End If
                                                    Next
                                                Else
                                                    backgroundStyle = ""
                                                End If
                                            Else
                                                If ReportHelpers.Modes(matchGroup, matchColumn) <> GetString(353462) Then
                                                    backgroundStyle = GetString(353468)
                                                Else
                                                    If backgroundSpec = GetString(353474) Then
                                                        backgroundStyle = ""
                                                    Else
                                                        backgroundStyle = GetString(353480)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    If backgroundStyle = GetString(353486) Then
                                        General.LKE(GetString(353492))
                                    ElseIf backgroundStyle = GetString(353592) Then
                                        General.LKE(GetString(353598))
                                    ElseIf backgroundStyle = GetString(353702) Then
                                        General.LKE(GetString(353708))
                                    End If
                                End If

                                ' And binds tighter than Or, so the bar block runs for one barSpec
                                ' value, and for the other only when a background style was
                                ' chosen. blackBar becomes true only when the matched sub-key has
                                ' one mode. For the other report kinds, ResolveCodeEntry must also
                                ' return non-blank text.
                                If barSpec = GetString(353822) Or barSpec = GetString(353828) And backgroundStyle <> "" Then
                                    blackBar = False
                                    barText = ""
                                    If reportKind = GetString(353834) Then
                                        code = General.GetField(items(itemIndex), 2)
                                        found = False
                                        If StaticTables.ShortSlotC > 0 Then
                                            For extraIndex = 1 To StaticTables.ShortSlotC
                                                If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = code Then
                                                    code = General.GetField(StaticTables.StringSlotB(extraIndex), 2)
                                                    For groupIndex = 1 To ReportHelpers.GroupCount
                                                        For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                            If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                                If ReportHelpers.Modes(groupIndex, columnIndex) = GetString(353854) Then
                                                                    blackBar = True
                                                                    entryFlag = True
                                                                    barText = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(groupIndex, columnIndex, codeEntry, entryFlag, ""))
                                                                    ' The bar text comes from ResolveCodeEntry, trimmed,
                                                                    ' with one substring replaced before it is written.
                                                                    barText = Replace(barText, GetString(353860), GetString(353866))
                                                                End If

                                                                found = True
                                                                Exit For
                                                            End If
                                                        Next
                                                        If found Then Exit For
                                                    Next
                                                End If
                                                If found Then Exit For
                                            Next
                                        End If
                                    Else
                                        matchResult = FindMatchingCode(itemIndex, matchGroup, matchColumn)

                                        If matchResult <> "" Then
                                            If matchResult = GetString(353872) Then
                                            Else
                                                entryFlag = True
                                                ' ResolveCodeEntry is called a second time for the
                                                ' bar text once the first call shows it is not
                                                ' blank. entryFlag is set to True before each call.
                                                If Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(matchGroup, matchColumn, codeEntry, entryFlag, "")) <> "" Then
                                                    If ReportHelpers.Modes(matchGroup, matchColumn) = GetString(353888) Then
                                                        blackBar = True
                                                        entryFlag = True
                                                        barText = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(matchGroup, matchColumn, codeEntry, entryFlag, ""))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    If blackBar Then
                                        ' The bar name ends in printedCount, which rises with
                                        ' every cell, so each bar in one call gets its own name.
                                        ' The bar text, followed by display name 490, is written
                                        ' between the two named lines with a pause.
                                        barName = GetString(353894) & printedCount
                                        General.LKE(GetString(353902) & barName & GetString(353952))
                                        General.LKE(GetString(353998))
                                        ReportHelpers.ProcessInputText(barText & MessageBuilder.GetDisplayName(490), textWritten)
                                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(22))
                                        General.LKE(GetString(354098) & barName & GetString(354144))
                                    End If
                                End If
                                On Error GoTo 0
                            End If
                        End If
                        ' tempFile is deleted whether or not the picture was placed, then reset so
                        ' the next photo starts clean.
                        If tempFile <> "" Then
                            ReportHelpers.SystemHelper.DeleteFile((General.ProperPath(ReportHelpers.DefaultOutputPath) & tempFile))
                            tempFile = ""
                        End If
                        photoPath = savedPath
                        ' This block writes the caption after the picture, for every position the
                        ' earlier block did not handle. A special prefix value suppresses the
                        ' number. Otherwise the number comes from field 5 for one report kind and
                        ' from GetOrAssignPhotoNumber for the others.
                        If captionPosition <> GetString(354166) And captionPosition <> GetString(354172) Then

                            ReportHelpers.ProcessInputText(GetString(354178), textWritten)

                            If Trim(captionPrefix) = GetString(354184) Then
                                textValue = ""
                            ElseIf Trim(captionPrefix) <> "" Then
                                If reportKind = GetString(354190) Then
                                    textValue = Trim(captionPrefix) & GetString(354210) & General.GetField(items(itemIndex), 5)
                                Else
                                    textValue = Trim(captionPrefix) & GetString(354216) & GetOrAssignPhotoNumber(itemIndex)
                                End If
                            Else
                                If reportKind = GetString(354222) Then
                                    textValue = GetString(354242) & General.GetField(items(itemIndex), 5)
                                Else
                                    textValue = GetString(354268) & GetOrAssignPhotoNumber(itemIndex)
                                End If
                            End If

                            description = ""

                            ' The description choice repeats the one made before the picture. It
                            ' adds the sentence mode below and one mode that adds nothing.
                            If captionMode = GetString(354294) Then
                            Else
                                If captionMode = GetString(354300) Or captionMode = GetString(354306) Then
                                    code = General.GetField(items(itemIndex), 2)
                                    altDescription = ""
                                    For groupIndex = 1 To ReportHelpers.GroupCount
                                        If ReportHelpers.Keys(groupIndex) = code Then
                                            description = ReportHelpers.Labels(groupIndex)
                                            altDescription = ReportHelpers.Labels(groupIndex)
                                            Exit For
                                        Else
                                            For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                    description = ReportHelpers.Labels(groupIndex) & GetString(354312) & ReportHelpers.Suffixes(groupIndex, columnIndex)
                                                    altDescription = ReportHelpers.Suffixes(groupIndex, columnIndex) & GetString(354320) & LCase(Left(ReportHelpers.Labels(groupIndex), 1)) & Mid(ReportHelpers.Labels(groupIndex), 2)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If description <> "" Then
                                            Exit For
                                        End If
                                    Next

                                    If description = "" Then description = General.GetField(items(itemIndex), 4)
                                    If altDescription = "" Then altDescription = General.GetField(items(itemIndex), 4)
                                    If captionMode = GetString(354326) Then description = altDescription
                                Else
                                    If captionMode = GetString(354332) Or captionMode = GetString(354338) Then
                                        description = Mid(Trim(photoPath), InStrRev(Trim(photoPath), GetString(354344)) + 1)
                                        If description = "" And captionMode = GetString(354350) Then
                                            description = General.GetField(items(itemIndex), 4)
                                        End If
                                    Else
                                        ' This mode builds a sentence from the field entry instead
                                        ' of a description. Items with this prefix show their own
                                        ' field 4.
                                        If captionMode = GetString(354356) Then
                                            If Left(items(itemIndex), 5) = GetString(354362) Then
                                                textValue = textValue & GetString(354376)
                                                textValue = textValue & General.GetField(items(itemIndex), 4)
                                            Else
                                                matchResult = FindFieldEntry(itemIndex, entryKind, entryAmount, entryLabel)
                                                textValue = textValue & GetString(354386)
                                                ' The sentence depends on entryKind from
                                                ' FindFieldEntry. One kind uses entryLabel alone.
                                                ' Otherwise display name 1189 or 1190 starts it,
                                                ' followed by the lower-cased label, display name
                                                ' 1191 and entryAmount.
                                                If entryKind = GetString(354396) Then
                                                    textValue = textValue & entryLabel
                                                Else
                                                    If entryKind = GetString(354406) Then
                                                        textValue = textValue & MessageBuilder.GetDisplayName(1189)
                                                    Else
                                                        textValue = textValue & MessageBuilder.GetDisplayName(1190)
                                                    End If
                                                    textValue = textValue & GetString(354416) & LCase(entryLabel) & GetString(354422) & MessageBuilder.GetDisplayName(1191) & GetString(354430) & entryAmount & GetString(354436)
                                                End If
                                            End If
                                        ElseIf captionMode = GetString(354442) Then
                                        Else
                                            description = General.GetField(items(itemIndex), 4)
                                            If description = "" And captionMode = GetString(354448) Then
                                                description = Mid(Trim(photoPath), InStrRev(Trim(photoPath), GetString(354454)) + 1)
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' One mode keeps textValue as built, one replaces it with the
                            ' description, and the rest append a non-blank description after a
                            ' separator.
                            If captionMode = GetString(354460) Then
                            ElseIf captionMode <> GetString(354466) Then

                                If Trim(description) <> "" Then
                                    If textValue <> "" Then
                                        textValue = textValue & GetString(354472)
                                    End If
                                    textValue = textValue & description
                                End If
                            Else
                                textValue = description
                            End If
                            ' For this report kind the suffix of the mapped sub-key is appended.
                            ' It is wrapped in two strings when a description is present and
                            ' follows a separator when not. The first sub-key found ends the
                            ' search.
                            If reportKind = GetString(354480) Then
                                code = General.GetField(items(itemIndex), 2)
                                found = False
                                If StaticTables.ShortSlotC > 0 Then
                                    For extraIndex = 1 To StaticTables.ShortSlotC
                                        If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = code Then
                                            code = General.GetField(StaticTables.StringSlotB(extraIndex), 2)

                                            For groupIndex = 1 To ReportHelpers.GroupCount
                                                For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                                                    If ReportHelpers.SubKeys(groupIndex, columnIndex) = code Then
                                                        If Trim(description) <> "" Then
                                                            textValue = textValue & GetString(354500) & ReportHelpers.Suffixes(groupIndex, columnIndex) & GetString(354508)
                                                        Else
                                                            ' When there is no description, the sub-key
                                                            ' suffix follows the separator.
                                                            textValue = textValue & GetString(354514) & ReportHelpers.Suffixes(groupIndex, columnIndex)
                                                        End If
                                                        found = True
                                                        Exit For
                                                    End If
                                                Next
                                                If found Then Exit For
                                            Next
                                        End If
                                        If found Then Exit For
                                    Next
                                End If
                            Else
                                ' Other report kinds add the FindFieldEntry result on the same
                                ' terms as the caption before the picture.
                                If Left(items(itemIndex), 5) <> GetString(354522) And captionMode <> GetString(354536) And captionMode <> GetString(354542) And captionMode <> GetString(354548) Then
                                    matchResult = FindFieldEntry(itemIndex, entryKind, entryAmount, entryLabel)
                                    If Trim(description) <> "" Then
                                        textValue = textValue & GetString(354554) & matchResult & GetString(354562)
                                    Else
                                        textValue = textValue & GetString(354568) & matchResult
                                    End If
                                End If
                            End If

                            ' The caption cell is opened the same way as before the picture.
                            ' DoEvents then lets pending window messages run between photos.
                            ReportFormatter.ProcessRecord(GetString(354576), alignment, tableRow, tableColumn, tableIndex)
                            If captionPosition = GetString(354582) Then
                                General.LKE(GetString(354588))
                            Else
                                General.LKE(GetString(354616))
                            End If

                            ReportHelpers.ProcessInputText(textValue, textWritten)

                            Application.DoEvents()
                        End If
                    End If

                Next
            Next

            ' After all groups, pauses from FloatTable(23) and FloatTable(24) separate the closing
            ' lines. The progress bar is then hidden under the same condition that showed it.
            DiagnosticLog.WaitSeconds(StaticTables.FloatTable(23))

            General.LKE(GetString(354640))

            DiagnosticLog.WaitSeconds(StaticTables.FloatTable(24))

            General.LKE(GetString(354668))

            General.LKE(GetString(354702))

            If STARTRAP.giTelOleVoortgang > -1 And photoCount > 2 Then
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = False
                Application.DoEvents()
                RapportVoortgang.VoortgangRapportfrm.BringToFront()
            End If
        Else
            ' With nothing to print, archiveText decides the message. One value, compared trimmed
            ' and in upper case, writes nothing. Other non-blank text is written with a suffix,
            ' and blank text uses status text 775.
            If UCase(Trim(archiveText)) <> GetString(354738) Then
                If Trim(archiveText) <> "" Then
                    ReportHelpers.ProcessInputText(Trim(archiveText) & GetString(354744), textWritten)
                Else
                    ReportHelpers.ProcessInputText((MessageBuilder.ResolveStatusText("775") & GetString(354750)), textWritten)
                End If
            End If
        End If


        ' This line is written whether or not photos were printed, when ShortSlotsA(3) is 1 or
        ' there are more than 100 groups.
        If StaticTables.ShortSlotsA(3) = 1 Or ReportHelpers.GroupCount > 100 Then General.LKE(GetString(354756))


        ' Exit Sub keeps the normal flow out of the L1 handler below.
        Exit Sub
        'Foutafhandeling-------------------------
L1:
        ' The handler is reached only from the file-open test. The flag tells the check after it
        ' that the photo file could not be opened.
        fileOpenFailed = 1
        'Herneemt de uitvoering bij de volgende instructie
        'die volgt op degene die de volgende fout heeft opgeleverd
        Resume Next
        'Einde foutafhandeling-------------------------
    End Sub

    ''' <summary>
    ''' Returns True as soon as a StringSlotB row whose field 19 equals the code maps, through field
    ''' 2, to a listed key or sub-key. textValue is ByVal, so the caller is unaffected, but it is
    ''' overwritten on each hit, so later rows are compared with the mapped code, as in the printing
    ''' loop. No rows or no hit gives False.
    ''' </summary>
    Private Function IsMappedCodeListed(ByVal textValue As String) As Boolean
        Dim extraIndex As Short
        For extraIndex = 1 To StaticTables.ShortSlotC
            If General.GetField(StaticTables.StringSlotB(extraIndex), 19) = textValue Then
                textValue = General.GetField(StaticTables.StringSlotB(extraIndex), 2)
                If IsCodeListed(textValue) Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns True when the code equals any group key, or any sub-key among the ColumnCounts(g)
    ''' columns of groups 1 to GroupCount. The printing pass accepts an item on the same condition.
    ''' A GroupCount of 0 returns False.
    ''' </summary>
    Private Function IsCodeListed(ByVal textValue As String) As Boolean
        Dim groupIndex As Short
        Dim columnIndex As Short
        For groupIndex = 1 To ReportHelpers.GroupCount
            If ReportHelpers.Keys(groupIndex) = textValue Then Return True
            For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                If ReportHelpers.SubKeys(groupIndex, columnIndex) = textValue Then Return True
            Next
        Next
        Return False
    End Function

End Module
End Namespace

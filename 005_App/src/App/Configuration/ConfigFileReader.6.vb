' Reads the report setup file named by StaticTables.TextValueAG in a fixed line order into shared
' fields of StaticTables and ReportHelpers, then sets per-item defaults and calls WriteSpecFile.
' Single values take one line each. Multi-line texts take a first line, then extra lines joined
' with a separator until a line equal to StaticTables.TextValueN appears. Counts read with Input
' decide how many review records, groups and per-group columns follow, and the ReportHelpers
' arrays are resized before they are filled. Any read failure, including running out of lines
' before a terminator, closes the file and passes the error to the caller.
Imports AsbestosReportTools
Imports LookupTables
Imports ReportTexts

Namespace App.Configuration
    Partial Module ConfigFileReader
        Public Sub Load()
            Dim i As Object
            Dim J As Object
            Dim K As Object
            Dim TempValue As Object
            Dim FileWordReport As Integer
            Dim OpenFailed As Object
            Dim ImageFile As Object
            Dim LoadError As Exception

            ' FreeFile returns an unused file number, so this file's handle cannot collide with
            ' the image-check handle opened later.
            FileWordReport = FreeFile()
            ' The L1 handler is enabled only after this open, so a failure to open the setup file
            ' reaches the caller directly, with no handle to close.
            FileOpen(FileWordReport, StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            On Error GoTo L1
            Dim TextLine As String

            ' These two lines are read and discarded; the field layout below starts on the third
            ' line.
            TextLine = LineInput(FileWordReport)
            TextLine = LineInput(FileWordReport)
            StaticTables.TextValueBB = LineInput(FileWordReport)
            ' An empty value leaves TemplatePath as TextValueBA alone. Otherwise, if the value
            ' ends with the marker string, it is used as a prefix to TextValueBA; if not, it is
            ' appended after TextValueBA.
            If Len(StaticTables.TextValueBB) > 0 Then
                If Right(StaticTables.TextValueBB, 1) = StringTable.StringTable.GetString(2914) Then
                    ReportHelpers.TemplatePath = StaticTables.TextValueBB & StaticTables.TextValueBA
                Else
                    ReportHelpers.TemplatePath = StaticTables.TextValueBA & StaticTables.TextValueBB
                End If
            Else
                ReportHelpers.TemplatePath = StaticTables.TextValueBA
            End If

            ' From here on, the order of reads must match the file exactly: each LineInput takes
            ' the next line, so a missing or extra line shifts every later field.
            StaticTables.TextValueAS = LineInput(FileWordReport)
            ReportHelpers.SettingText1 = LineInput(FileWordReport)
            ReportHelpers.SettingText2 = LineInput(FileWordReport)
            ReportHelpers.SafetyText = LineInput(FileWordReport)
            ReportHelpers.SettingText3 = LineInput(FileWordReport)
            StaticTables.TextValueAW = LineInput(FileWordReport)
            ReportHelpers.SettingText4 = LineInput(FileWordReport)
            ReportHelpers.SettingText5 = LineInput(FileWordReport)
            StaticTables.TextValueAY = LineInput(FileWordReport)
            StaticTables.TextValueAU = LineInput(FileWordReport)
            StaticTables.TextValueAZ = LineInput(FileWordReport)
            ReportHelpers.SettingText6 = LineInput(FileWordReport)
            ReportHelpers.SettingText7 = LineInput(FileWordReport)
            ReportHelpers.SettingText8 = LineInput(FileWordReport)
            ReportHelpers.SettingText9 = LineInput(FileWordReport)
            ReportHelpers.SignatureText = LineInput(FileWordReport)
            ' The first signature line is read above. Each further line is appended after a
            ' separator, and the terminator line itself is consumed but not stored.
            Do  'Additional signature text
                TextLine = LineInput(FileWordReport)
                If TextLine = StaticTables.TextValueN Then Exit Do
                ReportHelpers.SignatureText = ReportHelpers.SignatureText & StringTable.StringTable.GetString(2920) & TextLine
            Loop
            ReportHelpers.SettingText10 = LineInput(FileWordReport)
            ReportHelpers.SettingText11 = LineInput(FileWordReport)
            ReportHelpers.SettingText12 = LineInput(FileWordReport)
            ReportHelpers.SettingText13 = LineInput(FileWordReport)
            ReportHelpers.SettingText14 = LineInput(FileWordReport)
            ReportHelpers.SettingText15 = LineInput(FileWordReport)
            ReportHelpers.SettingText16 = LineInput(FileWordReport)
            StaticTables.TextValueBX = LineInput(FileWordReport)
            ReportHelpers.SettingText17 = LineInput(FileWordReport)
            'additional general images
            StaticTables.TextValueCW = LineInput(FileWordReport)
            If Trim(StaticTables.TextValueCW) <> "" Then
                OpenFailed = 0
                ' Any open error jumps to L0, which sets OpenFailed and resumes at the next
                ' statement. The handler stays on only until On Error GoTo L1.
                On Error GoTo L0
                ImageFile = FreeFile()
                FileOpen(ImageFile, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                On Error GoTo L1
                ' If the path as written cannot be opened, a second attempt is made with
                ' ReportHelpers.DefaultOutputPath prefixed, so relative names are resolved against
                ' that folder.
                If OpenFailed = 1 Then
                    ' The unprefixed name is kept so the warning shows the path as it appeared in
                    ' the file.
                    TempValue = StaticTables.TextValueCW
                    StaticTables.TextValueCW = ReportHelpers.DefaultOutputPath & StaticTables.TextValueCW
                    OpenFailed = 0
                    On Error GoTo L0
                    ImageFile = FreeFile()
                    FileOpen(ImageFile, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                    On Error GoTo L1
                    ' When both attempts fail, the user is warned and the image path is cleared,
                    ' so later code sees no image rather than a broken path; loading still
                    ' continues.
                    If OpenFailed = 1 Then
                        ReportBuilder.ShowMessage(StringTable.StringTable.GetString(2928) + TempValue + StringTable.StringTable.GetString(2992), MsgBoxStyle.Exclamation, Nothing)
                        StaticTables.TextValueCW = ""
                    Else
                        FileClose(ImageFile)
                    End If
                Else
                    FileClose(ImageFile)
                End If
            End If

            ' Same multi-line pattern as the signature text, with its own separator string from
            ' the string table.
            StaticTables.TextValueFR = LineInput(FileWordReport)
            Do  'Additional company info text
                TextLine = LineInput(FileWordReport)
                If TextLine = StaticTables.TextValueN Then Exit Do
                StaticTables.TextValueFR = StaticTables.TextValueFR & StringTable.StringTable.GetString(3392) & TextLine
            Loop
            StaticTables.TextValueFQ = LineInput(FileWordReport)
            StaticTables.TextValueFS = LineInput(FileWordReport)
            Do  'Comms txt
                TextLine = LineInput(FileWordReport)
                If TextLine = StaticTables.TextValueN Then Exit Do
                StaticTables.TextValueFS = StaticTables.TextValueFS & StringTable.StringTable.GetString(3400) & TextLine
            Loop

            ' Slot 1 of TextSlotsBT holds the generic text. Groups use slots from 2 upward, as i +
            ' 1, further down.
            StaticTables.TextSlotsBT(1) = LineInput(FileWordReport)
            Do  'Generic info txt
                TextLine = LineInput(FileWordReport)
                If TextLine = StaticTables.TextValueN Then Exit Do
                StaticTables.TextSlotsBT(1) = StaticTables.TextSlotsBT(1) & StringTable.StringTable.GetString(3408) & TextLine
            Loop

            ' Input reads one delimited value and converts it to the target's type, unlike
            ' LineInput, which takes the whole line as text.
            Input(FileWordReport, StaticTables.TextSlotsBU(1))
            'UCStroke
            Input(FileWordReport, StaticTables.ShortSlotJ)
            StaticTables.TextValueDI = LineInput(FileWordReport)
            Input(FileWordReport, StaticTables.ShortSlotK)
            'Number of Reviews
            Input(FileWordReport, StaticTables.ShortSlotU)

            ' With a count of zero or less, the review arrays are not resized and keep whatever
            ' they held before. Each review then takes exactly three consecutive lines.
            If StaticTables.ShortSlotU > 0 Then
                ' ReDim to the count gives indices 0 to ShortSlotU. Only 1 to ShortSlotU are
                ' filled, so with a count of 2 the file supplies six lines.
                ReDim StaticTables.TextSlotsDA(StaticTables.ShortSlotU)
                ReDim StaticTables.TextSlotsDB(StaticTables.ShortSlotU)
                ReDim StaticTables.TextSlotsDC(StaticTables.ShortSlotU)
                For K = 1 To StaticTables.ShortSlotU
                    StaticTables.TextSlotsDA(K) = LineInput(FileWordReport)
                    StaticTables.TextSlotsDB(K) = LineInput(FileWordReport)
                    StaticTables.TextSlotsDC(K) = LineInput(FileWordReport)
                Next
            End If
            ' A separator line between sections is read and discarded.
            TextLine = LineInput(FileWordReport)
            ReportHelpers.IupText = LineInput(FileWordReport)
            Do  'text IUP
                TextLine = LineInput(FileWordReport)
                If TextLine = StaticTables.TextValueN Then Exit Do
                ReportHelpers.IupText = ReportHelpers.IupText & StringTable.StringTable.GetString(3472) & TextLine
            Loop

            ReportHelpers.SettingText18 = LineInput(FileWordReport)
            ReportHelpers.SafetyText = LineInput(FileWordReport)

            Do  'text Safety
                TextLine = LineInput(FileWordReport)
                If TextLine = StaticTables.TextValueN Then Exit Do
                ReportHelpers.SafetyText = ReportHelpers.SafetyText & StringTable.StringTable.GetString(3480) & TextLine
            Loop

            ReportHelpers.SettingText19 = LineInput(FileWordReport)
            ReportHelpers.SettingText3 = LineInput(FileWordReport)

            ReportHelpers.SettingText20 = LineInput(FileWordReport)
            ReportHelpers.SettingText21 = LineInput(FileWordReport)
            ReportHelpers.SettingText2 = LineInput(FileWordReport)

            ' Another discarded separator line precedes the group count.
            TextLine = LineInput(FileWordReport)
            Input(FileWordReport, ReportHelpers.GroupCount)
            ' Called after GroupCount is read, so the per-group arrays indexed 1 to GroupCount
            ' exist before the loop writes to them.
            ReportHelpers.ResizeStringArrays()
            ' TempValue tracks the largest column count seen so far and starts at 0, so the first
            ' group with any columns triggers a grid resize.
            TempValue = 0
            If ReportHelpers.GroupCount > 0 Then
                For i = 1 To ReportHelpers.GroupCount
                    'General information
                    TextLine = LineInput(FileWordReport)
                    ReportHelpers.Labels(i) = LineInput(FileWordReport)
                    ReportHelpers.GroupInfoText(i) = LineInput(FileWordReport)
                    Do
                        TextLine = LineInput(FileWordReport)
                        If TextLine = StaticTables.TextValueN Then Exit Do
                        ReportHelpers.GroupInfoText(i) = ReportHelpers.GroupInfoText(i) & StringTable.StringTable.GetString(3502) & TextLine
                    Loop
                    ReportHelpers.GroupText1(i) = LineInput(FileWordReport)
                    ReportHelpers.GroupText2(i) = LineInput(FileWordReport)
                    ReportHelpers.GroupText3(i) = LineInput(FileWordReport)
                    ' Group i uses TextSlotsBT(i + 1), because slot 1 already holds the generic
                    ' text read before the groups.
                    StaticTables.TextSlotsBT(i + 1) = LineInput(FileWordReport)
                    Do
                        TextLine = LineInput(FileWordReport)
                        If TextLine = StaticTables.TextValueN Then Exit Do
                        StaticTables.TextSlotsBT(i + 1) = StaticTables.TextSlotsBT(i + 1) & StringTable.StringTable.GetString(3510) & TextLine
                    Loop

                    Input(FileWordReport, StaticTables.TextSlotsBU(i + 1))
                    Input(FileWordReport, ReportHelpers.ColumnCounts(i))
                    ' The grid arrays are resized only when a group needs more columns than any
                    ' earlier group. For column counts 3, 5 and 2, ResizeGridArrays is called with
                    ' 3 and then 5, but not for the third group.
                    If ReportHelpers.ColumnCounts(i) > TempValue Then
                        TempValue = ReportHelpers.ColumnCounts(i)
                        ReportHelpers.ResizeGridArrays(TempValue)
                    End If
                    ' A group with zero columns reads no item blocks, so the next line in the file
                    ' belongs to the next group.
                    If ReportHelpers.ColumnCounts(i) > 0 Then
                        For J = 1 To ReportHelpers.ColumnCounts(i)
                            'paragraph text
                            TextLine = LineInput(FileWordReport)
                            ReportHelpers.Suffixes(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ParagraphText(i, J) = LineInput(FileWordReport)
                            Do
                                TextLine = LineInput(FileWordReport)
                                If TextLine = StaticTables.TextValueN Then Exit Do
                                ReportHelpers.ParagraphText(i, J) = ReportHelpers.ParagraphText(i, J) & StringTable.StringTable.GetString(3546) & TextLine
                            Loop

                            ReportHelpers.TableText1(i, J) = LineInput(FileWordReport)
                            ReportHelpers.TableText2(i, J) = LineInput(FileWordReport)
                            ReportHelpers.TableText3(i, J) = LineInput(FileWordReport)

                            ReportHelpers.ItemText1(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText2(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText3(i, J) = LineInput(FileWordReport)
                            ' Acknowledgement text uses the multi-line pattern; after its
                            ' terminator, one more line is read and discarded.
                            ReportHelpers.AcknowledgementText(i, J) = LineInput(FileWordReport)
                            'Acknowledgement
                            Do
                                TextLine = LineInput(FileWordReport)
                                If TextLine = StaticTables.TextValueN Then Exit Do
                                ReportHelpers.AcknowledgementText(i, J) = ReportHelpers.AcknowledgementText(i, J) & StringTable.StringTable.GetString(3554) & TextLine
                            Loop
                            TextLine = LineInput(FileWordReport)

                            ReportHelpers.ItemText4(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText5(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText6(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText7(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText8(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText9(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText10(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemText11(i, J) = LineInput(FileWordReport)
                            ' Both note fields are multi-line with their own separators.
                            ' ItemText12 sits between them, so the two terminator lines are not
                            ' adjacent.
                            ReportHelpers.ItemNotes1(i, J) = LineInput(FileWordReport)
                            Do
                                TextLine = LineInput(FileWordReport)
                                If TextLine = StaticTables.TextValueN Then Exit Do
                                ReportHelpers.ItemNotes1(i, J) = ReportHelpers.ItemNotes1(i, J) & StringTable.StringTable.GetString(3562) & TextLine
                            Loop

                            ReportHelpers.ItemText12(i, J) = LineInput(FileWordReport)
                            ReportHelpers.ItemNotes2(i, J) = LineInput(FileWordReport)
                            Do
                                TextLine = LineInput(FileWordReport)
                                If TextLine = StaticTables.TextValueN Then Exit Do
                                ReportHelpers.ItemNotes2(i, J) = ReportHelpers.ItemNotes2(i, J) & StringTable.StringTable.GetString(3570) & TextLine
                            Loop
                            ReportHelpers.ItemText13(i, J) = LineInput(FileWordReport)
                        Next
                    End If
                Next
            End If
            ' The setup file is closed on the success path. Disabling the handler afterwards means
            ' later errors reach the caller directly, without the L1 close-and-rethrow step.
            FileClose(FileWordReport)
            On Error GoTo 0

            ReportHelpers.AcknowledgementTableDefault = StringTable.StringTable.GetString(3578) 'Acknowledgement table default
            ' Run-time fields are reset for every loaded group and item: the group and item extras
            ' become empty, and each item's state becomes the string-table default, so values from
            ' an earlier load do not carry over.
            If ReportHelpers.GroupCount > 0 Then
                For i = 1 To ReportHelpers.GroupCount
                    ReportHelpers.GroupExtra1(i) = ""
                    ReportHelpers.GroupExtra2(i) = ""
                    ReportHelpers.GroupExtra3(i) = ""
                    If ReportHelpers.ColumnCounts(i) > 0 Then
                        For J = 1 To ReportHelpers.ColumnCounts(i)
                            ReportHelpers.ItemState(i, J) = StringTable.StringTable.GetString(3590)
                            ReportHelpers.ItemExtra1(i, J) = ""
                            ReportHelpers.ItemExtra2(i, J) = ""
                        Next
                    End If
                Next
            End If

            StaticTables.TextValueGK = ""
            ' Called only after every field above has been read and defaulted.
            WriteSpecFile()

            ' Stops normal flow from falling through into the error-handler labels below.
            Exit Sub
L0:
            ' The flag tells the code after the failed FileOpen that the open did not succeed.
            ' Resume Next continues at the statement after that FileOpen, which restores the L1
            ' handler.
            OpenFailed = 1
            Resume Next
L1:
            ' Reached when reading the setup file fails. The file is closed before the error is
            ' passed on to the caller.
            LoadError = Err.GetException()
            FileClose(FileWordReport)
            Throw LoadError
        End Sub
    End Module
End Namespace

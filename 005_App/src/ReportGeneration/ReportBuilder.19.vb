' Builds one report as a fixed sequence of output calls: General.LKE,
' ReportHelpers.ProcessInputText, ReportFormatter.ShowNotice and
' AsbestosReport.ReportBuilder.WriteSection. Nearly all literal text comes from StrTable by
' numeric id. BuildReport2 first turns the Options array into a format name, layout settings, a
' sample volume and a pair of VFC values, and falls back to defaults when an entry is empty,
' non-numeric or out of range. It then fills three parallel per-section arrays from StaticTables
' values and from the grouped entries held in ReportHelpers. Last, it walks a field list taken
' from MasterText twice: once to count rows for the preamble, and once to emit each listed section
' or free-text block in list order.
Imports App.Dialogs
Imports App.ReportFiles
Imports AsbestosReportTools
Imports ZalroRel
Imports LookupTables
Imports ReportDiagnostics
Imports StrTable = StringTable.StringTable

Namespace ReportGeneration
Partial Friend Module ReportBuilder


    ''' <summary>
    ''' Reads Options(2) through Options(11) and never assigns to them, so ByRef has no effect on
    ''' the caller here. An array whose upper bound is below 11 throws IndexOutOfRangeException at
    ''' the first missing index. Indexes 0 and 1 are not read.
    ''' </summary>
    Public Sub BuildReport2(ByRef Options() As String)

        Dim ColumnCount As Short
        ' CheckCol, ValueCol and GradeCol are 1-based field positions inside one entry string,
        ' passed to General.GetField as text. Cases in the first loop that don't assign them leave
        ' the previous section's numbers in place.
        Dim ValueCol As Short
        Dim CheckCol As Short
        Dim GradeCol As Short
        Dim PUMPNOS As String
        Dim SampleVolume As Short
        Dim j As Short
        Dim GroupNo As Short
        Dim ColNo As Short
        Dim RowCount As Short
        Dim FCount As Short
        Dim ParsedValue As Short
        Dim i As Short
        Dim FRCVFCCol As String
        Dim VFCStandard As String
        Dim EnvVolume As String
        Dim WorkArea As String
        Dim MasterText As String
        Dim Intro As String
        Dim pf As String
        Dim SectionTitle As String
        Dim SectionText As String
        ' The three AddressLetterCol arrays are indexed by section number 1 to 26 and filled in
        ' the first loop. The second loop reads them back by that number: _company decides which
        ' WorkSection kind is used, _Report holds a grade string, and _Map holds the accumulated
        ' section body text.
        Dim AddressLetterCol_Map() As String
        Dim CompanyValue As String
        Dim AddressLetterCol_Report() As String
        Dim FooterRef As String
        Dim GradeText As String
        Dim HeaderRef As String
        Dim AddressLetterCol_company() As String
        Dim ExtraText As String = ""
        Dim SectionKind As String
        Dim SectionStyle As String
        Dim SectionSize As String
        Dim SectionWidth As String
        Dim SectionHeight As String
        Dim FieldValue As String
        Dim SectionHeading As String
        Dim VFCOption As String

        ' Every Case from 1 to 26 below assigns WorkArea, so the label tested after the Select
        ' always belongs to the current section and never to the previous one.
        WorkArea = ""
        MasterText = ""

        ' Any format value other than the two accepted names falls back to "AHERA", so pf always
        ' holds one of the two names after this check.
        pf = Options(2)
        If pf <> "AHERA" And pf <> "GLOOP" Then
            pf = "AHERA"
        End If

        PUMPNOS = Options(3)
        EnvVolume = Options(4)
        VFCOption = Options(5)
        Intro = Options(6)

        SectionSize = Options(7)
        ParsedValue = -1
        ' If CShort throws (non-numeric text, or a number outside the Short range), Resume Next
        ' skips the assignment and ParsedValue keeps its -1 sentinel. The range check below then
        ' rejects it.
        On Error Resume Next
        ParsedValue = CShort(SectionSize)
        On Error GoTo 0
        ' The string-table default is loaded unconditionally and replaced only by a parsed value
        ' from 1 to 30. For example, "12" gives "12", while "40", "" or "abc" keep the default.
        SectionSize = StrTable.GetString(454262)
        If ParsedValue >= 1 And ParsedValue <= 30 Then
            SectionSize = CStr(ParsedValue)
        End If

        SectionStyle = Options(8)
        If SectionStyle = "" Then
            SectionStyle = StrTable.GetString(454270)
        End If

        SectionWidth = Options(9)
        ParsedValue = -1
        On Error Resume Next
        ParsedValue = CShort(SectionWidth)
        On Error GoTo 0
        ' Width accepts any positive Short. "0", negative numbers, text and values above 32767 all
        ' leave the string-table default in place.
        SectionWidth = StrTable.GetString(454296)
        If ParsedValue > 0 Then
            SectionWidth = CStr(ParsedValue)
        End If

        SectionHeight = Options(10)
        ParsedValue = -1
        On Error Resume Next
        ParsedValue = CShort(SectionHeight)
        On Error GoTo 0
        ' Height follows the same rule as width: the default is used unless the option parses to a
        ' positive Short.
        SectionHeight = StrTable.GetString(454304)
        If ParsedValue > 0 Then
            SectionHeight = CStr(ParsedValue)
        End If

        ' SampleVolume is clamped to the range 6 to 12 using Val, which reads a leading number and
        ' returns 0 for text. "11.5" gives Val 11.5, which is in range, and CShort rounds it to
        ' even, giving 12. "13", "abc" and "" all give 8.
        If EnvVolume = "" Then
            SampleVolume = 8
        Else
            If Val(EnvVolume) < 6 Or Val(EnvVolume) > 12 Then
                SampleVolume = 8
            Else
                SampleVolume = CShort(Val(EnvVolume))
            End If
        End If

        ' Both VFC outputs come from the same Val result when it lies in 0 to 15. Only the
        ' defaults differ: "0.01" and "10". "2.50" gives Str " 2.5", trimmed to "2.5" for both.
        ' "x" gives Val 0, which is in range, so both become "0". "20" uses the defaults.
        If Trim(VFCOption) = "" Then
            VFCStandard = "0.01"
            FRCVFCCol = "10"
        Else
            If Val(VFCOption) < 0 Or Val(VFCOption) > 15 Then
                VFCStandard = "0.01"
                FRCVFCCol = "10"
            Else
                ' Str always uses a period as the decimal separator and adds a leading space for
                ' non-negative numbers, and Trim removes that space.
                VFCStandard = Trim(Str(Val(VFCOption)))
                FRCVFCCol = Trim(Str(Val(VFCOption)))
            End If
        End If


        ' The blank test is on the trimmed text, but the untrimmed PUMPNOS string is what gets
        ' passed on.
        If Trim(PUMPNOS) <> "" Then
            SplitAndProcessEntries(PUMPNOS, "", StaticTables.ProcessFlag)
        End If

        ' ReDim with upper bound 30 gives slots 0 to 30. Only 1 to 26 are filled below, and the
        ' second loop reads the arrays only inside its Case 1 to 26 branches.
        ReDim AddressLetterCol_company(30)
        ReDim AddressLetterCol_Report(30)
        ReDim AddressLetterCol_Map(30)

        ' Each slot is cleared first, then its Case sets the default texts and, for data-driven
        ' sections, the column positions and a WorkArea label. The label decides whether the entry
        ' scan after the Select runs for that slot and where it reads from.
        For i = 1 To 26
            AddressLetterCol_company(i) = ""
            AddressLetterCol_Report(i) = ""
            AddressLetterCol_Map(i) = ""

            ' Cases 1, 2, 5, 11 and 24 to 26 take their values directly from StaticTables. Cases
            ' 3, 4 and 6 to 10 set check/value column pairs (3/4 up to 15/16). Cases 12 to 23 add
            ' a grade column, giving triples from 3/4/5 up to 36/37/38.
            Select Case i
                Case 1
                    AddressLetterCol_company(i) = StaticTables.TextValueKC
                    WorkArea = "SAMPLE DETAIL"

                Case 2
                    AddressLetterCol_company(i) = StaticTables.TextValueLH
                    WorkArea = StrTable.GetString(454344)
                    ' When TextValueLH equals one of two specific strings, the section body starts
                    ' from a display-name text. For the second string the company value is also
                    ' replaced. Case 26 applies the same rule to TextValueLG.
                    If StaticTables.TextValueLH = StrTable.GetString(454350) Then
                        AddressLetterCol_Map(i) = MessageBuilder.GetDisplayName(1172)
                    ElseIf StaticTables.TextValueLH = StrTable.GetString(454356) Then
                        AddressLetterCol_Map(i) = MessageBuilder.GetDisplayName(1173)
                        AddressLetterCol_company(i) = StrTable.GetString(454362)
                    End If

                Case 3
                    CheckCol = 3
                    ValueCol = 4
                    WorkArea = StrTable.GetString(454368)
                    SectionTitle = MessageBuilder.GetDisplayName(1140) & StrTable.GetString(454374)

                Case 4
                    CheckCol = 5
                    ValueCol = 6
                    WorkArea = StrTable.GetString(454382)
                    SectionTitle = MessageBuilder.GetDisplayName(1141) & StrTable.GetString(454388)

                Case 5
                    AddressLetterCol_company(i) = StaticTables.TextValueKF
                    WorkArea = StrTable.GetString(454396)

                Case 6
                    CheckCol = 7
                    ValueCol = 8
                    WorkArea = StrTable.GetString(454402)
                    SectionTitle = MessageBuilder.GetDisplayName(1142) & StrTable.GetString(454408)

                Case 7
                    CheckCol = 9
                    ValueCol = 10
                    WorkArea = StrTable.GetString(454416)
                    SectionTitle = MessageBuilder.GetDisplayName(1143) & StrTable.GetString(454422)

                Case 8
                    CheckCol = 11
                    ValueCol = 12
                    WorkArea = StrTable.GetString(454430)
                    SectionTitle = MessageBuilder.GetDisplayName(1144) & StrTable.GetString(454436)

                Case 9
                    CheckCol = 13
                    ValueCol = 14
                    WorkArea = StrTable.GetString(454444)
                    SectionTitle = MessageBuilder.GetDisplayName(1145) & StrTable.GetString(454450)

                Case 10
                    CheckCol = 15
                    ValueCol = 16
                    WorkArea = StrTable.GetString(454458)
                    SectionTitle = MessageBuilder.GetDisplayName(1146) & StrTable.GetString(454464)

                Case 11
                    ' FCount keeps -1 when TextValueKG is not a number or exceeds the Short range,
                    ' and -1 falls into the Else branch.
                    FCount = -1
                    On Error Resume Next
                    FCount = CShort(StaticTables.TextValueKG)
                    On Error GoTo 0
                    If FCount >= 250 Then
                        AddressLetterCol_company(i) = StrTable.GetString(454472)
                        ' Fix(FCount / 250 + 0.9999) rounds up to whole blocks of 250 for integer
                        ' counts, because FCount / 250 has a fractional part in steps of 0.004.
                        ' For example, 600 gives 2.4 + 0.9999, so 3. 500 gives 2.9999, so 2. 250
                        ' gives 1.9999, so 1.
                        AddressLetterCol_Map(i) = MessageBuilder.GetDisplayName(1151) & StrTable.GetString(454478) & Fix(FCount / 250 + 0.9999) & StrTable.GetString(454484) & FCount & StrTable.GetString(454492)
                    Else
                        AddressLetterCol_company(i) = StrTable.GetString(454514)
                        AddressLetterCol_Map(i) = ""
                    End If
                    WorkArea = StrTable.GetString(454520)

                Case 12
                    CheckCol = 3
                    GradeCol = 4
                    ValueCol = 5
                    WorkArea = StrTable.GetString(454526)

                Case 13
                    CheckCol = 6
                    GradeCol = 7
                    ValueCol = 8
                    WorkArea = StrTable.GetString(454532)

                Case 14
                    CheckCol = 9
                    GradeCol = 10
                    ValueCol = 11
                    WorkArea = StrTable.GetString(454538)

                Case 15
                    CheckCol = 12
                    GradeCol = 13
                    ValueCol = 14
                    WorkArea = StrTable.GetString(454544)

                Case 16
                    CheckCol = 15
                    GradeCol = 16
                    ValueCol = 17
                    WorkArea = StrTable.GetString(454550)

                Case 17
                    CheckCol = 18
                    GradeCol = 19
                    ValueCol = 20
                    WorkArea = StrTable.GetString(454556)

                Case 18
                    CheckCol = 21
                    GradeCol = 22
                    ValueCol = 23
                    WorkArea = StrTable.GetString(454562)

                Case 19
                    CheckCol = 24
                    GradeCol = 25
                    ValueCol = 26
                    WorkArea = StrTable.GetString(454568)

                Case 20
                    CheckCol = 27
                    GradeCol = 28
                    ValueCol = 29
                    WorkArea = StrTable.GetString(454574)

                Case 21
                    CheckCol = 30
                    GradeCol = 31
                    ValueCol = 32
                    WorkArea = StrTable.GetString(454580)

                Case 22
                    CheckCol = 33
                    GradeCol = 34
                    ValueCol = 35
                    WorkArea = StrTable.GetString(454586)

                Case 23
                    CheckCol = 36
                    GradeCol = 37
                    ValueCol = 38
                    WorkArea = StrTable.GetString(454592)

                Case 24
                    AddressLetterCol_company(i) = StaticTables.TextValueKI
                    WorkArea = StrTable.GetString(454598)

                Case 25
                    AddressLetterCol_company(i) = StaticTables.TextValueKJ
                    WorkArea = StrTable.GetString(454604)

                Case 26
                    AddressLetterCol_company(i) = StaticTables.TextValueLG
                    If StaticTables.TextValueLG = StrTable.GetString(454610) Then
                        AddressLetterCol_Map(i) = MessageBuilder.GetDisplayName(1172)
                    ElseIf StaticTables.TextValueLG = StrTable.GetString(454616) Then
                        AddressLetterCol_Map(i) = MessageBuilder.GetDisplayName(1173)
                        AddressLetterCol_company(i) = StrTable.GetString(454622)
                    End If
                    WorkArea = StrTable.GetString(454628)

            End Select


            ' Only sections whose WorkArea equals one of these four string-table labels are
            ' scanned against the ReportHelpers entries. All other sections keep exactly what
            ' their Case set.
            If WorkArea = StrTable.GetString(454634) Or WorkArea = StrTable.GetString(454640) Or WorkArea = StrTable.GetString(454646) Or WorkArea = StrTable.GetString(454652) Then

                ' The company value gets a preset per pair of labels before the scan. A matching
                ' check field found during the scan can overwrite it.
                If WorkArea = StrTable.GetString(454658) Or WorkArea = StrTable.GetString(454664) Then
                    AddressLetterCol_company(i) = StrTable.GetString(454670)
                ElseIf WorkArea = StrTable.GetString(454676) Or WorkArea = StrTable.GetString(454682) Then
                    AddressLetterCol_company(i) = StrTable.GetString(454688)
                End If

                ' Groups run from 1 to GroupCount and columns from 1 to ColumnCounts(GroupNo), so
                ' Entries, AlternateEntries and Suffixes are read with 1-based indexes on both
                ' dimensions.
                If ReportHelpers.GroupCount > 0 Then
                    For GroupNo = 1 To ReportHelpers.GroupCount
                        If ReportHelpers.ColumnCounts(GroupNo) > 0 Then
                            For ColNo = 1 To ReportHelpers.ColumnCounts(GroupNo)

                                ' Two of the labels take the check field from AlternateEntries
                                ' instead of Entries. The grade field below is always read from
                                ' Entries.
                                If WorkArea = StrTable.GetString(454694) Or WorkArea = StrTable.GetString(454700) Then
                                    FieldValue = General.GetField(ReportHelpers.AlternateEntries(GroupNo, ColNo), CStr(CheckCol))
                                Else
                                    FieldValue = General.GetField(ReportHelpers.Entries(GroupNo, ColNo), CStr(CheckCol))
                                End If

                                ' The company value is only ever set here, never cleared. One
                                ' matching entry among all groups and columns is enough to switch
                                ' it, and later non-matching entries cannot undo that.
                                If WorkArea = StrTable.GetString(454706) Or WorkArea = StrTable.GetString(454712) Then
                                    If FieldValue = StrTable.GetString(454718) Then
                                        AddressLetterCol_company(i) = StrTable.GetString(454724)
                                    End If
                                ElseIf WorkArea = StrTable.GetString(454730) Or WorkArea = StrTable.GetString(454736) Then
                                    If FieldValue = StrTable.GetString(454742) Then
                                        AddressLetterCol_company(i) = StrTable.GetString(454748)
                                    End If
                                End If

                                ' The four grade branches form a ladder. The first always
                                ' overwrites. The later ones overwrite only an empty slot or the
                                ' specific values they list. So when several entries carry grades,
                                ' which one survives depends on these conditions rather than
                                ' simply on which entry comes last.
                                If WorkArea = StrTable.GetString(454754) Or WorkArea = StrTable.GetString(454760) Then
                                    FieldValue = General.GetField(ReportHelpers.Entries(GroupNo, ColNo), CStr(GradeCol))
                                    If FieldValue = StrTable.GetString(454766) Then
                                        AddressLetterCol_Report(i) = StrTable.GetString(454772)
                                    ElseIf FieldValue = StrTable.GetString(454778) Then
                                        If AddressLetterCol_Report(i) = "" Or AddressLetterCol_Report(i) = StrTable.GetString(454784) Or AddressLetterCol_Report(i) = StrTable.GetString(454790) Then
                                            AddressLetterCol_Report(i) = StrTable.GetString(454796)
                                        End If
                                    ElseIf FieldValue = StrTable.GetString(454802) Then
                                        If AddressLetterCol_Report(i) = "" Or AddressLetterCol_Report(i) = StrTable.GetString(454808) Then
                                            AddressLetterCol_Report(i) = StrTable.GetString(454814)
                                        End If
                                    ElseIf FieldValue = StrTable.GetString(454820) Then
                                        If AddressLetterCol_Report(i) = "" Then
                                            AddressLetterCol_Report(i) = StrTable.GetString(454826)
                                        End If
                                    End If
                                End If

                                ' The value field follows the same source choice as the check
                                ' field: AlternateEntries for two labels, Entries otherwise.
                                If WorkArea = StrTable.GetString(454832) Or WorkArea = StrTable.GetString(454838) Then
                                    FieldValue = General.GetField(ReportHelpers.AlternateEntries(GroupNo, ColNo), CStr(ValueCol))
                                Else
                                    FieldValue = General.GetField(ReportHelpers.Entries(GroupNo, ColNo), CStr(ValueCol))
                                End If

                                ' Empty values add nothing. A non-empty value, after the Replace
                                ' substitution, is appended as suffix, separator and value, with a
                                ' list separator placed first only when the text already holds
                                ' something. For example, the first entry gives "A<sep>v1" and the
                                ' second appends "<list-sep>B<sep>v2".
                                If FieldValue <> "" Then
                                    FieldValue = Replace(FieldValue, StrTable.GetString(454844), StrTable.GetString(454852))
                                    If AddressLetterCol_Map(i) <> "" Then
                                        AddressLetterCol_Map(i) = AddressLetterCol_Map(i) & StrTable.GetString(454860)
                                    End If
                                    AddressLetterCol_Map(i) = AddressLetterCol_Map(i) & Trim(ReportHelpers.Suffixes(GroupNo, ColNo) & StrTable.GetString(454868) & FieldValue)
                                End If

                            Next
                        End If
                    Next
                End If

            End If

        Next


        ' The format picks the default ColumnCount and MasterText, and a non-empty Options(11)
        ' replaces only MasterText. If pf matches neither string, ColumnCount stays 0 and
        ' MasterText stays "".
        If pf = StrTable.GetString(454876) Then
            ColumnCount = 4
            RowCount = 12
            MasterText = StrTable.GetString(454882) & MessageBuilder.GetDisplayName(1111) & StrTable.GetString(454936)
            If Options(11) <> "" Then
                MasterText = Options(11)
            End If
        ElseIf pf = StrTable.GetString(454970) Then
            ColumnCount = 5
            RowCount = 14
            MasterText = StrTable.GetString(454976)
            If Options(11) <> "" Then
                MasterText = Options(11)
            End If
        End If

        ' RowCount is recomputed as 1 plus the number of fields before the first empty one. Three
        ' fields give 4, and an empty MasterText gives 1. An empty field in the middle ends the
        ' count there, and the second pass stops at the same point.
        RowCount = 1
        j = 0
        Do
            j = j + 1
            ' MasterText passes through the same Replace before every field lookup here and in the
            ' second pass, so both passes see an identical field list.
            FieldValue = General.GetField(Replace(MasterText, StrTable.GetString(455052), StrTable.GetString(455058)), CStr(j))
            If FieldValue = "" Then
                Exit Do
            End If
            RowCount = RowCount + 1
        Loop

        ' Str gives a leading space for non-negative numbers, so Str(4) is " 4", and that space is
        ' what lands between the surrounding string pieces.
        General.LKE(StrTable.GetString(455064) & Str(ColumnCount) & StrTable.GetString(455128) & Str(RowCount) & StrTable.GetString(455154))
        General.LKE(StrTable.GetString(455160))
        ' The preamble uses the clamped SampleVolume, while the per-section lines later embed the
        ' raw EnvVolume text. For example, "20" appears as 8 here and as "20" there.
        General.LKE(StrTable.GetString(455200) & Str(SampleVolume) & StrTable.GetString(455246))
        General.LKE(StrTable.GetString(455254) & VFCStandard & StrTable.GetString(455310) & FRCVFCCol & StrTable.GetString(455342))
        General.LKE(StrTable.GetString(455438))
        General.LKE(StrTable.GetString(455512))
        General.LKE(StrTable.GetString(455532))
        ReportHelpers.ProcessInputText(StrTable.GetString(455602), StaticTables.ProcessFlag)
        General.LKE(StrTable.GetString(455620))
        General.LKE(StrTable.GetString(455656))
        ' The two fixed lines are written only when no intro was supplied. The intro text itself
        ' is written near the end of the method.
        If Intro = "" Then
            General.LKE(StrTable.GetString(455676))
            General.LKE(StrTable.GetString(455706))
        End If
        General.LKE(StrTable.GetString(455742))
        ReportHelpers.ProcessInputText(StrTable.GetString(455776), StaticTables.ProcessFlag)

        ' This is the format-specific front matter. Each branch interleaves fixed lines, notices
        ' and display-name texts in a set order. The second format writes more blocks than the
        ' first.
        If pf = StrTable.GetString(455794) Then
            General.LKE(StrTable.GetString(455800) & ExtraText & StrTable.GetString(455924))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(455932) & ExtraText & StrTable.GetString(456056))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(456064) & ExtraText & StrTable.GetString(456188))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(456196) & ExtraText & StrTable.GetString(456316))
            ReportHelpers.ProcessInputText(StrTable.GetString(456324), StaticTables.ProcessFlag)
            General.LKE(StrTable.GetString(456342))
            General.LKE(StrTable.GetString(456378))
            General.LKE(StrTable.GetString(456416))
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1110), StaticTables.ProcessFlag)
            ReportFormatter.ShowNotice()
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1134), StaticTables.ProcessFlag)
        ElseIf pf = StrTable.GetString(456444) Then
            General.LKE(StrTable.GetString(456450) & ExtraText & StrTable.GetString(456574))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(456582) & ExtraText & StrTable.GetString(456706))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(456714) & ExtraText & StrTable.GetString(456838))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(456846) & ExtraText & StrTable.GetString(456970))
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(456978) & ExtraText & StrTable.GetString(457102))
            ReportHelpers.ProcessInputText(StrTable.GetString(457110), StaticTables.ProcessFlag)
            General.LKE(StrTable.GetString(457128))
            General.LKE(StrTable.GetString(457164))
            General.LKE(StrTable.GetString(457202))
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1111), StaticTables.ProcessFlag)
            ReportFormatter.ShowNotice()
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1134), StaticTables.ProcessFlag)
            ReportFormatter.ShowNotice()
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1112), StaticTables.ProcessFlag)
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(457230))
            General.LKE(StrTable.GetString(457266))
            General.LKE(StrTable.GetString(457304))
            General.LKE(StrTable.GetString(457332))
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1113), StaticTables.ProcessFlag)
            ReportFormatter.ShowNotice()
            General.LKE(StrTable.GetString(457360))
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1114), StaticTables.ProcessFlag)
            ReportFormatter.ShowNotice()
        End If

        ' The second pass walks the same MasterText fields in the same order and emits one block
        ' per field. It stops at the first empty field.
        j = 0
        Do
            j = j + 1
            FieldValue = General.GetField(Replace(MasterText, StrTable.GetString(457388), StrTable.GetString(457394)), CStr(j))
            If FieldValue = "" Then
                Exit Do
            End If

            ' The prefix test upper-cases the first two characters, so the marker matches in
            ' either case. The text from the third character onward is written as a free block
            ' framed by notices and three fixed lines.
            If UCase(Left(FieldValue, 2)) = StrTable.GetString(457400) Then
                FieldValue = Mid(FieldValue, 3)
                ReportFormatter.ShowNotice()
                General.LKE(StrTable.GetString(457408))
                General.LKE(StrTable.GetString(457444))
                General.LKE(StrTable.GetString(457482))
                ReportHelpers.ProcessInputText(FieldValue, StaticTables.ProcessFlag)
                ReportFormatter.ShowNotice()
            Else
                ' i is reused as the section number. Text that doesn't parse keeps the value -1,
                ' and numbers outside 1 to 26 match no Case either. In both situations the fixed
                ' section lines below are still written, with empty heading and body.
                i = -1
                On Error Resume Next
                i = CShort(FieldValue)
                On Error GoTo 0

                ' Clearing the section variables stops values from the previous field leaking into
                ' sections whose Case leaves some unset. For example, cases 1, 5, 24 and 25 never
                ' set SectionText, and only 12 to 23 set a non-empty GradeText.
                SectionHeading = ""
                CompanyValue = ""
                HeaderRef = ""
                FooterRef = ""
                GradeText = ""
                SectionText = ""
                SectionTitle = ""

                ' Each Case reads the arrays at the same index they were filled at in the first
                ' loop. Every section uses footer 1108 and header 1107, except case 4, which uses
                ' header 1109, and case 11, which uses header 1153.
                Select Case i
                    Case 1
                        SectionHeading = MessageBuilder.GetDisplayName(1155)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)

                    Case 2
                        SectionHeading = MessageBuilder.GetDisplayName(1164)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        SectionText = AddressLetterCol_Map(i)

                    Case 3
                        SectionHeading = MessageBuilder.GetDisplayName(1115)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1140) & StrTable.GetString(457510)

                    Case 4
                        SectionHeading = MessageBuilder.GetDisplayName(1116)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1109)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1141) & StrTable.GetString(457518)

                    Case 5
                        SectionHeading = MessageBuilder.GetDisplayName(1154)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)

                    Case 6
                        SectionHeading = MessageBuilder.GetDisplayName(1117)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1142) & StrTable.GetString(457526)

                    Case 7
                        SectionHeading = MessageBuilder.GetDisplayName(1118)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1143) & StrTable.GetString(457534)

                    Case 8
                        SectionHeading = MessageBuilder.GetDisplayName(1119)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1144) & StrTable.GetString(457542)

                    Case 9
                        SectionHeading = MessageBuilder.GetDisplayName(1120)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1145) & StrTable.GetString(457550)

                    Case 10
                        SectionHeading = MessageBuilder.GetDisplayName(1121)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = ""
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1146) & StrTable.GetString(457558)

                    Case 11
                        SectionHeading = MessageBuilder.GetDisplayName(1152)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1153)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        SectionText = AddressLetterCol_Map(i)

                    Case 12
                        SectionHeading = MessageBuilder.GetDisplayName(1122)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1122)) & StrTable.GetString(457566)

                    Case 13
                        SectionHeading = MessageBuilder.GetDisplayName(1123)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1123)) & StrTable.GetString(457572)

                    Case 14
                        SectionHeading = MessageBuilder.GetDisplayName(1124)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1124)) & StrTable.GetString(457578)

                    Case 15
                        SectionHeading = MessageBuilder.GetDisplayName(1125)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1125)) & StrTable.GetString(457584)

                    Case 16
                        SectionHeading = MessageBuilder.GetDisplayName(1126)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1126)) & StrTable.GetString(457590)

                    Case 17
                        SectionHeading = MessageBuilder.GetDisplayName(1127)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1127)) & StrTable.GetString(457596)

                    Case 18
                        SectionHeading = MessageBuilder.GetDisplayName(1128)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1128)) & StrTable.GetString(457602)

                    Case 19
                        SectionHeading = MessageBuilder.GetDisplayName(1129)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1129)) & StrTable.GetString(457608)

                    Case 20
                        SectionHeading = MessageBuilder.GetDisplayName(1130)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1130)) & StrTable.GetString(457614)

                    Case 21
                        SectionHeading = MessageBuilder.GetDisplayName(1131)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = LCase(MessageBuilder.GetDisplayName(1131)) & StrTable.GetString(457620)

                    Case 22
                        SectionHeading = MessageBuilder.GetDisplayName(1132)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1147) & StrTable.GetString(457626)

                    Case 23
                        SectionHeading = MessageBuilder.GetDisplayName(1133)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        GradeText = AddressLetterCol_Report(i)
                        SectionText = AddressLetterCol_Map(i)
                        SectionTitle = MessageBuilder.GetDisplayName(1148) & StrTable.GetString(457634)

                    Case 24
                        SectionHeading = MessageBuilder.GetDisplayName(1169)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)

                    Case 25
                        SectionHeading = MessageBuilder.GetDisplayName(1170)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)

                    Case 26
                        SectionHeading = MessageBuilder.GetDisplayName(1171)
                        CompanyValue = AddressLetterCol_company(i)
                        HeaderRef = MessageBuilder.GetDisplayName(1107)
                        FooterRef = MessageBuilder.GetDisplayName(1108)
                        SectionText = AddressLetterCol_Map(i)

                End Select

                ' Each section is written in this fixed order: heading between notices, a header
                ' WriteSection block, a footer WriteSection block, an optional grade text, and
                ' then the body text.
                ReportFormatter.ShowNotice()
                ReportHelpers.ProcessInputText(SectionHeading, StaticTables.ProcessFlag)
                ReportFormatter.ShowNotice()
                General.LKE(StrTable.GetString(457642))

                ' The section kind depends on whether CompanyValue equals a specific string. The
                ' same test is repeated before the footer block, using its own pair of kind
                ' strings.
                If CompanyValue = StrTable.GetString(457670) Then
                    SectionKind = StrTable.GetString(457676)
                Else
                    SectionKind = StrTable.GetString(457682)
                End If
                ' Both WriteSection calls receive the layout values normalised at the top: size 1
                ' to 30, and positive width and height, or their defaults.
                AsbestosReport.ReportBuilder.WriteSection(SectionKind, SectionSize, SectionStyle, SectionWidth, SectionHeight)
                ' This line is emitted only when the raw EnvVolume option was non-empty, even
                ' though SampleVolume always has a value.
                If EnvVolume <> "" Then
                    General.LKE(StrTable.GetString(457688) & EnvVolume & StrTable.GetString(457734))
                End If
                ReportHelpers.ProcessInputText(StrTable.GetString(457742) & HeaderRef, StaticTables.ProcessFlag)
                ReportFormatter.ShowNotice()
                General.LKE(StrTable.GetString(457748))

                If CompanyValue = StrTable.GetString(457776) Then
                    SectionKind = StrTable.GetString(457782)
                Else
                    SectionKind = StrTable.GetString(457788)
                End If
                AsbestosReport.ReportBuilder.WriteSection(SectionKind, SectionSize, SectionStyle, SectionWidth, SectionHeight)
                If EnvVolume <> "" Then
                    General.LKE(StrTable.GetString(457794) & EnvVolume & StrTable.GetString(457840))
                End If
                ReportHelpers.ProcessInputText(StrTable.GetString(457848) & FooterRef, StaticTables.ProcessFlag)
                ReportFormatter.ShowNotice()

                ' Grade text is written only for one format. Any GradeText that matches none of
                ' the three strings, including the empty grade of ungraded sections, gets display
                ' name 1139.
                If pf = StrTable.GetString(457854) Then
                    General.LKE(StrTable.GetString(457860))
                    If GradeText = StrTable.GetString(457888) Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1136), StaticTables.ProcessFlag)
                    ElseIf GradeText = StrTable.GetString(457894) Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1137), StaticTables.ProcessFlag)
                    ElseIf GradeText = StrTable.GetString(457900) Then
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1138), StaticTables.ProcessFlag)
                    Else
                        ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1139), StaticTables.ProcessFlag)
                    End If
                    ReportFormatter.ShowNotice()
                End If

                ' The body text is passed even when it is empty, for example for sections 1, 5, 24
                ' and 25.
                ReportHelpers.ProcessInputText(SectionText, StaticTables.ProcessFlag)
            End If
        Loop

        ' A supplied intro is wrapped between two fixed pieces. Without one, two fixed lines take
        ' its place, which complements the extra lines written in the preamble.
        If Intro <> "" Then
            General.LKE(StrTable.GetString(457906) & Intro & StrTable.GetString(457948))
        Else
            General.LKE(StrTable.GetString(457968))
            General.LKE(StrTable.GetString(458004))
        End If

        ' The pauses come from entries 33 and 34 of StaticTables.FloatTable and are placed between
        ' these particular lines.
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(33))
        General.LKE(StrTable.GetString(458040))
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(34))
        General.LKE(StrTable.GetString(458068))
        General.LKE(StrTable.GetString(458102))
        General.LKE(StrTable.GetString(458138))
        General.LKE(StrTable.GetString(458190))
        General.LKE(StrTable.GetString(458370))
        General.LKE(StrTable.GetString(458474))

        ' The closing text depends on the format. Since pf is always one of the two accepted
        ' names, whether a closing text is written depends on how these string-table entries
        ' compare with those names.
        If pf = StrTable.GetString(458580) Then
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1149), StaticTables.ProcessFlag)
        ElseIf pf = StrTable.GetString(458586) Then
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1150), StaticTables.ProcessFlag)
        End If

        ' The last two calls run for every format and end the output.
        ReportHelpers.ProcessInputText(StrTable.GetString(458592), StaticTables.ProcessFlag)
        General.LKE(StrTable.GetString(458598))

    End Sub

End Module
End Namespace

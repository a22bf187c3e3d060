' Builds one report block from the fields array and the seven shared text values in
' LookupTables.StaticTables. Fixed resource strings and computed values go to
' ZalroRel.General.LKE, and text goes to ReportHelpers.ProcessInputText. Font size and level
' settings are first normalised from fields(4) and fields(3), then spliced into resource strings.
' When every shared value is blank, only fields(6) is processed; otherwise the shared values are
' processed in a fixed order, each followed by ReportFormatter.ShowNotice. The success flag is
' only passed on ByRef to ProcessInputText and is never assigned here.
Namespace AsbestosReport
Partial Module ReportBuilder


        ''' <summary>
        ''' fields must have at least nine elements, because fields(8) is read on every call; only
        ''' indices 2 to 8 are used. If no ProcessInputText call runs, success keeps whatever value
        ''' the caller passed in.
        ''' </summary>
        Public Sub BuildReport5(ByRef fields() As String, ByRef success As Boolean)
            Dim mainText As String

            mainText = fields(2)
            Dim hasSections As Boolean
            Dim fontSize, leftIndent, rightIndent As Short
            Dim secondLevel, firstLevel As String
            Dim closeTag As String
            Dim levelInput As String
            Dim sizeInput As String
            Dim openTagFirst As String
            Dim extraText As String
            Dim workText As String
            levelInput = fields(3)
            sizeInput = fields(4)
            extraText = fields(8)
            ' These three resource texts are fetched once and reused in the two composed strings
            ' further down. workText keeps its resource text only until the TextValueIP step,
            ' where it is reassigned.
            openTagFirst = StringTable.StringTable.GetResourceText(542586)
            workText = StringTable.StringTable.GetResourceText(542602)
            closeTag = StringTable.StringTable.GetResourceText(542620)
            ' fontSize falls back to 10 when fields(4) is empty or its leading number is outside 8
            ' to 13, so 14 gives 10 and 11 gives 11. Only an exact empty string takes the first
            ' branch, so a whitespace-only value still goes through ParseLeadingNumber.
            If sizeInput = "" Then
                fontSize = 10
            ElseIf AsbestosReportTools.ReportHelpers.ParseLeadingNumber(sizeInput) < 8 Or AsbestosReportTools.ReportHelpers.ParseLeadingNumber(sizeInput) > 13 Then
                fontSize = 10
            Else
                fontSize = CShort(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(sizeInput))
            End If
            ' levelInput is trimmed before the blank test, unlike sizeInput. Blank input and
            ' out-of-range input (below 0 or above 9) each get their own pair of resource
            ' defaults, while an in-range value sets both levels to the same number.
            If Trim(levelInput) = "" Then
                firstLevel = StringTable.StringTable.GetResourceText(542636)
                secondLevel = StringTable.StringTable.GetResourceText(542642)
            ElseIf AsbestosReportTools.ReportHelpers.ParseLeadingNumber(levelInput) < 0 Or AsbestosReportTools.ReportHelpers.ParseLeadingNumber(levelInput) > 9 Then
                firstLevel = StringTable.StringTable.GetResourceText(542648)
                secondLevel = StringTable.StringTable.GetResourceText(542654)
            Else
                ' Str puts a leading space before non-negative numbers, so Trim turns 3 into "3"
                ' rather than " 3".
                firstLevel = Trim(Str(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(levelInput)))
                secondLevel = Trim(Str(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(levelInput)))
            End If

            hasSections = True
            ' hasSections stays True if any one of the seven shared values has non-blank content.
            ' The blank ones are still processed individually below.
            If Trim(LookupTables.StaticTables.TextValueIO) = "" And Trim(LookupTables.StaticTables.TextValueII) = "" And Trim(LookupTables.StaticTables.ObjectSlotDE) = "" And Trim(LookupTables.StaticTables.TextValueIS) = "" And Trim(LookupTables.StaticTables.TextValueIT) = "" And Trim(LookupTables.StaticTables.TextValueIR) = "" And Trim(LookupTables.StaticTables.TextValueIP) = "" Then hasSections = False
            If hasSections = False Then
                ' With no section content, only the trimmed fields(6) is processed and nothing is
                ' sent to LKE.
                If Trim(fields(6)) <> "" Then Call AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(fields(6)), success)
            Else
                ' A non-blank mainText from fields(2) is placed between two LKE resource strings,
                ' with one further resource text processed right after it.
                If Trim(mainText) <> "" Then
                    Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(542660))
                    Call AsbestosReportTools.ReportHelpers.ProcessInputText(mainText, success)
                    Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(542730), success)
                    Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(542736))
                End If
                ' The indents are fixed at 2 and 7. Str is not trimmed here, so each number is
                ' inserted with its leading space, for example " 2", and the same applies to
                ' fontSize below.
                leftIndent = 2
                rightIndent = 7
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(542806) & Str(leftIndent) & StringTable.StringTable.GetResourceText(542870) & Str(rightIndent) & StringTable.StringTable.GetResourceText(542896))
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(542902))
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(542942) & Str(fontSize) & StringTable.StringTable.GetResourceText(542988))

                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(542996) & firstLevel & StringTable.StringTable.GetResourceText(543052) & secondLevel & StringTable.StringTable.GetResourceText(543084))

                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543180))
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543254))
                ' The fields(5) choice applies only when fields(8) is empty. A fields(5) value
                ' matching neither resource string adds nothing, and a non-empty extraText is
                ' inserted near the end instead.
                If extraText = "" Then
                    If fields(5) = StringTable.StringTable.GetResourceText(543324) Then
                        Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543330))
                    ElseIf fields(5) = StringTable.StringTable.GetResourceText(543366) Then
                        Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543372))
                        Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543410))
                    End If
                End If
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543446))
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543474) & openTagFirst & StringTable.StringTable.GetResourceText(543542) & closeTag & StringTable.StringTable.GetResourceText(543590))
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543598), success)
                ' From here the order is fixed: a resource separator or shared value alternates
                ' through TextValueIO, TextValueII, ObjectSlotDE, TextValueIS, TextValueIT and
                ' TextValueIR. Reordering these calls changes the order of the output.
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                ' workText must still hold its resource text at this point, because it is only
                ' reassigned after the sections.
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543618) & workText & StringTable.StringTable.GetResourceText(543686) & closeTag & StringTable.StringTable.GetResourceText(543734))
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.TextValueIO, success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543742), success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()

                Call AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.TextValueII, success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543764), success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.ObjectSlotDE, success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543792), success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.TextValueIS, success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543816), success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.TextValueIT, success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543848), success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.TextValueIR, success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(543882), success)
                Call App.ReportFiles.ReportFormatter.ShowNotice()
                workText = Trim(LookupTables.StaticTables.TextValueIP)
                ' fields(7) selects which of two replacements is applied to the untrimmed
                ' TextValueIP before it is processed. Unlike the earlier sections, this one gets
                ' no ShowNotice afterwards.
                If fields(7) = StringTable.StringTable.GetResourceText(543910) Then
                    workText = Replace(LookupTables.StaticTables.TextValueIP, StringTable.StringTable.GetResourceText(543916), StringTable.StringTable.GetResourceText(543924))
                Else
                    workText = Replace(LookupTables.StaticTables.TextValueIP, StringTable.StringTable.GetResourceText(543932), StringTable.StringTable.GetResourceText(543940))
                End If
                Call AsbestosReportTools.ReportHelpers.ProcessInputText(workText, success)
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543948))
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(543984))
                ' extraText is inserted between two resource strings only when it is non-empty,
                ' and an all-space value counts as non-empty here because it is not trimmed.
                If extraText <> "" Then
                    Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(544054) & extraText & StringTable.StringTable.GetResourceText(544096))
                End If
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(544116))
                Call ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(544150))
            End If
        End Sub

    End Module
End Namespace

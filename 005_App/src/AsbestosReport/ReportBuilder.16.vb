' Builds a report from the string array o: it checks and normalizes the measurement fields, then
' sends a fixed order of table-text lines and o-derived values to ZalroRel.General.LKE and
' ProcessInputText. The same four normalized values feed both WriteSection calls. The free-text
' fields o(9) and o(10) each either replace or give way to a built-in paragraph pair. ShowNotice
' calls and two timed waits are placed between the blocks.
Namespace AsbestosReport
    Partial Module ReportBuilder

        ''' <summary>
        ''' Reads o(2) through o(11), so o needs at least 12 elements or an index error is raised. v
        ''' is passed ByRef into every ProcessInputText call, so any change one call makes carries
        ''' to the later calls and back to the caller.
        ''' </summary>
        Public Sub BuildReport2(ByRef o As String(), ByRef v As Boolean)
            Dim iPercentLung As Short 'Percentages of Lung Function
            Dim iPSdisp As Short 'Numeric Value of PSdisp
            Dim iTidalvolume As Short 'Numeric Value of Tidal Volume
            Dim iPSdispCheck As Short
            Dim sFreeText1 As String 'Free Format - Cover Report
            Dim sFreeText2 As String 'Free Format - Character Statement
            Dim sCardioNote As String = o(8)
            Dim sFEV1 As String = o(2)

            sFreeText1 = o(9)
            sFreeText2 = o(10)

            Dim sEDLorry As String = StringTable.StringTable.GetString(525586)
            Dim sChargeNurse As String = StringTable.StringTable.GetString(525604)

            ' Empty input, or input that Val reads outside 6 to 20, falls back to 12. Text such as
            ' "abc" gives Val 0, which is below 6, so it also becomes 12.
            If sFEV1 = "" Then
                iPercentLung = 12
            ElseIf Val(sFEV1) < 6 Or Val(sFEV1) > 20 Then 'Restrict values to the range 6 to 20
                iPercentLung = 12
            Else
                ' CShort rounds to the nearest even whole number, so "15.6" becomes 16 and "16.5"
                ' becomes 16.
                iPercentLung = CShort(Val(sFEV1))
            End If

            Dim sUnits As String
            Dim sUnitsNone As String
            Dim sTExpire As String
            Dim sPEFRPo As String
            Dim sMPEFR As String
            Dim sTvc As String

            Dim sPEFR As String = o(3)
            ' The same pattern repeats for o(3), o(4), o(6) and o(7). The check value starts at
            ' -1, and On Error Resume Next keeps it at -1 when CShort fails on text like "abc" or
            ' overflows on "40000". That -1 then falls outside every accepted range and selects
            ' the table default.
            iPSdispCheck = -1
            On Error Resume Next
            iPSdispCheck = CShort(sPEFR)
            On Error GoTo 0

            sPEFR = StringTable.StringTable.GetString(525624)
            ' Accepts 0 to 30 here, while the o(4) check below accepts only 1 to 30.
            If iPSdispCheck >= 0 And iPSdispCheck <= 30 Then sPEFR = CStr(iPSdispCheck)

            sPEFRPo = o(4)
            iPSdispCheck = -1
            On Error Resume Next
            iPSdispCheck = CShort(sPEFRPo)
            On Error GoTo 0

            sPEFRPo = StringTable.StringTable.GetString(525630)
            If iPSdispCheck >= 1 And iPSdispCheck <= 30 Then sPEFRPo = CStr(iPSdispCheck)

            sTExpire = o(5)
            ' Only an empty string is replaced; any other text passes through without a numeric
            ' check.
            If sTExpire = "" Then sTExpire = StringTable.StringTable.GetString(525638)

            sMPEFR = o(6)
            iPSdispCheck = -1
            On Error Resume Next
            iPSdispCheck = CShort(sMPEFR)
            On Error GoTo 0

            sMPEFR = StringTable.StringTable.GetString(525664)
            ' Any positive whole number up to the Short limit is kept; 0, negatives and failed
            ' conversions give the default. The o(7) check follows the same rule.
            If iPSdispCheck > 0 Then sMPEFR = CStr(iPSdispCheck)

            sTvc = o(7)
            iPSdispCheck = -1
            On Error Resume Next
            iPSdispCheck = CShort(sTvc)
            On Error GoTo 0

            sTvc = StringTable.StringTable.GetString(525672)
            If iPSdispCheck > 0 Then sTvc = CStr(iPSdispCheck)

            ' Both are fixed at 2. Str adds a leading space for positive numbers, so " 2" is what
            ' gets joined into the text.
            iPSdisp = 2
            iTidalvolume = 2

            sUnits = StringTable.StringTable.GetString(525682)

            ZalroRel.General.LKE(StringTable.StringTable.GetString(525698) & Str(iPSdisp) & StringTable.StringTable.GetString(525762) & Str(iTidalvolume) & StringTable.StringTable.GetString(525788))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(525794))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(525834) & Str(iPercentLung) & StringTable.StringTable.GetString(525880))
            If sCardioNote <> "" Then 'Special Notes Checked for Previous Cardio Health
                ZalroRel.General.LKE(StringTable.StringTable.GetString(525888) & sCardioNote & StringTable.StringTable.GetString(525930))
            End If

            ' The normalized o(3) value is placed into this line twice.
            ZalroRel.General.LKE(StringTable.StringTable.GetString(525938) & sPEFR & StringTable.StringTable.GetString(525994) & sPEFR & StringTable.StringTable.GetString(526026))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(526122))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(526196))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(526216))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(526286))
            AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(526322), v)

            ZalroRel.General.LKE(StringTable.StringTable.GetString(526340))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(526376))
            AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(526406), v)

            ZalroRel.General.LKE(StringTable.StringTable.GetString(526424) & sEDLorry & StringTable.StringTable.GetString(526492) & sUnits & StringTable.StringTable.GetString(526540))

            ' The three extra lines are sent only when o(11) matches this table string exactly.
            If o(11) = StringTable.StringTable.GetString(526548) Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(526554))
                ZalroRel.General.LKE(StringTable.StringTable.GetString(526596))
                ZalroRel.General.LKE(StringTable.StringTable.GetString(526624))
            End If

            App.ReportFiles.ReportFormatter.ShowNotice()

            ZalroRel.General.LKE(StringTable.StringTable.GetString(526652) & sChargeNurse & StringTable.StringTable.GetString(526720) & sUnits & StringTable.StringTable.GetString(526768))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(526776))
            AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(526812), v)

            'These are the values for the first table
            sUnitsNone = StringTable.StringTable.GetString(526830)
            ' TextValueFX picks the first argument for WriteSection. The other four arguments are
            ' the same normalized values used for the second table.
            If LookupTables.StaticTables.TextValueFX = StringTable.StringTable.GetString(526836) Then
                sUnitsNone = StringTable.StringTable.GetString(526842)
            End If
            WriteSection(sUnitsNone, sPEFRPo, sTExpire, sMPEFR, sTvc)

            App.ReportFiles.ReportFormatter.ShowNotice()

            ' Non-empty free text from o(9) is passed in place of both built-in heading and
            ' paragraph pairs.
            If sFreeText1 <> "" Then
                'If a Free Format Statement has been applied
                AsbestosReportTools.ReportHelpers.ProcessInputText(sFreeText1, v)
            Else
                ZalroRel.General.LKE(StringTable.StringTable.GetString(526848))
                AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(526868), v)
                ZalroRel.General.LKE(StringTable.StringTable.GetString(526970))
                AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(526990), v)
            End If

            App.ReportFiles.ReportFormatter.ShowNotice()

            'These are the values for the second table
            sUnitsNone = StringTable.StringTable.GetString(527168)
            If LookupTables.StaticTables.TextValueFX = StringTable.StringTable.GetString(527174) Then
                sUnitsNone = StringTable.StringTable.GetString(527180)
            End If
            WriteSection(sUnitsNone, sPEFRPo, sTExpire, sMPEFR, sTvc)

            App.ReportFiles.ReportFormatter.ShowNotice()

            ' Same choice as for the first table, using o(10).
            If sFreeText2 <> "" Then
                'If a Free Format Statement has been applied
                AsbestosReportTools.ReportHelpers.ProcessInputText(sFreeText2, v)
            Else
                ZalroRel.General.LKE(StringTable.StringTable.GetString(527186))
                AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(527206), v)
                ZalroRel.General.LKE(StringTable.StringTable.GetString(527298))
                AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(527318), v)
            End If

            ZalroRel.General.LKE(StringTable.StringTable.GetString(527486))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(527522))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(527558))
            ' Pauses for the number of seconds held in FloatTable(5), and for FloatTable(6) after
            ' the next pair of lines.
            ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(5))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(527628))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(527656))
            ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(6))

            ' The last line is sent after the second pause.
            ZalroRel.General.LKE(StringTable.StringTable.GetString(527690))

        End Sub
    End Module
End Namespace

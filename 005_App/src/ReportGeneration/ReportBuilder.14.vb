' Builds one room's block of report output from the field array o. It first normalizes the raw
' fields and splits a fixed total (25 or 16.3) into shares across up to seven selected sections.
' It then walks the records in StaticTables.StringSlotA twice: the first pass only counts matches
' into Mi and sets ii, and the second writes header lines, per-section text and per-record detail
' through General.LKE and ReportHelpers.ProcessInputText. GITInstr holds either the caller's
' cleaned o(20) or a list rebuilt in a fixed order, and it decides which sections are written and
' in what order, since both output loops read it token by token with General.GetField. When no
' record matches, only the room name goes to SplitAndProcessEntries.
Imports ZalroRel
Imports StringTable.StringTable
Imports LookupTables
Imports AsbestosReportTools
Imports App.Dialogs
Imports App.ReportFiles
Imports App.Configuration
Imports ReportDiagnostics
Imports RALVORIA.Asbestos.Investigation

Namespace ReportGeneration
Partial Module ReportBuilder

    ''' <summary>
    ''' Reads the fields of o by fixed index. o(20) is rewritten in place when it is non-empty, so
    ''' the caller's array keeps the cleaned value afterwards.
    ''' </summary>
    Public Sub BuildReport(ByRef o() As String)
        ' tr is never reassigned, so the section lines below always insert an empty string where
        ' it appears.
        Dim tr As String = ""
        Dim SiteNo As String = o(2)
        Dim LineWidth As String = o(3)
        Dim RoomNo As String = o(4)
        Dim RoomName As String = o(5)
        Dim RoomFloor As String = o(6)
        Dim RoomArea As String = o(7)
        Dim RoomCode As String = o(8)
        Dim VolumeType As String = o(10)
        Dim RW As Short
        ' RW falls back to 8 when LineWidth is blank, or when Val gives a number outside 6 to 12.
        ' For example, "abc" gives 0 and becomes 8, and "5" also becomes 8. "10.7" passes the
        ' range test and is rounded to 11 when stored in the Short.
        If LineWidth = "" Then
            RW = 8
        Else
            If Val(LineWidth) < 6 Or Val(LineWidth) > 12 Then
                RW = 8
            Else
                RW = Val(LineWidth)
            End If
        End If
        Dim RiskNo As String
        Dim RiskName As String
        ' A blank room number and an out-of-range one (below 0 or above 15) each get their own
        ' pair of fixed texts. Otherwise the number is normalized: " 07" gives Val 7, Str gives "
        ' 7", and Trim yields "7".
        If Trim(RoomNo) = "" Then
            RiskNo = wrapWord(442148)
            RiskName = wrapWord(442154)
        ElseIf Val(RoomNo) < 0 Or Val(RoomNo) > 15 Then
            RiskNo = wrapWord(442160)
            RiskName = wrapWord(442166)
        Else
            RiskNo = Trim(Str(Val(RoomNo)))
            RiskName = Trim(Str(Val(RoomNo)))
        End If
        Dim MaxVal As Double
        ' MaxVal is the total that the section shares below must add up to: 25 for the one
        ' RoomFloor value, and 16.3 for every other value.
        If RoomFloor = wrapWord(442172) Then
            MaxVal = 25
        Else
            MaxVal = 16.3
        End If
        ' UseGITInstr stays True only when o(20) is empty. In that case the section order is
        ' rebuilt below rather than taken from the caller.
        Dim UseGITInstr As Boolean = True
        If o(20) <> "" Then
            UseGITInstr = False
            o(20) = Replace(o(20), wrapWord(442178), wrapWord(442184))
            ' Repeats the replacement until InStr no longer finds the wrapWord(442204) string. The
            ' loop has no other exit, so it ends only when that check returns 0.
            Do
                o(20) = Replace(o(20), wrapWord(442190), wrapWord(442198))
                If InStr(o(20), wrapWord(442204)) = 0 Then Exit Do
            Loop
            ' Drops one leading character and appends one trailing character if they are missing.
            ' This gives the list a fixed shape before General.GetField splits it.
            If Left(o(20), 1) = wrapWord(442212) Then
                o(20) = Mid(o(20), 2)
            End If
            If Right(o(20), 1) <> wrapWord(442218) Then
                o(20) = o(20) + wrapWord(442224)
            End If
        End If
        Dim GITInstr As String = o(20)
        ' Each FibTypeN comes from ReadToken over o(9) at position N. The seven values decide
        ' which sections are selected throughout the rest of the method.
        Dim FibType1 As String = ReadToken(o(9), 1, wrapWord(442230), GITInstr)
        Dim FibType2 As String = ReadToken(o(9), 2, wrapWord(442236), GITInstr)
        Dim FibType3 As String = ReadToken(o(9), 3, wrapWord(442242), GITInstr)
        Dim FibType4 As String = ReadToken(o(9), 4, wrapWord(442248), GITInstr)
        Dim FibType5 As String = ReadToken(o(9), 5, wrapWord(442254), GITInstr)
        Dim FibType6 As String = ReadToken(o(9), 6, wrapWord(442260), GITInstr)
        Dim FibType7 As String = ReadToken(o(9), 7, wrapWord(442266), GITInstr)
        Dim ProbCode As String = o(21)
        ' After this step ProbCode can hold only one of two fixed values. Any input other than the
        ' one accepted value is replaced by the second.
        If ProbCode <> wrapWord(442272) Then
            ProbCode = wrapWord(442278)
        End If
        Dim Moisture1 As String = ""
        Dim Moisture2 As String = ""
        ' Moisture1 uses a range of 0 to 15 and Moisture2 a range of 0 to 10. A blank field and an
        ' out-of-range one each map to their own fixed text, and an in-range value is stored as
        ' its trimmed number string. Both values are only passed on to CopyReportFile.
        If Trim(o(22)) = "" Then
            Moisture1 = wrapWord(442284)
        ElseIf ReportHelpers.ParseLeadingNumber(o(22)) < 0 Or ReportHelpers.ParseLeadingNumber(o(22)) > 15 Then
            Moisture1 = wrapWord(442290)
        Else
            Moisture1 = Trim(Str(ReportHelpers.ParseLeadingNumber(o(22))))
        End If
        ' When o(23) is blank and Moisture1 is non-blank, this empty branch leaves Moisture2 as
        ' "".
        If Trim(o(23)) = "" And Trim(Moisture1) <> "" Then
        ElseIf Trim(o(23)) = "" Then
            Moisture2 = wrapWord(442296)
        ElseIf ReportHelpers.ParseLeadingNumber(o(23)) < 0 Or ReportHelpers.ParseLeadingNumber(o(23)) > 10 Then
            Moisture2 = wrapWord(442306)
        Else
            Moisture2 = Trim(Str(ReportHelpers.ParseLeadingNumber(o(23))))
        End If
        Dim Pasc As String = o(24)
        Dim CF As String = o(25)
        Dim fLines As Short = -1
        Dim MinMult As Short = -1
        ' The String-to-Short assignments can throw on non-numeric text, or when o is too short.
        ' Resume Next skips the failed assignment and keeps -1. For example, "abc" in o(26) leaves
        ' fLines at -1, which the check below turns into 2.
        On Error Resume Next
        fLines = o(26)
        MinMult = o(27)
        On Error GoTo 0
        ' Only fLines gets a floor. MinMult can still be -1 or any parsed value when it reaches
        ' CopyReportFile.
        If fLines < 1 Then fLines = 2

        ' Rebuilds the order by testing for seven substrings in a fixed sequence and appending a
        ' piece for each one found. The rebuilt list therefore always follows this sequence,
        ' whatever order the substrings had.
        If UseGITInstr = True Then
            Dim GITInstr2 As String = ""
            GITInstr = wrapWord(442316) & GITInstr
            If InStr(GITInstr, wrapWord(442322)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442332)
            If InStr(GITInstr, wrapWord(442340)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442350)
            If InStr(GITInstr, wrapWord(442358)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442368)
            If InStr(GITInstr, wrapWord(442376)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442386)
            If InStr(GITInstr, wrapWord(442394)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442404)
            If InStr(GITInstr, wrapWord(442412)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442422)
            If InStr(GITInstr, wrapWord(442430)) > 0 Then GITInstr2 = GITInstr2 & wrapWord(442440)
            GITInstr = GITInstr2
        End If
        ' These are relative weights, not amounts. Types 2 to 5 count fully, type 1 counts 0.7,
        ' type 6 counts 0.2 and type 7 counts 1. With all seven selected, GTT = 0.7 + 4 + 0.2 + 1
        ' = 5.9.
        Dim GT1 As Double = 0.7
        Dim GT2 As Short = 1
        Dim GT3 As Short = 1
        Dim GT4 As Short = 1
        Dim GT5 As Short = 1
        Dim GT6 As Double = 0.2
        Dim GT7 As Double = 1
        Dim GTT As Double = 0
        If FibType1 = wrapWord(442448) Then GTT = GTT + GT1
        If FibType2 = wrapWord(442454) Then GTT = GTT + GT2
        If FibType3 = wrapWord(442460) Then GTT = GTT + GT3
        If FibType4 = wrapWord(442466) Then GTT = GTT + GT4
        If FibType5 = wrapWord(442472) Then GTT = GTT + GT5
        If FibType6 = wrapWord(442478) Then GTT = GTT + GT6
        If FibType7 = wrapWord(442484) Or FibType7 = wrapWord(442490) Then GTT = GTT + GT7
        Dim RMul2 As Double = 0
        Dim RMul3 As Double = 0
        Dim RMul4 As Double = 0
        Dim RMul5 As Double = 0
        Dim RMul1 As Double = 0
        Dim RMul6 As Double
        Dim RMul7 As Double
        ' Each selected type gets MaxVal / GTT times its weight, passed through Format and
        ' converted back to Double. The shares are shifted by one: FibType1 feeds RMul2, FibType2
        ' to FibType4 feed RMul3 to RMul5, and FibType5 feeds RMul1. For example, types 1 to 6
        ' with MaxVal 16.3 give GTT 4.9 and a type-1 share of about 2.33.
        If FibType1 = wrapWord(442496) Then RMul2 = Format(MaxVal / GTT * GT1, wrapWord(442502))
        If FibType2 = wrapWord(442512) Then RMul3 = Format(MaxVal / GTT * GT2, wrapWord(442518))
        If FibType3 = wrapWord(442528) Then RMul4 = Format(MaxVal / GTT * GT3, wrapWord(442534))
        If FibType4 = wrapWord(442544) Then RMul5 = Format(MaxVal / GTT * GT4, wrapWord(442550))
        If FibType5 = wrapWord(442560) Then RMul1 = Format(MaxVal / GTT * GT5, wrapWord(442566))
        If FibType6 = wrapWord(442576) Then RMul6 = Format(MaxVal / GTT * GT6, wrapWord(442582))
        If FibType7 = wrapWord(442592) Or FibType7 = wrapWord(442598) Then RMul7 = Format(MaxVal / GTT * GT7, wrapWord(442604))
        ' Raises a selected type-6 share to a floor of 0.9. The shortfall 0.9 − RMul6 is taken
        ' from the first positive weight, checked from GT1 to GT5. The shares are already computed
        ' at this point, so the total can exceed MaxVal, and the FF step below corrects that.
        If RMul6 < 0.9 And FibType6 = wrapWord(442614) Then
            If GT1 > 0 Then
                GT1 = GT1 - (0.9 - RMul6)
            Else
                If GT2 > 0 Then
                    GT2 = GT2 - (0.9 - RMul6)
                Else
                    If GT3 > 0 Then
                        GT3 = GT3 - (0.9 - RMul6)
                    Else
                        If GT4 > 0 Then
                            GT4 = GT4 - (0.9 - RMul6)
                        Else
                            If GT5 > 0 Then
                                GT5 = GT5 - (0.9 - RMul6)
                            End If
                        End If
                    End If
                End If
            End If
            RMul6 = 0.9
        End If
        Dim FF As Double
        ' Shares of unselected types are still 0 here (RMul6 and RMul7 default to 0), so FF is the
        ' sum of the selected shares only.
        FF = RMul2 + RMul3 + RMul4 + RMul5 + RMul1 + RMul6 + RMul7
        FF = Format(MaxVal - FF, wrapWord(442620))
        ' The leftover is handed to only one share. A shortfall (FF > 0) goes to the first nonzero
        ' share in the order RMul2, RMul3, RMul4, RMul5, RMul1, RMul6, RMul7. An excess (FF < 0)
        ' skips RMul2, the only test that uses > 0, and goes to the next nonzero share. Example:
        ' types 1 to 5 and 6 with MaxVal 16.3 give about 2.33 + 4 × 3.33 + 0.9 = 16.53, so FF is
        ' about -0.23 and comes off RMul3.
        If FF <> 0 Then
            If FF > 0 And RMul2 > 0 Then
                RMul2 = RMul2 + FF
                FF = 0
            End If
            If FF <> 0 And RMul3 > 0 Then
                RMul3 = RMul3 + FF
                FF = 0
            End If
            If FF <> 0 And RMul4 > 0 Then
                RMul4 = RMul4 + FF
                FF = 0
            End If
            If FF <> 0 And RMul5 > 0 Then
                RMul5 = RMul5 + FF
                FF = 0
            End If
            If FF <> 0 And RMul1 > 0 Then
                RMul1 = RMul1 + FF
                FF = 0
            End If
            If FF <> 0 And RMul6 > 0 Then
                RMul6 = RMul6 + FF
                FF = 0
            End If
            If FF <> 0 And RMul7 > 0 Then
                RMul7 = RMul7 + FF
                FF = 0
            End If
        End If
        Dim FirstDivPage As Boolean
        FirstDivPage = False
        ' Each recognized area value (compared in upper case) sets FirstDivPage and swaps RoomArea
        ' for a replacement value, or for "". The replacement is what both record loops compare
        ' against. FirstDivPage True suppresses the whole output block but still lets the final
        ' check after it run.
        If UCase(RoomArea) = wrapWord(442630) Or UCase(RoomArea) = wrapWord(442670) Then
            FirstDivPage = True
            RoomArea = wrapWord(442706)
        ElseIf UCase(RoomArea) = wrapWord(442732) Or UCase(RoomArea) = wrapWord(442776) Then
            FirstDivPage = True
            RoomArea = wrapWord(442816)
        ElseIf UCase(RoomArea) = wrapWord(442846) Then
            FirstDivPage = True
            RoomArea = ""
        End If
        Dim Silent As Boolean
        Dim x1 As Short
        Dim i1 As Short
        Dim Pri As String
        ' Mi and ii carry the result of this counting pass. ii is a Short local that starts at 0
        ' and becomes -1 as soon as any record matches. If ShortSlotB is 0 or less, the loop never
        ' runs, ii stays 0, and the method takes the final Else branch.
        Dim Mi As Short = 0
        Dim ii As Short
        For x1 = 1 To StaticTables.ShortSlotB
            Silent = False
            ' Four pairs of area values select how a record matches: two pairs test fields 2 and 3
            ' together, and two test field 7, which also allows two case-insensitive variants
            ' through ToLower. Any other area matches on field 2 alone. Each match adds 1 to Mi,
            ' and Silent marks the record as matched for the process check below.
            If UCase(RoomArea) = wrapWord(442872) Or UCase(RoomArea) = wrapWord(442902) Then
                If General.GetField(StaticTables.StringSlotA(x1), 2) = wrapWord(442928) And General.GetField(StaticTables.StringSlotA(x1), 3) = wrapWord(442948) Then
                    ii = -1
                    Mi = Mi + 1
                    Silent = True
                End If
            ElseIf UCase(RoomArea) = wrapWord(442954) Or UCase(RoomArea) = wrapWord(442980) Then
                If General.GetField(StaticTables.StringSlotA(x1), 2) = wrapWord(443002) And General.GetField(StaticTables.StringSlotA(x1), 3) = wrapWord(443022) Then
                    ii = -1
                    Mi = Mi + 1
                    Silent = True
                End If
            ElseIf UCase(RoomArea) = wrapWord(443028) Or UCase(RoomArea) = wrapWord(443042) Then
                If General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(443058) Or General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(443064) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(443070) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(443086) Then
                    ii = -1
                    Mi = Mi + 1
                    Silent = True
                End If
            ElseIf UCase(RoomArea) = wrapWord(443122) Or UCase(RoomArea) = wrapWord(443136) Then
                If General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(443152) Or General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(443158) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(443164) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(443180) Then
                    ii = -1
                    Mi = Mi + 1
                    Silent = True
                End If
            ElseIf General.GetField(StaticTables.StringSlotA(x1), 2) = wrapWord(443216) Then
                ii = -1
                Mi = Mi + 1
                Silent = True
            End If
            ' For a matched record, Mi rises by at most one more when any process record has field
            ' 2 equal to the record's field 9 and the required field 6 value; Exit For stops at
            ' the first such hit. For example, 3 matched records, 2 of them with such a process,
            ' give Mi = 5 here.
            If ProbCode = wrapWord(443236) And Silent = True And ReportHelpers.ProcessCount > 0 Then
                Pri = General.GetField(StaticTables.StringSlotA(x1), 9)
                For i1 = 1 To ReportHelpers.ProcessCount
                    If General.GetField(ReportHelpers.ProcessRecords(i1), 2) = Pri Then
                        If General.GetField(ReportHelpers.ProcessRecords(i1), 6) = wrapWord(443242) Then
                            Mi = Mi + 1
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        Dim Ft As Short
        Dim FirstDes As Boolean
        Dim TheLine As Short
        Dim TS As String
        Dim pp As String
        Dim Amount As String
        Dim hh As Short
        Dim TTT As Short
        Dim ProbIndex As Short
        ' Adds 1 to Mi, then replaces any total above 100 with 3. For example, 120 becomes 3,
        ' while 81 stays 81.
        If ii = -1 Then
            Mi = Mi + 1
            If Mi > 100 Then Mi = 3
            ' Ft counts the selected types, from 0 to 7, for the first header line.
            Ft = 0
            If FibType1 = wrapWord(443248) Then Ft = Ft + 1
            If FibType2 = wrapWord(443254) Then Ft = Ft + 1
            If FibType3 = wrapWord(443260) Then Ft = Ft + 1
            If FibType4 = wrapWord(443266) Then Ft = Ft + 1
            If FibType5 = wrapWord(443272) Then Ft = Ft + 1
            If FibType6 = wrapWord(443278) Then Ft = Ft + 1
            If FibType7 = wrapWord(443284) Or FibType7 = wrapWord(443290) Then Ft = Ft + 1
            If Trim(SiteNo) <> "" Then SplitAndProcessEntries(SiteNo, "", StaticTables.OutputFlag)
            If FirstDivPage = False Then
                ' The header lines carry Ft, Mi, RW, RiskNo and RiskName. Two extra lines are
                ' added only when RoomCode is empty.
                General.LKE(wrapWord(443296) & Str(Ft) & wrapWord(443360) & Str(Mi) & wrapWord(443386))
                General.LKE(wrapWord(443392))
                General.LKE(wrapWord(443432) & Str(RW) & wrapWord(443478))
                General.LKE(wrapWord(443486) & RiskNo & wrapWord(443542) & RiskName & wrapWord(443574))
                General.LKE(wrapWord(443670))
                General.LKE(wrapWord(443744))
                General.LKE(wrapWord(443764))
                ReportHelpers.ProcessInputText(wrapWord(443834), StaticTables.OutputFlag)
                General.LKE(wrapWord(443852))
                General.LKE(wrapWord(443888))
                If RoomCode = "" Then
                    General.LKE(wrapWord(443908))
                    General.LKE(wrapWord(443938))
                End If
                General.LKE(wrapWord(443974))
                ReportHelpers.ProcessInputText(wrapWord(444008), StaticTables.OutputFlag)
                ' FF is reused here as a token counter. Tokens are read from GITInstr at positions
                ' 1, 2, … until General.GetField returns "", so sections come out in list order. A
                ' repeated token prints its section twice, and an unknown token prints nothing.
                FirstDes = True
                TheLine = 0
                FF = 0
                Do
                    FF = FF + 1
                    TS = General.GetField(GITInstr, FF)
                    If TS = "" Then Exit Do
                    Select Case TS
                        Case wrapWord(444026)
                            If FibType1 = wrapWord(444032) Then
                                ' FirstDes makes ShowNotice run between sections but not before
                                ' the first one printed, whichever section that turns out to be.
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(444038) & RMul2 & wrapWord(444106) & tr & wrapWord(444160))
                                ' A non-empty caller text in o(11) to o(15) replaces the built-in
                                ' default for types 1 to 5. Types 6 and 7 always use
                                ' MessageBuilder.GetDisplayName(830) and (831).
                                If o(11) <> "" Then
                                    ReportHelpers.ProcessInputText(o(11), StaticTables.OutputFlag)
                                Else
                                    ReportHelpers.ProcessInputText(wrapWord(444168), StaticTables.OutputFlag)
                                End If
                            End If
                        Case wrapWord(444180)
                            If FibType2 = wrapWord(444186) Then
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(444192) & RMul3 & wrapWord(444260) & tr & wrapWord(444314))
                                If o(12) <> "" Then
                                    ReportHelpers.ProcessInputText(o(12), StaticTables.OutputFlag)
                                Else
                                    ReportHelpers.ProcessInputText(wrapWord(444322), StaticTables.OutputFlag)
                                End If
                            End If
                        Case wrapWord(444340)
                            If FibType3 = wrapWord(444346) Then
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(444352) & RMul4 & wrapWord(444420) & tr & wrapWord(444474))
                                If o(13) <> "" Then
                                    ReportHelpers.ProcessInputText(o(13), StaticTables.OutputFlag)
                                Else
                                    ReportHelpers.ProcessInputText(wrapWord(444482), StaticTables.OutputFlag)
                                End If
                            End If
                        Case wrapWord(444504)
                            If FibType4 = wrapWord(444510) Then
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(444516) & RMul5 & wrapWord(444584) & tr & wrapWord(444638))
                                If o(14) <> "" Then
                                    ReportHelpers.ProcessInputText(o(14), StaticTables.OutputFlag)
                                Else
                                    ReportHelpers.ProcessInputText(wrapWord(444646), StaticTables.OutputFlag)
                                End If
                            End If
                        Case wrapWord(444686)
                            If FibType5 = wrapWord(444692) Then
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(444698) & RMul1 & wrapWord(444766) & tr & wrapWord(444820))
                                If o(15) <> "" Then
                                    ReportHelpers.ProcessInputText(o(15), StaticTables.OutputFlag)
                                Else
                                    ReportHelpers.ProcessInputText(wrapWord(444828), StaticTables.OutputFlag)
                                End If
                            End If
                        Case wrapWord(444898)
                            If FibType6 = wrapWord(444904) Then
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(444910) & RMul6 & wrapWord(444978) & tr & wrapWord(445032))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(830), StaticTables.OutputFlag)
                            End If
                        Case wrapWord(445040)
                            If FibType7 = wrapWord(445046) Or FibType7 = wrapWord(445052) Then
                                If FirstDes = False Then
                                    ReportFormatter.ShowNotice()
                                End If
                                FirstDes = False
                                General.LKE(wrapWord(445058) & RMul7 & wrapWord(445126) & tr & wrapWord(445180))
                                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(831), StaticTables.OutputFlag)
                            End If
                    End Select
                Loop
                ' This second pass repeats the first pass's matching so that only the same kinds
                ' of records get detail. Unlike the first pass, the field-2-only branch here does
                ' not change Mi. ii is reset for every record, so it now means "this record
                ' matched".
                For x1 = 1 To StaticTables.ShortSlotB
                    ProbIndex = 0
                    ii = 0
                    If UCase(RoomArea) = wrapWord(445188) Or UCase(RoomArea) = wrapWord(445218) Then
                        If General.GetField(StaticTables.StringSlotA(x1), 2) = wrapWord(445244) And General.GetField(StaticTables.StringSlotA(x1), 3) = wrapWord(445264) Then
                            ii = -1
                            Mi = Mi + 1
                        End If
                    ElseIf UCase(RoomArea) = wrapWord(445270) Or UCase(RoomArea) = wrapWord(445296) Then
                        If General.GetField(StaticTables.StringSlotA(x1), 2) = wrapWord(445318) And General.GetField(StaticTables.StringSlotA(x1), 3) = wrapWord(445338) Then
                            ii = -1
                            Mi = Mi + 1
                        End If
                    ElseIf UCase(RoomArea) = wrapWord(445344) Or UCase(RoomArea) = wrapWord(445358) Then
                        If General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(445374) Or General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(445380) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(445386) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(445402) Then
                            ii = -1
                            Mi = Mi + 1
                        End If
                    ElseIf UCase(RoomArea) = wrapWord(445438) Or UCase(RoomArea) = wrapWord(445452) Then
                        If General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(445468) Or General.GetField(StaticTables.StringSlotA(x1), 7) = wrapWord(445474) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(445480) Or General.GetField(StaticTables.StringSlotA(x1), 7).ToLower() = wrapWord(445496) Then
                            ii = -1
                            Mi = Mi + 1
                        End If
                    ElseIf General.GetField(StaticTables.StringSlotA(x1), 2) = wrapWord(445532) Then
                        ii = -1
                    End If
                    ' For each matched record, GITInstr is walked again, and each selected section
                    ' prints detail from that record's fields. Each piece is preceded by
                    ' ShowNotice.
                    If ii = -1 Then
                        FF = 0
                        Do
                            FF = FF + 1
                            TS = General.GetField(GITInstr, FF)
                            If TS = "" Then Exit Do
                            Select Case TS
                                Case wrapWord(445552)
                                    ' Type 1 prints one of two fixed display names, chosen by
                                    ' whether field 3 equals the tested value. Types 2, 3 and 4
                                    ' print fields 4, 6 and 5 after one text replacement.
                                    If FibType1 = wrapWord(445558) Then
                                        ReportFormatter.ShowNotice()
                                        pp = General.GetField(StaticTables.StringSlotA(x1), 3)
                                        If pp = wrapWord(445564) Then
                                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1200), StaticTables.OutputFlag)
                                        Else
                                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1201), StaticTables.OutputFlag)
                                        End If
                                    End If
                                Case wrapWord(445570)
                                    If FibType2 = wrapWord(445576) Then
                                        ReportFormatter.ShowNotice()
                                        pp = Replace(General.GetField(StaticTables.StringSlotA(x1), 4), wrapWord(445582), wrapWord(445590))
                                        ReportHelpers.ProcessInputText(pp, StaticTables.OutputFlag)
                                    End If
                                Case wrapWord(445598)
                                    If FibType3 = wrapWord(445604) Then
                                        ReportFormatter.ShowNotice()
                                        pp = Replace(General.GetField(StaticTables.StringSlotA(x1), 6), wrapWord(445610), wrapWord(445618))
                                        ReportHelpers.ProcessInputText(pp, StaticTables.OutputFlag)
                                    End If
                                Case wrapWord(445626)
                                    If FibType4 = wrapWord(445632) Then
                                        ReportFormatter.ShowNotice()
                                        pp = Replace(General.GetField(StaticTables.StringSlotA(x1), 5), wrapWord(445638), wrapWord(445646))
                                        ReportHelpers.ProcessInputText(pp, StaticTables.OutputFlag)
                                    End If
                                Case wrapWord(445654)
                                    If FibType5 = wrapWord(445660) Then
                                        ReportFormatter.ShowNotice()
                                        ' Type 5 maps three known field-7 values to caller text in
                                        ' o(16) to o(18), each with its own default. Any other
                                        ' non-empty value is printed as it stands. An empty field
                                        ' falls back to o(19), and then to a default.
                                        pp = General.GetField(StaticTables.StringSlotA(x1), 7)
                                        If pp = wrapWord(445666) Then
                                            If o(16) <> "" Then
                                                ReportHelpers.ProcessInputText(o(16), StaticTables.OutputFlag)
                                            Else
                                                ReportHelpers.ProcessInputText(wrapWord(445672), StaticTables.OutputFlag)
                                            End If
                                        ElseIf pp = wrapWord(445688) Then
                                            If o(17) <> "" Then
                                                ReportHelpers.ProcessInputText(o(17), StaticTables.OutputFlag)
                                            Else
                                                ReportHelpers.ProcessInputText(wrapWord(445694), StaticTables.OutputFlag)
                                            End If
                                        ElseIf pp = wrapWord(445710) Then
                                            If o(18) <> "" Then
                                                ReportHelpers.ProcessInputText(o(18), StaticTables.OutputFlag)
                                            Else
                                                ReportHelpers.ProcessInputText(wrapWord(445716), StaticTables.OutputFlag)
                                            End If
                                        ElseIf pp <> "" Then
                                            ReportHelpers.ProcessInputText(pp, StaticTables.OutputFlag)
                                        ElseIf o(19) <> "" Then
                                            ReportHelpers.ProcessInputText(o(19), StaticTables.OutputFlag)
                                        Else
                                            ReportHelpers.ProcessInputText(wrapWord(445752), StaticTables.OutputFlag)
                                        End If
                                    End If
                                Case wrapWord(445762)
                                    ' TheLine rises for every type-6 token of every matched
                                    ' record, whether or not anything is printed, so numbering
                                    ' runs across records: three matched records give 1, 2 and 3.
                                    ' Printing happens only when FibType6 differs from the tested
                                    ' value, which is the reverse of the equality test used by the
                                    ' other sections.
                                    TheLine = TheLine + 1
                                    If FibType6 <> wrapWord(445768) Then
                                        ReportFormatter.ShowNotice()
                                        ReportHelpers.ProcessInputText(TheLine & MessageBuilder.GetDisplayName(664), StaticTables.OutputFlag)
                                    End If
                                Case wrapWord(445774)
                                    If FibType7 = wrapWord(445780) Or FibType7 = wrapWord(445786) Then
                                        ReportFormatter.ShowNotice()
                                        Amount = wrapWord(445792)
                                        ' Type 7 reads field 11 through
                                        ' ConfigFileReader.GeneralFunctions.GetField, not
                                        ' General.GetField. After one replacement,
                                        ' BuildFieldSummary turns it into the printed text,
                                        ' overwriting the placeholder just stored in Amount.
                                        pp = ConfigFileReader.GeneralFunctions.GetField(StaticTables.StringSlotA(x1), 11)
                                        pp = pp.Replace(wrapWord(445798), wrapWord(445804))
                                        Amount = AsbestosFunctionsHelper.BuildFieldSummary(pp, FibType7, "")
                                        ReportHelpers.ProcessInputText(Amount, StaticTables.OutputFlag)
                                    End If
                            End Select
                        Loop
                        ' When CF is non-empty, it is printed once for each matched record, after
                        ' that record's sections.
                        If CF <> "" Then
                            General.LKE(wrapWord(445810) & CF & wrapWord(445852))
                        End If
                        ' Per record, Silent is reset and reused as a "heading printed" flag. The
                        ' five-line heading is printed only before the first matching process
                        ' record. CopyReportFile then runs for every match, with field 3 of that
                        ' process record and the moisture and line settings prepared above. hh is
                        ' reset to 0 for each record.
                        If ProbCode = wrapWord(445872) Then
                            If ReportHelpers.ProcessCount > 0 Then
                                Pri = General.GetField(StaticTables.StringSlotA(x1), 9)
                                Silent = False
                                hh = 0
                                For i1 = 1 To ReportHelpers.ProcessCount
                                    If General.GetField(ReportHelpers.ProcessRecords(i1), 2) = Pri Then
                                        If General.GetField(ReportHelpers.ProcessRecords(i1), 6) = wrapWord(445878) Then
                                            If Silent = False Then
                                                ReportFormatter.ShowNotice()
                                                General.LKE(wrapWord(445884))
                                                General.LKE(wrapWord(445920))
                                                General.LKE(wrapWord(445958))
                                                General.LKE(wrapWord(446028))
                                                General.LKE(wrapWord(446056))
                                                Silent = True
                                            End If
                                            CopyReportFile(General.GetField(ReportHelpers.ProcessRecords(i1), 3), hh, Moisture1, Moisture2, MinMult, fLines)
                                        End If
                                    End If
                                Next
                                ' The Pasc line is printed only when this record had at least one
                                ' matching process record.
                                If Pasc <> "" And Silent = True Then
                                    General.LKE(wrapWord(446084) & Pasc & wrapWord(446126))
                                End If
                            End If
                        End If
                    End If
                Next
                General.LKE(wrapWord(446146))
                General.LKE(wrapWord(446182))
                ' The two RoomCode checks are mutually exclusive: an empty code prints two fixed
                ' lines, and a non-empty code prints one line containing it.
                If RoomCode = "" Then
                    General.LKE(wrapWord(446252))
                    General.LKE(wrapWord(446288))
                End If
                If RoomCode <> "" Then
                    General.LKE(wrapWord(446324) & RoomCode & wrapWord(446366))
                End If
                ' The pauses come from StaticTables.FloatTable(33) and (34), and each one falls
                ' between the surrounding General.LKE calls.
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(33))
                General.LKE(wrapWord(446386))
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(34))
                General.LKE(wrapWord(446414))
                If VolumeType <> "" Then
                    General.LKE(wrapWord(446448))
                    ' This runs only when VolumeType starts with the tested character and contains
                    ' the second marker after position 1. pp takes the text before the
                    ' wrapWord(446496) string, and VolumeType keeps the text from one character
                    ' past the wrapWord(446502) string. The first character of pp is then dropped.
                    If Left(VolumeType, 1) = wrapWord(446484) And InStr(VolumeType, wrapWord(446490)) > 1 Then

                        pp = Left(VolumeType, InStr(VolumeType, wrapWord(446496)) - 1)
                        VolumeType = Mid(VolumeType, InStr(VolumeType, wrapWord(446502)) + 1)
                        pp = Mid(pp, 2)
                        ' Amount takes the text after the matched substring by skipping its full
                        ' length. It is then cut at the closing marker, and Left keeps that
                        ' marker: a marker at position 5 leaves the first 5 characters.
                        TTT = InStr(pp, wrapWord(446508))
                        If TTT > 0 Then
                            Amount = Mid(pp, TTT + Len(wrapWord(446522)))
                            If InStr(Amount, wrapWord(446536)) > 0 Then Amount = Left(Amount, InStr(Amount, wrapWord(446542)))
                            General.LKE(wrapWord(446548) & Amount & wrapWord(446594))
                        End If
                    End If
                    ' Whatever remains of VolumeType is processed after the optional Amount line,
                    ' so the leading part split off above is not printed twice.
                    ReportHelpers.ProcessInputText(VolumeType, StaticTables.OutputFlag)
                End If
                General.LKE(wrapWord(446602))
            End If
            ' This runs whenever some record matched, even when FirstDivPage suppressed the block
            ' above. It is triggered by either the configuration slot equalling 1 or more than 50
            ' groups.
            If StaticTables.ShortSlotsA(11) = 1 Or ReportHelpers.GroupCount > 50 Then
                General.LKE(wrapWord(446638))
            End If
        Else
            ' No record matched. An empty RoomName is replaced with default text, and only that
            ' name is passed on, so no header or section lines are written.
            If RoomName = "" Then RoomName = wrapWord(446662)
            SplitAndProcessEntries(RoomName, wrapWord(446832), StaticTables.OutputFlag)
        End If

    End Sub

End Module
End Namespace

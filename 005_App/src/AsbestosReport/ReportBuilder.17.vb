' Builds one report by emitting a fixed sequence of text lines through LKE and ProcessInputText,
' most of them taken from the string table by numeric id. WriteReport2 first turns the header
' values in o(2) to o(9) into defaults or range-checked numbers. It then reads report titles from
' LookupTables.StaticTables.TextValueIN to size a repeated block and a column offset. The body is
' written section by section: WriteSection gets a marker picked by a shared flag plus the four
' slash values, and ShowNotice is called between most blocks. Several StaticTables flags are set
' here from ReportHelpers.LineList and stay set afterwards; the end joins optional texts and
' PrimaryPath entries with separators, then pauses before the last lines.
Imports ZalroRel.General
Imports AsbestosReportTools.ReportHelpers
Imports StringTable.StringTable

Namespace AsbestosReport
Partial Module ReportBuilder
    ''' <summary>
    ''' Reads o(2) through o(9), so o needs an upper bound of at least 9; o(0) and o(1) are not read
    ''' here. v is handed unchanged to every ProcessInputText call. The report order is exactly the
    ''' order of the LKE and ProcessInputText calls below, so moving a block moves it in the output.
    ''' </summary>
    Public Sub WriteReport2(ByRef o() As String, ByRef v As Boolean)

        Dim r As String
        Dim sSD As String
        Dim sVisits As String
        Dim sComment As String
        Dim sNoOfVisits As String
        Dim sScan_R1 As String
        Dim sFact_R1 As String
        Dim sScan_R3 As String
        ' iMP is the factor number embedded in the comment row; MP is the column count placed in
        ' the table header.
        Dim iMP As Short
        Dim MP As Short
        ' iDist is the offset written next to the column count; it grows with the number of titles
        ' read.
        Dim iDist As Short
        Dim l As Short
        Dim idx As Short
        ' sTstPos first holds the marker passed to each WriteSection call and is later reused as
        ' the buffer for PrimaryPath.
        Dim sTstPos As String
        ' Holds field 8 of each LineList entry during the flag scans.
        Dim sCrap As String
        Dim sString As String
        Dim sDirect As String
        Dim sScanRA As String
        Dim sSlashRA As String
        Dim sFactorRA As String
        Dim sR1 As String
        Dim sMark1 As String
        Dim sSlashR1 As String
        Dim sMark2 As String
        Dim sSlashR2 As String
        Dim sMark3 As String
        Dim sSlashR3 As String
        Dim sRA As String
        Dim sTitle As String
        Dim s As String
        Dim a As Short
        Dim b As Short
        Dim c As Short
        Dim iField As Short


        ' Positional inputs: 2 visits, 3 factor, 4 analyst comment, 5 to 8 the RA, R1, R2 and R3
        ' slash values, 9 the text for the optional block written before the titles.
        sVisits = o(2)
        sFactorRA = o(3)
        sComment = o(4)
        sSlashRA = o(5)
        sSlashR1 = o(6)
        sSlashR2 = o(7)
        sSlashR3 = o(8)
        sSD = o(9)

        '**Standard texts

        sRA = GetString(527726)
        ' These labels are each paired with sR1 in the seven rows written after the header.
        sMark1 = GetString(527744)
        sMark2 = GetString(527760)
        sMark3 = GetString(527778)
        sScan_R1 = GetString(527794)
        sScan_R3 = GetString(527812)
        sScanRA = GetString(527828)
        sFact_R1 = GetString(527846)
        sR1 = GetString(527862)


        '-------------------------------------------------------------------------
        If sFactorRA = "" Then
            ' iMP defaults to 10 when the factor is empty. Otherwise its leading number is used
            ' only if it lies in 8..20, so "12" gives 12 while "25" or "5" falls back to 10.
            iMP = 10
        Else
            ' Or does not short-circuit, so ParseLeadingNumber runs for both bounds before the
            ' choice is made.
            If ParseLeadingNumber(sFactorRA) < 8 Or ParseLeadingNumber(sFactorRA) > 20 Then
                iMP = 10
            Else
                iMP = CShort(ParseLeadingNumber(sFactorRA))
            End If
        End If

        '---------------------------------------------------------------------------
        If Trim(sVisits) = "" Then
            ' A blank visits field chooses one fixed pair of texts for sNoOfVisits and sDirect.
            sNoOfVisits = GetString(527878)
            sDirect = GetString(527884)
        Else
            ' Values outside 0..9 get a second fixed pair; inside the range both variables receive
            ' the same digits.
            If ParseLeadingNumber(sVisits) < 0 Or ParseLeadingNumber(sVisits) > 9 Then
                sNoOfVisits = GetString(527890)
                sDirect = GetString(527896)
            Else
                ' Str puts a leading space before a non-negative number, so Trim is needed: 3
                ' becomes " 3" and then "3".
                sNoOfVisits = Trim(Str(ParseLeadingNumber(sVisits)))
                sDirect = Trim(Str(ParseLeadingNumber(sVisits)))
            End If
        End If
        '
        '-------------------------------------------------------------------------
        l = -1
        ' If CShort fails on empty, non-numeric or too-large text, the error is swallowed and l
        ' keeps the -1 sentinel. That fails the range test, so the default text stays; fractional
        ' text is rounded by CShort.
        On Error Resume Next
        l = CShort(sSlashRA)
        On Error GoTo 0
        ' The default is assigned first and replaced only when l is 1..30, e.g. "7" stays "7"
        ' while "45" gives the default.
        sSlashRA = GetString(527902)
        If l >= 1 And l <= 30 Then
            sSlashRA = CStr(l)
        End If
        '
        If sSlashR1 = "" Then sSlashR1 = GetString(527910)
        ' sSlashR1 above is only defaulted when empty, with no conversion. R2 and R3 use the same
        ' sentinel pattern as RA but accept any positive value with no upper bound, so "120" is
        ' kept.
        l = -1
        On Error Resume Next
        l = CShort(sSlashR2)
        On Error GoTo 0
        sSlashR2 = GetString(527936)
        If l > 0 Then
            sSlashR2 = CStr(l)
        End If
        l = -1
        On Error Resume Next
        l = CShort(sSlashR3)
        On Error GoTo 0
        sSlashR3 = GetString(527944)
        If l > 0 Then
            sSlashR3 = CStr(l)
        End If

        ' Written only when the text is not blank: it is framed by two LKE lines, with a fixed
        ' processed string after it.
        If Trim(sSD) <> "" Then
            s = GetString(527954)
            LKE(s)
            ProcessInputText(sSD, v)
            s = GetString(528024)
            ProcessInputText(s, v)
            s = GetString(528030)
            LKE(s)

        End If

        '************************************************************************
        '* Start of Titles for each report
        a = 0
        ' setitle is used from index 1; index 0 is allocated but never filled, and a counts the
        ' titles read.
        Dim setitle(a) As String
        ' The replacement works on a copy; TextValueIN itself is left unchanged.
        sTitle = Replace(LookupTables.StaticTables.TextValueIN, GetString(528100), GetString(528108))
        iField = 0
        While True
            iField = iField + 1
            ' Field numbers are passed as text. The first empty field ends the scan, so any titles
            ' after an empty field are ignored.
            r = GetField(sTitle, CStr(iField))
            If r = "" Then
                Exit While
            End If
            a = a + 1
            ReDim Preserve setitle(a)
            setitle(a) = r
        End While

        iDist = 24
        ' With at least one title, a is raised to 3 for 1 or 2 titles, or to one more than the
        ' count otherwise; the added slots stay empty. iDist then grows by a minus 2: 1 title
        ' gives a=3 and iDist 25, and 4 titles give a=5 and iDist 27. With no titles, iDist stays
        ' 24.
        If a > 0 Then
            If a < 3 Then
                a = 3
            Else
                a = a + 1
            End If
            ReDim Preserve setitle(a)
        End If
        If a > 0 Then
            iDist = iDist + (a + 1 - 3)
        End If
        '*      End of Titles for each report

        '************************************************************************

        '**Assign number of columns in table

        MP = 8

        ' MP, always 8 here, and iDist are placed into one header string; Str adds a leading space
        ' to each number.
        s = GetString(528114) & Str(MP) & GetString(528178) & Str(iDist) & GetString(528204)
        LKE(s)

        s = GetString(528210)
        LKE(s)

        '**Analyst's Comment-------------------------------------------------------
        If sComment <> "" Then
            ' iMP is embedded in both branches; only this one carries sComment between its fixed
            ' parts.
            s = GetString(528250) & Str(iMP) & GetString(528296) & sComment & GetString(528320)
            LKE(s)
        Else
            s = GetString(528328) & Str(iMP) & GetString(528374)
            LKE(s)
        End If
        '
        '-------------------------------------------------------------------------

        s = GetString(528382) & sNoOfVisits & GetString(528438) & sDirect & GetString(528470)
        LKE(s)


        s = GetString(528566)
        LKE(s)

        s = GetString(528640)
        LKE(s)
        s = GetString(528678)
        LKE(s)

        s = GetString(528714)
        LKE(s)

        s = GetString(528784)
        LKE(s)

        ' A header row followed by seven rows, each joining one standard label with sR1 between
        ' fixed fragments; ShowNotice runs before each of the seven.
        s = GetString(528812) & sRA & GetString(528880) & sR1 & GetString(528928)
        LKE(s)

        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(528936) + sMark1 + GetString(529004) + sR1 + GetString(529052)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529060) + sMark2 + GetString(529128) + sR1 + GetString(529176)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529184) + sMark3 + GetString(529252) + sR1 + GetString(529300)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529308) + sScan_R1 + GetString(529376) + sR1 + GetString(529424)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529432) + sScan_R3 + GetString(529500) + sR1 + GetString(529548)
        LKE(s)

        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529556) + sScanRA + GetString(529624) + sR1 + GetString(529672)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529680) + sFact_R1 + GetString(529748) + sR1 + GetString(529796)
        LKE(s)

        s = GetString(529804)
        LKE(s)

        s = GetString(529840)
        ProcessInputText(s, v)

        ' Each WriteSection call gets a default marker, swapped for an alternative when a shared
        ' StaticTables value equals a table string; here the test is on TextValueIL.
        sTstPos = GetString(529858)
        If LookupTables.StaticTables.TextValueIL = GetString(529864) Then sTstPos = GetString(529870)
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(529876)
        LKE(s)

        s = GetString(529912)
        LKE(s)

        s = GetString(529950)
        LKE(s)

        s = GetString(529978)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(530170)
        ' Same marker choice, tested on TextValueIM.
        If LookupTables.StaticTables.TextValueIM = GetString(530176) Then sTstPos = GetString(530182)
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(530188)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()


        s = GetString(530208)
        LKE(s)

        s = GetString(530244)
        LKE(s)

        s = GetString(530282)
        LKE(s)

        ' A non-empty TextValueIK is written after a text substitution; otherwise a fixed fallback
        ' is written.
        If LookupTables.StaticTables.TextValueIK <> "" Then
            s = Replace(LookupTables.StaticTables.TextValueIK, GetString(530310), GetString(530318))
            ProcessInputText(s, v)
        Else
            s = GetString(530326)
            ProcessInputText(s, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()


        s = GetString(530336)
        LKE(s)

        s = GetString(530372)
        LKE(s)

        s = GetString(530410)
        LKE(s)
        s = GetString(530438)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        If a > 0 Then
            If a < 3 Then
                a = 3
            Else
                a = a + 1
            End If
            ReDim Preserve setitle(a)

            ' Each slot from 1 to a gets one block. Slots with a non-blank title use one marker
            ' and print the trimmed title; empty padding slots use the other marker.
            For b = 1 To a
                sTstPos = GetString(530564)
                If Trim(setitle(b)) <> "" Then
                    sTstPos = GetString(530570)
                End If
                WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
                App.ReportFiles.ReportFormatter.ShowNotice()

                s = GetString(530576)
                LKE(s)

                s = GetString(530612)
                LKE(s)

                s = GetString(530650)
                LKE(s)
                s = Trim(setitle(b))
                ProcessInputText(s, v)
                App.ReportFiles.ReportFormatter.ShowNotice()
            Next
        Else
            ' With no titles, exactly three blocks are written, each with the same marker and no
            ' title text.
            For b = 1 To 3
                sTstPos = GetString(530678)
                WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
                App.ReportFiles.ReportFormatter.ShowNotice()

                s = GetString(530684)
                LKE(s)

                s = GetString(530720)
                LKE(s)

                s = GetString(530758)
                LKE(s)
                App.ReportFiles.ReportFormatter.ShowNotice()
            Next
        End If
        s = GetString(530786)
        LKE(s)

        s = GetString(530822)
        LKE(s)

        s = GetString(530860)
        LKE(s)

        s = GetString(530888)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(530894)
        ' TextValueIJ picks this marker and also gates the optional texts written in the blocks
        ' that follow.
        If LookupTables.StaticTables.TextValueIJ = GetString(530900) Then sTstPos = GetString(530906)
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()

        s = GetString(530912)
        LKE(s)

        s = GetString(530948)
        LKE(s)

        s = GetString(530986)
        LKE(s)

        s = GetString(531014)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        s = GetString(531110)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()

        s = GetString(531146)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        s = GetString(531166)
        LKE(s)

        s = GetString(531202)
        LKE(s)

        s = GetString(531240)
        LKE(s)

        ' TextValueIO is written only when TextValueIJ matches the table string; the fixed lines
        ' around it are written either way.
        If LookupTables.StaticTables.TextValueIJ = GetString(531268) Then
            ProcessInputText(LookupTables.StaticTables.TextValueIO, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531274)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531310)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531332)
        LKE(s)

        s = GetString(531368)
        LKE(s)

        s = GetString(531406)
        LKE(s)

        If LookupTables.StaticTables.TextValueIJ = GetString(531434) Then
            ProcessInputText(LookupTables.StaticTables.TextValueII, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531440)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531476)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531504)
        LKE(s)

        s = GetString(531540)
        LKE(s)

        s = GetString(531578)
        LKE(s)

        If LookupTables.StaticTables.TextValueIJ = GetString(531606) Then
            ' The processed text is stored back in ObjectSlotDE, so the shared slot holds s as it
            ' stands after ProcessInputText returns.
            s = LookupTables.StaticTables.ObjectSlotDE
            ProcessInputText(s, v)
            LookupTables.StaticTables.ObjectSlotDE = s
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531612)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531648)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531672)
        LKE(s)

        s = GetString(531708)
        LKE(s)

        s = GetString(531746)
        LKE(s)

        If LookupTables.StaticTables.TextValueIJ = GetString(531774) Then
            ProcessInputText(LookupTables.StaticTables.TextValueIS, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531780)
        LKE(s)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531816)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531848)
        LKE(s)

        s = GetString(531884)
        LKE(s)

        s = GetString(531922)
        LKE(s)

        If LookupTables.StaticTables.TextValueIJ = GetString(531950) Then
            ProcessInputText(LookupTables.StaticTables.TextValueIT, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531956)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(531990)
        LKE(s)

        s = GetString(532026)
        LKE(s)

        s = GetString(532064)
        LKE(s)

        If LookupTables.StaticTables.TextValueIJ = GetString(532092) Then
            ProcessInputText(LookupTables.StaticTables.TextValueIR, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532098)
        LKE(s)

        s = GetString(532134)
        LKE(s)

        s = GetString(532172)
        LKE(s)

        s = GetString(532200)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(532258)
        ' TextValueIU is a shared flag. If it does not already hold the test string, it is set
        ' from the area fields: ShortSlotL 3 with a positive AreaValueA, or ShortSlotL 2 with a
        ' non-empty AreaTextA. Failing that, it is set from any LineList entry whose field 8
        ' matches. Once set, it stays set in StaticTables for later readers.
        If LookupTables.StaticTables.TextValueIU <> GetString(532264) Then
            If (LookupTables.StaticTables.ShortSlotL = 3 And LookupTables.StaticTables.AreaValueA > 0) Or (LookupTables.StaticTables.ShortSlotL = 2 And LookupTables.StaticTables.AreaTextA <> "") Then
                LookupTables.StaticTables.TextValueIU = GetString(532270)
            Else
                If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                    ' LineList is read from 1 to LineCount without stopping at the first match;
                    ' every match writes the same value.
                    For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                        sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                        If sCrap = GetString(532276) Then
                            LookupTables.StaticTables.TextValueIU = GetString(532282)
                        End If
                    Next c
                End If
            End If
        End If
        ' The marker switches only when the flag equals this table string, whether it was set just
        ' now or earlier.
        If LookupTables.StaticTables.TextValueIU = GetString(532288) Then
            sTstPos = GetString(532294)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532300)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(532336)
        If LookupTables.StaticTables.TextValueIQ <> GetString(532342) Then
            ' Same pattern as the TextValueIU block, using ShortSlotJ with AreaValueB or
            ' TextValueDI to set TextValueIQ.
            If (LookupTables.StaticTables.ShortSlotJ = 3 And LookupTables.StaticTables.AreaValueB > 0) Or (LookupTables.StaticTables.ShortSlotJ = 2 And LookupTables.StaticTables.TextValueDI <> "") Then
                LookupTables.StaticTables.TextValueIQ = GetString(532348)
            Else
                If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                    For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                        sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                        If sCrap = GetString(532354) Then
                            LookupTables.StaticTables.TextValueIQ = GetString(532360)
                        End If
                    Next c
                End If
            End If
        End If
        If LookupTables.StaticTables.TextValueIQ = GetString(532366) Then
            sTstPos = GetString(532372)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532378)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(532408)
        If LookupTables.StaticTables.TextValueIV <> GetString(532414) Then
            ' TextValueIV is set when TextValueIJ matches a table string, and otherwise from the
            ' LineList field 8 scan.
            If LookupTables.StaticTables.TextValueIJ = GetString(532420) Then
                LookupTables.StaticTables.TextValueIV = GetString(532426)
            Else
                If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                    For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                        sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                        If sCrap = GetString(532432) Then
                            LookupTables.StaticTables.TextValueIV = GetString(532438)
                        End If
                    Next c
                End If
            End If
        End If
        If LookupTables.StaticTables.TextValueIV = GetString(532444) Then
            sTstPos = GetString(532450)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532456)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        sTstPos = GetString(532482)
        ' TextValueIY, and the flags IZ, IX, JA, IW and JB in the sections below, are set only
        ' from the LineList field 8 scan before the marker is chosen.
        If LookupTables.StaticTables.TextValueIY <> GetString(532488) Then
            If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                    sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                    If sCrap = GetString(532494) Then
                        LookupTables.StaticTables.TextValueIY = GetString(532500)
                    End If
                Next c
            End If
        End If
        If LookupTables.StaticTables.TextValueIY = GetString(532506) Then
            sTstPos = GetString(532512)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532518)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532534)
        LKE(s)

        s = GetString(532570)
        LKE(s)

        s = GetString(532608)
        LKE(s)

        s = GetString(532636)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(532698)
        If LookupTables.StaticTables.TextValueIZ <> GetString(532704) Then
            If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                    sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                    If sCrap = GetString(532710) Then
                        LookupTables.StaticTables.TextValueIZ = GetString(532716)
                    End If
                Next c
            End If
        End If
        If LookupTables.StaticTables.TextValueIZ = GetString(532722) Then
            sTstPos = GetString(532728)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532734)
        LKE(s)

        s = GetString(532770)
        LKE(s)

        s = GetString(532808)
        LKE(s)
        s = GetString(532836)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(532856)
        If LookupTables.StaticTables.TextValueIX <> GetString(532862) Then
            If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                    sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                    If sCrap = GetString(532868) Then
                        LookupTables.StaticTables.TextValueIX = GetString(532874)
                    End If
                Next c
            End If
        End If
        If LookupTables.StaticTables.TextValueIX = GetString(532880) Then
            sTstPos = GetString(532886)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(532892)
        LKE(s)

        s = GetString(532928)
        LKE(s)

        s = GetString(532966)
        LKE(s)

        s = GetString(532994)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(533048)
        If LookupTables.StaticTables.TextValueJA <> GetString(533054) Then
            If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                    sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                    If sCrap = GetString(533060) Then
                        LookupTables.StaticTables.TextValueJA = GetString(533066)
                    End If
                Next c
            End If
        End If
        If LookupTables.StaticTables.TextValueJA = GetString(533072) Then
            sTstPos = GetString(533078)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(533084)
        LKE(s)

        s = GetString(533120)
        LKE(s)

        s = GetString(533158)
        LKE(s)

        s = GetString(533186)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(533208)
        If LookupTables.StaticTables.TextValueIW <> GetString(533214) Then
            If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                    sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                    If sCrap = GetString(533220) Then
                        LookupTables.StaticTables.TextValueIW = GetString(533226)
                    End If
                Next c
            End If
        End If
        If LookupTables.StaticTables.TextValueIW = GetString(533232) Then
            sTstPos = GetString(533238)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(533244)
        LKE(s)

        s = GetString(533280)
        LKE(s)

        s = GetString(533318)
        LKE(s)

        s = GetString(533346)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        sTstPos = GetString(533414)
        If LookupTables.StaticTables.TextValueJB <> GetString(533420) Then
            If AsbestosReportTools.ReportHelpers.LineCount > 0 Then
                For c = 1 To AsbestosReportTools.ReportHelpers.LineCount
                    sCrap = GetField(AsbestosReportTools.ReportHelpers.LineList(c), "8")
                    If sCrap = GetString(533426) Then
                        LookupTables.StaticTables.TextValueJB = GetString(533432)
                    End If
                Next c
            End If
        End If
        If LookupTables.StaticTables.TextValueJB = GetString(533438) Then
            sTstPos = GetString(533444)
        End If
        WriteSection(sTstPos, sSlashRA, sSlashR1, sSlashR2, sSlashR3)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(533450)
        LKE(s)

        s = GetString(533486)
        LKE(s)

        s = GetString(533524)
        LKE(s)

        s = GetString(533552)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()
        s = GetString(533570)
        LKE(s)

        s = GetString(533606)
        LKE(s)

        s = GetString(533644)
        LKE(s)

        s = GetString(533672)
        ProcessInputText(s, v)
        App.ReportFiles.ReportFormatter.ShowNotice()

        App.ReportFiles.ReportFormatter.ShowNotice()

        s = GetString(533734)
        LKE(s)

        s = GetString(533770)
        LKE(s)

        s = GetString(533808)
        LKE(s)

        ' w records whether any entry of this list has been written. Every entry after the first
        ' is then preceded by a separator, and a fallback text is written when there were none.
        Dim w As Boolean

        w = False
        ' TextValueGD, TextValueFR and TextValueFT are each written trimmed and only when not
        ' blank; FT gets a substitution before trimming.
        If Trim(LookupTables.StaticTables.TextValueGD) <> "" Then
            s = Trim(LookupTables.StaticTables.TextValueGD)
            ProcessInputText(s, v)
            w = True
        End If

        If Trim(LookupTables.StaticTables.TextValueFR) <> "" Then
            If w Then
                s = GetString(533836)
                ProcessInputText(s, v)
            End If
            s = Trim(LookupTables.StaticTables.TextValueFR)
            ProcessInputText(s, v)
            w = True
        End If

        If Trim(LookupTables.StaticTables.TextValueFT) <> "" Then
            If w Then
                s = GetString(533842)
                ProcessInputText(s, v)
            End If
            s = Trim(Replace(LookupTables.StaticTables.TextValueFT, GetString(533848), GetString(533856)))
            ProcessInputText(s, v)
            w = True
        End If

        ' The text after the first delimiter in PrimaryPath is read as repeated label and value
        ' pairs.
        sTstPos = App.Configuration.ConfigFileReader.PrimaryPath

        If sTstPos <> "" Then
            idx = InStr(sTstPos, GetString(533862))
            sCrap = ""
            If idx > 0 Then
                ' Mid with idx + 1 steps over exactly one character at each match.
                sTstPos = Mid(sTstPos, idx + 1)
                Do
                    idx = InStr(sTstPos, GetString(533868))
                    If idx > 0 Then
                        ' sString is the label before the second delimiter. sDirect takes the
                        ' value up to the third delimiter, or the rest of the text when there is
                        ' none.
                        sString = Left(sTstPos, idx - 1)
                        sTstPos = Mid(sTstPos, idx + 1)
                        idx = InStr(sTstPos, GetString(533874))
                        If idx > 0 Then
                            sDirect = Left(sTstPos, idx - 1)
                            sTstPos = Mid(sTstPos, idx + 1)
                        Else
                            sDirect = sTstPos
                            sTstPos = ""
                        End If
                        ' Pairs with an empty value are skipped and do not set w.
                        If sDirect <> "" Then
                            If w Then
                                s = GetString(533880)
                                ProcessInputText(s, v)
                            End If
                            ' Each pair is written as the trimmed label, a fixed joiner, then the
                            ' trimmed value with a substitution applied.
                            s = Trim(sString) & GetString(533886) & Replace(Trim(sDirect), GetString(533894), GetString(533902))
                            ProcessInputText(s, v)
                            w = True
                        End If

                        ' The loop ends when the remainder is blank or holds no further label
                        ' delimiter, so a trailing fragment without one is dropped.
                        If Trim(sTstPos) = "" Then
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop
            End If
        End If

        ' When neither an optional text nor a PrimaryPath pair was written, a fixed text is
        ' written instead.
        If w = False Then
            s = GetString(533908)
            ProcessInputText(s, v)
        End If

        ' Pauses for the time held in FloatTable(44); the same entry is used once more below, and
        ' FloatTable(45) for the last pause.
        ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(44))

        s = GetString(533920)
        LKE(s)

        s = GetString(533956)
        LKE(s)

        s = GetString(534026)
        LKE(s)

        ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(44))

        s = GetString(534066)
        LKE(s)

        ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(45))

        s = GetString(534094)
        LKE(s)

        s = GetString(534128)
        LKE(s)

        s = GetString(534164)
        ' The closing text goes through ProcessInputText with the same v as every other processed
        ' block.
        ProcessInputText(s, v)

    End Sub
End Module
End Namespace

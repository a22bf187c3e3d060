' Builds two forms of report output from a string array of settings o, sending each line either to
' ZalroRel.General.LKE or through ReportHelpers.ProcessInputText, with nearly all fixed text
' pulled from StringTable by number. Each builder first turns raw settings into size strings,
' falling back to StringTable defaults when a value won't convert or lies out of range. It then
' emits setup lines and alternates section titles with body text. Section titles go through
' WriteSection, which receives the normalised sizes, so every setting must be processed before the
' first section is written. The v flag is passed by reference into every ProcessInputText call in
' both builders.
Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' Needs o to hold entries up to index 10. Sizes from o(2) to o(9) are normalised first, then
    ''' the title and introduction sections are written. Two more sections follow only when o(10)
    ''' matches a StringTable entry, and a closing block is added unless o(8) matches another.
    ''' </summary>
    Public Sub BuildPrimaryReport(ByRef o() As String, ByRef v As Boolean)
        Dim curRFont As Short 'Report font size
        Dim intSet As Short

        'Font Size
        Dim strSet As String = o(2)
        ' An empty or out-of-range report font falls back to 12. Val reads only a leading number,
        ' so "9pt" gives 9 while "25" or "abc" (Val 0) give 12.
        If strSet = "" Then
            curRFont = 12
        Else
            If Val(strSet) < 6 Or Val(strSet) > 20 Then
                curRFont = 12
            Else
                curRFont = Val(strSet)
            End If
        End If

        Dim strSFNM As String 'Sample block font size
        Dim oRepT As String
        Dim strGFNM As String 'Group header font size
        Dim strHFNM As String 'Header font size
        Dim strCFNM As String 'Column header font size
        Dim strDFNM As String 'Data font size

        'Table Data Font Size
        Dim strTFNM As String = o(7)
        ' Start at -1, then let the implicit String-to-Short conversion raise on non-numeric text,
        ' with the error swallowed so intSet stays -1. The string is then reset to its StringTable
        ' default and replaced by the parsed number only when that number is in range. For o(7) =
        ' "10" the result is "10"; for "abc" or "45" it is the default.
        intSet = -1
        On Error Resume Next
        intSet = strTFNM
        On Error GoTo 0
        strTFNM = StringTable.StringTable.GetString(486062)
        If intSet >= 0 And intSet <= 30 Then
            strTFNM = intSet
        End If

        strHFNM = o(4)
        intSet = -1
        On Error Resume Next
        intSet = strHFNM
        On Error GoTo 0
        strHFNM = StringTable.StringTable.GetString(486068)
        ' Header size accepts 1 to 30, unlike the table size, which also allows 0.
        If intSet >= 1 And intSet <= 30 Then
            strHFNM = intSet
        End If

        strGFNM = o(3)
        ' The group size is never parsed: any non-empty text is kept exactly as given, and only an
        ' empty value falls back to a default.
        If strGFNM = "" Then
            strGFNM = StringTable.StringTable.GetString(486076)
        End If

        strCFNM = o(5)
        intSet = -1
        On Error Resume Next
        intSet = strCFNM
        On Error GoTo 0
        strCFNM = StringTable.StringTable.GetString(486102)
        ' Column and data sizes have no upper limit; any positive value is kept, and zero or
        ' unparsable text gives the default.
        If intSet > 0 Then
            strCFNM = intSet
        End If

        strDFNM = o(6)
        intSet = -1
        On Error Resume Next
        intSet = strDFNM
        On Error GoTo 0
        strDFNM = StringTable.StringTable.GetString(486110)
        If intSet > 0 Then
            strDFNM = intSet
        End If

        ' The sample size stays empty unless o(9) yields a number from 6 to 19. An empty value
        ' here suppresses the extra line written after each section title.
        strSFNM = ""
        intSet = -1
        On Error Resume Next
        ' ParseLeadingNumber's result is converted with CDbl and then CShort. Any failure along
        ' the way is swallowed and leaves intSet at -1, so the sample line stays disabled.
        If o(9) <> "" Then intSet = CShort(CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(o(9))))
        On Error GoTo 0
        If intSet > 5 And intSet < 20 Then
            strSFNM = intSet
        End If

        ' strLeg decides between two title strings for each section below. It is read once here
        ' and replaced only inside the o(10) branch.
        Dim strLeg As String = Trim(LookupTables.StaticTables.TextValueF)

        ' The table size is inserted twice into the first setup line.
        Dim strRLine As String = StringTable.StringTable.GetString(486120) & strTFNM & StringTable.StringTable.GetString(486176) & strTFNM & StringTable.StringTable.GetString(486208)
        ZalroRel.General.LKE(strRLine)
        strRLine = StringTable.StringTable.GetString(486304)
        ZalroRel.General.LKE(strRLine)
        strRLine = StringTable.StringTable.GetString(486410)
        ZalroRel.General.LKE(strRLine)

        'Title
        oRepT = StringTable.StringTable.GetString(486516)
        If strLeg = StringTable.StringTable.GetString(486522) Then
            oRepT = StringTable.StringTable.GetString(486528)
        End If
        ' Argument order maps the header, group, column and data sizes onto WriteSection's Tnt,
        ' p311, SW and gd.
        WriteSection(oRepT, strHFNM, strGFNM, strCFNM, strDFNM)
        If strSFNM <> "" Then
            strRLine = StringTable.StringTable.GetString(486534) & strSFNM & StringTable.StringTable.GetString(486580)
            ZalroRel.General.LKE(strRLine)
        End If

        'Introduction
        strRLine = StringTable.StringTable.GetString(486588)
        ' Each section's body comes from MessageBuilder.GetDisplayName, with ids 510 to 513 used
        ' in turn, wrapped by fixed StringTable text.
        AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
        strRLine = App.Dialogs.MessageBuilder.GetDisplayName(510)
        AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
        strRLine = StringTable.StringTable.GetString(486604)
        AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)

        'Title
        oRepT = StringTable.StringTable.GetString(486610)
        If strLeg = StringTable.StringTable.GetString(486616) Then
            oRepT = StringTable.StringTable.GetString(486622)
        End If
        WriteSection(oRepT, strHFNM, strGFNM, strCFNM, strDFNM)
        If strSFNM <> "" Then
            strRLine = StringTable.StringTable.GetString(486628) & strSFNM & StringTable.StringTable.GetString(486674)
            ZalroRel.General.LKE(strRLine)
        End If
        strRLine = StringTable.StringTable.GetString(486682)
        AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
        strRLine = App.Dialogs.MessageBuilder.GetDisplayName(511)
        AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)

        ' The two extra sections are written only when o(10) equals this entry. For them, strLeg
        ' is re-read from ReportHelpers.CurrentSetting, so their titles can differ from those of
        ' the first two sections.
        If o(10) = StringTable.StringTable.GetString(486698) Then
            strLeg = Trim(AsbestosReportTools.ReportHelpers.CurrentSetting)
            strRLine = StringTable.StringTable.GetString(486704)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
            oRepT = StringTable.StringTable.GetString(486710)
            If strLeg = StringTable.StringTable.GetString(486716) Then
                oRepT = StringTable.StringTable.GetString(486722)
            End If
            WriteSection(oRepT, strHFNM, strGFNM, strCFNM, strDFNM)
            If strSFNM <> "" Then
                strRLine = StringTable.StringTable.GetString(486728) & strSFNM & StringTable.StringTable.GetString(486774)
                ZalroRel.General.LKE(strRLine)
            End If
            strRLine = StringTable.StringTable.GetString(486782)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
            strRLine = App.Dialogs.MessageBuilder.GetDisplayName(512)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
            strRLine = StringTable.StringTable.GetString(486798)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
            oRepT = StringTable.StringTable.GetString(486804)
            ' This title test is the reverse of the others: the alternate title is used when
            ' strLeg does not match.
            If strLeg <> StringTable.StringTable.GetString(486810) Then
                oRepT = StringTable.StringTable.GetString(486816)
            End If
            WriteSection(oRepT, strHFNM, strGFNM, strCFNM, strDFNM)
            If strSFNM <> "" Then
                strRLine = StringTable.StringTable.GetString(486822) & strSFNM & StringTable.StringTable.GetString(486868)
                ZalroRel.General.LKE(strRLine)
            End If
            strRLine = StringTable.StringTable.GetString(486876)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
            strRLine = App.Dialogs.MessageBuilder.GetDisplayName(513)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
        End If

        ' The closing pair of lines is skipped only when o(8) equals this entry.
        If o(8) <> StringTable.StringTable.GetString(486892) Then
            strRLine = StringTable.StringTable.GetString(486898)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strRLine, v)
            strRLine = StringTable.StringTable.GetString(486904)
            ZalroRel.General.LKE(strRLine)
        End If

    End Sub

    ''' <summary>
    ''' Needs o entries up to index 13. o(8) is an optional title line and o(3) to o(7) are section
    ''' sizes. o(9) and o(10) override the default body texts, and o(11) adds an optional header
    ''' line. o(12) and o(13) replace the WriteSection headings when both are set.
    ''' </summary>
    Public Sub BuildSecondaryReport(ByRef o() As String, ByRef v As Boolean)
        Dim curRFont As Short 'Report font size
        Dim strHFNM As Short 'Header font size
        Dim strTFNM As Short 'Table Data Font Size
        Dim X0 As Short

        Dim RbpTitle As String = o(8)
        ' Report font follows the same Val rules as BuildPrimaryReport, so "" or "25" give 12;
        ' here the result is actually written out in a setup line.
        Dim strSet As String = o(2)
        Dim strE0pt As String = StringTable.StringTable.GetString(486940)
        Dim strE45pt As String = StringTable.StringTable.GetString(486958)

        'Font Size
        If strSet = "" Then
            curRFont = 12
        Else
            If Val(strSet) < 6 Or Val(strSet) > 20 Then
                curRFont = 12
            Else
                curRFont = Val(strSet)
            End If
        End If

        Dim strTW As String
        Dim oRepT As String
        Dim X5S As String
        Dim X4S As String
        Dim X6S As String
        Dim X7S As String

        'Get Page Settings
        Dim X2S As String = o(3)
        ' Same parse-or-default pattern as BuildPrimaryReport: X2S accepts 0 to 30, X4S accepts 1
        ' to 30, and X6S accepts any positive value.
        X0 = -1
        On Error Resume Next
        X0 = X2S
        On Error GoTo 0
        X2S = StringTable.StringTable.GetString(486978)
        If X0 >= 0 And X0 <= 30 Then
            X2S = X0
        End If

        X4S = o(4)
        X0 = -1
        On Error Resume Next
        X0 = X4S
        On Error GoTo 0
        X4S = StringTable.StringTable.GetString(486984)
        If X0 >= 1 And X0 <= 30 Then
            X4S = X0
        End If

        X5S = o(5)
        ' X5S is kept as text, defaulting only when empty.
        If X5S = "" Then
            X5S = StringTable.StringTable.GetString(486992)
        End If

        X6S = o(6)
        X0 = -1
        On Error Resume Next
        X0 = X6S
        On Error GoTo 0
        X6S = StringTable.StringTable.GetString(487018)
        If X0 > 0 Then
            X6S = X0
        End If

        X7S = o(7)
        ' When o(7) equals this entry it is passed on unparsed, so WriteSection receives it
        ' unchanged as gd. Otherwise it must parse to a positive number or it becomes a default.
        If X7S <> StringTable.StringTable.GetString(487026) Then
            X0 = -1
            On Error Resume Next
            X0 = X7S
            On Error GoTo 0
            X7S = StringTable.StringTable.GetString(487034)
            If X0 > 0 Then
                X7S = X0
            End If
        End If

        'Get Header Font Size
        strHFNM = 2

        'Get Table Font Size
        strTFNM = 2

        strTW = StringTable.StringTable.GetString(487044)

        Dim strLeg As String

        'Set Page
        Dim strs1 As String = StringTable.StringTable.GetString(487060) & Str(strHFNM) & StringTable.StringTable.GetString(487124) & Str(strTFNM) & StringTable.StringTable.GetString(487150)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487156)
        ZalroRel.General.LKE(strs1)
        ' Str prefixes a space to non-negative numbers, so curRFont 12 is inserted as " 12". The
        ' two fixed sizes of 2 in the first setup line are likewise inserted as " 2".
        strs1 = StringTable.StringTable.GetString(487196) & Str(curRFont) & StringTable.StringTable.GetString(487242)
        ZalroRel.General.LKE(strs1)
        ' The title line is written only when o(8) is non-empty.
        If RbpTitle <> "" Then
            strs1 = StringTable.StringTable.GetString(487250) & RbpTitle & StringTable.StringTable.GetString(487292)
            ZalroRel.General.LKE(strs1)
        End If
        strs1 = StringTable.StringTable.GetString(487300) & X2S & StringTable.StringTable.GetString(487356) & X2S & StringTable.StringTable.GetString(487388)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487484)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487558)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487578)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487648)
        AsbestosReportTools.ReportHelpers.ProcessInputText(strs1, v)
        strs1 = StringTable.StringTable.GetString(487666) & strE0pt & StringTable.StringTable.GetString(487734) & strTW & StringTable.StringTable.GetString(487782)
        ZalroRel.General.LKE(strs1)
        App.ReportFiles.ReportFormatter.ShowNotice()
        strs1 = StringTable.StringTable.GetString(487790) & strE45pt & StringTable.StringTable.GetString(487858) & strTW & StringTable.StringTable.GetString(487906)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487914)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(487950)
        AsbestosReportTools.ReportHelpers.ProcessInputText(strs1, v)

        'Title
        strLeg = Trim(LookupTables.StaticTables.TextValueF)
        oRepT = StringTable.StringTable.GetString(487968)
        If strLeg = StringTable.StringTable.GetString(487974) Then
            oRepT = StringTable.StringTable.GetString(487980)
        End If

        ' When both o(12) and o(13) are supplied, one of them is sent as input text in place of
        ' WriteSection: o(12) when the chosen title equals this entry, o(13) otherwise. If only
        ' one is set, WriteSection is used with the X sizes.
        If o(12) <> "" And o(13) <> "" Then
            If oRepT = StringTable.StringTable.GetString(487986) Then
                AsbestosReportTools.ReportHelpers.ProcessInputText(o(12), v)
            Else
                AsbestosReportTools.ReportHelpers.ProcessInputText(o(13), v)
            End If
        Else
            WriteSection(oRepT, X4S, X5S, X6S, X7S)
        End If
        'Content
        App.ReportFiles.ReportFormatter.ShowNotice()
        ' A non-empty o(9) replaces the default body text from GetDisplayName(510); o(10) does the
        ' same for 511 in the next section.
        If o(9) <> "" Then
            AsbestosReportTools.ReportHelpers.ProcessInputText(o(9), v)
        Else
            strs1 = App.Dialogs.MessageBuilder.GetDisplayName(510)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strs1, v)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()

        'Title
        oRepT = StringTable.StringTable.GetString(487992)
        If strLeg = StringTable.StringTable.GetString(487998) Then
            oRepT = StringTable.StringTable.GetString(488004)
        End If
        If o(12) <> "" And o(13) <> "" Then
            If oRepT = StringTable.StringTable.GetString(488010) Then
                AsbestosReportTools.ReportHelpers.ProcessInputText(o(12), v)
            Else
                AsbestosReportTools.ReportHelpers.ProcessInputText(o(13), v)
            End If
        Else
            WriteSection(oRepT, X4S, X5S, X6S, X7S)
        End If
        App.ReportFiles.ReportFormatter.ShowNotice()
        If o(10) <> "" Then
            AsbestosReportTools.ReportHelpers.ProcessInputText(o(10), v)
        Else
            strs1 = App.Dialogs.MessageBuilder.GetDisplayName(511)
            AsbestosReportTools.ReportHelpers.ProcessInputText(strs1, v)
        End If

        'Page header
        strs1 = StringTable.StringTable.GetString(488016)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(488052)
        ZalroRel.General.LKE(strs1)

        ' The optional o(11) is wrapped between two fixed pieces and written only when non-empty.
        If o(11) <> "" Then
            strs1 = StringTable.StringTable.GetString(488122) & o(11) & StringTable.StringTable.GetString(488164)
            ZalroRel.General.LKE(strs1)
        End If

        ' WaitSeconds pauses for durations taken from FloatTable entries 5 and 6, splitting the
        ' final lines into timed steps.
        ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(5))
        strs1 = StringTable.StringTable.GetString(488184)
        ZalroRel.General.LKE(strs1)
        strs1 = StringTable.StringTable.GetString(488212)
        ZalroRel.General.LKE(strs1)
        ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(6))

        strs1 = StringTable.StringTable.GetString(488246)
        ZalroRel.General.LKE(strs1)

    End Sub

    ''' <summary>
    ''' Writes a section heading. Tnt and p311 go into two fixed lines, then pt5 selects a branch. A
    ''' pt5 equal to the first entry writes three lines using p311 and SW. Any other title writes
    ''' three lines using p311 and gd, unless gd equals a given entry, in which case nothing more is
    ''' written. All parameters are ByRef, but none is assigned.
    ''' </summary>
    Public Sub WriteSection(ByRef pt5 As String, ByRef Tnt As String, ByRef p311 As String, ByRef SW As String, ByRef gd As String)

        Dim strs1 As String = StringTable.StringTable.GetString(488282) & Tnt _
                               & StringTable.StringTable.GetString(488328) 'Column Headings
        ZalroRel.General.LKE(strs1)

        strs1 = StringTable.StringTable.GetString(488336) & p311 _
                                   & StringTable.StringTable.GetString(488378) 'Data Font
        ZalroRel.General.LKE(strs1)

        Select Case pt5
            Case StringTable.StringTable.GetString(488386)
                strs1 = StringTable.StringTable.GetString(488392) & p311 _
                       & StringTable.StringTable.GetString(488442) & SW _
                       & StringTable.StringTable.GetString(488476)
                ZalroRel.General.LKE(strs1)
                strs1 = StringTable.StringTable.GetString(488484)
                ZalroRel.General.LKE(strs1)
                strs1 = StringTable.StringTable.GetString(488560)
                ZalroRel.General.LKE(strs1)
            Case Else
                If gd <> StringTable.StringTable.GetString(488614) Then
                    strs1 = StringTable.StringTable.GetString(488622) & p311 _
                           & StringTable.StringTable.GetString(488672) & gd _
                           & StringTable.StringTable.GetString(488706)
                    ZalroRel.General.LKE(strs1)
                    strs1 = StringTable.StringTable.GetString(488714)
                    ZalroRel.General.LKE(strs1)
                    strs1 = StringTable.StringTable.GetString(488790)
                    ZalroRel.General.LKE(strs1)
                End If
        End Select

    End Sub

End Module
End Namespace

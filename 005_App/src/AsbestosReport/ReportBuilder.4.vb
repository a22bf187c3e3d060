' Builds one block of the asbestos report from an already split input record, passing lines to
' ZalroRel.General.LKE and ReportHelpers.ProcessInputText. The record fields are first checked and
' turned into display text, with StringTable defaults for anything missing or out of range. A
' seven-character flag string then decides which of seven near-identical sections are written.
' Each section calls WriteSection with the same size and standard values, and the current
' investigation plan's Pre2017 field chooses both the default flags and some message texts. The
' status flag is passed by reference to every ProcessInputText call and is never read here.
Imports App.Configuration
Imports App.Dialogs
Imports AsbestosReportTools
Imports LookupTables
Imports RALVORIA.Asbestos.Investigation

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' parts must have at least eleven elements: indexes 3 to 10 are read, and only the read of
    ''' parts(9) is covered by error suppression. parts is never changed here.
    ''' </summary>
    Public Sub WriteReport3(ByRef parts() As String, ByRef status As Boolean)

        Dim value As Short
        Dim levels, standardText, imageName, lengthText, widthText, heightText, sectionFlags As String

        levels = parts(7)
        ' Pre-setting -1 is the failure marker. Under On Error Resume Next, an unparsable or
        ' overflowing string leaves value unchanged. For example, "abc" or "40000", which is
        ' beyond the Short range, both keep -1 and fall back to the default.
        value = -1
        On Error Resume Next
        value = CShort(levels)
        On Error GoTo 0

        ' Only whole values 0 to 30 replace the default level text. For example, "12" gives "12"
        ' and "31" gives the table default.
        levels = StringTable.StringTable.GetString(484748)
        If value >= 0 And value <= 30 Then levels = CStr(value)

        lengthText = parts(4)
        value = -1
        On Error Resume Next
        value = CShort(lengthText)
        On Error GoTo 0

        ' The length range starts at 1, unlike the level range, so "0" is rejected here.
        lengthText = StringTable.StringTable.GetString(484754)
        If value >= 1 And value <= 30 Then lengthText = CStr(value)

        standardText = parts(3)
        ' An empty standard field is replaced with a default, but any non-empty text passes
        ' through unchecked.
        If standardText = "" Then standardText = StringTable.StringTable.GetString(484762)

        widthText = parts(5)
        value = -1
        On Error Resume Next
        value = CShort(widthText)
        On Error GoTo 0

        widthText = StringTable.StringTable.GetString(484788)
        ' Width and height have no upper limit, only a positive test. Negative or zero input gets
        ' the default.
        If value > 0 Then widthText = CStr(value)

        heightText = parts(6)
        value = -1
        On Error Resume Next
        value = CShort(heightText)
        On Error GoTo 0

        heightText = StringTable.StringTable.GetString(484796)
        If value > 0 Then heightText = CStr(value)

        Dim randomText As String

        randomText = ""
        ' The read of parts(9) sits inside the suppressed region, so a missing element also leaves
        ' value at -1. CShort rounds half to even. If the parsed number is 5.5, CDbl gives 5.5 and
        ' CShort gives 6, which passes the range test below.
        value = -1
        On Error Resume Next
        If parts(9) <> "" Then value = CShort(CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(parts(9))))
        On Error GoTo 0

        ' randomText stays empty unless the value is 6 to 19. An empty randomText skips every
        ' random-line write in the sections.
        If value > 5 And value < 20 Then randomText = CStr(value)

        sectionFlags = ""
        If parts(10) <> "" Then sectionFlags = parts(10)
        ' A flag field whose first seven characters match this table string counts as unset. It
        ' then falls to the plan-based default, just like an empty field.
        If Left(sectionFlags, 7) = StringTable.StringTable.GetString(484806) Then sectionFlags = ""
        If sectionFlags = "" Then
            ' ConfigFileReader.CurrentIndex selects the investigation plan, so it must be valid
            ' before this call. The same plan is checked again in sections 1 and 2.
            If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetString(484824) Then
                sectionFlags = StringTable.StringTable.GetString(484830)
            Else
                sectionFlags = StringTable.StringTable.GetString(484848)
            End If
        End If

        Dim basePath As String
        ' A blank TextValueE leaves basePath empty, with no prefix or trailing separator added.
        basePath = Trim(StaticTables.TextValueE)
        If basePath <> "" Then
            basePath = StringTable.StringTable.GetString(484866) & basePath
            ' The trailing character is appended only when it is missing, so it is never doubled.
            If Right(basePath, 1) <> StringTable.StringTable.GetString(484872) Then basePath = basePath & StringTable.StringTable.GetString(484878)
        End If

        Dim line As String

        ' The checked level text is inserted twice into this opening line. These three header
        ' lines are written whether or not any section is enabled.
        line = StringTable.StringTable.GetString(484884) & levels & StringTable.StringTable.GetString(484940) & levels & StringTable.StringTable.GetString(484972)
        ZalroRel.General.LKE(line)
        line = StringTable.StringTable.GetString(485068)
        ZalroRel.General.LKE(line)

        line = StringTable.StringTable.GetString(485174)
        ZalroRel.General.LKE(line)

        ' Each flag position gates one section: position 1 here, up to position 7. Mid past the
        ' end of a short flag string yields "", which is then compared against the table string.
        If Mid(sectionFlags, 1, 1) <> StringTable.StringTable.GetString(485280) Then
            imageName = StringTable.StringTable.GetString(485286)
            ' The image name switches to an alternate when basePath contains a marker substring.
            ' Each section has its own pair of names and its own marker.
            If InStr(basePath, StringTable.StringTable.GetString(485292)) > 0 Then imageName = StringTable.StringTable.GetString(485302)
            ' The first section writes no heading through ProcessInputText before WriteSection,
            ' unlike sections 2 to 7.
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485308) & randomText & StringTable.StringTable.GetString(485354)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485362)
            ReportHelpers.ProcessInputText(line, status)
            ' Sections 1 and 2 choose their closing display text from the plan's Pre2017 value
            ' (500/505 and 501/506). Sections 3 to 7 always use a single fixed message number.
            If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetString(485378) Then
                line = MessageBuilder.GetDisplayName(500)
                ReportHelpers.ProcessInputText(line, status)
            Else
                line = MessageBuilder.GetDisplayName(505)
                ReportHelpers.ProcessInputText(line, status)
            End If
        End If
        ' Section 2 follows the same pattern as section 1, adding a leading ProcessInputText
        ' heading.
        If Mid(sectionFlags, 2, 1) <> StringTable.StringTable.GetString(485384) Then
            line = StringTable.StringTable.GetString(485390)
            ReportHelpers.ProcessInputText(line, status)
            imageName = StringTable.StringTable.GetString(485396)
            If InStr(basePath, StringTable.StringTable.GetString(485402)) > 0 Then imageName = StringTable.StringTable.GetString(485412)
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485418) & randomText & StringTable.StringTable.GetString(485464)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485472)
            ReportHelpers.ProcessInputText(line, status)
            If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetString(485488) Then
                line = MessageBuilder.GetDisplayName(501)
                ReportHelpers.ProcessInputText(line, status)
            Else
                line = MessageBuilder.GetDisplayName(506)
                ReportHelpers.ProcessInputText(line, status)
            End If
        End If
        If Mid(sectionFlags, 3, 1) <> StringTable.StringTable.GetString(485494) Then
            line = StringTable.StringTable.GetString(485500)
            ReportHelpers.ProcessInputText(line, status)
            imageName = StringTable.StringTable.GetString(485506)
            If InStr(basePath, StringTable.StringTable.GetString(485512)) > 0 Then imageName = StringTable.StringTable.GetString(485522)
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485528) & randomText & StringTable.StringTable.GetString(485574)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485582)
            ReportHelpers.ProcessInputText(line, status)
            ' Sections 3 to 7 use display names 502, 503, 504, 507 and 508. This ties the sixth
            ' and seventh sections to numbers after the plan-dependent 505 and 506.
            line = MessageBuilder.GetDisplayName(502) : ReportHelpers.ProcessInputText(line, status)
        End If
        If Mid(sectionFlags, 4, 1) <> StringTable.StringTable.GetString(485598) Then
            line = StringTable.StringTable.GetString(485604)
            ReportHelpers.ProcessInputText(line, status)
            imageName = StringTable.StringTable.GetString(485610)
            If InStr(basePath, StringTable.StringTable.GetString(485616)) > 0 Then imageName = StringTable.StringTable.GetString(485626)
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485632) & randomText & StringTable.StringTable.GetString(485678)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485686)
            ReportHelpers.ProcessInputText(line, status)
            line = MessageBuilder.GetDisplayName(503) : ReportHelpers.ProcessInputText(line, status)
        End If
        If Mid(sectionFlags, 5, 1) <> StringTable.StringTable.GetString(485702) Then
            line = StringTable.StringTable.GetString(485708)
            ReportHelpers.ProcessInputText(line, status)
            imageName = StringTable.StringTable.GetString(485714)
            If InStr(basePath, StringTable.StringTable.GetString(485720)) > 0 Then imageName = StringTable.StringTable.GetString(485730)
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485736) & randomText & StringTable.StringTable.GetString(485782)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485790)
            ReportHelpers.ProcessInputText(line, status)
            line = MessageBuilder.GetDisplayName(504) : ReportHelpers.ProcessInputText(line, status)
        End If
        If Mid(sectionFlags, 6, 1) <> StringTable.StringTable.GetString(485806) Then
            line = StringTable.StringTable.GetString(485812)
            ReportHelpers.ProcessInputText(line, status)
            imageName = StringTable.StringTable.GetString(485818)
            If InStr(basePath, StringTable.StringTable.GetString(485824)) > 0 Then imageName = StringTable.StringTable.GetString(485834)
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485840) & randomText & StringTable.StringTable.GetString(485886)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485894)
            ReportHelpers.ProcessInputText(line, status)
            line = MessageBuilder.GetDisplayName(507) : ReportHelpers.ProcessInputText(line, status)
        End If
        ' The seventh section reads the last flag character. A flag string longer than seven
        ' characters has its extra characters ignored.
        If Mid(sectionFlags, 7, 1) <> StringTable.StringTable.GetString(485910) Then
            line = StringTable.StringTable.GetString(485916)
            ReportHelpers.ProcessInputText(line, status)
            imageName = StringTable.StringTable.GetString(485922)
            If InStr(basePath, StringTable.StringTable.GetString(485928)) > 0 Then imageName = StringTable.StringTable.GetString(485938)
            WriteSection(imageName, lengthText, standardText, widthText, heightText)
            If randomText <> "" Then
                line = StringTable.StringTable.GetString(485944) & randomText & StringTable.StringTable.GetString(485990)
                ZalroRel.General.LKE(line)
            End If
            line = StringTable.StringTable.GetString(485998)
            ReportHelpers.ProcessInputText(line, status)
            line = MessageBuilder.GetDisplayName(508)
            ReportHelpers.ProcessInputText(line, status)
        End If
        ' The trailing lines depend on parts(8), not on the flag string. They are written after
        ' all enabled sections, so they always come last in this block.
        If parts(8) <> StringTable.StringTable.GetString(486014) Then
            line = StringTable.StringTable.GetString(486020)
            ReportHelpers.ProcessInputText(line, status)
            line = StringTable.StringTable.GetString(486026)
            ZalroRel.General.LKE(line)
        End If

    End Sub

End Module
End Namespace

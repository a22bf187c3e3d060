' Emits the body of a borderless, fixed-layout WordprocessingML table for an asbestos analysis
' report, driven by the string array o, whose slots 2 through 20 hold sizes, counts, flags and
' text. BuildReport3 first turns the numeric options into strings, each with a fallback default.
' It then sends a long, strictly ordered run of row literals to General.LKE and
' ReportHelpers.ProcessInputText, with ReportFormatter.ShowNotice calls placed between them. The
' rows form six sections, and a seventh under a scheme-group and o(9) test. Each section starts
' with WriteSection, using the same four normalised values, and ends with the markup held in one
' of o(11) to o(17), or an empty row when that slot is empty. The o(10) value decides which spacer
' rows, headings and notices each section gets, and v is passed ByRef to every ProcessInputText
' call.
Imports ZalroRel
Imports AsbestosReportTools
Imports App.ReportFiles
Imports App.Configuration
Imports LookupTables
Imports ReportDiagnostics

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' o must have an upper bound of at least 20, because slots 2 through 20 are indexed directly.
    ''' No element of o and no value of v is assigned here; v only travels ByRef into
    ''' ProcessInputText. The order of the emitted rows is the document layout, so adding, removing
    ''' or moving one call shifts every row after it.
    ''' </summary>
    Public Sub BuildReport3(ByRef o() As String, ByRef v As Boolean)
        ' aa is a Short scratch value for testing each numeric option. x holds the size written to
        ' w:sz. y and z hold the two grid column widths in hundreds. w holds the hours value
        ' parsed from o(19).
        Dim ah, ai, aj, ak, al, am As String, aa As Short, w As Double, x, y, z As Short
        ' ab is the text shown after "For: " in the bold rows, and ac is the raw size text taken
        ' from o(2).
        Dim ab = o(8), ac = o(2)
        ' ad, ae and af become the first three Title cells further down; their vbCrLf breaks stay
        ' embedded inside the w:t text.
        Dim ad = "Method is a continuous process of extracting fibres from the Bulk Sample without using liquids.  This" & vbCrLf & "technique does not breakdown Asbestos Cement materials so will not release cement dust or extricate" & vbCrLf & "Calcium Silicate Hydrates.  It is particularly useful for containing the release of Coated Man Made" & vbCrLf & "Mineral Fibres containing a silica based binder. Coated Man Made Mineral Fibres also lend themselves" & vbCrLf & "to this type of analysis due to the large nature of the fibres. If this is unsatisfactory Ashing, Digestion or a" & vbCrLf & "combination of both as detailed below can be used."
        Dim ae = "Asbestos Materials  are  usually soluble within  OXFAM deionised water.  One advantage of" & vbCrLf & "digesting asbestos containing material is that any asbestos fibres become available, unlike dispersion" & vbCrLf & "only which releases only surface fibres.  The main disadvantages are that the re-aggregation of" & vbCrLf & "asbestos fibres can cause large matrices of fibres if it occurs not all of the fibres will be available, this" & vbCrLf & "would be a significant disadvantage in a quantitative analysis."
        Dim af = "Ashing ('Direct Preparation') is a process whereby the material under analysis is subjected to Plasma" & vbCrLf & "Etching or Muffle Oven which reduces the bulk of the Organic Material.  This process is unsuitable" & vbCrLf & "for quantitfaction as it causes polymerisation of the remaining matrix resulting in turn in sheets of matrix" & vbCrLf & "in which fibres will be trapped. (For this reason 'Plasma Aching when used for direct analysis must be" & vbCrLf & "limited to one 2 Hour run).  Ashing should not be used as a method of choice."
        ' ag becomes the fourth Title cell. It keeps this default unless o(19) yields a number
        ' strictly between 4 and 20.
        Dim ag = "For Works Completed"
        If o(19) <> "" Then
            ' w starts at -1 so that, if ParseLeadingNumber or CDbl raises an error, Resume Next
            ' leaves w out of range and ag keeps its default.
            w = -1
            On Error Resume Next
            w = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(o(19)))
            ' Error handling is restored straight away, so failures in the rest of the method are
            ' raised normally instead of being skipped.
            On Error GoTo 0
            ' Both bounds are exclusive. A parsed 8 gives "8 Hours", while 4, 20 or a failed parse
            ' (-1) keep "For Works Completed".
            If w > 4 And w < 20 Then
                ag = CStr(w) & " Hours"
            End If
        End If
        ' x comes from o(2). Empty text, or a Val outside 6..20, gives 12. So "abc" (Val 0) gives
        ' 12, "25" gives 12, and "14pt" (Val 14) gives 14.
        If ac = "" Then
            x = 12
        Else
            If Val(ac) < 6 Or Val(ac) > 20 Then
                x = 12
            Else
                ' CShort rounds a fractional value to the nearest even whole number, so a Val of
                ' 9.5 becomes 10.
                x = CShort(Val(ac))
            End If
        End If

        ' Each numeric option below follows one pattern. aa is preset to -1, and the implicit
        ' String-to-Short assignment runs under Resume Next, so empty, non-numeric or out-of-range
        ' text leaves aa at -1. The variable is then overwritten with its default and only
        ' restored from aa if aa passes the range check.
        Dim an = o(3)
        aa = -1
        On Error Resume Next
        aa = an
        On Error GoTo 0
        an = "13"
        ' an accepts 0 through 30. "7" and " 07" both come back as "7" through CStr(aa), while
        ' "31", "" or "x" give "13".
        If (aa >= 0) And (aa <= 30) Then an = CStr(aa)
        ak = o(4)
        aa = -1
        On Error Resume Next
        aa = ak
        On Error GoTo 0
        ak = "16"
        ' ak accepts 1 through 30, unlike an, so an input of 0 falls back to "16" here.
        If (aa >= 1) And (aa <= 30) Then ak = CStr(aa)
        aj = o(5)
        ' aj is only defaulted when empty; any other text, numeric or not, goes to WriteSection as
        ' entered.
        If aj = "" Then aj = "1"
        al = o(6)
        aa = -1
        On Error Resume Next
        aa = al
        On Error GoTo 0
        al = "5"
        ' al has no upper bound apart from the Short range, so any positive value is kept, while
        ' 0, negatives or unparseable text give "5".
        If aa > 0 Then al = CStr(aa)
        am = o(7)
        ' The literal "None" skips parsing and reaches WriteSection unchanged; any other value
        ' must be a positive Short or it becomes "20".
        If am <> "None" Then
            aa = -1
            On Error Resume Next
            aa = am
            On Error GoTo 0
            am = "20"
            If aa > 0 Then am = CStr(aa)
        End If
        ' z grows from 6 to 7 under the same test that gates the optional seventh section near the
        ' end, so the two conditions must be changed together.
        y = 4 : z = 6
        ' When OfficeLatestSchemeGroup is shorter than two characters, Mid returns an empty
        ' string, which is not "C", so o(9) alone decides.
        If (Mid(ReportHelpers.OfficeLatestSchemeGroup, 2, 1) <> "C" And Trim(o(9)) = "Top") Then z += 1
        ' ah fills the second, Left-styled paragraph of each of the four Title cells, and stays
        ' empty throughout this method.
        ah = ""

        ' The literal starts by closing a paragraph and a wx:sub-section, so it must follow markup
        ' that left both open. It then opens a table with no borders, fixed layout and 10-twip
        ' top, left and right cell margins. Str puts a space before non-negative numbers, so the
        ' grid widths come out as " 400" and " 600", or " 700" when z was widened.
        General.LKE("</w:p></wx:sub-section><w:tbl><w:tblPr><w:tblW w:w=" & Chr(34) & "0" & Chr(34) & " w:type=" & Chr(34) & "auto" & Chr(34) & " w:width=" & Chr(34) & "0" & Chr(34) & "/><w:tblBorders><w:top w:val=" & Chr(34) & "none" & Chr(34) & " w:sz=" & Chr(34) & "0" & Chr(34) & " wx:bdrwidth=" & Chr(34) & "0" & Chr(34) & " w:space=" & Chr(34) & "0" & Chr(34) & " w:color=" & Chr(34) & "auto" & Chr(34) & "/><w:left w:val=" & Chr(34) & "none" & Chr(34) & " w:sz=" & Chr(34) & "0" & Chr(34) & " wx:bdrwidth=" & Chr(34) & "0" & Chr(34) & " w:space=" & Chr(34) & "0" & Chr(34) & " w:color=" & Chr(34) & "auto" & Chr(34) & "/><w:bottom w:val=" & Chr(34) & "none" & Chr(34) & " w:sz=" & Chr(34) & "0" & Chr(34) & " wx:bdrwidth=" & Chr(34) & "0" & Chr(34) & " w:space=" & Chr(34) & "0" & Chr(34) & " w:color=" & Chr(34) & "auto" & Chr(34) & "/><w:right w:val=" & Chr(34) & "none" & Chr(34) & " w:sz=" & Chr(34) & "0" & Chr(34) & " wx:bdrwidth=" & Chr(34) & "0" & Chr(34) & " w:space=" & Chr(34) & "0" & Chr(34) & " w:color=" & Chr(34) & "auto" & Chr(34) & "/><w:inside-h w:val=" & Chr(34) & "none" & Chr(34) & " w:sz=" & Chr(34) & "0" & Chr(34) & " wx:bdrwidth=" & Chr(34) & "0" & Chr(34) & " w:space=" & Chr(34) & "0" & Chr(34) & " w:color=" & Chr(34) & "auto" & Chr(34) & "/><w:inside-v w:val=" & Chr(34) & "none" & Chr(34) & " w:sz=" & Chr(34) & "0" & Chr(34) & " wx:bdrwidth=" & Chr(34) & "0" & Chr(34) & " w:space=" & Chr(34) & "0" & Chr(34) & " w:color=" & Chr(34) & "auto" & Chr(34) & "/></w:tblBorders><w:tblLayout w:type=" & Chr(34) & "FIXED" & Chr(34) & "/><w:tblCellMar><w:top w:w=" & Chr(34) & "10" & Chr(34) & " w:type=" & Chr(34) & "dxa" & Chr(34) & "/><w:left w:w=" & Chr(34) & "10" & Chr(34) & " w:type=" & Chr(34) & "dxa" & Chr(34) & "/><w:right w:w=" & Chr(34) & "10" & Chr(34) & " w:type=" & Chr(34) & "dxa" & Chr(34) & "/></w:tblCellMar></w:tblPr><w:tblGrid>" & _
            "<w:gridCol w:w=" & Chr(34) & Str(y) & "00" & Chr(34) & "/><w:gridCol w:w=" & Chr(34) & Str(z) & "00" & Chr(34) & "/></w:tblGrid>")
        General.LKE("<wx:sub-section>")
        ' w:sz counts in half-points, so the default x of 12 gives this otherwise empty first row
        ' a 6-point size. Str again yields " 12".
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/><w:rPr><w:sz w:val=" & Chr(34) & Str(x) & Chr(34) & "/></w:rPr></w:pPr></w:p></w:tc></w:tr>")
        ' The bold "For:" row appears only when o(8) is non-empty. The same row is repeated inside
        ' the Prosulti and ADept branches further down.
        If ab <> "" Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/><w:rPr><w:sz w:val=" & Chr(34) & "22" & Chr(34) & "/></w:rPr></w:pPr><w:r><w:rPr><w:b/></w:rPr><w:t>For: " & ab & "</w:t></w:r></w:p></w:tc></w:tr>")
        End If
        ' The escaped &lt;ORDINAL&gt; reaches the document as the literal text <ORDINAL>, not as a
        ' tag. With the default an of 13, the cell reads 13/13<ORDINAL>.
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr><w:r><w:t>" & an & "/" & an & _
            "&lt;ORDINAL&gt;</w:t></w:r></w:p></w:tc></w:tr>")

        ' Three empty TestDate rows always follow the ordinal row.
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ' The o(10) value "Stare Decisis" adds two more TestDate rows, giving five.
        If o(10) = "Stare Decisis" Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        End If
        ' Empty rows go either to General.LKE or to ReportHelpers.ProcessInputText with v. Keep
        ' each call as written, because only the ProcessInputText calls carry v.
        ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ' This Beta/Alpha test recurs throughout: those two o(10) values skip the spacer, and
        ' every other value, including empty, gets it.
        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
        ' First of four Title cells (ad, ae, af, ag). Each is a Title paragraph followed by a Left
        ' paragraph holding ah.
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Title" & Chr(34) & "/></w:pPr><w:r><w:t>" & ad & "</w:t></w:r></w:p><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr><w:r><w:t>" & ah & "</w:t></w:r></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ' When o(20) is "Yes", an extra spacer appears here. Unless o(10) is "Siclitan", it also
        ' adds one before the second and third sections.
        If o(20) = "Yes" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ' ShowNotice takes no arguments, so its position between rows is all that links it to the
        ' output; keep it between the same rows when reordering.
        ReportFormatter.ShowNotice()
        ' S1 uses the same Title-plus-Left cell pattern as the neighbouring rows, built in a
        ' variable rather than inline.
        Dim S1 = "<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Title" & Chr(34) & "/></w:pPr><w:r><w:t>" & ae & "</w:t></w:r></w:p><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr><w:r><w:t>" & ah & "</w:t></w:r></w:p></w:tc></w:tr>"
        General.LKE(S1)
        ReportFormatter.ShowNotice()
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Title" & Chr(34) & "/></w:pPr><w:r><w:t>" & af & "</w:t></w:r></w:p><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr><w:r><w:t>" & ah & "</w:t></w:r></w:p></w:tc></w:tr>")
        ReportFormatter.ShowNotice()
        ' ag is the heading derived from o(19) earlier, for example "8 Hours" or the default text.
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Title" & Chr(34) & "/></w:pPr><w:r><w:t>" & ag & "</w:t></w:r></w:p><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr><w:r><w:t>" & ah & "</w:t></w:r></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)


        ' Section one passes ai as "in" when OfficeLatestSchemeGroup starts with "O", otherwise
        ' "an". Each section recomputes ai with its own test, so the value passed to WriteSection
        ' can differ from section to section.
        ai = "an"
        If Mid(ReportHelpers.OfficeLatestSchemeGroup, 1, 1) = "O" Then ai = "in"
        WriteSection(ai, ak, aj, al, am)
        ReportFormatter.ShowNotice()
        ' For Beta, the section ends with three Left spacers and then o(11). Other values get four
        ' spacers, a ProcessInputText spacer, two more spacers and a notice before o(11).
        If o(10) = "Beta" Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ' A non-empty o(11) is passed on as ready-made row markup. When it is empty, one empty
            ' General row takes its place.
            If o(11) <> "" Then
                ReportHelpers.ProcessInputText(o(11), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        Else
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            If o(10) <> "Beta" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            ReportFormatter.ShowNotice()
            If o(11) <> "" Then
                ReportHelpers.ProcessInputText(o(11), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
            ' Prosulti alone leaves out this trailing General spacer.
            If o(10) <> "Prosulti" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        End If
        ReportFormatter.ShowNotice()
        ReportFormatter.ShowNotice()
        ' List adds two more notices after the pair every value gets.
        If o(10) = "List" Then
            ReportFormatter.ShowNotice()
            ReportFormatter.ShowNotice()
        End If
        If o(20) = "Yes" And (o(10) <> "Siclitan") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ai = "an"
        ' Section two reverses the usual test: ai is "in" whenever SchemeCode is anything other
        ' than "BREAC".
        If StaticTables.SchemeCode <> "BREAC" Then ai = "in"
        WriteSection(ai, ak, aj, al, am)
        ' Non-Beta, non-Alpha values get two Left spacers after the section opening.
        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        End If
        ' Beta opens the o(12) content with a fixed sentence about the samples received, then two
        ' spacers. An empty o(12) falls back to a General row.
        If o(10) = "Beta" Then
            ReportFormatter.ShowNotice()
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr><w:r><w:t>Based on the samples received by the analyst, as above:</w:t></w:r></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            If o(12) <> "" Then
                ReportHelpers.ProcessInputText(o(12), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        Else
            ' Prosulti writes a Title row holding Str(x), such as " 12" for the default size, then
            ' repeats the optional "For:" row. Other values get a notice and three Left spacers.
            If o(10) = "Prosulti" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Title" & Chr(34) & "/></w:pPr><w:r><w:t>" & Str(x) & "</w:t></w:r></w:p></w:tc></w:tr>")
                If ab <> "" Then
                    General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr><w:r><w:rPr><w:b/></w:rPr><w:t>For: " & ab & "</w:t></w:r></w:p></w:tc></w:tr>")
                End If
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            Else
                ReportFormatter.ShowNotice()
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            If o(12) <> "" Then
                ReportHelpers.ProcessInputText(o(12), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
            ' Prosulti again skips the closing spacer of the section.
            If o(10) <> "Prosulti" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        End If
        ReportFormatter.ShowNotice()

        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ReportFormatter.ShowNotice()
        ' Beta adds two notices beyond the single one every value gets here.
        If o(10) = "Beta" Then
            ReportFormatter.ShowNotice()
            ReportFormatter.ShowNotice()
        End If
        If o(20) = "Yes" And (o(10) <> "Siclitan") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ai = "an"
        ' Section three passes ai as "in" only when SchemeCode equals "Alpha".
        If StaticTables.SchemeCode = "Alpha" Then ai = "in"
        WriteSection(ai, ak, aj, al, am)
        If o(10) = "Beta" Then
            ReportFormatter.ShowNotice()
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            If o(13) <> "" Then
                ReportHelpers.ProcessInputText(o(13), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        Else
            If o(10) <> "Beta" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            ' ADept writes a General row such as " 12 Hours by the method(" from x, followed by
            ' the optional "For:" row. Other values get a notice, a General spacer and two Left
            ' spacers.
            If o(10) = "ADept" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr><w:r><w:t>" & Str(x) & " Hours by the method" & "(" & "</w:t></w:r></w:p></w:tc></w:tr>")
                If ab <> "" Then
                    General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr><w:r><w:rPr><w:b/></w:rPr><w:t>For: " & ab & "</w:t></w:r></w:p></w:tc></w:tr>")
                End If
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            Else
                ReportFormatter.ShowNotice()
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            ' o(13) follows the same rule as the earlier slots: its own markup when non-empty,
            ' otherwise one empty General row.
            If o(13) <> "" Then
                ReportHelpers.ProcessInputText(o(13), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
            If o(10) <> "Prosulti" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
        End If
        ReportFormatter.ShowNotice()

        ' Section four uses the same leading-"O" test as section one.
        ai = "an"
        If Mid(ReportHelpers.OfficeLatestSchemeGroup, 1, 1) = "O" Then ai = "in"
        WriteSection(ai, ak, aj, al, am)
        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ReportFormatter.ShowNotice()
        If o(10) = "Beta" Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ' In the Beta branch an empty o(14) falls back to a Left row, while the other branch
            ' falls back to a General row; sections five and six use a Left row in both branches.
            If o(14) <> "" Then
                ReportHelpers.ProcessInputText(o(14), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        Else
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            ' Section four gates this pair of spacers on Prosulti, while the matching pair in the
            ' other sections is gated on Beta.
            If o(10) <> "Prosulti" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            ReportFormatter.ShowNotice()
            If o(14) <> "" Then
                ReportHelpers.ProcessInputText(o(14), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
            If o(10) <> "Prosulti" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
        End If
        ReportFormatter.ShowNotice()
        ' Section five again chooses ai by whether OfficeLatestSchemeGroup starts with "O".
        ai = "an"
        If Mid(ReportHelpers.OfficeLatestSchemeGroup, 1, 1) = "O" Then ai = "in"
        WriteSection(ai, ak, aj, al, am)
        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ReportFormatter.ShowNotice()
        If o(10) = "Beta" Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            If (o(15) <> "") Then
                ReportHelpers.ProcessInputText(o(15), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        Else
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            If o(10) <> "Beta" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            ReportFormatter.ShowNotice()
            If (o(15) <> "") Then
                ReportHelpers.ProcessInputText(o(15), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
            If o(10) <> "Prosulti" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        End If
        ReportFormatter.ShowNotice()
        ' Section six is preceded by a General spacer for every value other than Beta and Alpha.
        If (o(10) <> "Beta") And (o(10) <> "Alpha") Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        ai = "an"
        ' Here ai is "in" only when the first five characters of OfficeLatestSchemeGroup are
        ' "HERRO".
        If Mid(ReportHelpers.OfficeLatestSchemeGroup, 1, 5) = "HERRO" Then ai = "in"
        WriteSection(ai, ak, aj, al, am)
        ReportFormatter.ShowNotice()
        ' Beta uses General spacers before o(16), whereas the other values start with one General
        ' spacer and then Left ones.
        If o(10) = "Beta" Then
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            If o(16) <> "" Then
                ReportHelpers.ProcessInputText(o(16), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        Else
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            If o(10) <> "Beta" Then
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
                General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            End If
            ReportFormatter.ShowNotice()
            If o(16) <> "" Then
                ReportHelpers.ProcessInputText(o(16), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
            If o(10) <> "Prosulti" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        End If
        ' The optional seventh section is emitted under the same condition that widened grid
        ' column z at the start. Its ai depends on StaticTables.TextValueFX being "BOPRO", and its
        ' content comes from o(17), with an empty General row as fallback.
        If (Mid(ReportHelpers.OfficeLatestSchemeGroup, 2, 1) <> "C" And Trim(o(9)) = "Top") Then
            ReportFormatter.ShowNotice()
            If o(10) <> "Beta" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            ai = "an"
            If StaticTables.TextValueFX = "BOPRO" Then ai = "in"
            WriteSection(ai, ak, aj, al, am)
            ReportFormatter.ShowNotice()
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
            If o(17) <> "" Then
                ReportHelpers.ProcessInputText(o(17), v)
            Else
                ReportHelpers.ProcessInputText("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>", v)
            End If
        End If
        ' Closing rows: a TestDate spacer, a Left spacer, then o(18) as a General text row when it
        ' is non-empty.
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "TestDate" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        If o(18) <> "" Then General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "General" & Chr(34) & "/></w:pPr><w:r><w:t>" & o(18) & "</w:t></w:r></w:p></w:tc></w:tr>")

        ' DiagnosticLog.WaitSeconds is called with FloatTable(5) before the last two Left rows and
        ' with FloatTable(6) before the final one, so these calls split the three closing rows two
        ' and one.
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(5))
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(6))
        General.LKE("<w:tr><w:tc><w:p><w:pPr><w:pStyle w:val=" & Chr(34) & "Left" & Chr(34) & "/></w:pPr></w:p></w:tc></w:tr>")

    End Sub

End Module
End Namespace

Imports Microsoft.Office.Interop

Imports RALVORIA.General.Database
Imports RALVORIA.Asbestos.DB
Imports RALVORIA.Asbestos.Database
Imports RALVORIA.Asbestos.General.Server.Application
Imports RALVORIA.Asbestos.Investigation


Imports App.Configuration
Imports App.Dialogs
Imports AsbestosReportTools
Imports LookupTables

Namespace AsbestosReport
Partial Module ReportBuilder
    ''' <summary>
    ''' Every argument is ByRef, so defaults assigned to l1, l2, lf and c1 go back to the caller. l1
    ''' picks the branch, lf picks inline or split output, l3 and CD1 decide trailing and padding
    ''' texts, and l4 picks suffix variants. pFirst is handed unchanged to every ProcessInputText
    ''' call.
    ''' </summary>
    Public Sub BuildReportSection(ByRef l1 As String, ByRef l2 As String, ByRef lf As String, ByRef c1 As String, ByRef CD1 As String, ByRef l3 As String, ByRef l4 As String, ByRef vbCrLf As String, ByRef pFirst As Boolean)
        ' Holds only 0 or -1: -1 marks that an LKE call has been issued and the closing pair of
        ' LKE calls is still owed. Each exit path resets it to 0.
        Dim rowcount As Short = 0
        Dim r As Short
        ' Has two meanings depending on branch: in the category-row branch it counts categories
        ' whose flag did not match; in the split-output loops it counts pieces written.
        Dim cellnumber As Short
        Dim c2 As String
        Dim cD2 As String
        Dim cD3 As String
        Dim CDx As String
        Dim cf2 As String
        Dim cf3 As String
        Dim cpre As String
        Dim sp9 As String
        Dim sw As String
        ' Holds character positions from InStr and InStrRev, so as a Short it assumes positions
        ' stay at or below 32767.
        Dim wa As Short
        Dim catstyle As String
        Dim strconcat As String
        ' Like the flag branch below, the plan is read only when CurrentIndex points at one.
        If ConfigFileReader.CurrentIndex > -1 AndAlso Not AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = "" Then
            ' Runs before the selection chain below, so a rewritten l1 changes which branch is
            ' taken.
            If l1 = "" Or l1 = "" Then l1 = ""
        End If
        ' Adjusting l2 here affects every later "rowcount = 0 And Not l2" test that decides
        ' whether the first LKE call is made.
        If Not l2 = "" Then l2 = ""
        ' The branches test l1 in order and the first match wins, with the final Else as fallback.
        If l1 = "" Then
            strconcat = ""
            strconcat = ""
            ' A plan with a Pre2017 value uses its ShortDescription as is, and the flag-driven
            ' category list is skipped. Without a plan (CurrentIndex -1) the flag branch runs.
            If ConfigFileReader.CurrentIndex > -1 AndAlso Not AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = "" Then
                ' The plan's own ShortDescription replaces the category list entirely;
                ' PlanTypeFlags is neither read nor derived on this path.
                strconcat = AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).ShortDescription
                ' Since rowcount starts at 0 this only depends on l2; setting -1 obliges the
                ' closing LKE pair further down.
                If rowcount = 0 And Not l2 = "" Then
                    ZalroRel.General.LKE("")
                    rowcount = -1
                End If
                ' The suffix depends first on l4 and then on which of three language values
                ' ReportLanguage matches, and a fixed literal is always appended last.
                If l4 = "" Or l4 = "" Then
                    If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                        strconcat = strconcat & ""
                    Else
                        strconcat = strconcat & ""
                    End If
                    strconcat = strconcat & ""
                End If
                ' c1 is written as its own piece before the description, and only when it passes
                ' the test.
                If Not c1 = "" Then
                    sp9 = c1 & ""
                    ReportHelpers.ProcessInputText(sp9, pFirst)
                End If
                Call ReportHelpers.ProcessInputText(strconcat, pFirst)
                ' A trailing text is written either when l3 asks for it or when an LKE call was
                ' opened above.
                If Not l3 = "" Or rowcount = -1 Then
                    sp9 = ""
                    ReportHelpers.ProcessInputText(sp9, pFirst)
                End If
                ' Two LKE calls close what the earlier LKE call started, then rowcount returns to
                ' 0 so no later check repeats them.
                If rowcount = -1 Then
                    sp9 = ""
                    ZalroRel.General.LKE(sp9)
                    sp9 = ""
                    ZalroRel.General.LKE(sp9)
                    rowcount = 0
                End If
            Else
                ' PlanTypeFlags is derived lazily from the plan's Type, compared
                ' case-insensitively through ToLower on both sides. It lives on ReportHelpers, so
                ' the value stays for later calls and for the other branches.
                If ConfigFileReader.CurrentIndex > -1 AndAlso ReportHelpers.PlanTypeFlags = "" Then
                    If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Type.ToLower = "".ToLower Then
                        ReportHelpers.PlanTypeFlags = ""
                    ElseIf AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Type.ToLower = "".ToLower Then
                        ReportHelpers.PlanTypeFlags = ""
                    Else
                        ReportHelpers.PlanTypeFlags = ""
                    End If
                End If
                ' Starts counting flag positions that do not match; the padding loop at the end
                ' uses this count.
                cellnumber = 0
                ' Six category blocks follow, four keyed to flag character 1, one to character 2
                ' and one to character 3. Each writes a display name, or bumps cellnumber when its
                ' character fails. Only the first matching block with l2 set makes the opening LKE
                ' call, because rowcount is then -1.
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If rowcount = 0 And Not l2 = "" Then
                        ZalroRel.General.LKE("")
                        rowcount = -1
                    End If
                    sw = MessageBuilder.GetDisplayName(39)
                    ReportHelpers.ProcessInputText(sw, pFirst)
                    ' One separator text follows the name when l3 or CD1 require it; otherwise it
                    ' is written only if a later category (flag 2 or 3) will still produce output.
                    If Not l3 = "" Or CD1 = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    ElseIf Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Or Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                Else
                    cellnumber = cellnumber + 1
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If rowcount = 0 And Not l2 = "" Then
                        ZalroRel.General.LKE("")
                        rowcount = -1
                    End If
                    If l4 = "" Or l4 = "" Then
                        CDx = MessageBuilder.GetDisplayName(31)
                        ' Drops the final character so a language-dependent ending can be
                        ' attached. A 6-character name keeps its first 5. An empty name would make
                        ' Left get length -1 and throw ArgumentException.
                        CDx = Left(CDx, Len(CDx) - 1)
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            CDx = CDx & ""
                        Else
                            CDx = CDx & ""
                        End If
                        CDx = CDx & ""
                        ReportHelpers.ProcessInputText(CDx, pFirst)
                    Else
                        ' When l4 does not select the suffix variant the display name is written
                        ' unchanged.
                        sw = MessageBuilder.GetDisplayName(31)
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                    If Not l3 = "" Or CD1 = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    ElseIf Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Or Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                Else
                    cellnumber = cellnumber + 1
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If rowcount = 0 And Not l2 = "" Then
                        ZalroRel.General.LKE("")
                        rowcount = -1
                    End If
                    sw = MessageBuilder.GetDisplayName(33)
                    ReportHelpers.ProcessInputText(sw, pFirst)
                    If Not l3 = "" Or CD1 = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    ElseIf Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Or Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                Else
                    cellnumber = cellnumber + 1
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If rowcount = 0 And Not l2 = "" Then
                        ZalroRel.General.LKE("")
                        rowcount = -1
                    End If
                    If l4 = "" Or l4 = "" Then
                        CDx = MessageBuilder.GetDisplayName(41)
                        CDx = Left(CDx, Len(CDx) - 1)
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            CDx = CDx & ""
                        Else
                            CDx = CDx & ""
                        End If
                        CDx = CDx & ""
                        ReportHelpers.ProcessInputText(CDx, pFirst)
                    Else
                        sw = MessageBuilder.GetDisplayName(41)
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                    If Not l3 = "" Or CD1 = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    ElseIf Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Or Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                Else
                    cellnumber = cellnumber + 1
                End If
                ' Only flag 3 can follow this block, so the separator fallback checks character 3
                ' alone.
                If Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Then
                    If rowcount = 0 And Not l2 = "" Then
                        ZalroRel.General.LKE("")
                        rowcount = -1
                    End If
                    sw = MessageBuilder.GetDisplayName(35)
                    ReportHelpers.ProcessInputText(sw, pFirst)
                    If Not l3 = "" Or CD1 = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    ElseIf Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                Else
                    cellnumber = cellnumber + 1
                End If
                ' As the last category, no later flag is checked; the separator depends only on l3
                ' and CD1.
                If Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                    If rowcount = 0 And Not l2 = "" Then
                        ZalroRel.General.LKE("")
                        rowcount = -1
                    End If
                    sw = MessageBuilder.GetDisplayName(37)
                    ReportHelpers.ProcessInputText(sw, pFirst)
                    If Not l3 = "" Or CD1 = "" Then
                        sw = ""
                        ReportHelpers.ProcessInputText(sw, pFirst)
                    End If
                Else
                    cellnumber = cellnumber + 1
                End If
                ' Closes the LKE pairing once after all six blocks, however many of them opened
                ' it.
                If rowcount = -1 Then
                    sw = ""
                    ZalroRel.General.LKE(sw)
                    sw = ""
                    ZalroRel.General.LKE(sw)
                    rowcount = 0
                End If
                ' Pads for skipped categories. Each iteration writes a text, but the last is
                ' written only when l3 differs from its literal. With cellnumber 3, iterations 1
                ' and 2 always write and iteration 3 writes only by l3, so 2 or 3 texts.
                If CD1 = "" Then
                    If cellnumber > 0 Then
                        For r = 1 To cellnumber
                            If r = cellnumber Then
                                If Not l3 = "" Then
                                    sw = ""
                                    ReportHelpers.ProcessInputText(sw, pFirst)
                                End If
                            Else
                                sw = ""
                                ReportHelpers.ProcessInputText(sw, pFirst)
                            End If
                        Next
                    End If
                End If
            End If
        ElseIf l1 = "" Then
            strconcat = ""
            ' With CurrentIndex -1 it builds the text from the flags instead.
            If ConfigFileReader.CurrentIndex > -1 AndAlso Not AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = "" Then
                strconcat = AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).ShortDescription
            Else
                ' Same lazy derivation as in the first branch, so whichever branch runs first
                ' fills PlanTypeFlags.
                If ConfigFileReader.CurrentIndex > -1 AndAlso ReportHelpers.PlanTypeFlags = "" Then
                    If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Type.ToLower = "".ToLower Then
                        ReportHelpers.PlanTypeFlags = ""
                    ElseIf AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Type.ToLower = "".ToLower Then
                        ReportHelpers.PlanTypeFlags = ""
                    Else
                        ReportHelpers.PlanTypeFlags = ""
                    End If
                End If
                ' This branch gathers all categories into one string and writes it with a single
                ' ProcessInputText call.
                strconcat = ""
                cellnumber = 0
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    ' A separator is added only when text is already present, so the first
                    ' category has no leading separator.
                    If Not strconcat = "" Then strconcat = strconcat & ""
                    ' vbCrLf here is the parameter, which hides the built-in constant inside this
                    ' method, so the caller's value picks the join variant.
                    If vbCrLf = "" Then
                        strconcat = strconcat & ""
                    Else
                        strconcat = strconcat & ""
                    End If
                    ' The language-dependent ending is attached only when l4 matches and depends
                    ' on which of three ReportLanguage values is active.
                    If l4 = "" Or l4 = "" Then
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            strconcat = strconcat & ""
                        Else
                            strconcat = strconcat & ""
                        End If
                    End If
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If Not strconcat = "" Then strconcat = strconcat & ""
                    If vbCrLf = "" Then
                        strconcat = strconcat & ""
                    Else
                        strconcat = strconcat & ""
                    End If
                    If l4 = "" Then
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            strconcat = strconcat & ""
                        Else
                            strconcat = strconcat & ""
                        End If
                    End If
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If Not strconcat = "" Then strconcat = strconcat & ""
                    If vbCrLf = "" Then
                        strconcat = strconcat & ""
                    Else
                        strconcat = strconcat & ""
                    End If
                    If l4 = "" Or l4 = "" Then
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            strconcat = strconcat & ""
                        Else
                            strconcat = strconcat & ""
                        End If
                    End If
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Then
                    If Not strconcat = "" Then strconcat = strconcat & ""
                    If vbCrLf = "" Then
                        strconcat = strconcat & ""
                    Else
                        strconcat = strconcat & ""
                    End If
                End If
                ' Replaces only the last occurrence of the separator with display name 5 framed by
                ' literals, skipping two characters. If the match is at position 10, characters 1
                ' to 9 are kept, then the inserted text, then everything from position 12.
                If InStrRev(strconcat, "") > 0 Then
                    strconcat = Left(strconcat, InStrRev(strconcat, "") - 1) & "" & MessageBuilder.GetDisplayName(5) & "" & Mid(strconcat, InStrRev(strconcat, "") + 2)
                End If
            End If
            ' Reached by both the plan path and the flag path, so exactly one ProcessInputText
            ' call is made in this branch.
            ReportHelpers.ProcessInputText(strconcat, pFirst)
        ElseIf l1 = "" Then
            ' This layout is fixed: the style literals are set once and shared by five
            ' WriteSection calls. Groups of four, four, three, three and three ProcessInputText
            ' calls come between and after them.
            catstyle = ""
            cf2 = ""
            cD2 = ""
            cf3 = ""
            cD3 = ""
            ' The category style string is embedded twice in the text passed to the first LKE
            ' call.
            sw = "" & catstyle & "" & catstyle & ""
            ZalroRel.General.LKE(sw)
            ZalroRel.General.LKE("")
            ZalroRel.General.LKE("")
            sp9 = ""
            ' sp9 keeps its default unless flag character 1 matches, and WriteSection receives
            ' whichever value results.
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then sp9 = ""
            WriteSection(sp9, cf2, cD2, cf3, cD3)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            sp9 = ""
            ' The language test is negated: sp9 changes only when ReportLanguage matches none of
            ' the three compared values.
            If Not StaticTables.ReportLanguage = "" And Not StaticTables.ReportLanguage = "" And Not StaticTables.ReportLanguage = "" Then sp9 = ""
            WriteSection(sp9, cf2, cD2, cf3, cD3)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            sp9 = ""
            If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then sp9 = ""
            WriteSection(sp9, cf2, cD2, cf3, cD3)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            sp9 = ""
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then sp9 = ""
            WriteSection(sp9, cf2, cD2, cf3, cD3)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            sp9 = ""
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then sp9 = ""
            WriteSection(sp9, cf2, cD2, cf3, cD3)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ReportHelpers.ProcessInputText("", pFirst)
            ' A final LKE call follows the last group, completing the three LKE calls made before
            ' the first WriteSection.
            ZalroRel.General.LKE("")
        ElseIf l1 = "" Then
            strconcat = ""
            ' Defaults are filled for blank-looking c1, lf and l2 after trimming. Being ByRef, the
            ' caller sees these defaults afterwards.
            If Trim(c1) = "" Then c1 = MessageBuilder.GetDisplayName(28)
            If Trim(lf) = "" Then lf = ""
            If Trim(l2) = "" Then l2 = ""
            strconcat = ""
            ' Each block appends a fixed set of display names for one flag-1 case. The last name
            ' of a block gets no separator, so later text attaches directly.
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Or Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                c2 = MessageBuilder.GetDisplayName(30)
                ' When lf matches, the name's first character is lower-cased and the rest kept, so
                ' "Wall" becomes "wall" for use mid-sentence.
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2 & ""
                c2 = MessageBuilder.GetDisplayName(32)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2 & ""
                c2 = MessageBuilder.GetDisplayName(40)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2
            End If
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                c2 = MessageBuilder.GetDisplayName(32)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2 & ""
                c2 = MessageBuilder.GetDisplayName(40)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2
            End If
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                c2 = MessageBuilder.GetDisplayName(30)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2 & ""
                c2 = MessageBuilder.GetDisplayName(40)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2
            End If
            If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                c2 = MessageBuilder.GetDisplayName(30)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2 & ""
                c2 = MessageBuilder.GetDisplayName(32)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2
            End If
            ' The flag-2 category is separated only when earlier categories already produced text.
            If Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Then
                If Not strconcat = "" Then strconcat = strconcat & ""
                c2 = MessageBuilder.GetDisplayName(34)
                If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                strconcat = strconcat & c2
            End If
            ' lf picks the output form: one inline sentence, or a split form that writes each
            ' category as separate pieces between LKE calls.
            If Not strconcat = "" Then
                If lf = "" Then
                    wa = InStrRev(strconcat, "")
                    ' Unlike the branch above, one character is skipped after the match. With the
                    ' separator at position 8, characters 1 to 7 are kept, then the inserted text,
                    ' then everything from position 9.
                    If wa > 0 Then strconcat = Left(strconcat, wa - 1) & "" & MessageBuilder.GetDisplayName(5) & "" & Mid(strconcat, wa + 1)
                    ' Runs after the last-occurrence replacement so that occurrence is rewritten
                    ' first and the remaining ones are changed by Replace.
                    strconcat = Replace(strconcat, "", "")
                    ' The caller's label c1 leads the sentence and a literal closes it.
                    strconcat = c1 & "" & strconcat & ""
                    ReportHelpers.ProcessInputText(strconcat, pFirst)
                    If Not l3 = "" Then ReportHelpers.ProcessInputText("", pFirst)
                Else
                    ' c1 is given a fixed final character only when it lacks one, so repeated
                    ' calls with the same ByRef c1 do not stack it.
                    If Not Right(c1, 1) = "" Then c1 = c1 & ""
                    ReportHelpers.ProcessInputText(c1 & "", pFirst)
                    ' The opening LKE call is made unconditionally here, so rowcount is set to -1
                    ' to force the closing pair after the loop.
                    ZalroRel.General.LKE("")
                    rowcount = -1 : cellnumber = 0
                    ' Splits strconcat at each separator, assumed to be one character. With the
                    ' separator at position 5, characters 1 to 4 become cpre and the rest starts
                    ' at position 6. Each piece is followed by one extra text.
                    Do
                        wa = InStr(strconcat, "")
                        If wa > 0 Then
                            cpre = Left(strconcat, wa - 1)
                            strconcat = Mid(strconcat, wa + 1)
                        Else
                            cpre = strconcat
                            strconcat = ""
                        End If
                        ReportHelpers.ProcessInputText(cpre, pFirst)
                        ReportHelpers.ProcessInputText("", pFirst)
                        cellnumber = cellnumber + 1
                        ' The body runs at least once, so cellnumber is at least 1 after the loop.
                        If strconcat = "" Then Exit Do
                    Loop
                    If rowcount = -1 Then
                        sw = ""
                        ZalroRel.General.LKE(sw)
                        sw = ""
                        ZalroRel.General.LKE(sw)
                        rowcount = 0
                    End If
                    ' Pads up to four slots. With cellnumber 1, slot 1 depends on l3 and slots 2
                    ' and 3 always write, giving 2 or 3 texts. With cellnumber 2 it gives 1 or 2.
                    ' From 3 up nothing is padded.
                    If CD1 = "" Then
                        If cellnumber < 3 Then
                            For r = cellnumber To 3
                                If r = cellnumber Then
                                    If Not l3 = "" Then
                                        sw = ""
                                        ReportHelpers.ProcessInputText(sw, pFirst)
                                    End If
                                Else
                                    sw = ""
                                    ReportHelpers.ProcessInputText(sw, pFirst)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Else
            strconcat = ""
            ' The fallback branch differs from the previous one in its default label, display name
            ' 29.
            If Trim(c1) = "" Then c1 = MessageBuilder.GetDisplayName(29)
            If Trim(lf) = "" Then lf = ""
            If Trim(l2) = "" Then l2 = ""
            strconcat = ""
            strconcat = ""
            ' As in the branches above, without a plan (CurrentIndex -1) the flags decide.
            If ConfigFileReader.CurrentIndex > -1 AndAlso Not AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = "" Then
                ' Same plan override as the first branch: ShortDescription replaces the
                ' flag-driven list.
                strconcat = AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).ShortDescription
                If rowcount = 0 And Not l2 = "" Then
                    ZalroRel.General.LKE("")
                    rowcount = -1
                End If
                If l4 = "" Or l4 = "" Then
                    If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                        strconcat = strconcat & ""
                    Else
                        strconcat = strconcat & ""
                    End If
                    strconcat = strconcat & ""
                End If
                If Not c1 = "" Then
                    sw = c1 & ""
                    ReportHelpers.ProcessInputText(sw, pFirst)
                End If
                ReportHelpers.ProcessInputText(strconcat, pFirst)
                If Not l3 = "" Or rowcount = -1 Then
                    sw = ""
                    ReportHelpers.ProcessInputText(sw, pFirst)
                End If
                If rowcount = -1 Then
                    sw = ""
                    ZalroRel.General.LKE(sw)
                    sw = ""
                    ZalroRel.General.LKE(sw)
                    rowcount = 0
                End If
            Else
                ' Unlike the earlier branch, no separators are inserted among the flag-1 names, so
                ' their display texts are concatenated directly.
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    c2 = MessageBuilder.GetDisplayName(38)
                    If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                    strconcat = strconcat & c2
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    If l4 = "" Then
                        c2 = MessageBuilder.GetDisplayName(30)
                        ' Same precondition as in the category rows: the display name must have at
                        ' least one character, or Left gets a negative length and throws.
                        c2 = Left(c2, Len(c2) - 1)
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            c2 = c2 & ""
                        Else
                            c2 = c2 & ""
                        End If
                        c2 = c2 & ""
                    Else
                        c2 = MessageBuilder.GetDisplayName(30)
                    End If
                    If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                    strconcat = strconcat & c2
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    c2 = MessageBuilder.GetDisplayName(32)
                    If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                    strconcat = strconcat & c2
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 1, 1) = "" Then
                    ' The ending variant for display name 40 depends on l4 and the language, like
                    ' display name 30 above.
                    If l4 = "" Then
                        c2 = MessageBuilder.GetDisplayName(40)
                        c2 = Left(c2, Len(c2) - 1)
                        If StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Or StaticTables.ReportLanguage = "" Then
                            c2 = c2 & ""
                        Else
                            c2 = c2 & ""
                        End If
                        c2 = c2 & ""
                    Else
                        c2 = MessageBuilder.GetDisplayName(40)
                    End If
                    If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                    strconcat = strconcat & c2
                End If
                ' Flags 2 and 3 each add a separator first, but only when earlier categories
                ' produced text.
                If Mid(ReportHelpers.PlanTypeFlags, 2, 1) = "" Then
                    If Not strconcat = "" Then strconcat = strconcat & ""
                    c2 = MessageBuilder.GetDisplayName(34)
                    If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                    strconcat = strconcat & c2
                End If
                If Mid(ReportHelpers.PlanTypeFlags, 3, 1) = "" Then
                    If Not strconcat = "" Then strconcat = strconcat & ""
                    c2 = MessageBuilder.GetDisplayName(36)
                    If lf = "" Then c2 = LCase(Left(c2, 1)) & Mid(c2, 2)
                    strconcat = strconcat & c2
                End If
                ' Same two output forms as in the previous branch, with the one-character
                ' separator split and padding up to four slots.
                If Not strconcat = "" Then
                    If lf = "" Then
                        wa = InStrRev(strconcat, "")
                        If wa > 0 Then strconcat = Left(strconcat, wa - 1) & "" & MessageBuilder.GetDisplayName(5) & "" & Mid(strconcat, wa + 1)
                        strconcat = Replace(strconcat, "", "")
                        strconcat = c1 & "" & strconcat & ""
                        ReportHelpers.ProcessInputText(strconcat, pFirst)
                        If Not l3 = "" Then ReportHelpers.ProcessInputText("", pFirst)
                    Else
                        If Not Right(c1, 1) = "" Then c1 = c1 & ""
                        ReportHelpers.ProcessInputText(c1 & "", pFirst)
                        ZalroRel.General.LKE("")
                        rowcount = -1 : cellnumber = 0
                        ' Each piece from the split goes out with a trailing text, and cellnumber
                        ' feeds the padding count below.
                        Do
                            wa = InStr(strconcat, "")
                            If wa > 0 Then
                                cpre = Left(strconcat, wa - 1)
                                strconcat = Mid(strconcat, wa + 1)
                            Else
                                cpre = strconcat
                                strconcat = ""
                            End If
                            ReportHelpers.ProcessInputText(cpre, pFirst)
                            ReportHelpers.ProcessInputText("", pFirst)
                            cellnumber = cellnumber + 1
                            If strconcat = "" Then Exit Do
                        Loop
                        If rowcount = -1 Then
                            sw = ""
                            ZalroRel.General.LKE(sw)
                            sw = ""
                            ZalroRel.General.LKE(sw)
                            rowcount = 0
                        End If
                        ' The padding follows the same rule as in the previous branch: slot
                        ' cellnumber depends on l3, later slots up to 3 always write.
                        If CD1 = "" Then
                            If cellnumber < 3 Then
                                For r = cellnumber To 3
                                    If r = cellnumber Then
                                        If Not l3 = "" Then
                                            sw = ""
                                            ReportHelpers.ProcessInputText(sw, pFirst)
                                        End If
                                    Else
                                        sw = ""
                                        ReportHelpers.ProcessInputText(sw, pFirst)
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Module
End Namespace

' Turns a tab-separated list of selections into formatted report text, looking each one up in
' shared static tables and either returning the result through UserDefinedSort or sending it
' straight to ReportHelpers.ProcessInputText. FormatCitation first maps each selection through the
' StringSlotB code rows, then matches it by description against ExtendedRowsA, and reads answers
' from ProfileRowsA or WideRowsA by drop-down id. The FENCE and FENCEANOM types stop after one
' pass that gathers unique answers or unique codes. All other types use that pass only to count
' selections, then make a second pass that formats and emits one entry per selection. HideTrigger
' reports whether any text was stored or emitted.
Imports ZalroRel
Imports LookupTables
Imports App.Dialogs
Imports AsbestosReportTools

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' StartMarker and StopMarker are used only to fetch MarkText when the caller passes it empty.
    ''' Type picks the layout, Selection only triggers the REINSP_ITEMS fallback at the end, and
    ''' FromFollowingCode "1" collects results into UserDefinedSort instead of emitting them.
    ''' HideTrigger comes back True whenever text was written. WideRowsA comments in StaticTables
    ''' are modified in place while rows are read.
    ''' </summary>
    Public Sub FormatCitation(ByRef StartMarker As Short, ByRef StopMarker As Short, ByVal Type As String, ByRef Selection As String, ByRef MarkText As String, ByRef HideTrigger As Boolean, Optional ByRef IncludePrefix As String = "", Optional ByRef IncludeSuffix As String = "", Optional ByRef ByCCColumn As String = "", Optional ByRef UserDefinedSort As String = "", Optional ByVal FromFollowingCode As String = "1", Optional ByRef OnlyDisplayIfText As Boolean = False)
        Dim j As Short
        Dim OK As Boolean
        Dim i As Short
        Dim ItemCount As Short
        Dim k As Short
        Dim n As Short
        Dim ColumnNo As Integer
        Dim Fieldname As String
        Dim Suffix As String
        Dim TempAns As String
        Dim TempFieldName As String
        Dim CCCode As String
        Dim TempSelection As String
        Dim TempCCCode As String
        Dim ColumnCount As Short

        TempAns = ""
        Suffix = ""
        ' HideTrigger is cleared up front so every path that writes nothing, including the FENCE
        ' exits on empty results, reports False.
        HideTrigger = False
        ColumnCount = 0
        TempFieldName = ""

        ' An empty MarkText is filled from ResolveCodeEntry with the two markers; a non-empty one
        ' is used as given, so callers can pass a ready-made selection list.
        If MarkText = "" Then
            MarkText = ResolveCodeEntry(StartMarker, StopMarker, Suffix, True, "")
        End If

        ' With still no text the whole body is skipped, and only the REINSP_ITEMS fallback at the
        ' end can produce output, because ColumnCount and ItemCount are both still zero.
        If MarkText <> "" Then
            ' Strip one leading line feed and one trailing carriage return, then fold tab-indented
            ' continuation lines (LF followed by Tab) into plain line breaks so the remaining tabs
            ' act as selection separators.
            If Left(MarkText, 1) = vbLf Then MarkText = Mid(MarkText, 2)
            If Right(MarkText, 1) = vbCr Then MarkText = Left(MarkText, Len(MarkText) - 1)

            MarkText = Replace(MarkText, vbLf & vbTab, vbLf)
            ' i counts selections that yielded data in the first pass; the second pass uses i > 1
            ' to decide whether each entry gets a label and a comma.
            i = 0

            Fieldname = Trim(MarkText)

            ' FENCE seeds the answer buffer, and FENCEANOM the code buffer, with two line feeds;
            ' the leading line feed lets the duplicate check find the first answer as vbLf &
            ' answer & vbCrLf, and the seed is trimmed off after the loop.
            If Type = "FENCE" Then TempAns = vbLf & vbLf
            If Type = "FENCEANOM" Then TempFieldName = vbLf & vbLf

            ' First pass: consume Fieldname one tab-separated token at a time. Example: "A<Tab>B"
            ' yields "A" then "B"; text with no tab yields itself once.
            Do While True

                If InStr(Fieldname, vbTab) > 0 Then
                    TempSelection = Left(Fieldname, InStr(Fieldname, vbTab) - 1)
                    Fieldname = Mid(Fieldname, InStr(Fieldname, vbTab) + 1)
                Else
                    TempSelection = Fieldname
                    Fieldname = ""
                End If
                ' A code row whose field "4" equals the token and whose field "3" is "Y" swaps the
                ' token for that row's field "10" and keeps the original in CCCode. The loop
                ' doesn't stop on a match, so later rows are compared with the swapped value and
                ' the last match wins.
                CCCode = ""
                For n = 1 To StaticTables.ShortSlotC
                    If General.GetField(StaticTables.StringSlotB(n), "4") = TempSelection And General.GetField(StaticTables.StringSlotB(n), "3") = "Y" Then
                        CCCode = TempSelection
                        TempSelection = General.GetField(StaticTables.StringSlotB(n), "10")
                    End If
                Next n

                ' Selections are matched to ExtendedRowsA by description, ignoring case and
                ' surrounding spaces.
                For j = 1 To StaticTables.ShortSlotAP
                    If Trim(UCase(TempSelection)) = UCase(Trim(StaticTables.ExtendedRowsA(j).Description)) Then
                        If Type = "FENCE" Or Type = "FENCEANOM" Then

                            ' For the fence types every matching description row counts, since
                            ' this branch has no Exit For.
                            i = i + 1
                            ColumnCount = ColumnCount + 1

                            ' Each code is collected once: TempFieldName is read as a
                            ' "|"-delimited list and searched with the code wrapped in bars, so
                            ' "A1" doesn't match inside "A12". Example: LF LF "A1|" becomes
                            ' "|||A1|", which contains "|A1|".
                            If StaticTables.ExtendedRowsA(j).DropDownCode1 <> "" Then
                                If InStr("|" & UCase(Replace(TempFieldName, vbLf, "|")), "|" & UCase(StaticTables.ExtendedRowsA(j).DropDownCode1) & "|") = 0 Then
                                    TempFieldName = TempFieldName & StaticTables.ExtendedRowsA(j).DropDownCode1 & "|"
                                End If
                            End If

                            ' ColumnNo stays -1 if reading the drop-down id raises an error, and
                            ' -1 skips the profile lookup.
                            ColumnNo = -1
                            On Error Resume Next
                            ColumnNo = StaticTables.ExtendedRowsA(j).DropDownId1
                            On Error GoTo 0
                            If ColumnNo > -1 Then
                                ' Only the first profile row with this id is used, even if its
                                ' answer is empty; a non-empty answer is appended with a trailing
                                ' CRLF unless the same text, ignoring case, is already in the
                                ' buffer.
                                For k = 1 To StaticTables.ShortSlotAO
                                    If StaticTables.ProfileRowsA(k).DropDown1Id = ColumnNo Then
                                        If StaticTables.ProfileRowsA(k).DropDown1Answer <> "" Then
                                            If InStr(UCase(TempAns), vbLf & UCase(StaticTables.ProfileRowsA(k).DropDown1Answer) & vbCrLf) = 0 Then
                                                TempAns = TempAns & StaticTables.ProfileRowsA(k).DropDown1Answer & vbCrLf
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next k
                            End If

                        Else

                            ' Other types only count here: a selection counts when the first
                            ' WideRowsA row carrying its drop-down id has a non-empty answer. The
                            ' text itself is built in the second pass.
                            ColumnNo = -1
                            On Error Resume Next
                            ColumnNo = StaticTables.ExtendedRowsA(j).DropDownId
                            On Error GoTo 0
                            If ColumnNo > -1 Then
                                For k = 1 To StaticTables.ShortSlotAQ
                                    If StaticTables.WideRowsA(k).DropDownListDropId = ColumnNo Then
                                        If StaticTables.WideRowsA(k).DropDownListAnswer <> "" Then
                                            i = i + 1
                                            ColumnCount = ColumnCount + 1
                                        End If
                                        Exit For
                                    End If
                                Next k
                            End If
                            ' Non-fence types stop at the first matching description.
                            Exit For
                        End If
                    End If

                Next j

                ' The exit test sits after the lookups so the last token, taken when no tab is
                ' left, is still processed.
                If Fieldname = "" Then Exit Do
            Loop

            ' Trim the seed and the final separator, then put display text 780 in place of the
            ' last separator's carriage return. Example: answers X and Y give LF LF X CR LF Y CR
            ' LF, which becomes LF X CR LF Y CR and then LF X, text 780, LF Y CR. With no answers
            ' the two seed line feeds reduce to an empty string and nothing is written.
            If Type = "FENCE" Then
                If TempAns <> vbCrLf Then
                    TempAns = Mid(TempAns, 2)
                    TempAns = Left(TempAns, Len(TempAns) - 1)
                    If InStr(TempAns, vbCrLf) > 0 Then
                        TempAns = Left(TempAns, InStrRev(TempAns, vbCrLf) - 1) & MessageBuilder.GetDisplayName(780) & Mid(TempAns, InStrRev(TempAns, vbCrLf) + 1)
                    End If
                    TempAns = Replace(TempAns, vbTab, vbLf)
                End If
                If TempAns = vbLf Then
                    TempAns = ""
                End If
                If TempAns = "" Then
                Else
                    ' With FromFollowingCode "1" the text is returned through UserDefinedSort,
                    ' replacing its value; otherwise it goes straight to ProcessInputText with the
                    ' shared NewLinesFlag.
                    If FromFollowingCode = "1" Then
                        UserDefinedSort = TempAns
                    Else
                        ReportHelpers.ProcessInputText(TempAns, StaticTables.NewLinesFlag)
                    End If
                    HideTrigger = True
                End If
                ' FENCE returns here, so neither the second pass nor the REINSP_ITEMS fallback
                ' runs for it.
                Exit Sub
            End If

            ' Same trimming as FENCE, applied to the bar-joined code list. Example: codes A and B
            ' give LF LF A|B|, which becomes LF A|B; since codes are joined by bars, not CRLF,
            ' text 780 is inserted only if a code itself contains a CRLF.
            If Type = "FENCEANOM" Then
                If TempFieldName <> vbCrLf Then
                    TempFieldName = Mid(TempFieldName, 2)
                    TempFieldName = Left(TempFieldName, Len(TempFieldName) - 1)
                    If InStr(TempFieldName, vbCrLf) > 0 Then
                        TempFieldName = Left(TempFieldName, InStrRev(TempFieldName, vbCrLf) - 1) & MessageBuilder.GetDisplayName(780) & Mid(TempFieldName, InStrRev(TempFieldName, vbCrLf) + 1)
                    End If

                    TempFieldName = Replace(TempFieldName, vbTab, vbLf)
                End If
                If TempFieldName = vbLf Then
                    TempFieldName = ""
                End If
                If TempFieldName = "" Then
                Else
                    If FromFollowingCode = "1" Then
                        UserDefinedSort = TempFieldName
                    Else
                        ReportHelpers.ProcessInputText(TempFieldName, StaticTables.NewLinesFlag)
                    End If
                    HideTrigger = True
                End If

                Exit Sub
            End If

            ' Second pass for every other Type: re-read the same tokens and emit one entry per
            ' selection that produces text. ItemCount counts entries emitted so far and decides
            ' both the comma separator and whether UserDefinedSort is replaced or appended to.
            Fieldname = Trim(MarkText)
            ItemCount = 0
            Do While True
                If InStr(Fieldname, vbTab) > 0 Then
                    TempSelection = Left(Fieldname, InStr(Fieldname, vbTab) - 1)
                    Fieldname = Mid(Fieldname, InStr(Fieldname, vbTab) + 1)
                Else
                    TempSelection = Fieldname
                    Fieldname = ""
                End If
                ' Same code-row mapping as the first pass, so CCCode and TempSelection agree with
                ' what was counted into i.
                CCCode = ""
                For n = 1 To StaticTables.ShortSlotC
                    If General.GetField(StaticTables.StringSlotB(n), "4") = TempSelection And General.GetField(StaticTables.StringSlotB(n), "3") = "Y" Then
                        CCCode = TempSelection
                        TempSelection = General.GetField(StaticTables.StringSlotB(n), "10")
                    End If
                Next n

                For j = 1 To StaticTables.ShortSlotAP
                    If Trim(UCase(TempSelection)) = UCase(Trim(StaticTables.ExtendedRowsA(j).Description)) Then
                        ' TempCCCode keeps the matched row's DropDownCode1 as a label, and TempAns
                        ' is reset so each selection is formatted on its own.
                        TempCCCode = StaticTables.ExtendedRowsA(j).DropDownCode1

                        TempAns = ""

                        ColumnNo = -1
                        On Error Resume Next
                        ColumnNo = StaticTables.ExtendedRowsA(j).DropDownId
                        On Error GoTo 0
                        If ColumnNo > -1 Then
                            ' Unlike the first pass, every WideRowsA row with this drop-down id
                            ' contributes, not just the first.
                            For k = 1 To StaticTables.ShortSlotAQ
                                If StaticTables.WideRowsA(k).DropDownListDropId = ColumnNo Then

                                    If StaticTables.WideRowsA(k).DropDownListAnswer <> "" Then
                                        ' Tabs in the comment are replaced by spaces in the shared
                                        ' table itself, because a tab is used below to separate
                                        ' answer and comment.
                                        StaticTables.WideRowsA(k).DropDownListComment = Replace(StaticTables.WideRowsA(k).DropDownListComment, vbTab, " ")

                                        ' PRIORITY collects trimmed comments and PLAN collects
                                        ' answers; when OnlyDisplayIfText is set, either one
                                        ' requires IsBlocked(k) to be True for the row.
                                        If Type = "PRIORITY" Then
                                            OK = True
                                            If OnlyDisplayIfText Then
                                                If IsBlocked(k) = False Then OK = False
                                            End If

                                            If OK = True Then
                                                If IncludePrefix = "HAZARD_VISUAL" Then
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                Else
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                End If
                                                TempAns = TempAns & Trim(StaticTables.WideRowsA(k).DropDownListComment)
                                            End If

                                        ElseIf Type = "PLAN" Then
                                            OK = True
                                            If OnlyDisplayIfText Then
                                                If IsBlocked(k) = False Then OK = False
                                            End If

                                            If OK = True Then
                                                If IncludePrefix = "AP_TABLE" Then
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                Else
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                End If
                                                TempAns = TempAns & StaticTables.WideRowsA(k).DropDownListAnswer

                                            End If
                                        ElseIf Type = "REINSP_ITEMS" Then
                                            OK = True
                                            If OnlyDisplayIfText Then
                                                If IsBlocked(k) = False Then OK = False
                                            End If

                                            If OK = True Then
                                                If IncludePrefix = "POSITIVE_FOLLOW_UP_TABLE" Then
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                Else
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                End If

                                                ' REINSP_ITEMS writes comment, tab, answer when the
                                                ' answer is reinspection_status or
                                                ' reinspection_after in any case, or the comment is
                                                ' empty; otherwise it writes answer, tab, comment.
                                                If LCase(StaticTables.WideRowsA(k).DropDownListAnswer) = "reinspection_status" Or LCase(StaticTables.WideRowsA(k).DropDownListAnswer) = "reinspection_after" Or LCase(StaticTables.WideRowsA(k).DropDownListComment) = "" Then
                                                    If LCase(StaticTables.WideRowsA(k).DropDownListAnswer) = "" Then
                                                        StaticTables.WideRowsA(k).DropDownListAnswer = LCase(StaticTables.WideRowsA(k).DropDownListAnswer)
                                                    End If
                                                    If LCase(StaticTables.WideRowsA(k).DropDownListAnswer) = "" Then
                                                        StaticTables.WideRowsA(k).DropDownListAnswer = LCase(StaticTables.WideRowsA(k).DropDownListAnswer)
                                                    End If
                                                    If LCase(StaticTables.WideRowsA(k).DropDownListComment) = "" Then
                                                        StaticTables.WideRowsA(k).DropDownListAnswer = LCase(StaticTables.WideRowsA(k).DropDownListAnswer)
                                                    End If
                                                    TempAns = TempAns & Trim(StaticTables.WideRowsA(k).DropDownListComment) & vbTab & StaticTables.WideRowsA(k).DropDownListAnswer

                                                Else
                                                    TempAns = TempAns & StaticTables.WideRowsA(k).DropDownListAnswer & vbTab & Trim(StaticTables.WideRowsA(k).DropDownListComment)

                                                End If
                                            End If
                                        ElseIf Type = "" Then
                                            ' With an empty Type, IsBlocked(k) gates every row
                                            ' whether or not OnlyDisplayIfText is set.
                                            OK = IsBlocked(k)
                                            If OK = True Then
                                                If IncludePrefix = "" Then
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                Else
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                End If

                                                If StaticTables.WideRowsA(k).DropDownListAnswer = "" Or StaticTables.WideRowsA(k).DropDownListAnswer = "" Or StaticTables.WideRowsA(k).DropDownListAnswer = "" Or StaticTables.WideRowsA(k).DropDownListAnswer = "" Then
                                                    TempAns = TempAns & StaticTables.WideRowsA(k).DropDownListComment & "" & Trim(StaticTables.WideRowsA(k).DropDownListAnswer)
                                                Else
                                                    TempAns = TempAns & StaticTables.WideRowsA(k).DropDownListAnswer & "" & Trim(StaticTables.WideRowsA(k).DropDownListComment)
                                                End If
                                            End If
                                        Else
                                            ' Any other Type writes the trimmed comment, a tab,
                                            ' then the answer, gated by IsBlocked(k) only when
                                            ' OnlyDisplayIfText is set.
                                            OK = True
                                            If OnlyDisplayIfText Then
                                                If IsBlocked(k) = False Then OK = False
                                            End If

                                            If OK = True Then
                                                If Type = "" Then
                                                    If TempAns <> "" Then TempAns = TempAns & ""
                                                Else
                                                    If IncludePrefix = "" Then
                                                        If TempAns <> "" Then TempAns = TempAns & ""
                                                    Else
                                                        If TempAns <> "" Then TempAns = TempAns & ""
                                                    End If
                                                End If

                                                If LCase(StaticTables.WideRowsA(k).DropDownListAnswer) = "" Then
                                                    StaticTables.WideRowsA(k).DropDownListAnswer = LCase(StaticTables.WideRowsA(k).DropDownListAnswer)
                                                End If
                                                If LCase(StaticTables.WideRowsA(k).DropDownListAnswer) = "" Then
                                                    StaticTables.WideRowsA(k).DropDownListAnswer = LCase(StaticTables.WideRowsA(k).DropDownListAnswer)
                                                End If
                                                TempAns = TempAns & Trim(StaticTables.WideRowsA(k).DropDownListComment) & vbTab & StaticTables.WideRowsA(k).DropDownListAnswer
                                            End If
                                        End If
                                    End If
                                End If

                            Next k
                        End If

                        ' Selections whose rows produced no text are skipped entirely: no label,
                        ' no comma, and ItemCount is unchanged.
                        If TempAns <> "" Then

                            ' Selections that came through a code row get display text 781 and the
                            ' resolved selection placed before their answers. With ByCCColumn
                            ' "ALL" the answers are dropped and the entry becomes text 782
                            ' followed by the row's code or the selection.
                            If CCCode <> "" Then
                                If ByCCColumn <> "ALL" Then
                                    If IncludePrefix = "" Then
                                        If IncludeSuffix = "" Then
                                            TempAns = MessageBuilder.GetDisplayName(781) & "" & TempSelection & "" & TempAns
                                        Else
                                            TempAns = MessageBuilder.GetDisplayName(781) & "" & TempSelection & "" & TempAns
                                        End If
                                    Else
                                        If IncludeSuffix = "" Then
                                            TempAns = MessageBuilder.GetDisplayName(781) & "" & TempSelection & "" & TempAns
                                        Else
                                            TempAns = MessageBuilder.GetDisplayName(781) & "" & TempSelection & "" & TempAns
                                        End If
                                    End If
                                Else
                                    If IncludeSuffix = "" Then
                                        TempAns = MessageBuilder.GetDisplayName(782) & "" & TempCCCode
                                    ElseIf IncludeSuffix = "" Then
                                        TempAns = MessageBuilder.GetDisplayName(782) & "" & TempSelection & "" & TempCCCode & ""
                                    Else
                                        TempAns = MessageBuilder.GetDisplayName(782) & "" & TempSelection
                                    End If
                                End If

                                ' Labeling and the comma apply when the first pass counted more
                                ' than one selection, or when IncludeSuffix is empty.
                                If i > 1 Or IncludeSuffix = "" Then
                                    If IncludePrefix = "" Then
                                        If IncludeSuffix = "" Then
                                            TempAns = CCCode & "" & TempCCCode & "" & TempAns
                                        ElseIf IncludeSuffix = "" Then
                                            TempAns = CCCode & "" & TempCCCode & "" & TempAns
                                        Else
                                            TempAns = CCCode & ": " & TempAns
                                        End If
                                    Else
                                        If IncludeSuffix = "" Then
                                            TempAns = CCCode & "" & TempCCCode & "" & TempAns
                                        ElseIf IncludeSuffix = "" Then
                                            TempAns = CCCode & "" & TempCCCode & "" & TempAns
                                        Else
                                            TempAns = CCCode & ": " & TempAns
                                        End If
                                    End If
                                    If ItemCount > 0 Then TempAns = ", " & TempAns
                                End If
                                ItemCount = ItemCount + 1

                                If FromFollowingCode = "1" Then
                                    If ItemCount > 1 Then UserDefinedSort = UserDefinedSort & TempAns Else UserDefinedSort = TempAns
                                Else
                                    ReportHelpers.ProcessInputText(TempAns, StaticTables.NewLinesFlag)
                                End If

                            Else
                                ' Plain selections are labeled only when more than one was
                                ' counted. Example with the default empty IncludeSuffix:
                                ' selections with codes C1 and C2 and texts a and b give "C1: a"
                                ' then ", C2: b", so UserDefinedSort ends as "C1: a, C2: b". A
                                ' lone selection is emitted as just "a".
                                If i > 1 Then
                                    If IncludePrefix = "" Then
                                        If IncludeSuffix = "" Then
                                            TempAns = TempCCCode & ": " & TempAns
                                        ElseIf IncludeSuffix = "" Then
                                            TempAns = TempSelection & "" & TempCCCode & "" & TempAns
                                        Else
                                            TempAns = TempSelection & "" & TempAns
                                        End If
                                    Else
                                        If IncludeSuffix = "" Then
                                            TempAns = TempCCCode & ": " & TempAns
                                        ElseIf IncludeSuffix = "" Then
                                            TempAns = TempSelection & "" & TempCCCode & "" & TempAns
                                        Else
                                            TempAns = TempSelection & "" & TempAns
                                        End If
                                    End If
                                    If ItemCount > 0 Then TempAns = ", " & TempAns
                                End If
                                ItemCount = ItemCount + 1

                                ' The first emitted entry replaces UserDefinedSort and later ones
                                ' are appended; without FromFollowingCode "1" each entry goes to
                                ' ProcessInputText separately.
                                If FromFollowingCode = "1" Then
                                    If ItemCount > 1 Then UserDefinedSort = UserDefinedSort & TempAns Else UserDefinedSort = TempAns
                                Else
                                    ReportHelpers.ProcessInputText(TempAns, StaticTables.NewLinesFlag)
                                End If
                            End If
                            HideTrigger = True
                        End If
                        ' Only the first matching description is used for each selection.
                        Exit For
                    End If
                Next j

                If Fieldname = "" Then Exit Do
            Loop
        End If


        ' REINSP_ITEMS fallback: when the first pass counted nothing or the second emitted
        ' nothing, display text 783 is written, replacing any UserDefinedSort value. It also fires
        ' when MarkText stayed empty, since both counters are zero. Selection is tested rather
        ' than Type, so this applies under any non-fence Type.
        If Selection = "REINSP_ITEMS" And (ColumnCount = 0 Or ItemCount = 0) Then
            If FromFollowingCode = "1" Then
                UserDefinedSort = MessageBuilder.GetDisplayName(783)
            Else
                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(783), StaticTables.NewLinesFlag)
            End If
            HideTrigger = True
        End If

    End Sub


End Module
End Namespace

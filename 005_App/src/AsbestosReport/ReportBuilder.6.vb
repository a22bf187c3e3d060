' Writes short report text fragments, sending them to the line buffer or through ProcessInputText
' depending on the current report type. ResolveCodeMatch chooses between two caller texts by
' scanning the shared ReportHelpers group grid for a match that depends on a code.
' FindSettingValue looks up a keyed value embedded in the primary configuration path and falls
' back to a caller text. Both rewrite their ByRef arguments in place, so callers see the cleared
' or defaulted values afterwards.
Namespace AsbestosReport
Partial Module ReportBuilder

    Public Sub ResolveCodeMatch(ByRef o As String, ByRef v As String, ByRef w As String, ByRef x As String, ByRef y As Boolean)
        Dim tstr As String
        Dim tst As Boolean
        Dim tl As Short
        Dim tindx As Short

        ' A value equal to the sentinel entry is cleared to empty, and a blank value gets a
        ' default chosen by o: one for each of two specific codes, otherwise a general default.
        If Trim(v) = StringTable.StringTable.GetString(493234) Then
            v = ""
        ElseIf Trim(v) = "" Then
            If o = StringTable.StringTable.GetString(493240) Then
                v = StringTable.StringTable.GetString(493246)
            ElseIf o = StringTable.StringTable.GetString(493380) Then
                v = StringTable.StringTable.GetString(493386)
            Else
                v = StringTable.StringTable.GetString(493552)
            End If
        End If
        If Trim(w) = StringTable.StringTable.GetString(493734) Then
            w = ""
        ElseIf Trim(w) = "" Then
            w = StringTable.StringTable.GetString(493740)
        End If

        ' tst is set True by any matching cell and never reset, so the loops compute an any-match
        ' over groups 1 to GroupCount and columns 1 to ColumnCounts(group).
        tst = False

        For tl = 1 To AsbestosReportTools.ReportHelpers.GroupCount
            For tindx = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(tl)
                If o = StringTable.StringTable.GetString(493868) Then
                    If AsbestosReportTools.ReportHelpers.Groups(tl, tindx) = StringTable.StringTable.GetString(493874) Then tst = True
                Else
                    If o = StringTable.StringTable.GetString(493880) Then
                        If AsbestosReportTools.ReportHelpers.Groups(tl, tindx) = StringTable.StringTable.GetString(493886) Then tst = True
                    Else
                        If o = StringTable.StringTable.GetString(493892) Then
                            If AsbestosReportTools.ReportHelpers.Passed(tl, tindx) = StringTable.StringTable.GetString(493898) Then tst = True
                        Else
                            ' For any other code, a cell matches when its Passed entry equals the
                            ' given entry or its Groups entry differs from both listed entries.
                            If AsbestosReportTools.ReportHelpers.Passed(tl, tindx) = StringTable.StringTable.GetString(493904) Or (AsbestosReportTools.ReportHelpers.Groups(tl, tindx) <> StringTable.StringTable.GetString(493910) And AsbestosReportTools.ReportHelpers.Groups(tl, tindx) <> StringTable.StringTable.GetString(493916)) Then tst = True
                        End If
                    End If
                End If
            Next tindx
        Next tl

        If LookupTables.StaticTables.ReportType = StringTable.StringTable.GetString(493922) Then
            ' In this report type the trailing entry is written whenever x differs from the given
            ' entry, even if the chosen text is empty.
            If tst = True Then AsbestosReportTools.ReportHelpers.FlushLineBuffer(v) Else AsbestosReportTools.ReportHelpers.FlushLineBuffer(w)
            If x <> StringTable.StringTable.GetString(493928) Then
                tstr = StringTable.StringTable.GetString(493934)
                AsbestosReportTools.ReportHelpers.FlushLineBuffer(tstr)
            End If
        Else
            ' Here the trailing entry follows only a non-empty chosen text, so a v or w cleared
            ' above produces no output at all.
            If tst = True Then
                AsbestosReportTools.ReportHelpers.ProcessInputText(v, y)
                If x <> StringTable.StringTable.GetString(493942) And v <> "" Then
                    tstr = StringTable.StringTable.GetString(493948)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(tstr, y)
                End If
            Else
                AsbestosReportTools.ReportHelpers.ProcessInputText(w, y)
                If x <> StringTable.StringTable.GetString(493954) And w <> "" Then
                    tstr = StringTable.StringTable.GetString(493960)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(tstr, y)
                End If
            End If
        End If
    End Sub

    Public Sub FindSettingValue(ByRef o As String, ByRef v As String, ByRef w As String, ByRef x As Boolean)
        Dim tl As Short
        Dim ttxt As String
        Dim tformer As String
        Dim tlater As String
        Dim tret As String

        ' A blank key produces no output and leaves v and w untouched.
        If Trim(o) = "" Then Exit Sub
        w = Trim(w)

        ttxt = App.Configuration.ConfigFileReader.PrimaryPath
        ' Parsing resumes one character after the first marker. Without a marker, tret stays empty
        ' and only the fallback can be written.
        tl = InStr(ttxt, StringTable.StringTable.GetString(493966))

        tret = ""
        If tl > 0 Then
            ttxt = Mid(ttxt, tl + 1)

            ' Each pass splits off a key before the first delimiter and its value up to the next
            ' pair delimiter, or the rest of the text. Keys are compared trimmed and
            ' case-insensitively, and the first match wins.
            While 1
                tl = InStr(ttxt, StringTable.StringTable.GetString(493972))
                If tl > 0 Then
                    tformer = Left(ttxt, tl - 1)
                    ttxt = Mid(ttxt, tl + 1)
                    tl = InStr(ttxt, StringTable.StringTable.GetString(493978))
                    If tl > 0 Then
                        tlater = Left(ttxt, tl - 1)
                        ttxt = Mid(ttxt, tl + 1)
                    Else
                        tlater = ttxt
                        ttxt = ""
                    End If
                    If UCase(Trim(tformer)) = UCase(Trim(o)) Then
                        tret = Trim(tlater)
                        Exit While
                    End If
                    If Trim(ttxt) = "" Then Exit While
                Else
                    Exit While
                End If
            End While
        End If
        If LookupTables.StaticTables.ReportType = StringTable.StringTable.GetString(493984) Then
            ' The found value takes priority, then the trimmed w. When both are blank, v is
            ' overwritten, the caller sees the change, and the new v then decides the suffix
            ' below.
            If Trim(tret) <> "" Then AsbestosReportTools.ReportHelpers.FlushLineBuffer(tret) Else If Trim(w) <> "" Then AsbestosReportTools.ReportHelpers.FlushLineBuffer(w) Else v = StringTable.StringTable.GetString(493990)
            If v <> StringTable.StringTable.GetString(493996) Then
                ttxt = StringTable.StringTable.GetString(494002)
                AsbestosReportTools.ReportHelpers.FlushLineBuffer(ttxt)
            End If
        Else
            If Trim(tret) <> "" Then AsbestosReportTools.ReportHelpers.ProcessInputText(tret, x) Else If Trim(w) <> "" Then AsbestosReportTools.ReportHelpers.ProcessInputText(w, x) Else v = StringTable.StringTable.GetString(494010)
            If v <> StringTable.StringTable.GetString(494016) Then
                ' The suffix is one of two entries, chosen by whether v equals a particular entry.
                If v = StringTable.StringTable.GetString(494022) Then
                    ttxt = StringTable.StringTable.GetString(494028)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(ttxt, x)
                Else
                    ttxt = StringTable.StringTable.GetString(494036)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(ttxt, x)
                End If
            End If
        End If
    End Sub
End Module
End Namespace

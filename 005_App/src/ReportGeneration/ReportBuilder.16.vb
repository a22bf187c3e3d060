' Expands a field expression, splits the result into numbered fields and rebuilds them as
' <br>-separated lines, merging a run of fields that share a prefix followed by rising numbers.
' The fields are queued in the module-wide StaticTables.TextSlotsEA array, counted by
' StaticTables.CodeCount, and consumed from slot 1 by shifting the rest down. Any runtime error
' sets a flag that makes the function return the expanded text unchanged.
Imports LookupTables

Namespace ReportGeneration
Partial Module ReportBuilder


    Public Function CollapseFields(ByVal o As String, ByVal v As String) As String
        Dim as1 As String = o
        Dim nst, nm, nf, nch As Short

        Dim str1, str2, t, fake, s, dor, ff As String
        Dim csx As Integer

        Dim t3, t4, t5 As String
        Dim t6 As String
        Dim t7 As String
        t7 = ""
        ' t5 holds the expanded text and is the fallback result on error or empty output.
        t5 = ExpandFieldExpression(as1, v, t7)

        nst = 0
        On Error GoTo ER
        t3 = t5

        ' CRLF is replaced before lone LF so that a CRLF becomes one <BR> and not CR plus <BR>.
        t3 = Replace(t3, vbNewLine, "<BR>")
        t3 = Replace(t3, Chr(10), "<BR>")

        ReDim StaticTables.TextSlotsEA(0)
        StaticTables.CodeCount = 0


        nm = 0
        Do
            nm = nm + 1
            ' The first empty field ends the scan, so nm ends one past the last field found.
            t4 = ZalroRel.General.GetField(t3, CStr(nm))
            If t4 = "" Then Exit Do

            t6 = t4
            ' Each field is left-padded with csr_spacer to at least 50 characters, and the
            ' unpadded text after the "!" is read back later with GetField(..., "2").
            Do While Len(t6) < 50
                t6 = csr_spacer + t6
            Loop
            StaticTables.CodeCount = StaticTables.CodeCount + 1
            ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)
            StaticTables.TextSlotsEA(StaticTables.CodeCount) = t6 & "!" & t4
        Loop

        t = ""
        ' No fields yields the expanded text, and a single field yields its own text with no
        ' merging.
        If StaticTables.CodeCount = 0 Then
            t = t5
        ElseIf StaticTables.CodeCount = 1 Then
            s = StaticTables.TextSlotsEA(1)
            s = ZalroRel.General.GetField(s, "2")
            t = s
        Else
Final:
            Do
                s = StaticTables.TextSlotsEA(1)
                s = ZalroRel.General.GetField(s, "2")
                str1 = "" : fake = "" : str2 = ""
                ' The field is split at its first delimiter: for "AB;x", str1 is "AB" and str2 is
                ' ";x".
                For nch = 1 To Len(s)
                    If Mid(s, nch, 1) = "(" Or Mid(s, nch, 1) = ";" Or Mid(s, nch, 1) = "[" Or Mid(s, nch, 1) = "-" Or Mid(s, nch, 1) = "&" Or Mid(s, nch, 1) = "=" Or Mid(s, nch, 1) = ">" Or Mid(s, nch, 1) = "=" Or Mid(s, nch, 1) = "<" Or Mid(s, nch, 1) = "_" Then
                        str2 = Mid(s, nch)
                        str1 = Left(s, nch - 1)
                        fake = s
                        Exit For
                    End If
                Next
                If StaticTables.CodeCount > 1 Then
                    ' Drops the head field by shifting every later slot down one place.
                    For nch = 1 To StaticTables.CodeCount - 1
                        StaticTables.TextSlotsEA(nch) = StaticTables.TextSlotsEA(nch + 1)
                        StaticTables.TextSlotsEA(nch + 1) = ""
                    Next nch
                End If

                If StaticTables.CodeCount > 0 Then
                    StaticTables.CodeCount = StaticTables.CodeCount - 1
                End If
                If str1 = "" And str2 = "" Then
                    str1 = s
                End If
                nf = -1
                ' A failed conversion leaves nf at -1 instead of jumping to ER, so a suffix such
                ' as ";x" selects the plain branch rather than forcing the fallback.
                On Error Resume Next
                nf = CShort(str2)
                On Error GoTo ER
                ' The last remaining field is appended whole, suffix included.
                If StaticTables.CodeCount = 0 Then
                    If fake = "" Then fake = s
                    If t <> "" Then t = t & "<br>"
                    t = t & fake
                ElseIf nf > -1 Then
                    ff = ""
                    ' Counts nf upward and compares str1 plus each next number with the head
                    ' field. Each match is consumed and kept in ff, and a mismatch writes the
                    ' first field, display text 1070 and the last match.
                    Do
                        nf = nf + 1
                        dor = str1 & CStr(nf)
                        s = StaticTables.TextSlotsEA(1)
                        s = ZalroRel.General.GetField(s, "2")
                        If s = dor Then
                            ff = s
                            If StaticTables.CodeCount > 1 Then
                                For csx = 1 To StaticTables.CodeCount - 1
                                    StaticTables.TextSlotsEA(csx) = StaticTables.TextSlotsEA(csx + 1)
                                    StaticTables.TextSlotsEA(csx + 1) = ""
                                Next csx
                            End If
                            If StaticTables.CodeCount > 0 Then
                                StaticTables.CodeCount = StaticTables.CodeCount - 1
                            End If
                        Else
                            If t <> "" Then t = t & "<br>"
                            If ff <> "" Then
                                t = t & fake & App.Dialogs.MessageBuilder.GetDisplayName(1070) & ff
                            Else
                                t = t & fake
                            End If

                            If StaticTables.CodeCount > 0 Then
                                GoTo Final
                            End If
                        End If
                        If StaticTables.CodeCount = 0 Then
                            If t <> "" Then t = t & "<br>"
                            t = t & fake & App.Dialogs.MessageBuilder.GetDisplayName(1070) & ff
                            Exit Do
                        End If
                    Loop
                Else
                    ' A non-numeric suffix appends only the prefix before the delimiter.
                    If t <> "" Then t = t & "<br>"
                    t = t & str1
                    If StaticTables.CodeCount > 0 Then
                        Continue Do
                    End If
                End If

                Exit Do
            Loop
        End If


        On Error GoTo 0
        If nst = 1 Then t = t5
        If t = "" Then t = t5
        If t <> "" Then
            ' nm passed here is the field count plus one.
            t = ReportTexts.ReportBuilder.ParseCodeSuffix(t, nm)
        End If
        CollapseFields = t
        Exit Function
ER:
        nst = 1
        Resume Next
    End Function

End Module
End Namespace

' Writes a record listing report from a settings array. When index 13 of the array is empty, the
' whole job goes to WriteReport; otherwise heading, spacing, font size, column choices, include
' and exclude key lists and footer are read from the array. It then filters ReportHelpers.Records
' and writes the listing through General.LKE and ReportHelpers.ProcessInputText. The records are
' scanned twice with the same filter: first to count them, so the count can be written before any
' record, then to print them. pbFlag is passed unchanged into every text output call.
Imports AsbestosReportTools
Imports ZalroRel

Namespace AsbestosReport
    Partial Module ReportBuilder

        ''' <summary>
        ''' Reads pasArray indexes 2 through 13, so the caller must pass an array of at least 14
        ''' elements or the first index access throws.
        ''' </summary>
        Public Sub WriteRecordReport(ByRef pasArray() As String, ByRef pbFlag As Boolean)
            'pasArray = report settings passed to the standard report routine
            'pbFlag = passed on to the text output routines

            Dim sHeading As String
            Dim bInclude As Boolean
            Dim iFontSize As Short
            Dim iMode As Short
            Dim iCount As Short
            Dim i As Short
            Dim sSpacing2 As String
            Dim sSpacing1 As String
            Dim sExtra As String = ""
            Dim sSizeText As String
            Dim sExcludeList As String
            Dim sIncludeList As String
            Dim sStyle1 As String
            Dim sStyle2 As String
            Dim sFooter As String
            Dim sStyle3 As String
            Dim sLine As String
            Dim sKey As String
            Dim sFlag As String
            Dim sCol1 As String
            Dim sCol3 As String
            Dim sCol4 As String
            Dim sCol2 As String
            Dim sSpacingText As String
            Dim sValue As String

            ' An empty value at index 13 sends the call to the standard routine with the same
            ' arguments, and none of the code below runs.
            If pasArray(13) = "" Then
                WriteReport(pasArray, pbFlag)
            Else
                sHeading = pasArray(2)
                sSpacingText = pasArray(3)
                sSizeText = pasArray(4)
                sFooter = pasArray(12)
                sStyle1 = ""
                sStyle2 = ""
                sStyle3 = ""

                ' The font size is accepted only when the parsed number lies from 4 to 13; a blank
                ' setting or a parsed value such as 15 or 2 falls back to 10.
                If sSizeText = "" Then
                    iFontSize = 10
                ElseIf ReportHelpers.ParseLeadingNumber(sSizeText) < 4 Or ReportHelpers.ParseLeadingNumber(sSizeText) > 13 Then
                    iFontSize = 10
                Else
                    iFontSize = CShort(ReportHelpers.ParseLeadingNumber(sSizeText))
                End If

                ' Spacing is accepted only from 0 to 9; anything blank or outside that range
                ' leaves both spacing values empty.
                If Trim(sSpacingText) = "" Then
                    sSpacing1 = ""
                    sSpacing2 = ""
                ElseIf ReportHelpers.ParseLeadingNumber(sSpacingText) < 0 Or ReportHelpers.ParseLeadingNumber(sSpacingText) > 9 Then
                    sSpacing1 = ""
                    sSpacing2 = ""
                Else
                    ' Str puts a leading space before non-negative numbers, so Trim is needed to
                    ' get plain digits such as "3" instead of " 3".
                    sSpacing1 = Trim(Str(ReportHelpers.ParseLeadingNumber(sSpacingText)))
                    sSpacing2 = Trim(Str(ReportHelpers.ParseLeadingNumber(sSpacingText)))
                End If

                ' Each of the first four characters of index 5 switches one output column on when
                ' present; Mid returns empty past the end, so a two-character setting enables
                ' columns 1 and 2 only.
                sCol1 = Mid(pasArray(5), 1, 1)
                sCol2 = Mid(pasArray(5), 2, 1)
                sCol3 = Mid(pasArray(5), 3, 1)
                sCol4 = Mid(pasArray(5), 4, 1)

                sIncludeList = ""
                ' The include list stays empty when index 6 is empty, and an empty list switches
                ' include filtering off entirely.
                If pasArray(6) <> "" Then
                    sIncludeList = Replace(pasArray(6), "", "")
                    If Right(sIncludeList, 1) <> "" Then sIncludeList &= ""
                    If Left(sIncludeList, 1) <> "" Then sIncludeList = "" & sIncludeList
                End If

                sExcludeList = ""
                ' The exclude list is built from index 7 the same way, and stays empty, meaning no
                ' exclusion, when that setting is empty.
                If pasArray(7) <> "" Then
                    sExcludeList = Replace(pasArray(7), "", "")
                    If Right(sExcludeList, 1) <> "" Then sExcludeList &= ""
                    If Left(sExcludeList, 1) <> "" Then sExcludeList = "" & sExcludeList
                End If

                'count the records to be printed
                iCount = 1
                ' iCount starts at 1, so after this loop it is one more than the number of records
                ' that pass; for example, 5 records with 2 flagged give 4. Both i and iCount are
                ' Short, which bounds the record count this loop can handle.
                For i = 1 To ReportHelpers.RecordCount
                    bInclude = True
                    sFlag = General.GetField(ReportHelpers.Records(i), 6)
                    sKey = General.GetField(ReportHelpers.Records(i), 8)
                    ' Any non-empty value in field 6 removes the record regardless of the key
                    ' lists.
                    If sFlag <> "" Then bInclude = False
                    ' A record whose key in field 8 is empty is never filtered by either list;
                    ' only records with a key are checked against them.
                    If sIncludeList <> "" Then
                        If sKey <> "" Then
                            If InStr(sIncludeList, "" & sKey & "") = 0 Then bInclude = False
                        End If
                    End If
                    If sExcludeList <> "" Then
                        If sKey <> "" Then
                            If InStr(sExcludeList, "" & sKey & "") > 0 Then bInclude = False
                        End If
                    End If
                    If bInclude Then iCount += 1
                Next

                ' iCount still at 1 means no record passed, so only the text at index 8 is
                ' written, followed by an empty line, and nothing is written if that text is
                ' blank.
                If iCount <= 1 Then
                    If Trim(pasArray(8)) <> "" Then
                        ReportHelpers.ProcessInputText(Trim(pasArray(8)), pbFlag)
                        ReportHelpers.ProcessInputText("", pbFlag)
                    End If
                Else
                    ' The heading is written only when it is not blank, before any of the report
                    ' setup lines.
                    If Trim(sHeading) <> "" Then
                        ReportGeneration.ReportBuilder.SplitAndProcessEntries(sHeading, "", pbFlag)
                    End If

                    ' Mode 1 means no extra columns were requested, and mode 2 means at least one
                    ' was; the same four-way test later decides whether column lines are written.
                    If sCol1 = "" And sCol2 = "" And sCol3 = "" And sCol4 = "" Then
                        iMode = 1
                        sStyle1 = ""
                    Else
                        iMode = 2
                    End If

                    ' The mode and the counted value are written together, so the count from the
                    ' first loop must be final before this point.
                    General.LKE("" & Str(iMode) & "" & Str(iCount) & "")
                    General.LKE("")
                    If sExtra <> "" Then
                        General.LKE("" & Str(iFontSize) & "" & sExtra & "")
                    Else
                        General.LKE("" & Str(iFontSize) & "")
                    End If
                    General.LKE("" & sSpacing1 & "" & sSpacing2 & "")
                    General.LKE("")
                    General.LKE("")
                    If pasArray(11) = "" Then
                        General.LKE("")
                    ElseIf pasArray(11) = "" Then
                        General.LKE("")
                        General.LKE("")
                    End If
                    General.LKE("")
                    General.LKE("")
                    General.LKE("")
                    General.LKE("")
                    General.LKE("")
                    ReportHelpers.ProcessInputText("", pbFlag)

                    General.LKE("" & sStyle1 & "" & sStyle3 & "")
                    ' Index 9 supplies the first header line; if it is blank, an empty line is
                    ' written in its place.
                    If Trim(pasArray(9)) <> "" Then
                        ReportHelpers.ProcessInputText(Trim(pasArray(9)), pbFlag)
                    Else
                        ReportHelpers.ProcessInputText("", pbFlag)
                    End If

                    ' A second header line from index 10 is written only when some column is
                    ' enabled, matching the extra line each record gets below.
                    If Not (sCol1 = "" And sCol2 = "" And sCol3 = "" And sCol4 = "") Then
                        App.ReportFiles.ReportFormatter.ShowNotice()
                        General.LKE("" & sStyle2 & "" & sStyle3 & "")
                        If Trim(pasArray(10)) <> "" Then
                            ReportHelpers.ProcessInputText(Trim(pasArray(10)), pbFlag)
                        Else
                            ReportHelpers.ProcessInputText("", pbFlag)
                        End If
                    End If

                    'print the records
                    For i = 1 To ReportHelpers.RecordCount
                        ' This filter must stay identical to the counting loop above, or the count
                        ' written earlier will not match the number of records printed.
                        bInclude = True
                        sFlag = General.GetField(ReportHelpers.Records(i), 6)
                        sKey = General.GetField(ReportHelpers.Records(i), 8)
                        If sFlag <> "" Then bInclude = False
                        If sIncludeList <> "" Then
                            If sKey <> "" Then
                                If InStr(sIncludeList, "" & sKey & "") = 0 Then bInclude = False
                            End If
                        End If
                        If sExcludeList <> "" Then
                            If sKey <> "" Then
                                If InStr(sExcludeList, "" & sKey & "") > 0 Then bInclude = False
                            End If
                        End If

                        If bInclude Then
                            App.ReportFiles.ReportFormatter.ShowNotice()
                            ' Field 2 of each record that passes is always written as its first
                            ' output line.
                            ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(i), 2), pbFlag)
                            If pasArray(11) = "" Then
                                General.LKE("")
                            End If

                            If Not (sCol1 = "" And sCol2 = "" And sCol3 = "" And sCol4 = "") Then
                                App.ReportFiles.ReportFormatter.ShowNotice()
                                ' The column line joins fields 3, 4, 5 and 7 in that fixed order;
                                ' switched-off columns and empty values are skipped, so a record
                                ' with only field 5 filled gives a line holding just that value.
                                sLine = ""
                                If sCol1 <> "" Then
                                    sValue = General.GetField(ReportHelpers.Records(i), 3)
                                    If sValue <> "" Then
                                        If InStr(sValue, "") > 0 Then sValue = Left(sValue, InStr(sValue, ""))
                                        If sLine <> "" Then sLine &= ""
                                        sLine &= sValue
                                    End If
                                End If
                                If sCol2 <> "" Then
                                    sValue = General.GetField(ReportHelpers.Records(i), 4)
                                    If sValue <> "" Then
                                        If sLine <> "" Then sLine &= ""
                                        sLine = sLine & "" & sValue
                                    End If
                                End If
                                If sCol3 <> "" Then
                                    sValue = General.GetField(ReportHelpers.Records(i), 5)
                                    If sValue <> "" Then
                                        If sLine <> "" Then sLine &= ""
                                        sLine = sLine & "" & sValue
                                    End If
                                End If
                                If sCol4 <> "" Then
                                    sValue = General.GetField(ReportHelpers.Records(i), 7)
                                    If sValue <> "" Then
                                        sValue = Replace(sValue, "", "")
                                        If sLine <> "" Then sLine &= ""
                                        sLine &= sValue
                                    End If
                                End If
                                ' Exactly one column line is written per included record when
                                ' columns are on, even if every selected field was empty.
                                ReportHelpers.ProcessInputText(sLine, pbFlag)
                                If pasArray(11) = "" Then
                                    General.LKE("")
                                End If
                            End If
                        End If
                    Next

                    General.LKE("")
                    General.LKE("")
                    General.LKE("")
                    ' The footer from index 12 is written only when it is not empty, between the
                    ' fixed closing lines.
                    If sFooter <> "" Then
                        General.LKE("" & sFooter & "")
                    End If
                    General.LKE("")
                    General.LKE("")
                End If
            End If

        End Sub

    End Module
End Namespace

' Writes the contractor sign-off block of an asbestos report from the option array o and the
' module's header list HeadArray. Settings in o are first turned into layout text, eight section
' switches and two lists, one to include headers and one to exclude them. A first pass over
' HeadArray counts how much table content the matching headers need. A second pass with the
' identical filter writes each heading's label/value pairs through ProcessInputText, LKE and
' ReportFormatter.ShowNotice. When the count is at most one, no table is built and only the plain
' text in o(8) is written.
Imports App.Configuration
Imports App.ReportFiles
Imports AsbestosReportTools.ReportHelpers
Imports ZalroRel.General

Namespace AsbestosReport
    Partial Module ReportBuilder


        ''' <summary>
        ''' o is read by position: indexes up to 14 are read on every call, while 15 to 20 are read
        ''' only when their sections are switched on, so the array must be at least that long.
        ''' Resize is passed unchanged to every text-writing call.
        ''' </summary>
        Public Sub WriteReport(ByRef o() As String, ByRef Resize As Boolean)

            Dim InstanceString As String = ""

            Dim HTitle, HTitle1, HTitle2, HTitle4, HTitle5, HTitle6 As String

            HTitle = o(2)
            HTitle1 = o(3)
            HTitle2 = o(4)
            HTitle4 = o(12)

            HTitle5 = "Contractor Sign Off"

            'Write Sub-Heading First

            Dim SubTitle As String
            Dim Subheading As Short
            Dim ISub As Short
            Dim Found As Boolean

            ' Example: o(14) = "4" gives "4 column layout" and "12.3cm first column" (decimal
            ' separator from the current culture, since CStr is used). Values outside 1 to 13 fall
            ' back to the default layout with an error caption.
            If o(14) = "" Then
                SubTitle = "tables/tables"
                HTitle6 = "Subheadings"
            Else
                If ParseLeadingNumber(o(14)) < 1 Or ParseLeadingNumber(o(14)) > 13 Then
                    SubTitle = "tables/tables"
                    HTitle6 = "Error in Subheading position"
                Else
                    ISub = ParseLeadingNumber(o(14))
                    SubTitle = CStr(ISub) & " column layout"
                    HTitle6 = CStr(16.3 - ISub) & "cm first column"
                End If
            End If

            ' Subheading stays at 10 unless the parsed number is between 8 and 13; for example
            ' "14" or blank both give 10.
            If HTitle2 = "" Then
                Subheading = 10
            Else
                If ParseLeadingNumber(HTitle2) < 8 Or ParseLeadingNumber(HTitle2) > 13 Then
                    Subheading = 10
                Else
                    Subheading = ParseLeadingNumber(HTitle2)
                End If
            End If


            Dim QFontSize As String
            Dim QFontName As String

            ' Example: "7" sets both size and name to "7" (Str adds a leading space for positive
            ' numbers, which Trim removes). "12" gives "Set to Value Entered", and blank keeps the
            ' template setting.
            If Trim(HTitle1) = "" Then
                QFontSize = "Set by Word Template"
                QFontName = "Default"
            Else
                If ParseLeadingNumber(HTitle1) < 0 Or ParseLeadingNumber(HTitle1) > 9 Then
                    QFontSize = "Set to Value Entered"
                    QFontName = "Default"
                Else
                    QFontSize = Trim(Str(ParseLeadingNumber(HTitle1)))
                    QFontName = Trim(Str(ParseLeadingNumber(HTitle1)))
                End If
            End If

            Dim MSTitle As String

            ' Each character of o(5) switches one section. Mid returns "" past the end of a short
            ' string, so MS, MSSub, BS and TS, tested only against "0", count as on when missing,
            ' while DR, LS, RS and SB, also tested against "", count as off. For example "1" turns
            ' on MS, MSSub, BS and TS only.
            MSTitle = Mid(o(5), 1, 1)
            Dim MSSub As String

            MSSub = Mid(o(5), 2, 1)

            Dim BSTitle As String

            BSTitle = Mid(o(5), 3, 1)
            Dim TSTitle As String

            TSTitle = Mid(o(5), 4, 1)
            Dim DRTitle As String

            DRTitle = Mid(o(5), 5, 1)
            Dim LSTitle As String

            LSTitle = Mid(o(5), 6, 1)
            Dim RSTitle As String

            RSTitle = Mid(o(5), 7, 1)
            Dim SBTitle As String

            SBTitle = Mid(o(5), 8, 1)


            Dim Reporttype As String

            Reporttype = ""

            If o(6) <> "" Then
                ' Line breaks become Chr(11) and the list is wrapped in Chr(11) at both ends, so
                ' the later InStr search for Chr(11) & value & Chr(11) matches whole entries only.
                ' For example "A" CRLF "B" becomes Chr(11) A Chr(11) B Chr(11), which does not
                ' match an entry "AB".
                Reporttype = Replace(o(6), vbCrLf, Chr(11))
                If Right(Reporttype, 1) <> Chr(11) Then Reporttype = Reporttype & Chr(11)
                If Left(Reporttype, 1) <> Chr(11) Then Reporttype = Chr(11) & Reporttype
            End If

            Dim Agency As String

            Agency = ""

            If o(7) <> "" Then
                ' Built the same way as Reporttype, but used the other way round: a header whose
                ' field 8 appears here is dropped.
                Agency = Replace(o(7), vbCrLf, Chr(11))
                If Right(Agency, 1) <> Chr(11) Then Agency = Agency & Chr(11)
                If Left(Agency, 1) <> Chr(11) Then Agency = Chr(11) & Agency
            End If


            Dim CheckInstance As Short
            Dim TestString As String


            '*****************************************************
            'Instance of First Heading Message
            '*****************************************************

            Dim h As Short
            Dim hstring As String

            CheckInstance = 0

            ' A header is kept only if field 6 is exactly "1st". If its field 8 is blank, both
            ' lists are ignored for it. An empty Reporttype applies no inclusion test.
            For h = 1 To NoHeader
                Found = True

                hstring = GetField(HeadArray(h), "6")

                TestString = GetField(HeadArray(h), "8")
                If hstring <> ("1st") Then Found = False

                If Reporttype <> "" Then
                    If TestString <> "" Then
                        If InStr(Reporttype, Chr(11) & TestString & Chr(11)) = 0 Then
                            Found = False
                        End If
                    End If
                End If

                If Agency <> "" Then
                    If TestString <> "" Then
                        If InStr(Agency, Chr(11) & TestString & Chr(11)) > 0 Then
                            Found = False
                        End If
                    End If
                End If

                If Found Then
                    ' Each kept header adds one, plus one per enabled switch, plus one more for
                    ' every header after the first. Example: two headers with o(5) = "10000000"
                    ' give 1+1 = 2 for the first, then +1, +1, +1 = 5. LS counts only when it is
                    ' neither "0" nor "1".
                    If CheckInstance > 0 Then
                        CheckInstance = CheckInstance + 1
                    End If

                    CheckInstance = CheckInstance + 1
                    If MSTitle <> "0" Then CheckInstance = CheckInstance + 1
                    If DRTitle <> "" And DRTitle <> "0" Then CheckInstance = CheckInstance + 1
                    If LSTitle <> "" And LSTitle <> "0" And LSTitle <> "1" Then CheckInstance = CheckInstance + 1
                    If RSTitle <> "" And RSTitle <> "0" Then CheckInstance = CheckInstance + 1
                    If SBTitle <> "" And SBTitle <> "0" Then CheckInstance = CheckInstance + 1
                    If MSSub <> "0" Then CheckInstance = CheckInstance + 1
                    If BSTitle <> "0" Then CheckInstance = CheckInstance + 1
                    If TSTitle <> "0" Then CheckInstance = CheckInstance + 1
                End If
            Next h


            ' A count of 0 or 1 means no header matched, or one matched with every counted switch
            ' off. Only o(8) and a Chr(11) are written then, and nothing at all if o(8) is blank.
            If CheckInstance <= 1 Then
                If Trim(o(8)) <> "" Then
                    ProcessInputText(Trim(o(8)), Resize)
                    ProcessInputText(Chr(11), Resize)
                End If
            Else


                'First Heading Level Title Text

                If Trim(HTitle) <> "" Then ReportGeneration.ReportBuilder.SplitAndProcessEntries(HTitle, "", Resize)


                Dim Columns As Short

                Columns = 2

                ' The column count and the total from the counting pass go out before any rows.
                ' Str puts a leading space before each number.
                LKE("" & Str(Columns) & "" & Str(CheckInstance) & "")
                LKE("")

                If InstanceString <> "" Then
                    LKE("" & Str(Subheading) & "" & InstanceString & "")
                Else
                    LKE("" & Str(Subheading) & "")
                End If

                LKE("" & QFontSize & "" & QFontName & "")
                LKE("")
                LKE("")

                ' Only "10" and "12" change this preamble; any other value adds nothing.
                If o(11) = "10" Then
                    LKE("To:")
                ElseIf o(11) = "12" Then
                    LKE("")
                    LKE("")
                End If

                ProcessInputText("", Resize)


                Dim ReadInst As String
                Dim StandardHolder As String
                Dim Standard As String
                Dim StandardFound As Boolean

                Dim I As Short

                I = 1

                ' This filter must stay identical to the counting loop, or the total sent above
                ' will not agree with the headings written here.
                For h = 1 To NoHeader

                    Found = True

                    hstring = GetField(HeadArray(h), "6")

                    TestString = GetField(HeadArray(h), "8")
                    If hstring <> ("1st") Then Found = False

                    If Reporttype <> "" Then
                        If TestString <> "" Then
                            If InStr(Reporttype, Chr(11) & TestString & Chr(11)) = 0 Then
                                Found = False
                            End If
                        End If
                    End If

                    If Agency <> "" Then
                        If TestString <> "" Then
                            If InStr(Agency, Chr(11) & TestString & Chr(11)) > 0 Then
                                Found = False
                            End If
                        End If
                    End If

                    If Found Then

                        If I > 1 Then
                            ReportFormatter.ShowNotice()
                            ReportFormatter.ShowNotice()
                            ReportFormatter.ShowNotice()
                        End If

                        ' Heading 3 Variable

                        If I = 1 Then LKE("" & SubTitle & "" & HTitle5 & "")

                        'Heading with Text

                        If Trim(o(9)) <> "" Then
                            ReadInst = Trim(o(9))
                            ' The search ignores case and replaces only the first token, skipping
                            ' its eight characters. Example: "Job [serial] ref" with I = 3 becomes
                            ' "Job" Chr(11) "(000003)" Chr(11) " ref".
                            If InStr(UCase(ReadInst), "[SERIAL]") > 0 Then
                                ReadInst = Trim(Trim(Left(ReadInst, InStr(UCase(ReadInst), "[SERIAL]") - 1)) & Chr(11) & Format(I, "(00000#)") & Chr(11) & Mid(ReadInst, InStr(UCase(ReadInst), "[SERIAL]") + 8))
                            End If
                        Else
                            ReadInst = "Not Required"
                        End If

                        ' LSTitle is empty only when o(5) has fewer than six characters; field 12
                        ' is then appended on a new line.
                        If LSTitle = "" And GetField(HeadArray(h), "12") <> "" Then ReadInst = ReadInst & Chr(11) & GetField(HeadArray(h), "12")

                        ProcessInputText(ReadInst, Resize)

                        ReportFormatter.ShowNotice()

                        ' HTitle6 from o(14) is written with the first heading only, just as
                        ' SubTitle was.
                        If I = 1 Then LKE("" & HTitle6 & "" & HTitle5 & "")

                        'Heading Remainder

                        ReadInst = GetField(HeadArray(h), "2")
                        ProcessInputText(ReadInst, Resize)

                        ' Sections are written in the order RS, MS, DR, MSSub, BS, SB, TS, which
                        ' differs from the character order in o(5). Each writes a label from o, or
                        ' "Not Required", then a header field, separated by ShowNotice calls.
                        If RSTitle <> "0" And RSTitle <> "" Then
                            ReportFormatter.ShowNotice()

                            If Trim(o(19)) <> "" Then
                                ProcessInputText(Trim(o(19)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()
                            ReadInst = GetField(HeadArray(h), "14")
                            ProcessInputText(ReadInst, Resize)
                        End If

                        If MSTitle <> "0" Then
                            ReportFormatter.ShowNotice()
                            'Heading 3 Variable

                            If Trim(o(10)) <> "" Then
                                ProcessInputText(Trim(o(10)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()

                            'Remove Standard and Year if it exists

                            ReadInst = GetField(HeadArray(h), "3")

                            If ReadInst <> "" Then
                                If InStr(ReadInst, "/") > 0 Then
                                    ' Text after the first slash is cut off but the slash is kept;
                                    ' for example "AS1234/1990" becomes "AS1234/".
                                    ReadInst = Left(ReadInst, InStr(ReadInst, "/"))
                                End If
                                StandardHolder = ReadInst
                                Standard = StandardHolder
                                ' StandardHolder is cleared before GetStandard, and
                                ' BuildDateReport runs only when StandardFound comes back True.
                                StandardHolder = ""
                                StandardFound = False
                                ConfigFileReader.GetStandard(Standard, StandardHolder, StandardFound)
                                If StandardFound Then
                                    ConfigFileReader.BuildDateReport(StandardHolder, Standard, "")
                                End If
                                ' The value written is whatever Standard holds after those calls,
                                ' trimmed.
                                ReadInst = Trim(Standard)
                            End If

                            If MSTitle = "0" And GetField(HeadArray(h), "11") <> "" Then ReadInst = GetField(HeadArray(h), "11") & Chr(11) & ReadInst

                            ProcessInputText(ReadInst, Resize)
                        End If

                        If DRTitle <> "0" And DRTitle <> "" Then
                            ReportFormatter.ShowNotice()
                            'Heading 3 Variable
                            '------------------

                            If Trim(o(15)) <> "" Then
                                ProcessInputText(Trim(o(15)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()

                            'Heading Remainder
                            '-----------------

                            ReadInst = GetField(HeadArray(h), "13")
                            ProcessInputText(ReadInst, Resize)
                        End If

                        If MSSub <> "0" Then
                            ReportFormatter.ShowNotice()
                            'Heading 3 Variable

                            If Trim(o(16)) <> "" Then
                                ProcessInputText(Trim(o(16)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()

                            ' Heading Remainder
                            ReadInst = GetField(HeadArray(h), "4")
                            ProcessInputText(ReadInst, Resize)
                        End If

                        If BSTitle <> "0" Then
                            ReportFormatter.ShowNotice()
                            ' Heading 3 Variable
                            If Trim(o(17)) <> "" Then
                                ProcessInputText(Trim(o(17)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()
                            'Heading Remainder
                            ReadInst = GetField(HeadArray(h), "5")
                            ProcessInputText(ReadInst, Resize)
                        End If

                        If SBTitle <> "0" And SBTitle <> "" Then
                            ReportFormatter.ShowNotice()
                            'Heading 3 Variable
                            If Trim(o(20)) <> "" Then
                                ProcessInputText(Trim(o(20)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()
                            'Heading Remainder
                            ReadInst = GetField(HeadArray(h), "11")
                            ' The SB section takes its value from field 11.
                            ProcessInputText(ReadInst, Resize)
                        End If

                        If TSTitle <> "0" Then
                            ReportFormatter.ShowNotice()
                            'Heading 3 Variable
                            If Trim(o(18)) <> "" Then
                                ProcessInputText(Trim(o(18)), Resize)
                            Else
                                ProcessInputText("Not Required", Resize)
                            End If

                            ReportFormatter.ShowNotice()
                            ReadInst = GetField(HeadArray(h), "7")

                            ' Each Chr(13) Chr(7) pair in field 7 is collapsed to a single Chr(7)
                            ' before writing.
                            ReadInst = Replace(ReadInst, Chr(13) & Chr(7), Chr(7))
                            ProcessInputText(ReadInst, Resize)

                        End If

                        I = I + 1
                    End If

                Next h

                ' The table is closed with three Chr(13) lines, then the optional footer from
                ' o(12), an empty entry and a final Chr(13).
                LKE(Chr(13))
                LKE(Chr(13))
                LKE(Chr(13))

                If HTitle4 <> "" Then LKE("" & HTitle4 & "")

                LKE("")
                LKE(Chr(13))
            End If
        End Sub

    End Module
End Namespace

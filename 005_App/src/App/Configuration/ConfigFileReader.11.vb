' Reads single values from a file opened under a VB file number, and checks a typed date against
' the system's date layout. Each reader pulls one line through LineInput with errors suppressed,
' so a failed read or a bad number leaves an empty or zero result instead of raising.
' ValidateDateInput takes the separator and the day, month and year positions from a formatted
' sample date, then splits the input into three parts. It normalizes each part's width,
' range-checks day and month with a leap-year rule, and has DateValue confirm the rejoined text.
' Success is reported through isValid and result, and failure only through isValid.
Namespace App.Configuration
    Partial Module ConfigFileReader


        ''' <summary>
        ''' Reads one entry whose first line is always taken; with multiLine set, it keeps reading
        ''' until a terminator line or a failed read, and joins the lines into value.
        ''' </summary>
        Public Sub ReadMultiLineEntry(ByRef fileNumber As System.Int16, ByRef value As String, Optional ByRef multiLine As Boolean = False)


            Dim lineText As String = ""

            ' read one line from an open file with file number fileNumber into a string 
            ' variable.
            On Error Resume Next
            ' If LineInput fails, for example at end of file, the error is swallowed and lineText
            ' keeps its empty start value, so value becomes empty.
            lineText = LineInput(fileNumber)
            On Error GoTo 0


            ' LineInput without cr/lf
            value = lineText
            ' -------------------------------------------------------------------
            If multiLine Then
                Do
                    ' Sentinel: if the read below fails, lineText keeps this text and the loop
                    ' ends, so end of file stops the entry instead of looping forever.
                    lineText = "CR/LF"
                    ' read one line from an open file with file number fileNumber 
                    ' into a string variable.
                    On Error Resume Next
                    lineText = LineInput(fileNumber)
                    On Error GoTo 0
                    ' ---------------------------------------------------------------
                    If lineText = LookupTables.StaticTables.TextValueN Or lineText = "CR/LF" Then
                        Exit Do
                    End If
                    ' VB strings have no escape sequences, so the joiner is the three literal
                    ' characters \cr; lines "a" and "b" give "a\crb".
                    value = value + "\cr" + lineText
                Loop
            End If
        End Sub


        ''' <summary>
        ''' Reads one line as an Int16, leaving value at 0 for an empty line, a failed read,
        ''' non-numeric text or a number outside the Int16 range.
        ''' </summary>
        Public Sub ReadShortLine(ByRef fileNumber As System.Int16, ByRef value As System.Int16)
            value = 0

            Dim lineText As String = ""

            On Error Resume Next
            lineText = LineInput(fileNumber)
            On Error GoTo 0
            ' The assignment converts the trimmed text implicitly; if the conversion throws,
            ' Resume Next skips it and the earlier 0 stands, so " 42 " gives 42 but "40000" gives
            ' 0.
            If Not lineText = "" Then
                On Error Resume Next
                ' ---------------------------------------------------------------
                value = Trim(lineText)
                ' ---------------------------------------------------------------
                On Error GoTo 0
            End If
            ' ---------------------------------------------------------------
        End Sub


        ''' <summary>
        ''' Same as ReadShortLine but targets Int32, so larger numbers such as 40000 convert;
        ''' failures still leave 0.
        ''' </summary>
        Public Sub ReadIntegerLine(ByRef fileNumber As System.Int16, ByRef value As System.Int32)
            value = 0

            Dim lineText As String = ""

            On Error Resume Next
            lineText = LineInput(fileNumber)
            On Error GoTo 0
            If Not lineText = "" Then
                On Error Resume Next
                ' ---------------------------------------------------------------
                value = Trim(lineText)
                ' ---------------------------------------------------------------
                On Error GoTo 0
            End If
            ' ---------------------------------------------------------------
        End Sub


        ''' <summary>
        ''' Rewrites dateText into the system's part order and separator and sets isValid; result is
        ''' only written when every check passes.
        ''' </summary>
        Public Sub ValidateDateInput(ByRef dateText As System.String, ByRef result As String, ByRef isValid As Boolean)

            Dim dayFormat As Object
            Dim messageTitle As String = ""


            ' ---------------------------------------------------------------
            Dim errorFlag As Object, yearFormat As Object, displayMessage As Object, daysInMonth As System.Int16
            Dim dayPart As String, isRecognized As String, yearPart As String, fullYear As String, monthPart As String, errorMessage As String


            Dim part1 As Object, part2 As Object, part3 As Object, cleanedText As Object, monthFormat As Object, dayOrder As Integer, yearOrder As Integer, monthOrder As Integer, separator As System.String = ""

            isRecognized = ""
            monthPart = ""
            dayPart = ""
            yearPart = ""
            ' ---------------------------------------------------------------
            isValid = True
            ' ---------------------------------------------------------------

            ' Detect the separator used by the system date format
            Dim charIndex As Object, firstSeparatorPos As System.Int32, secondSeparatorPos As System.Int32
            Dim dayPos As Object
            ' The sample date's digits are skipped and the first non-digit character is taken as
            ' the system separator.
            Dim sampleDate As Object = DateValue(StringTable.StringTable.GetResourceText(8866))

            For charIndex = 1 To Len(sampleDate)
                If Mid(sampleDate, charIndex, 1) < "0" Or Mid(sampleDate, charIndex, 1) > "9" Then
                    separator = Mid(sampleDate, charIndex, 1)
                    Exit For
                End If
            Next


            ' --------------------------------------
            ' Position and format of the year
            yearFormat = "/"	' Default
            ' The marker searches give positions of each part in the sample; the first search also
            ' chooses the width flag that later decides padding or trimming.
            Dim yearPos As Object = InStr(sampleDate, StringTable.StringTable.GetResourceText(8904))
            If yearPos > 0 Then
                yearFormat = "."
            Else
                yearPos = InStr(sampleDate, StringTable.StringTable.GetResourceText(8922))
            End If

            ' Position and format of the day
            dayFormat = "/"	' Default
            dayPos = InStr(sampleDate, StringTable.StringTable.GetResourceText(8936))
            If dayPos > 0 Then
                dayFormat = "."
            Else
                dayPos = InStr(sampleDate, StringTable.StringTable.GetResourceText(8950))
            End If

            ' Position and format of the month
            monthFormat = StringTable.StringTable.GetResourceText(8956)
            Dim monthPos As Object = InStr(sampleDate, StringTable.StringTable.GetResourceText(8962))
            If monthPos > 0 Then
                monthFormat = StringTable.StringTable.GetResourceText(8970)
            Else
                monthPos = InStr(sampleDate, StringTable.StringTable.GetResourceText(8976))
            End If
            ' ---------------------------------------------------------------
            ' Order of the day, month and year parts
            ' --------------------------------------
            Dim workText As Object
            ' The order values are read below by Select Case, where 1, 2 and 3 pick part1, part2
            ' or part3; any other value leaves that part empty so its default is used.
            Call ClassifyOrder(dayOrder, dayPos, yearPos, monthPos)
            Call ClassifyOrder(monthOrder, monthPos, dayPos, yearPos)
            Call ClassifyOrder(yearOrder, yearPos, dayPos, monthPos)
            ' ---------------------------------------------------------------               
            workText = dateText
            ' workText is a copy, so the ByRef helpers can rewrite it without touching the
            ' caller's dateText.
            Call ReplaceMarkedSegment(workText, separator)
            ' ---------------------------------------------------------------
            Call FindDateSeparators(workText, isRecognized, separator, firstSeparatorPos, secondSeparatorPos)
            ' ---------------------------------------------------------------
            If Not CBool(isRecognized) Then
                cleanedText = ""
                ' Fallback when the separators are not recognized: every non-digit becomes the
                ' system separator, so with "." the text "12-05-24" becomes "12.05.24" before the
                ' second try.
                For charIndex = 1 To Len(workText)
                    If Mid(workText, charIndex, 1) < "0" Or Mid(workText, charIndex, 1) > "9" Then
                        cleanedText = cleanedText + separator
                    Else
                        cleanedText = cleanedText + Mid(workText, charIndex, 1)
                    End If
                Next
                ' ---------------------------------------------------------------
                workText = cleanedText
                Call FindDateSeparators(workText, isRecognized, separator, firstSeparatorPos, secondSeparatorPos)
                ' ---------------------------------------------------------------
                If Not CBool(isRecognized) Then
                    ' An unrecognizable layout jumps straight to ShowError and skips all parsing
                    ' below.
                    errorMessage = StringTable.StringTable.GetResourceText(8994) & CStr(Today) & StringTable.StringTable.GetResourceText(9142)
                    GoTo ShowError
                End If
            End If
            ' ---------------------------------------------------------------
            part1 = Mid(workText, 1, firstSeparatorPos - 1)
            part2 = Mid(workText, firstSeparatorPos + 1, secondSeparatorPos - firstSeparatorPos - 1)
            part3 = Mid(workText, secondSeparatorPos + 1)

            Select Case dayOrder

                Case 1 : dayPart = part1

                Case 2 : dayPart = part2
                Case 3 : dayPart = part3
            End Select
            If dayPart = "" Then dayPart = StringTable.StringTable.GetResourceText(9148)
            ' Depending on the day flag, a one-digit day is padded ("3" to "03") or a two-digit
            ' day loses a leading zero ("03" to "3").
            If dayFormat = StringTable.StringTable.GetResourceText(9156) And Len(dayPart) < 2 Then
                dayPart = "0" & dayPart
            Else
                If dayFormat = StringTable.StringTable.GetResourceText(9168) And Len(dayPart) = 2 Then
                    If Mid(dayPart, 1, 1) = "0" Then
                        dayPart = Mid(dayPart, 2, 1)
                    End If
                End If
            End If


            Select Case monthOrder


                Case 1
                    monthPart = part1


                Case 2
                    monthPart = part2


                Case 3
                    monthPart = part3


            End Select
            If monthPart = "" Then monthPart = StringTable.StringTable.GetResourceText(9180)

            ' Month widths follow the same pad-or-trim rule as the day, chosen by the month flag.
            If monthFormat = StringTable.StringTable.GetResourceText(9188) And Len(monthPart) < 2 Then
                monthPart = "0" & monthPart
            Else
                If monthFormat = StringTable.StringTable.GetResourceText(9200) And Len(monthPart) = 2 Then
                    If Mid(monthPart, 1, 1) = "0" Then
                        monthPart = Mid(monthPart, 2, 1)
                    End If
                End If
            End If

            Select Case yearOrder
                Case 1
                    yearPart = part1

                Case 2
                    yearPart = part2

                Case 3
                    yearPart = part3

            End Select
            If yearPart = "" Then yearPart = StringTable.StringTable.GetResourceText(9212)
            ' A single-digit year is read as 2000s: "5" becomes "2005".
            If Len(yearPart) = 1 Then
                yearPart = 200 & yearPart
            End If

            ' Two-digit years pivot at 50: "24" becomes "2024" and "87" becomes "1987"; otherwise
            ' a four-digit year is cut to its last two digits, "2024" to "24".
            If yearFormat = StringTable.StringTable.GetResourceText(9226) And Len(yearPart) < 4 Then
                On Error Resume Next
                If yearPart < 50 Then
                    yearPart = "20" & yearPart
                Else
                    yearPart = "19" & yearPart
                End If
                On Error GoTo 0
            Else
                If yearFormat = StringTable.StringTable.GetResourceText(9248) And Len(yearPart) = 4 Then
                    yearPart = Mid(yearPart, 3, 2)
                End If
            End If


            ' ---------------------------------------------------------------               
            errorFlag = 0
            ' From here, any conversion error jumps to ConversionError, which sets errorFlag and
            ' resumes at the next statement, so all three parts are tried.
            On Error GoTo ConversionError
            ' ---------------------------------------------------------------
            charIndex = CDbl(dayPart)
            charIndex = CDbl(monthPart)
            charIndex = CDbl(yearPart)
            On Error GoTo 0

            ' A non-numeric part lands here with its own message and skips the range checks.
            If errorFlag = 1 Then
                errorMessage = StringTable.StringTable.GetResourceText(9254) & CStr(Today) & StringTable.StringTable.GetResourceText(9402)

                ' Must be a right "date"
            Else
                ' ---------------------------------------------------------------
                Select Case monthPart

                    ' April, June, September and November = 30 days
                    Case 1, 3, 5, 7, 8, 10, 12
                        daysInMonth = 31
                    Case 4, 6, 9, 11 : daysInMonth = 30
                    ' ---------------------------------------------------------------
                    Case 2 : fullYear = yearPart
                        ' ---------------------------------------------------------------
                        If Len(fullYear) = 2 Then
                            ' For February the same 50 pivot expands a two-digit year, so the leap
                            ' test always sees four digits.
                            If fullYear < 50 Then
                                fullYear = "20" & fullYear
                            Else
                                fullYear = "19" & fullYear
                            End If
                        End If

                        ' Check if it's a leap year
                        If CDbl(fullYear) Mod 4 = 0 And (CDbl(fullYear) Mod 100 <> 0 Or CDbl(fullYear) Mod 400 = 0) Then
                            ' Gregorian rule: 2024 gives 29, 1900 gives 28 (a multiple of 100 but
                            ' not 400) and 2000 gives 29.
                            daysInMonth = 29
                        Else
                            daysInMonth = 28
                        End If

                    ' Months outside 1 to 12 get 31 here so the day check passes and the month
                    ' check below rejects them.
                    Case Else : daysInMonth = 31
                End Select
                ' ---------------------------------------------------------------
                If CDbl(dayPart) < 1 Or CDbl(dayPart) > daysInMonth Then
                    ' The day is checked before the month, so month 13 with day 40 reports the day
                    ' error; the message includes the allowed maximum.
                    errorMessage = StringTable.StringTable.GetResourceText(9424) & CStr(daysInMonth) & StringTable.StringTable.GetResourceText(9622) & CStr(Today) & StringTable.StringTable.GetResourceText(9658)

                    ' Must be in the set 1 to 30 (or 31 or 28 or 29)
                Else
                    ' ---------------------------------------------------------------
                    If CDbl(monthPart) < 1 Or CDbl(monthPart) > 12 Then
                        ' Only reached when the day fits, so this message is always about the
                        ' month alone.
                        errorMessage = StringTable.StringTable.GetResourceText(9664) & CStr(Today) & StringTable.StringTable.GetResourceText(9870)

                        ' Must be in the set 1 to 12
                    Else
                        ' ----------------------- OK passed
                        Call AssignByIndex(dayOrder, dayPart, part1, part2, part3)
                        ' Each normalized value goes to AssignByIndex with its order, and part1 to
                        ' part3 are read back afterwards to build the rejoined text.
                        Call AssignByIndex(monthOrder, monthPart, part1, part2, part3)
                        Call AssignByIndex(yearOrder, yearPart, part1, part2, part3)

                        ' The parts are rejoined in system order with the system separator so
                        ' DateValue reads them the way the system format expects.
                        workText = part1 & separator & part2 & separator & part3

                        errorFlag = 0
                        ' The final DateValue call is the last check and catches what the simple
                        ' range tests let through.
                        On Error GoTo ConversionError
                        ' ---------------------------------------------------------------
                        charIndex = DateValue(workText)
                        ' ---------------------------------------------------------------
                        On Error GoTo 0

                        If errorFlag = 1 Then
                            errorMessage = StringTable.StringTable.GetResourceText(9876) & CStr(Today) & StringTable.StringTable.GetResourceText(10024)
                        Else
                            ' ---------------------------------------------------------------
                            result = workText
                            ' On success, isValid keeps its initial True and result gets the
                            ' normalized text.
                            Exit Sub
                            ' ---------------------------------------------------------------
                        End If

                    End If
                End If
            End If
' Every failure path converges here; result is left as the caller passed it.
ShowError:

            displayMessage = False

            If displayMessage = True Then
                ReportTexts.ReportBuilder.ShowMessage(errorMessage, MsgBoxStyle.Exclamation, messageTitle)
            End If

            ' ---------------------------------------------------------------
            isValid = False
            ' Exit Sub keeps the normal failure path from falling into the error handler below.
            Exit Sub
ConversionError:
            ' Flags the failed conversion for the errorFlag checks after each guarded block.
            errorFlag = 1
            ' Resume Next continues at the statement after the one that failed, so the remaining
            ' conversions still run.
            Resume Next
        End Sub


    End Module
End Namespace

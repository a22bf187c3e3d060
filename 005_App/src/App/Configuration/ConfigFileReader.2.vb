' Turns a delimited string of dates into one line of report text that groups the dates by year.
' BuildDateReport splits the input into the module-level Lines array and reduces each piece to a
' year-month-day key. It keeps each key once in the shared StaticTables.TextSlotsEA and CodeCount,
' sorts them, and walks the keys in order, closing each year's group with its year. Each date's
' text comes either from FormatEntry, which pairs the day with a month text chosen by
' ReportHelpers.DateFormatSetting, or from the input piece whose DateKey matches the key. Lines is
' emptied at the end of each call, while the sorted keys stay in StaticTables.
Imports App.Dialogs
Imports AsbestosReportTools
Imports LookupTables

Namespace App.Configuration
Partial Module ConfigFileReader

    ''' <summary>
    ''' Writes the finished list into output; inputDates and formatMode are only read. Every piece
    ''' between separators must parse with CDate, so an empty input or an empty or malformed piece
    ''' raises an exception before any text is built.
    ''' </summary>
    Sub BuildDateReport(ByRef inputDates As String, ByRef output As String, ByRef formatMode As String)
        '************************************************************************************************
        'Processing for "LIST OF INSPECTIONS DATES" Repeating Fields
        '************************************************************************************************

        Dim which, xDate, zDate, tempstring As String

        Dim pos As Integer

        Dim yDate As String

        Dim iNeedToAdd As Boolean

        Dim num2, itemp As Integer

        Dim tempstr, whichy, swap1, whichy1, whichy2 As String

        Dim n, nummin, numx, nummax As Integer

        Dim spaces As String = ""

        Dim i, dist, iStrLen, distmin, distmax, k As Integer

        ' zDate is a fixed table date as the current culture prints it; the loop keeps in xDate
        ' the first character lying outside the range bounded by table entries 530 and 536.
        zDate = CStr(DateValue(StringTable.StringTable.GetString(510)))

        For i = 1 To Len(zDate)

            If Mid(zDate, i, 1) < StringTable.StringTable.GetString(530) Or Mid(zDate, i, 1) > StringTable.StringTable.GetString(536) Then

                xDate = Mid(zDate, i, 1)

                Exit For

            End If

        Next

        ' Each of the next three blocks looks for one table string in zDate and, if it is absent,
        ' for a second one; the position found (0 if neither) goes into distmin, dist or distmax,
        ' and yDate, which or whichy2 switches label only when the first string is found.
        yDate = StringTable.StringTable.GetString(542)

        distmin = InStr(zDate, StringTable.StringTable.GetString(548))

        If distmin > 0 Then

            yDate = StringTable.StringTable.GetString(560)

        Else

            distmin = InStr(zDate, StringTable.StringTable.GetString(566))

        End If

        which = StringTable.StringTable.GetString(574)

        dist = InStr(zDate, StringTable.StringTable.GetString(580))

        If dist > 0 Then

            which = StringTable.StringTable.GetString(588)

        Else

            dist = InStr(zDate, StringTable.StringTable.GetString(594))

        End If

        whichy2 = StringTable.StringTable.GetString(600)

        distmax = InStr(zDate, StringTable.StringTable.GetString(606))

        If distmax > 0 Then

            whichy2 = StringTable.StringTable.GetString(614)

        Else

            distmax = InStr(zDate, StringTable.StringTable.GetString(620))

        End If

        ' ClassifyOrder gets the same three positions in three orderings, with nummin, nummax and
        ' numx as the first argument in turn.
        ClassifyOrder(nummin, dist, distmin, distmax)

        ClassifyOrder(nummax, distmax, dist, distmin)

        ClassifyOrder(numx, distmin, dist, distmax)

        tempstring = Trim(inputDates)

        iStrLen = 0

        output = ""

        ' The shared date list is cleared, so only this call's dates are listed.
        ReDim StaticTables.TextSlotsEA(0)

        ' Slot 0 of TextSlotsEA is never filled; keys live in slots 1 to CodeCount.
        StaticTables.CodeCount = 0

        ' Splits at each separator: the text before it becomes the next Lines entry and the rest
        ' is trimmed and searched again; the last piece, or the whole string when there is no
        ' separator, ends the loop. With two separators, Lines(1) to Lines(3) hold the three
        ' pieces and iStrLen is 3, while Lines(0) stays unused.
        Do

            pos = InStr(1, tempstring, StringTable.StringTable.GetString(626))

            If pos > 0 Then

                iStrLen = iStrLen + 1

                ReDim Preserve Lines(iStrLen)

                Lines(iStrLen) = Mid(tempstring, 1, pos - 1)

                tempstring = Trim(Mid(tempstring, pos + 1))

            Else

                iStrLen = iStrLen + 1

                ReDim Preserve Lines(iStrLen)

                Lines(iStrLen) = tempstring

                Exit Do

            End If

        Loop

        For n = 1 To iStrLen

            ' The key is the year followed by month and day formatted with table entries 632 and
            ' 640; later code reads the month from characters 5-6 and the day from 7-8, so these
            ' formats must yield two characters each.
            tempstring = CStr(Year(CDate(Lines(n)))) & Format(Month(CDate(Lines(n))), StringTable.StringTable.GetString(632)) & Format(DateAndTime.Day(CDate(Lines(n))), StringTable.StringTable.GetString(640))

            itemp = CShort(Left(tempstring, 4))

            ' For a year before 1970 the first two year characters are replaced by table entry
            ' 648; DateKey repeats this exact step so later lookups still match.
            If itemp < 1970 Then

                tempstring = StringTable.StringTable.GetString(648) & Mid(tempstring, 3)

            End If

            iNeedToAdd = True

            ' A date already in TextSlotsEA is not added again. CodeCount is the number of used
            ' slots, from 1.
            If StaticTables.CodeCount > 0 Then

                For i = 1 To StaticTables.CodeCount

                    If StaticTables.TextSlotsEA(i) = tempstring Then

                        iNeedToAdd = False

                        Exit For

                    End If

                Next

            End If

            ' Two pieces naming the same date give one slot, so CodeCount can be smaller than
            ' iStrLen.
            If iNeedToAdd = True Then

                StaticTables.CodeCount = StaticTables.CodeCount + 1

                ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)

                StaticTables.TextSlotsEA(StaticTables.CodeCount) = tempstring

            End If

        Next

        ' Array.Sort orders the whole array, slot 0 included; that slot holds Nothing, which the
        ' default string comparer places before every string, so the keys still fill slots 1 to
        ' CodeCount. Keys compare as strings, so with fixed-width parts they fall in date order.
        ' Any error raised by the sort is skipped.
        On Error Resume Next

        Array.Sort(StaticTables.TextSlotsEA)

        On Error GoTo 0

        iStrLen = StaticTables.CodeCount

        ' swap1 holds the year of the previous key and num2 counts the dates already listed in
        ' that year's group.
        swap1 = ""

        num2 = 0

        For n = 1 To iStrLen

            tempstring = StaticTables.TextSlotsEA(n)

            ' Val then Str gives the day number with a leading sign space, which Trim removes, so
            ' a day of 05 becomes 5; the next line also strips a leading table 656 character if
            ' one remains.
            tempstr = Trim(Str(Val(Mid(tempstring, 7, 2))))

            If Left(tempstr, 1) = StringTable.StringTable.GetString(656) Then tempstr = Mid(tempstr, 2)

            whichy1 = Mid(tempstring, 5, 2)

            whichy = Mid(tempstring, 1, 4)

            ' When the year changes, the group just finished is closed: if it held more than one
            ' date, the last table 662 character in output is replaced by table 668 plus the text
            ' MessageBuilder.ResolveStatusText gives for "8", and then table 674 and that group's
            ' year are appended. For keys in 2019, 2020, 2020, at the second key the 2019 group
            ' holds one date, so only the year is appended.
            If swap1 <> "" Then

                If whichy <> swap1 Then

                    If num2 > 1 Then

                        For k = Len(output) To 1 Step -1

                            If Mid(output, k, 1) = StringTable.StringTable.GetString(662) Then

                                output = Mid(output, 1, k - 1) & StringTable.StringTable.GetString(668) & MessageBuilder.ResolveStatusText("8") & Mid(output, k + 1)

                                Exit For

                            End If

                        Next

                    End If

                    output = output & StringTable.StringTable.GetString(674) & swap1

                    num2 = 0

                End If

            End If

            swap1 = whichy

            num2 = num2 + 1

            ' In the table 680 mode the entry is built by FormatEntry from day and month;
            ' otherwise it is the first input piece in Lines whose DateKey equals this key. Every
            ' key was made from some piece by the same steps as DateKey, so a match is always
            ' found.
            If formatMode = StringTable.StringTable.GetString(680) Then

                Call FormatEntry(tempstr, whichy1, whichy, spaces)

            Else

                For i = 1 To UBound(Lines)

                    If DateKey(Lines(i)) = tempstring Then

                        spaces = Lines(i)

                        Exit For

                    End If

                Next

            End If

            ' The last date gets a closing connector with status text "8", then its text and its
            ' year, so the final group is closed here rather than in the year-change branch; every
            ' other date is appended after the table 704 lead-in. In the 2019, 2020, 2020 example,
            ' the third key is last and receives the closing text and 2020.
            If n = iStrLen Then

                output = output & StringTable.StringTable.GetString(686) & MessageBuilder.ResolveStatusText("8") & StringTable.StringTable.GetString(692) & spaces & StringTable.StringTable.GetString(698) & whichy

            Else

                output = output & StringTable.StringTable.GetString(704) & spaces

            End If

        Next

        ' The trimmed output starts with the lead-in appended before the first date; Mid from
        ' position 3 drops its first two characters.
        output = Mid(Trim(output), 3)

        ' Lines is reset for the next call; TextSlotsEA and CodeCount keep the sorted keys.
        ReDim Lines(0)

    End Sub

    ''' <summary>
    ''' Rebuilds the same key as BuildDateReport's first loop for a single date string, including
    ''' the pre-1970 prefix, so input pieces can be matched to sorted keys. CDate throws when the
    ''' text isn't a date.
    ''' </summary>
    Private Function DateKey(ByVal sDate As String) As String

        Dim sKey As String = CStr(Year(CDate(sDate))) & Format(Month(CDate(sDate)), StringTable.StringTable.GetString(632)) & Format(DateAndTime.Day(CDate(sDate)), StringTable.StringTable.GetString(640))

        If CShort(Left(sKey, 4)) < 1970 Then sKey = StringTable.StringTable.GetString(648) & Mid(sKey, 3)

        Return sKey

    End Function

    ''' <summary>
    ''' Sets sResult to the day, a table separator and a month text; only sResult is changed.
    ''' </summary>
    Sub FormatEntry(ByRef sDay As String, ByRef sMonth As String, ByRef sYear As String, ByRef sResult As String)

        Dim temp As String = ""

        Dim dayText, yearText As String

        dayText = sDay

        Dim monthText As String = sMonth

        yearText = sYear

        'put the correct format for multiple dates by setting the string 

        Select Case monthText

            ' Each of the twelve cases matches one month value from the key and, depending on
            ' ReportHelpers.DateFormatSetting, swaps in one of two month texts; a setting matching
            ' neither choice, or a month matching no case, leaves the month as the two characters
            ' taken from the key.
            Case StringTable.StringTable.GetString(712)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(720)

                        monthText = StringTable.StringTable.GetString(728)

                    Case StringTable.StringTable.GetString(746)

                        monthText = StringTable.StringTable.GetString(754)

                End Select

            Case StringTable.StringTable.GetString(772)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(780)

                        monthText = StringTable.StringTable.GetString(788)

                    Case StringTable.StringTable.GetString(808)

                        monthText = StringTable.StringTable.GetString(816)

                End Select

            Case StringTable.StringTable.GetString(836)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(844)

                        monthText = StringTable.StringTable.GetString(852)

                    Case StringTable.StringTable.GetString(866)

                        monthText = StringTable.StringTable.GetString(874)

                End Select

            Case StringTable.StringTable.GetString(888)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(896)

                        monthText = StringTable.StringTable.GetString(904)

                    Case StringTable.StringTable.GetString(918)

                        monthText = StringTable.StringTable.GetString(926)

                End Select

            Case StringTable.StringTable.GetString(940)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(948)

                        monthText = StringTable.StringTable.GetString(956)

                    Case StringTable.StringTable.GetString(966)

                        monthText = StringTable.StringTable.GetString(974)

                End Select

            Case StringTable.StringTable.GetString(984)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(992)

                        monthText = StringTable.StringTable.GetString(1000)

                    Case StringTable.StringTable.GetString(1012)

                        monthText = StringTable.StringTable.GetString(1020)

                End Select

            Case StringTable.StringTable.GetString(1032)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(1040)

                        monthText = StringTable.StringTable.GetString(1048)

                    Case StringTable.StringTable.GetString(1060)

                        monthText = StringTable.StringTable.GetString(1068)

                End Select

            Case StringTable.StringTable.GetString(1080)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(1088)

                        monthText = StringTable.StringTable.GetString(1096)

                    Case StringTable.StringTable.GetString(1116)

                        monthText = StringTable.StringTable.GetString(1124)

                End Select

            Case StringTable.StringTable.GetString(1140)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(1148)

                        monthText = StringTable.StringTable.GetString(1156)

                    Case StringTable.StringTable.GetString(1178)

                        monthText = StringTable.StringTable.GetString(1186)

                End Select

            Case StringTable.StringTable.GetString(1208)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(1216)

                        monthText = StringTable.StringTable.GetString(1224)

                    Case StringTable.StringTable.GetString(1242)

                        monthText = StringTable.StringTable.GetString(1250)

                End Select

            Case StringTable.StringTable.GetString(1268)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(1276)

                        monthText = StringTable.StringTable.GetString(1284)

                    Case StringTable.StringTable.GetString(1304)

                        monthText = StringTable.StringTable.GetString(1312)

                End Select

            Case StringTable.StringTable.GetString(1332)

                Select Case ReportHelpers.DateFormatSetting

                    Case StringTable.StringTable.GetString(1340)

                        monthText = StringTable.StringTable.GetString(1348)

                    Case StringTable.StringTable.GetString(1368)

                        monthText = StringTable.StringTable.GetString(1376)

                End Select

        End Select

        ' For a day of "5" whose month case and setting both match, this gives "5", then table
        ' entry 1396, then the chosen month text.
        temp = dayText & StringTable.StringTable.GetString(1396) & monthText

        sResult = temp

    End Sub

End Module
End Namespace

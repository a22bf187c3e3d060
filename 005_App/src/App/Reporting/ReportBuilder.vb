' Builds report text from the shared static tables. BuildFieldList either counts the distinct
' fields of a chosen level across every group and column code entry, or collects the indexes of
' extended rows whose category belongs to that level and can append each row's suffix list from
' ParseTokenList. GenerateReport walks a slice of row indexes, looks up each row's profile title,
' then keeps matching the row's code against the group and column code entries, emitting one item
' for each match not yet used until none remain. WriteHeaderLine emits a single heading chosen
' from a code or a text. Output goes to FlushLineBuffer or to ProcessInputText depending on
' StaticTables.OutputMode, and counts and lists go back to the caller through ByRef parameters.
Imports Texts = StringTable.StringTable
Imports AsbestosReportTools
Imports LookupTables

Namespace App.Reporting
    Module ReportBuilder

        Private errorState As Integer

        ''' <summary>
        ''' Mode -1 counts distinct fields of the given level and returns only count. Any other mode
        ''' fills indexes(1..count) with matching extended-row indexes and can build result. indexes
        ''' is written from position 1 upward, so it must have room for every matching row. category
        ''' is ByRef, so the caller sees its normalized value.
        ''' </summary>
        Public Sub BuildFieldList(ByRef mode As Short, ByRef level As Short, ByRef count As Short, ByRef indexes() As Object, ByRef filter As String, ByRef category As String, ByRef result As String)

            Dim rowIndex As Object
            Dim matched As Object
            Dim group As Object
            Dim column As Object
            Dim fieldIndex As Object
            Dim total As Object
            Dim seen As String
            Dim codes As String
            Dim source As String = ""
            Dim entry As String
            Dim field As String
            Dim fieldType As String

            ' count is reset first because the row-scan branch uses it both as the number found
            ' and as the next write position in indexes.
            count = 0
            ' Any category other than the two accepted table values is replaced by a third one.
            ' Later tests against category therefore only ever see known values.
            If category <> Texts.GetString(68414) And category <> Texts.GetString(68420) Then category = Texts.GetString(68426)

            ' codes starts empty before it is handed to ResolveCodeEntry and read field by field
            ' with GetField.
            result = ""
            codes = ""

            If mode = -1 Then

                ' seen accumulates each field already handled, followed by a delimiter string.
                ' Both sides of the lookup are uppercased, so a field that differs only in case
                ' counts as already seen.
                seen = Texts.GetString(68432)
                ' total is late-bound and is narrowed with CShort at the end. A total above 32767
                ' would make that conversion throw.
                total = 0

                ' Every group and each of its ColumnCounts(group) columns is visited. Entries
                ' whose resolved text trims to blank are skipped. ResolveCodeEntry is called once
                ' for the blank test and again for the text.
                For group = 1 To ReportHelpers.GroupCount
                    For column = 1 To ReportHelpers.ColumnCounts(group)
                        If Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(CShort(group), CShort(column), codes, True, "")) <> "" Then
                            ' The entry text gets one string replaced by another and a trailing
                            ' string appended before it is split by position with GetField.
                            entry = Replace(AsbestosReport.ReportBuilder.ResolveCodeEntry(CShort(group), CShort(column), codes, True, ""), Texts.GetString(68438), Texts.GetString(68444)) & Texts.GetString(68450)
                            fieldIndex = 0
                            ' fieldIndex runs 1, 2, 3 and so on. The scan ends at the first empty
                            ' field, so fields after an empty one in the same entry are never
                            ' examined.
                            Do
                                fieldIndex = fieldIndex + 1
                                field = ZalroRel.General.GetField(entry, CStr(fieldIndex))
                                ' fieldType is read from codes at the same position, pairing each
                                ' field with a type.
                                fieldType = ZalroRel.General.GetField(codes, CStr(fieldIndex))
                                If field = "" Then Exit Do
                                ' A field is added to seen before its type is checked. A field
                                ' first met with a non-matching type is therefore never counted,
                                ' even if it appears again later with the matching type.
                                If InStr(UCase(seen), Texts.GetString(68456) & UCase(field) & Texts.GetString(68462)) = 0 Then
                                    seen = seen & field & Texts.GetString(68468)
                                    matched = False
                                    ' Each level from 1 to 6 pairs with exactly one type string.
                                    ' Any other level never matches, so total stays 0.
                                    If fieldType = Texts.GetString(68474) And level = 1 Then
                                        matched = True
                                    ElseIf fieldType = Texts.GetString(68480) And level = 2 Then
                                        matched = True
                                    ElseIf fieldType = Texts.GetString(68486) And level = 3 Then
                                        matched = True
                                    ElseIf fieldType = Texts.GetString(68492) And level = 4 Then
                                        matched = True
                                    ElseIf fieldType = Texts.GetString(68498) And level = 5 Then
                                        matched = True
                                    ElseIf fieldType = Texts.GetString(68504) And level = 6 Then
                                        matched = True
                                    End If
                                    If matched = True Then
                                        ' One filter value counts a match only when Modes(group,
                                        ' column) equals a given value, a second counts it only
                                        ' when Modes differs from one, and any other filter counts
                                        ' every match.
                                        If filter = Texts.GetString(68510) Then
                                            If ReportHelpers.Modes(group, column) = Texts.GetString(68516) Then total = total + 1
                                        ElseIf filter = Texts.GetString(68522) Then
                                            If ReportHelpers.Modes(group, column) <> Texts.GetString(68528) Then total = total + 1
                                        Else
                                            total = total + 1
                                        End If
                                    End If
                                End If
                            Loop
                        End If
                    Next
                Next
                ' In this branch indexes is left untouched and result stays empty.
                count = CShort(total)

            Else

                ' Rows 1 to ShortSlotAP are checked against three category values per level. The
                ' ElseIf chain makes the first matching group decide a row's level, and the row is
                ' kept only if that level equals level.
                For rowIndex = 1 To StaticTables.ShortSlotAP
                    If UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68534) Or _
                       UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68556) Or _
                       UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68592) Then
                        If level = 1 Then
                            count = count + 1
                            ' Example: if rows 4 and 9 match, indexes(1) = 4, indexes(2) = 9 and
                            ' count ends at 2. Element 0 is never written.
                            indexes(count) = rowIndex
                            ' The suffix list is appended only for one category value. result is
                            ' then the concatenation of each kept row's list in row order. source
                            ' stays empty throughout this method.
                            If category = Texts.GetString(68598) Then
                                field = ParseTokenList(CShort(rowIndex), source)
                                result = result + field
                            End If
                        End If
                    ElseIf UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68604) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68618) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68646) Then
                        If level = 2 Then
                            count = count + 1
                            indexes(count) = rowIndex
                            If category = Texts.GetString(68652) Then
                                field = ParseTokenList(CShort(rowIndex), source)
                                result = result + field
                            End If
                        End If
                    ElseIf UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68658) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68672) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68700) Then
                        If level = 3 Then
                            count = count + 1
                            indexes(count) = rowIndex
                            If category = Texts.GetString(68706) Then
                                field = ParseTokenList(CShort(rowIndex), source)
                                result = result + field
                            End If
                        End If
                    ElseIf UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68712) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68724) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68750) Then
                        If level = 4 Then
                            count = count + 1
                            indexes(count) = rowIndex
                            If category = Texts.GetString(68756) Then
                                field = ParseTokenList(CShort(rowIndex), source)
                                result = result + field
                            End If
                        End If
                    ElseIf UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68762) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68780) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68812) Then
                        If level = 5 Then
                            count = count + 1
                            indexes(count) = rowIndex
                            If category = Texts.GetString(68818) Then
                                field = ParseTokenList(CShort(rowIndex), source)
                                result = result + field
                            End If
                        End If
                    ElseIf UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68824) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68840) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = Texts.GetString(68870) Or _
                           UCase(StaticTables.ExtendedRowsA(rowIndex).Category) = "" Then
                        ' Level 6 also takes rows whose category is empty, so such rows can be
                        ' selected only at this level.
                        If level = 6 Then
                            count = count + 1
                            indexes(count) = rowIndex
                            If category = Texts.GetString(68876) Then
                                field = ParseTokenList(CShort(rowIndex), source)
                                result = result + field
                            End If
                        End If
                    End If
                Next

            End If

        End Sub

        ''' <summary>
        ''' Returns a seeded list of the trimmed suffixes of every group and column whose code entry
        ''' contains a token equal to the row's code. Example: if entry (1, 2) splits into tokens X
        ''' and Y and the row code is y, then Suffixes(1, 2) is added. rowIndex is an index into
        ''' StaticTables.ExtendedRowsA.
        ''' </summary>
        Public Function ParseTokenList(ByRef rowIndex As Short, ByVal codes As String) As String

            Dim group As Object
            Dim column As Object
            Dim remaining As Object
            ' list starts from a string-table value and grows by suffix plus delimiter, so the
            ' returned value always begins with that seed.
            Dim list As Object = Texts.GetString(68882)
            Dim token As Object

            For group = 1 To ReportHelpers.GroupCount
                For column = 1 To ReportHelpers.ColumnCounts(group)
                    If Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(CShort(group), CShort(column), codes, True, "")) <> "" Then
                        remaining = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(CShort(group), CShort(column), codes, True, ""))
                        Do
                            ' The token is the text before the first separator and remaining is
                            ' the text after it. Mid skips exactly one character past the
                            ' separator position. Without a separator the whole rest becomes the
                            ' last token.
                            If InStr(remaining, Texts.GetString(68888)) > 0 Then
                                token = Left(remaining, InStr(remaining, Texts.GetString(68894)) - 1)
                                ' A trailing separator leaves remaining empty, which ends the loop
                                ' without producing an empty token.
                                remaining = Mid(remaining, InStr(remaining, Texts.GetString(68900)) + 1)
                            Else
                                token = remaining
                                remaining = ""
                            End If
                            ' Both sides are trimmed and uppercased, so the match ignores case and
                            ' surrounding spaces.
                            If Trim(UCase(token)) = UCase(Trim(StaticTables.ExtendedRowsA(rowIndex).Code)) Then
                                ' The wrapped, case-insensitive search adds a suffix at most once
                                ' per call, even if several entries or tokens match it.
                                If InStr(UCase(list), UCase(Texts.GetString(68934) & Trim(ReportHelpers.Suffixes(group, column)) & Texts.GetString(68940))) = 0 Then list = list & Trim(ReportHelpers.Suffixes(group, column)) & Texts.GetString(68946)
                            End If
                        Loop Until remaining = ""
                    End If
                Next
            Next
            ' list is late-bound, so it is converted to String on return.
            Return CStr(list)

        End Function

        ''' <summary>
        ''' Picks the heading from text or from code depending on ReportHelpers.HeaderMode. A blank
        ''' source gives a fixed default, and a source equal to a marker value gives no heading.
        ''' Nothing is written when the heading stays empty.
        ''' </summary>
        Public Sub WriteHeaderLine(ByRef code As String, ByRef text As String, ByRef lineFlag As Boolean)

            Dim header As Object = ""
            Dim line As String

            If ReportHelpers.HeaderMode = Texts.GetString(68952) Then
                If Trim(text) <> "" Then
                    ' Even in text mode, the decision to suppress is made on code: a nonblank text
                    ' is ignored when code trims to the marker value.
                    If Trim(code) <> Texts.GetString(68964) Then header = Trim(text)
                Else
                    header = Texts.GetString(68974)
                End If
            Else
                If Trim(code) <> "" Then
                    If Trim(code) <> Texts.GetString(69204) Then header = Trim(code)
                Else
                    header = Texts.GetString(69214)
                End If
            End If

            ' One output mode sends the heading with two appended strings to FlushLineBuffer. Any
            ' other mode passes it with one appended string to ProcessInputText, along with the
            ' caller's lineFlag.
            If StaticTables.OutputMode = Texts.GetString(69444) Then
                If header <> "" Then
                    line = header & Texts.GetString(69450) & Texts.GetString(69458)
                    ReportHelpers.FlushLineBuffer(line)
                End If
            Else
                If header <> "" Then
                    line = header & Texts.GetString(69466)
                    ReportHelpers.ProcessInputText(line, lineFlag)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Reports rowCount rows taken from StaticTables.ObjectSlotsS starting at firstIndex.
        ''' itemNumber and pageCount are ByRef counters that carry on from the caller's values, so
        ''' consecutive calls keep numbering. detailMode decides whether an entry shows its suffix
        ''' alone or with its name.
        ''' </summary>
        Public Sub GenerateReport(ByRef rowCount As Short, ByRef firstIndex As Short, ByRef pageCount As Short, ByRef countPages As Short, ByRef leftMargin As Short, ByRef rightMargin As Short, ByRef heading As String, ByRef lineNumber As Short, ByRef itemNumber As Short, ByRef detailMode As String)

            Dim profileTitle As String
            Dim rowIndex, copyIndex, position As Short
            Dim firstDone As Object
            Dim textLength, group, column, profileIndex, extraIndex As Short
            Dim profileId, candidateId As Object
            Dim methods As String = ""
            Dim description, remaining As String
            Dim codes As String = ""
            Dim entryText, label, code, usedList, extra, prefix, token, category, line As String

            ' In this output mode the separator is set to 80 dashes. After the row loop the
            ' separator line is written once when the output mode passes that later test.
            If StaticTables.OutputMode = Texts.GetString(69472) Then
                ReportHelpers.SeparatorLine = New String("-"c, 80)
            End If

            For position = 1 To rowCount
                ' Example: with firstIndex 5 and rowCount 3, the slots read are 5, 6 and 7.
                rowIndex = CShort(StaticTables.ObjectSlotsS(position + firstIndex - 1))
                profileId = StaticTables.ExtendedRowsA(rowIndex).ProfileId
                ' The number is consumed even when the row matches no entry and prints nothing.
                itemNumber = itemNumber + 1
                profileTitle = ""
                ' Linear search for the first profile row with the same id. profileTitle stays
                ' empty if none matches, which drops the title from every item of this row.
                For profileIndex = 1 To StaticTables.ShortSlotAO
                    candidateId = StaticTables.ProfileRowsA(profileIndex).ProfileId
                    If profileId = candidateId Then
                        profileTitle = StaticTables.ProfileRowsA(profileIndex).Title
                        Exit For
                    End If
                Next
                category = StaticTables.ExtendedRowsA(rowIndex).Category
                ' usedList holds the label-and-suffix pairs already printed for this row and is
                ' reset for each row. Each pass of the Do loop prints the first match not yet in
                ' it, so a row with n matches prints n items and needs n + 1 full scans.
                usedList = Texts.GetString(69478)
                firstDone = False

                Do
                    entryText = ""
                    description = ""
                    code = ""
                    label = ""
                    For group = 1 To ReportHelpers.GroupCount
                        For column = 1 To ReportHelpers.ColumnCounts(group)
                            ' This is the same blank-entry skip and token split as in
                            ' ParseTokenList, but here the first unused match stops the scan.
                            If Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(CShort(group), CShort(column), codes, True, "")) <> "" Then
                                remaining = Trim(AsbestosReport.ReportBuilder.ResolveCodeEntry(CShort(group), CShort(column), codes, True, ""))
                                Do
                                    If InStr(remaining, Texts.GetString(69484)) > 0 Then
                                        token = Left(remaining, InStr(remaining, Texts.GetString(69490)) - 1)
                                        remaining = Mid(remaining, InStr(remaining, Texts.GetString(69496)) + 1)
                                    Else
                                        token = remaining
                                        remaining = ""
                                    End If
                                    If Trim(UCase(token)) = UCase(Trim(StaticTables.ExtendedRowsA(rowIndex).Code)) Then
                                        ' The key combines the group label with the column suffix.
                                        ' The same suffix under two different labels is therefore
                                        ' printed twice.
                                        If InStr(UCase(usedList), UCase(Texts.GetString(69502) & Trim(ReportHelpers.Labels(group)) & Texts.GetString(69508) & Trim(ReportHelpers.Suffixes(group, column)) & Texts.GetString(69514))) = 0 Then
                                            If detailMode = Texts.GetString(69520) Then
                                                entryText = Trim(ReportHelpers.Suffixes(group, column) & Texts.GetString(69526) & ReportHelpers.Names(group, column))
                                            Else
                                                entryText = Trim(ReportHelpers.Suffixes(group, column))
                                            End If
                                            description = ReportHelpers.ItemDescriptions(group, column)
                                            usedList = usedList & Trim(ReportHelpers.Labels(group)) & Texts.GetString(69550) & Trim(ReportHelpers.Suffixes(group, column)) & Texts.GetString(69556)
                                            label = Trim(ReportHelpers.Labels(group))
                                            code = ReportHelpers.Codes(group, column)
                                            ' This Exit For leaves only the column loop. The
                                            ' entryText test after Next then leaves the group
                                            ' loop.
                                            Exit For
                                        End If
                                    End If
                                Loop Until remaining = ""
                            End If
                        Next
                        If entryText <> "" Then Exit For
                    Next
                    ' A full scan with no unused match means the row is finished.
                    If entryText = "" Then Exit Do

                    line = ""
                    ' One output mode builds a single line per item and flushes it. The other mode
                    ' sends each part separately through ProcessInputText.
                    If StaticTables.OutputMode = Texts.GetString(69562) Then
                        textLength = CShort(Len(Trim(Str(itemNumber)) & Texts.GetString(69568)))
                        ' The item number is flushed separately before the line and is repeated
                        ' for every item of the same row.
                        ReportHelpers.FlushLineBuffer(ReportHelpers.PadToWidth(Trim(Str(itemNumber)) & Texts.GetString(69576), textLength, Texts.GetString(69584)))
                        If profileTitle <> "" Then
                            ' ObjectSlotCD 1 or 3 adds the profile title with the formatted
                            ' number, and 2 or 3 adds the description. Value 3 gives both, and any
                            ' other value gives neither.
                            If StaticTables.ObjectSlotCD = 1 Or StaticTables.ObjectSlotCD = 3 Then
                                line = line & Trim(profileTitle) & Texts.GetString(69590) & Format(Trim(Str(itemNumber)), Texts.GetString(69596)) & Texts.GetString(69604)
                            End If
                        End If
                        line = line & Trim(StaticTables.ExtendedRowsA(rowIndex).Code) & Texts.GetString(69610)
                        line = line & Trim(entryText) & Texts.GetString(69618)
                        If StaticTables.ObjectSlotCD = 2 Or StaticTables.ObjectSlotCD = 3 Then
                            line &= Trim(description)
                        End If
                        ' ItemsCopy entries qualify when field 6 equals a marker or is empty and
                        ' the trimmed entry starts with a prefix built from the matched code.
                        ' ObjectSlotCF 5 sets methods to a fixed value. Values 2 and 3 take field
                        ' 3, with 2 falling back to field 4 when field 3 is empty. Any other
                        ' positive value takes field 4, with 1 falling back to field 3. Repeated
                        ' values are skipped by a case-insensitive wrapped search.
                        If StaticTables.ObjectSlotCF > 0 Then
                            line &= Texts.GetString(69624)
                            methods = ""
                            If ReportHelpers.ItemCount > 0 Then
                                For copyIndex = 1 To ReportHelpers.ItemCount
                                    If ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 6) = Texts.GetString(69632) Or ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 6) = "" Then
                                        prefix = Texts.GetString(69638) & code & Texts.GetString(69648)
                                        If Left(Trim(ReportHelpers.ItemsCopy(copyIndex)), Len(prefix)) = prefix Then
                                            If StaticTables.ObjectSlotCF = 5 Then
                                                methods = Texts.GetString(69654)
                                            ElseIf StaticTables.ObjectSlotCF = 2 Or StaticTables.ObjectSlotCF = 3 Then
                                                extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 3)
                                                If extra <> "" Then
                                                    If InStr(LCase(methods), Texts.GetString(69664) & LCase(extra) & Texts.GetString(69670)) = 0 Then
                                                        methods = methods & extra & Texts.GetString(69676)
                                                    End If
                                                ElseIf StaticTables.ObjectSlotCF = 2 Then
                                                    extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 4)
                                                    If extra <> "" Then
                                                        If InStr(LCase(methods), Texts.GetString(69682) & LCase(extra) & Texts.GetString(69688)) = 0 Then
                                                            methods = methods & extra & Texts.GetString(69694)
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 4)
                                                If extra <> "" Then
                                                    If InStr(LCase(methods), Texts.GetString(69700) & LCase(extra) & Texts.GetString(69706)) = 0 Then
                                                        methods = methods & extra & Texts.GetString(69712)
                                                    End If
                                                ElseIf StaticTables.ObjectSlotCF = 1 Then
                                                    extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 3)
                                                    If extra <> "" Then
                                                        If InStr(LCase(methods), Texts.GetString(69718) & LCase(extra) & Texts.GetString(69724)) = 0 Then
                                                            methods = methods & extra & Texts.GetString(69730)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' A methods value equal to this table string counts as nothing found.
                            If methods = Texts.GetString(69736) Then
                                methods = ""
                            End If
                            ' When methods starts with this character, the first and last
                            ' characters are dropped and a separator is replaced. Example: a
                            ' 10-character value becomes 8 characters before the replacement.
                            If Left(methods, 1) = Texts.GetString(69742) Then
                                methods = Mid(methods, 2)
                                methods = Left(methods, Len(methods) - 1)
                                methods = Replace(methods, Texts.GetString(69748), Texts.GetString(69754))
                            End If
                            ' Empty gives a default text, one marker value gives its own fixed
                            ' text, and anything else is printed as collected.
                            If methods = "" Then
                                line &= Texts.GetString(69762)
                            ElseIf methods = Texts.GetString(69796) Then
                                line &= Texts.GetString(69806)
                            Else
                                line &= methods
                            End If
                            line &= Texts.GetString(69852)
                        End If
                        ReportHelpers.FlushLineBuffer(line)
                    Else
                        ' A separator precedes every item except the first item of the first row
                        ' in this call.
                        If firstDone = True Or position > 1 Then
                            ReportHelpers.ProcessInputText(Texts.GetString(69858), StaticTables.LineFlag)
                        End If
                        firstDone = True
                        ReportHelpers.ProcessInputText(Trim(Str(itemNumber)) & Texts.GetString(69866), StaticTables.LineFlag)
                        If profileTitle <> "" Then
                            If StaticTables.ObjectSlotCD = 1 Or StaticTables.ObjectSlotCD = 3 Then
                                ReportHelpers.ProcessInputText(Trim(profileTitle) & Texts.GetString(69874) & Format(Trim(Str(itemNumber)), Texts.GetString(69880)) & Texts.GetString(69888), StaticTables.LineFlag)
                            End If
                        End If
                        ' extra joins field 4 of every StringSlotB entry whose field 10 equals the
                        ' row code exactly, with no trimming or case folding, and whose field 3
                        ' equals a marker. When any are found they are shown beside the code.
                        extra = ""
                        If StaticTables.ShortSlotC > 0 Then
                            For extraIndex = 1 To StaticTables.ShortSlotC
                                If ZalroRel.General.GetField(StaticTables.StringSlotB(extraIndex), 10) = StaticTables.ExtendedRowsA(rowIndex).Code And ZalroRel.General.GetField(StaticTables.StringSlotB(extraIndex), 3) = Texts.GetString(69894) Then
                                    If extra <> "" Then
                                        extra &= Texts.GetString(69900)
                                    End If
                                    extra &= ZalroRel.General.GetField(StaticTables.StringSlotB(extraIndex), 4)
                                End If
                            Next
                        End If
                        If extra <> "" Then
                            ReportHelpers.ProcessInputText(Trim(StaticTables.ExtendedRowsA(rowIndex).Code) & Texts.GetString(69908) & extra & Texts.GetString(69916), StaticTables.LineFlag)
                        Else
                            ReportHelpers.ProcessInputText(Trim(StaticTables.ExtendedRowsA(rowIndex).Code) & Texts.GetString(69926), StaticTables.LineFlag)
                        End If
                        ReportHelpers.ProcessInputText(Trim(entryText) & Texts.GetString(69934), StaticTables.LineFlag)
                        If StaticTables.ObjectSlotCD = 2 Or StaticTables.ObjectSlotCD = 3 Then
                            ReportHelpers.ProcessInputText(Trim(description), StaticTables.LineFlag)
                        End If
                        ' This is the same methods collection and clean-up as the single-line
                        ' branch. Here methods starts from a table string instead of empty, and
                        ' the result is written between surrounding lines.
                        If StaticTables.ObjectSlotCF > 0 Then
                            ReportHelpers.ProcessInputText(Texts.GetString(69940), StaticTables.LineFlag)
                            methods = Texts.GetString(69948)
                            If ReportHelpers.ItemCount > 0 Then
                                For copyIndex = 1 To ReportHelpers.ItemCount
                                    If ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 6) = Texts.GetString(69954) Or ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 6) = "" Then
                                        prefix = Texts.GetString(69960) & code & Texts.GetString(69970)
                                        If Left(Trim(ReportHelpers.ItemsCopy(copyIndex)), Len(prefix)) = prefix Then
                                            If StaticTables.ObjectSlotCF = 5 Then
                                                methods = Texts.GetString(69976)
                                            ElseIf StaticTables.ObjectSlotCF = 2 Or StaticTables.ObjectSlotCF = 3 Then
                                                extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 3)
                                                If extra <> "" Then
                                                    If InStr(LCase(methods), Texts.GetString(69986) & LCase(extra) & Texts.GetString(69992)) = 0 Then
                                                        methods = methods & extra & Texts.GetString(69998)
                                                    End If
                                                ElseIf StaticTables.ObjectSlotCF = 2 Then
                                                    extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 4)
                                                    If extra <> "" Then
                                                        If InStr(LCase(methods), Texts.GetString(70004) & LCase(extra) & Texts.GetString(70010)) = 0 Then
                                                            methods = methods & extra & Texts.GetString(70016)
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 4)
                                                If extra <> "" Then
                                                    If InStr(LCase(methods), Texts.GetString(70022) & LCase(extra) & Texts.GetString(70028)) = 0 Then
                                                        methods = methods & extra & Texts.GetString(70034)
                                                    End If
                                                ElseIf StaticTables.ObjectSlotCF = 1 Then
                                                    extra = ZalroRel.General.GetField(ReportHelpers.ItemsCopy(copyIndex), 3)
                                                    If extra <> "" Then
                                                        If InStr(LCase(methods), Texts.GetString(70040) & LCase(extra) & Texts.GetString(70046)) = 0 Then
                                                            methods = methods & extra & Texts.GetString(70052)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If methods = Texts.GetString(70058) Then
                                methods = ""
                            End If
                            If Left(methods, 1) = Texts.GetString(70064) Then
                                methods = Mid(methods, 2)
                                methods = Left(methods, Len(methods) - 1)
                                methods = Replace(methods, Texts.GetString(70070), Texts.GetString(70076))
                            End If
                            ReportHelpers.ProcessInputText(Texts.GetString(70084), StaticTables.LineFlag)
                            If methods = "" Then
                                ReportHelpers.ProcessInputText(Texts.GetString(70092), StaticTables.LineFlag)
                            ElseIf methods = Texts.GetString(70126) Then
                                ReportHelpers.ProcessInputText(Texts.GetString(70136), StaticTables.LineFlag)
                            Else
                                ReportHelpers.ProcessInputText(methods, StaticTables.LineFlag)
                            End If
                            ReportHelpers.ProcessInputText(Texts.GetString(70182), StaticTables.LineFlag)
                            ReportHelpers.ProcessInputText(Texts.GetString(70188), StaticTables.LineFlag)
                        End If
                    End If
                Loop

                ' With countPages = -1, pageCount rises once per row and once more after the loop.
                ' Example: rowCount 3 adds 4.
                If countPages = -1 Then
                    pageCount = pageCount + 1
                End If
            Next

            ' The closing separator is written once after all rows, using the value set at the
            ' start of this call or left from an earlier one.
            If StaticTables.OutputMode = Texts.GetString(70202) Then
                ReportHelpers.FlushLineBuffer(ReportHelpers.SeparatorLine & Texts.GetString(70208))
            End If

            If countPages = -1 Then
                pageCount = pageCount + 1
            End If

            Exit Sub
            errorState = 1
            Resume Next

        End Sub

    End Module
End Namespace

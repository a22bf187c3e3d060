' Builds one sentence of report text from a description record (`fields`) and the work records
' held in `ReportHelpers`, and sends it out through `ReportHelpers.ProcessInputText`. Work records
' are first filtered by a tag and by optional include (`qtty`) and exclude (`ewCost`) trade lists.
' The count of records that pass chooses between two outputs: a fixed text from `fields(6)`, or a
' joined list of the records' names with a lead-in. Both paths may append a trailing string-table
' text, chosen by `fields(7)`. `status` is passed by reference to each output call.
Imports AsbestosReportTools
Imports ZalroRel

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' `fields` is read up to index 9, so it needs at least ten elements. Elements 0 and 1 are not
    ''' used here.
    ''' </summary>
    Public Sub BuildSearchClause(ByRef fields As String(), ByRef status As Boolean)
        Dim keep As Boolean
        Dim index, workCount, listCount As Short
        Dim sentence, subConStyle, contractorStyle, nameStyle As String
        Dim qtty, ewCost, tag, trade, workList, work, text As String

        sentence = fields(2)            ' Sentence
        ' Full Style or adjusted ?
        subConStyle = Mid(fields(3), 1, 1)
        contractorStyle = Mid(fields(3), 5, 1)
        nameStyle = Mid(fields(3), 6, 1)
        qtty = ""              ' Qtty
        If fields(4) <> "" Then
            ' The quantity list is normalised and then wrapped in string-table delimiters at both
            ' ends. This lets each trade be found as a whole delimited token with `InStr`, even
            ' when it is first or last in the list.
            qtty = Replace(fields(4), StringTable.StringTable.GetString(542254), StringTable.StringTable.GetString(542260))
            If Right(qtty, 1) <> StringTable.StringTable.GetString(542266) Then qtty = qtty & StringTable.StringTable.GetString(542272) ' Right the qtty with a space
            If Left(qtty, 1) <> StringTable.StringTable.GetString(542278) Then qtty = StringTable.StringTable.GetString(542284) & qtty
        End If
        ' EWCost
        ewCost = ""
        If fields(5) <> "" Then
            ' The cost list is prepared the same way. Below, it works as an exclusion list, while
            ' `qtty` works as an inclusion list.
            ewCost = Replace(fields(5), StringTable.StringTable.GetString(542290), StringTable.StringTable.GetString(542296))
            If Right(ewCost, 1) <> StringTable.StringTable.GetString(542302) Then ewCost = ewCost & StringTable.StringTable.GetString(542308)
            If Left(ewCost, 1) <> StringTable.StringTable.GetString(542314) Then ewCost = StringTable.StringTable.GetString(542320) & ewCost
        End If
        ' How many works ?
        workCount = 1
        ' `workCount` starts at 1, so it ends at one more than the number of records kept. With no
        ' records kept it stays at 1; with one kept record it becomes 2 and the list branch runs.
        For index = 1 To ReportHelpers.WorkCount
            keep = True
            tag = General.GetField(ReportHelpers.WorkRecords(index), 6)
            trade = General.GetField(ReportHelpers.WorkRecords(index), 8)
            ' A record is kept only if its field 6 matches the string-table tag. A record with an
            ' empty trade (field 8) skips both list checks below.
            If tag <> StringTable.StringTable.GetString(542326) Then keep = False
            If qtty <> "" Then
                If trade <> "" Then
                    If InStr(qtty, StringTable.StringTable.GetString(542332) & trade & StringTable.StringTable.GetString(542338)) = 0 Then keep = False
                End If
            End If
            If ewCost <> "" Then
                If trade <> "" Then
                    If InStr(ewCost, StringTable.StringTable.GetString(542344) & trade & StringTable.StringTable.GetString(542350)) > 0 Then keep = False
                End If
            End If
            If keep Then workCount = workCount + 1
        Next index
        ' This branch runs only when no work record passed the filter.
        If workCount <= 1 Then
            ' Only One Work
            If Trim(fields(6)) <> "" Then
                text = Trim(fields(6))
                ReportHelpers.ProcessInputText(text, status)
                ' The trailing text is added whenever `fields(7)` differs from the string-table
                ' value.
                If fields(7) <> StringTable.StringTable.GetString(542356) Then
                    text = StringTable.StringTable.GetString(542362)
                    ReportHelpers.ProcessInputText(text, status)
                End If
            End If
        Else
            ' More than one work
            workList = ""
            listCount = 0
            ' This filter repeats the counting loop exactly. Any change to the keep rules must be
            ' made in both loops, or the branch choice and the listed records will disagree.
            For index = 1 To ReportHelpers.WorkCount
                keep = True
                tag = General.GetField(ReportHelpers.WorkRecords(index), 6)
                trade = General.GetField(ReportHelpers.WorkRecords(index), 8)
                If tag <> StringTable.StringTable.GetString(542368) Then keep = False
                If qtty <> "" Then
                    If trade <> "" Then
                        If InStr(qtty, StringTable.StringTable.GetString(542374) & trade & StringTable.StringTable.GetString(542380)) = 0 Then keep = False
                    End If
                End If
                If ewCost <> "" Then
                    If trade <> "" Then
                        If InStr(ewCost, StringTable.StringTable.GetString(542386) & trade & StringTable.StringTable.GetString(542392)) > 0 Then keep = False
                    End If
                End If
                If keep Then
                    ' Work still running
                    work = ""
                    ' The styles are tried in a fixed order: subcontractor, then contractor, then
                    ' name. A kept record that matches none of the three styles adds nothing to
                    ' the list.
                    If subConStyle = StringTable.StringTable.GetString(542398) Then
                        work = work & LCase(Left(General.GetField(ReportHelpers.WorkRecords(index), 2), 1)) & Mid(General.GetField(ReportHelpers.WorkRecords(index), 2), 2) ' SubCon
                        If work <> "" Then
                            If workList <> "" Then workList = workList & StringTable.StringTable.GetString(542404)
                            workList = workList & StringTable.StringTable.GetString(542410) & work
                            listCount = listCount + 1
                        End If
                    Else
                        If contractorStyle = StringTable.StringTable.GetString(542418) Then
                            ' The name from field 2 is written with its first letter in lower
                            ' case, wrapped in string-table pieces, and followed by the contractor
                            ' from field 7, lowercased the same way.
                            work = work & StringTable.StringTable.GetString(542424) & LCase(Left(General.GetField(ReportHelpers.WorkRecords(index), 2), 1)) & Mid(General.GetField(ReportHelpers.WorkRecords(index), 2), 2) & StringTable.StringTable.GetString(542438)
                            work = work & LCase(Left(General.GetField(ReportHelpers.WorkRecords(index), 7), 1)) & Mid(General.GetField(ReportHelpers.WorkRecords(index), 7), 2) ' Contractor
                            If work <> "" Then
                                If workList <> "" Then workList = workList & StringTable.StringTable.GetString(542446)
                                workList = workList & work
                                listCount = listCount + 1
                            End If
                        Else
                            If nameStyle = StringTable.StringTable.GetString(542452) Then
                                ' Field 16 is used as an override name; when it is empty, the code
                                ' falls back to field 2 with its first letter lowercased.
                                work = General.GetField(ReportHelpers.WorkRecords(index), 16)
                                If work = "" Then work = LCase(Left(General.GetField(ReportHelpers.WorkRecords(index), 2), 1)) & Mid(General.GetField(ReportHelpers.WorkRecords(index), 2), 2)
                                If work <> "" Then
                                    ' `fields(8)` chooses which string-table separator joins the
                                    ' name-style entries.
                                    If fields(8) = StringTable.StringTable.GetString(542458) Then
                                        If workList <> "" Then workList = workList & StringTable.StringTable.GetString(542464)
                                        workList = workList & work
                                    Else
                                        If workList <> "" Then workList = workList & StringTable.StringTable.GetString(542470)
                                        workList = workList & work
                                    End If
                                    listCount = listCount + 1
                                End If
                            End If
                        End If
                    End If
                End If
            Next index
            ' If no kept record produced an entry, nothing is output at all, not even the trailing
            ' text.
            If workList <> "" Then
                ' All the works
                If InStr(workList, StringTable.StringTable.GetString(542476)) > 0 Then
                    ' The code keeps the text before the last occurrence of one string-table piece
                    ' and inserts another piece. It then resumes one character after the last
                    ' occurrence of a further piece, so that separator is assumed to be one
                    ' character long.
                    workList = Left(workList, InStrRev(workList, StringTable.StringTable.GetString(542482)) - 1) & StringTable.StringTable.GetString(542488) & Mid(workList, InStrRev(workList, StringTable.StringTable.GetString(542500)) + 1)
                    workList = Replace(workList, StringTable.StringTable.GetString(542506), StringTable.StringTable.GetString(542512))
                End If
                ' The lead-in `fields(9)` is used only when the list has more than one entry and
                ' `fields(9)` is not blank; otherwise `sentence` is used. A joining string is
                ' inserted unless the lead-in already ends with one of two string-table
                ' characters.
                If listCount > 1 Then
                    If Trim(fields(9)) <> "" Then
                        If Right(fields(9), 1) <> StringTable.StringTable.GetString(542520) And Right(fields(9), 1) <> StringTable.StringTable.GetString(542526) Then workList = fields(9) & StringTable.StringTable.GetString(542532) & workList Else workList = fields(9) & workList
                    Else
                        If Trim(sentence) <> "" Then
                            If Right(sentence, 1) <> StringTable.StringTable.GetString(542538) And Right(sentence, 1) <> StringTable.StringTable.GetString(542544) Then workList = sentence & StringTable.StringTable.GetString(542550) & workList Else workList = sentence & workList
                        End If
                    End If
                Else
                    If Trim(sentence) <> "" Then
                        If Right(sentence, 1) <> StringTable.StringTable.GetString(542556) And Right(sentence, 1) <> StringTable.StringTable.GetString(542562) Then workList = sentence & StringTable.StringTable.GetString(542568) & workList Else workList = sentence & workList
                    End If
                End If
                ' The finished list is output with the same `status` as the other calls. The
                ' trailing text then follows under the same `fields(7)` rule as the other branch.
                ReportHelpers.ProcessInputText(workList, status)
                If fields(7) <> StringTable.StringTable.GetString(542574) Then
                    text = StringTable.StringTable.GetString(542580)
                    ReportHelpers.ProcessInputText(text, status)
                End If
            End If
        End If
    End Sub
End Module
End Namespace

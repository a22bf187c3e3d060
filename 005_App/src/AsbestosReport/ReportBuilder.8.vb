' Turns question references from the reporting grid into criteria strings, and criteria strings
' into answer strings, using the question records in StaticTables.StringSlotB. The number of
' records is StaticTables.ShortSlotC, and each record is read one field at a time through
' GetField. ResolveCodeEntry finds every record whose field 2 matches one grid cell and collects
' the reference field of each. It also passes the matching answer values back through
' csCompareValue. ClosedCriteria looks up each reference in such a list by field 4 and returns the
' joined answers. It also overwrites its own argument with a list of references, each with a
' suffix.
Imports ZalroRel
Imports AsbestosReportTools
Imports LookupTables

Namespace AsbestosReport
Partial Module ReportBuilder
    ''' <summary>
    ''' Builds the criteria for one grid cell. csCompareValue works both ways: on entry it selects
    ''' which field becomes the reference, and on exit it holds the collected answer values.
    ''' </summary>
    Public Function ResolveCodeEntry(ByRef iRow As Short, ByRef iCol As Short, ByRef csQuestion As String, Optional ByRef bExcludeAndOr As Boolean = True, Optional ByRef csCompareValue As String = "") As String

        Dim i As Short

        Dim iQNo As Short

        Dim csOpenCriteria As String

        Dim csQuestionNo As String

        Dim csVariableValue As String

        Dim csTemp As String


        ' The cell is trimmed so that padding in the grid does not stop it matching field 2 of a
        ' record.
        csQuestionNo = Trim(ReportHelpers.ReportingTable(iRow, iCol))
        csOpenCriteria = Constants.Literal495268
        csVariableValue = Constants.Literal495274


        If (StaticTables.ShortSlotC) > 0 Then
            For iQNo = 1 To StaticTables.ShortSlotC

                csTemp = StaticTables.StringSlotB(iQNo)
                If GetField(csTemp, 2) = (csQuestionNo) Then

                    'Set field no according to ref column
                    i = 4
                    ' Field 10 replaces field 4 only when the caller passes this compare value and
                    ' the record's field 3 holds the matching constant. In every other case,
                    ' including an empty compare value, field 4 is used.
                    If csCompareValue = Constants.Literal495280 Then
                        If GetField(csTemp, 3) = Constants.Literal495286 Then
                            i = 10
                        End If
                    End If

                    ' Searching for the reference wrapped in the two constants skips any
                    ' duplicate. A duplicate also skips the value append, so the two lists stay in
                    ' step. For example, three matching records where two share a reference give
                    ' two entries in each list.
                    If InStr(csOpenCriteria, Constants.Literal495292 & GetField(csTemp, i) & Constants.Literal495298) = 0 Then
                        csOpenCriteria = csOpenCriteria & GetField(csTemp, i) & Constants.Literal495304
                        csVariableValue = csVariableValue & GetField(csTemp, 3) & Constants.Literal495310
                    End If
                End If
            Next
        End If

        ' If no record matched, both strings still hold their starting constants and are reset to
        ' empty.
        If csOpenCriteria = Constants.Literal495316 Then csOpenCriteria = ""

        If csVariableValue = Constants.Literal495322 Then csVariableValue = ""

        ' Edge trimming and the replacement happen only when something matched and bExcludeAndOr
        ' is True, which is its default. The value list is trimmed only under the same condition.
        If csOpenCriteria <> "" And bExcludeAndOr = True Then
            If Left(csOpenCriteria, 1) = Constants.Literal495328 Then csOpenCriteria = Mid(csOpenCriteria, 2)
            If Right(csOpenCriteria, 1) = Constants.Literal495334 Then csOpenCriteria = Left(csOpenCriteria, Len(csOpenCriteria) - 1)
            csOpenCriteria = Replace(csOpenCriteria, Constants.Literal495340, Constants.Literal495346)


            If Left(csVariableValue, 1) = Constants.Literal495352 Then csVariableValue = Mid(csVariableValue, 2)
            If Right(csVariableValue, 1) = Constants.Literal495358 Then csVariableValue = Left(csVariableValue, Len(csVariableValue) - 1)

        End If

        ' This overwrites the caller's variable, so the input switch is lost after the call.
        csCompareValue = csVariableValue

        ResolveCodeEntry = csOpenCriteria

    End Function

    ''' <summary>
    ''' Takes a criteria list, such as the one ResolveCodeEntry returns, and looks up each reference
    ''' in it. The return value is the concatenated answer values. csOpenCriteria is replaced by the
    ''' reference-plus-suffix list.
    ''' </summary>
    Public Function ClosedCriteria(ByRef csOpenCriteria As String) As String
        Dim i As Short
        Dim iQNO As Short

        Dim bFound As Boolean
        Dim csQVar As String
        Dim csAnswerValue As String
        Dim csFieldRef As String
        Dim csCriteria As String

        ClosedCriteria = ""

        csCriteria = Replace(csOpenCriteria, Constants.Literal495364, Constants.Literal495370)

        'Build values into formulae
        i = 0
        Dim csFieldValue As String = Constants.Literal495376

        ' The loop stops at the first field that GetField returns as empty, so any references
        ' after an empty field are never processed.
        Do
            i = i + 1
            csFieldRef = GetField(csCriteria, i)
            If csFieldRef = "" Then Exit Do

            bFound = False

            If StaticTables.ShortSlotC > 0 Then
                For iQNO = 1 To StaticTables.ShortSlotC
                    csQVar = StaticTables.StringSlotB(iQNO)

                    ' The match ignores case, and only the first matching record is used because
                    ' of the Exit For.
                    If LCase(GetField(csQVar, 4)) = LCase(csFieldRef) Then

                        csAnswerValue = GetField(csQVar, 3)

                        If csAnswerValue = Constants.Literal495382 Then
                            ClosedCriteria = ClosedCriteria & csAnswerValue & Constants.Literal495388 & GetField(csQVar, 10) & Constants.Literal495394
                        Else
                            ClosedCriteria = ClosedCriteria & csAnswerValue & Constants.Literal495400
                        End If

                        csFieldValue = csFieldValue & csFieldRef

                        If csAnswerValue = Constants.Literal495406 Then
                            csFieldValue = csFieldValue & Constants.Literal495412
                        ElseIf csAnswerValue = Constants.Literal495424 Then
                            csFieldValue = csFieldValue & Constants.Literal495430
                        ElseIf csAnswerValue = Constants.Literal495442 Then
                            csFieldValue = csFieldValue & Constants.Literal495448
                        ElseIf csAnswerValue = Constants.Literal495460 Then
                            csFieldValue = csFieldValue & Constants.Literal495466
                        ElseIf csAnswerValue = Constants.Literal495478 Then
                            ' When field 10 is empty, this answer gets a fixed suffix instead of
                            ' one built around field 10.
                            If GetField(csQVar, 10) <> "" Then
                                csFieldValue = csFieldValue & Constants.Literal495484 & GetField(csQVar, 10) & Constants.Literal495500
                            Else
                                csFieldValue = csFieldValue & Constants.Literal495506
                            End If
                        ElseIf csAnswerValue = Constants.Literal495520 Then
                            csFieldValue = csFieldValue & Constants.Literal495526
                        End If
                        csFieldValue = csFieldValue & Constants.Literal495538

                        bFound = True
                        Exit For
                    End If
                Next
            End If

            ' An unmatched reference still adds an entry to both outputs, which keeps their
            ' positions aligned with the input list.
            If Not bFound Then
                ClosedCriteria = ClosedCriteria & Constants.Literal495544
                csFieldValue = csFieldValue & csFieldRef & Constants.Literal495552
            End If
        Loop

        If csFieldValue = Constants.Literal495566 Then csFieldValue = ""
        If ClosedCriteria = Constants.Literal495572 Then ClosedCriteria = ""

        If csFieldValue <> "" Then
            If Left(csFieldValue, 1) = Constants.Literal495578 Then csFieldValue = Mid(csFieldValue, 2)
            If Right(csFieldValue, 1) = Constants.Literal495584 Then csFieldValue = Left(csFieldValue, Len(csFieldValue) - 1)
            csFieldValue = Replace(csFieldValue, Constants.Literal495590, Constants.Literal495596)
        End If

        ' The caller's argument is replaced by the built list, so it no longer holds the original
        ' criteria.
        csOpenCriteria = csFieldValue
    End Function

End Module
End Namespace

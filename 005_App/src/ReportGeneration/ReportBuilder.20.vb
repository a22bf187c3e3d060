' Counts the fields in the shared ReportHelpers grids that pass a set of filters, then hands
' either that count or a fallback text to ProcessInputText. It reads the group counts, column
' counts, modes, names and global-text arrays, so these must be filled before SolveGrid runs.
Namespace ReportGeneration
Partial Friend Module ReportBuilder

    ''' <summary>
    ''' values needs at least six elements: index 3 picks the filter, indexes 4 and 5 switch
    ''' optional checks, and index 2 holds the fallback text.
    ''' </summary>
    Public Sub SolveGrid(ByVal values() As String)
        Dim Willout As Boolean
        Dim Cont As Integer
        Dim FldStr As String
        Dim i As Integer
        Dim j As Integer
        ' Nothing is counted or output unless values(3) matches one of these table strings.
        If values(3) = StringTable.StringTable.GetString(458634) _
                               Or values(3) = StringTable.StringTable.GetString(458640) _
                               Or values(3) = StringTable.StringTable.GetString(458646) _
                               Or values(3) = StringTable.StringTable.GetString(458652) _
                               Or values(3) = StringTable.StringTable.GetString(458658) _
                               Or values(3) = StringTable.StringTable.GetString(458664) _
                               Or values(3) = StringTable.StringTable.GetString(458672) Then
            If values(3) = StringTable.StringTable.GetString(458680) Or values(3) = StringTable.StringTable.GetString(458688) Then
                values(3) = StringTable.StringTable.GetString(458696)
            End If
            Cont = 0
            ' FldStr collects uppercased field names, starting from a table value, so that a
            ' repeated name can be detected later.
            FldStr = StringTable.StringTable.GetString(458702)
            For i = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                For j = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(i)
                    ' Not binds tighter than And, and And binds tighter than Or, so this reads
                    ' (Not Mode = A) Or (Mode = B And values(4) = C).
                    If Not AsbestosReportTools.ReportHelpers.Modes(i, j) = StringTable.StringTable.GetString(458708) _
                    Or AsbestosReportTools.ReportHelpers.Modes(i, j) = StringTable.StringTable.GetString(458714) _
                    And values(4) = StringTable.StringTable.GetString(458720) Then
                        Willout = True
                        If values(5) = StringTable.StringTable.GetString(458726) Then
                            ' When values(5) turns this check on, a field whose name is already in
                            ' FldStr is not counted.
                            If InStr(FldStr, StringTable.StringTable.GetString(458732) & UCase(AsbestosReportTools.ReportHelpers.Names(i, j)) & StringTable.StringTable.GetString(458738)) > 0 Then Willout = False
                        End If
                        If values(3) = StringTable.StringTable.GetString(458744) Then
                            'Handle global Strings
                            If Not AsbestosReportTools.ReportHelpers.arAsbReportTextGlobals(i, j) = "" Then Willout = False
                        Else
                            ' An empty values(3) keeps every field; otherwise only fields whose
                            ' global text equals values(3) are counted.
                            If Not (values(3) = "" Or AsbestosReportTools.ReportHelpers.arAsbReportTextGlobals(i, j) = values(3)) Then Willout = False
                        End If
                        FldStr = FldStr & UCase(AsbestosReportTools.ReportHelpers.Names(i, j)) & StringTable.StringTable.GetString(458750)
                        If Willout Then Cont += 1
                    End If
                Next
            Next


            ' Example: if three fields pass and one is excluded, Cont is 2 and the output is "2".
            ' If Cont is 0 and values(2) is "  x ", the output is "x".
            If Cont = 0 And Not Trim(values(2)) = "" Then
                AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(values(2)), LookupTables.StaticTables.FileOptionFlag)
            Else
                AsbestosReportTools.ReportHelpers.ProcessInputText(CStr(Cont), LookupTables.StaticTables.FileOptionFlag)
            End If
        End If
    End Sub

End Module
End Namespace

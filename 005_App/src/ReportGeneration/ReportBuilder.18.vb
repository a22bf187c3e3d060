' Counts the columns of all groups in order and returns, through ByRef arguments, the group and
' column of the cell numbered FreieBreite + BlockBreite - 1.
Namespace ReportGeneration
Partial Module ReportBuilder

#Region " leer einen freien Block finden "
    Public Sub FindNthPair(ByRef BlockZeile As Short, ByRef Pos As Short, ByVal BlockBreite As Short, ByVal FreieBreite As Short)
        Dim zeile, spalte As Short, zaehler As Short
        ' Pos stays -1 and BlockZeile keeps its value when the groups hold fewer cells.
        Pos = -1 : zaehler = 0
        For zeile = 1 To AsbestosReportTools.ReportHelpers.GroupCount
            If AsbestosReportTools.ReportHelpers.ColumnCounts(zeile) > 0 Then
                For spalte = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(zeile)
                    zaehler += 1
                    ' With FreieBreite 3 and BlockBreite 2 the target is cell 4; column counts 2
                    ' and 3 give group 2, column 2.
                    If zaehler = FreieBreite + (BlockBreite - 1) Then
                        BlockZeile = zeile
                        Pos = spalte
                        Exit For
                    End If
                Next spalte
            End If
            ' The inner Exit For ends only the column loop.
            If Pos > -1 Then Exit For
        Next zeile
    End Sub
#End Region

End Module
End Namespace

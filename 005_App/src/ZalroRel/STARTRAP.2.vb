Imports App.ReportFiles
Imports AsbestosReportTools
Imports LookupTables
Imports ReportDiagnostics
Imports Word = Microsoft.Office.Interop.Word

Namespace ZalroRel
Partial Module STARTRAP

    ''' <summary>
    ''' Checks the sync file named in TextValueCW: SyncErrorCode, handed back in RUBR, is 5 when the
    ''' file can't be opened for reading, else 0.
    ''' </summary>
    Public Sub UpdateErrorCodeSync(ByRef RUBR As Object)
        StaticTables.SyncErrorCode = 0
        Try
            Using syncFile As New IO.FileStream(StaticTables.TextValueCW, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            End Using
        Catch ex As Exception
            StaticTables.SyncErrorCode = 5
        End Try
        RUBR = StaticTables.SyncErrorCode
    End Sub

    ''' <summary>
    ''' Runs the report: starts Word with a new document on the chosen template, runs the report
    ''' script (the template's lines) and saves the document as ReportFormatter.ReportDocumentPath.
    ''' Each script line holds fields split on SeparationCode; field 1 is the command. A numeric
    ''' command is a check of VALIDEERSCRCOMS, whose failure ends the run with IFout = 1; any other
    ''' command names the section writer that writes the line's fields.
    ''' </summary>
    Public Sub WWGO(ByRef IFout As Integer, ByRef PhotoOutsideAir As Boolean)
        Dim fields() As String = {"", ""}
        Dim IERR As Object = 0
        Dim RECCODE(0) As String
        Dim RECCODEUK(0) As String
        Dim REQRUB(0) As Short
        Dim I As Integer

        IFout = 0
        gsGenereerFotoNietTePlaatsten = ""
        ReportHelpers.WordApplication = New Word.Application
        ReportHelpers.WordDocument = ReportHelpers.WordApplication.Documents.Add(StaticTables.TemplatePath)
        Try
            For Each line As String In IO.File.ReadAllLines(StaticTables.TemplatePath)
                If Trim(line) = "" Then Continue For
                fields = Split(ralvoriaASB.SeparationCode & line, ralvoriaASB.SeparationCode)
                ' The section writers read fields up to 60 by position.
                I = UBound(fields)
                ReDim Preserve fields(Math.Max(I, 60))
                For I = I + 1 To UBound(fields)
                    fields(I) = ""
                Next
                If IsNumeric(fields(1)) Then
                    Call VALIDEERSCRCOMS(CShort(fields(1)), RECCODE, RECCODEUK, REQRUB, fields, IERR)
                    If IERR <> 0 Then
                        IFout = 1
                        Exit For
                    End If
                Else
                    If ReportHelpers.IsProcessing Then DiagnosticLog.WriteLogEntry("WWGO: " & fields(1))
                    Call RunSection(fields)
                End If
            Next
        Catch ex As Exception
            IFout = 1
            ReportTexts.ReportBuilder.ShowMessage(ex.Message, MsgBoxStyle.Critical, fields(1))
        Finally
            ReportHelpers.WordDocument.SaveAs(ReportFormatter.ReportDocumentPath())
            ReportHelpers.WordApplication.Quit()
        End Try
    End Sub

    ''' <summary>
    ''' Calls the section writer that the command in o(1) names, with the line's fields. Of
    ''' ReportGeneration's overloads of BuildReport, the one with 12 parameters (the summary of the
    ''' rooms, their sources and samples) is named with that count.
    ''' </summary>
    Private Sub RunSection(ByRef o() As String)
        Dim v As Boolean = StaticTables.WriteDraftOnDoc
        Dim counter As Integer = 0
        Select Case o(1)
            Case "BuildReportSection" : AsbestosReport.ReportBuilder.BuildReportSection(o, v)
            Case "BuildReport4" : AsbestosReport.ReportBuilder.BuildReport4(o, v)
            Case "BuildReport3" : AsbestosReport.ReportBuilder.BuildReport3(o, v)
            Case "WriteReport3" : AsbestosReport.ReportBuilder.WriteReport3(o, v)
            Case "BuildPrimaryReport" : AsbestosReport.ReportBuilder.BuildPrimaryReport(o, v)
            Case "BuildSecondaryReport" : AsbestosReport.ReportBuilder.BuildSecondaryReport(o, v)
            Case "WriteReport4" : AsbestosReport.ReportBuilder.WriteReport4(o, v)
            Case "AsbestosReport.BuildReport" : AsbestosReport.ReportBuilder.BuildReport(o, v)
            Case "AsbestosReport.BuildReport2" : AsbestosReport.ReportBuilder.BuildReport2(o, v)
            Case "WriteReport2" : AsbestosReport.ReportBuilder.WriteReport2(o, v)
            Case "WriteRecordReport" : AsbestosReport.ReportBuilder.WriteRecordReport(o, v)
            Case "WriteActionPlan" : AsbestosReport.ReportBuilder.WriteActionPlan(o, v)
            Case "BuildSearchClause" : AsbestosReport.ReportBuilder.BuildSearchClause(o, v)
            Case "BuildReport5" : AsbestosReport.ReportBuilder.BuildReport5(o, v)
            Case "WriteColourSections" : AsbestosReport.ReportBuilder.WriteColourSections(o, v)
            Case "ParseRecords" : AsbestosReport.ReportBuilder.ParseRecords(o, v)
            Case "BuildReportLines" : AsbestosReport.ReportBuilder.BuildReportLines(o, v)
            Case "BuildReport6" : AsbestosReport.ReportBuilder.BuildReport6(o, v)
            Case "WriteItemTable" : AsbestosReport.ReportBuilder.WriteItemTable(o, v)
            Case "WriteReport" : AsbestosReport.ReportBuilder.WriteReport(o, v)
            Case "AsbestosReport.GenerateReport" : AsbestosReport.ReportBuilder.GenerateReport(o, v)
            Case "WriteGeometricCostCertificate" : AsbestosReport.ReportBuilder.WriteGeometricCostCertificate(o, counter, v)
            Case "ReportGeneration.BuildReport" : ReportGeneration.ReportBuilder.BuildReport(o)
            Case "ReportGeneration.BuildReport/12" : ReportGeneration.ReportBuilder.BuildReport(o(2), o(3), o(4), o(5), o(6), o(7), o(8), o(9), CInt(Val(o(10))), CInt(Val(o(11))), CInt(Val(o(12))), v)
            Case "BuildReportPage" : ReportGeneration.ReportBuilder.BuildReportPage(o(2), o(3), o(4), o(5), v)
            Case "ExportReportFiles" : ReportGeneration.ReportBuilder.ExportReportFiles(o(1), o, v)
            Case "ExportReport" : ReportGeneration.ReportBuilder.ExportReport(o, v)
            Case "ProcessElementReportSG" : ReportGeneration.ReportBuilder.ProcessElementReportSG(o)
            Case "ReportGeneration.BuildReport2" : ReportGeneration.ReportBuilder.BuildReport2(o)
            Case "SolveGrid" : ReportGeneration.ReportBuilder.SolveGrid(o)
            Case "AppendFindingSummary" : SanitaryFittingsReport.ReportBuilder.AppendFindingSummary(o)
            Case "BuildReportRows" : ReportTexts.ReportBuilder.BuildReportRows(o, v)
            Case Else
                ' Any other line is text of the report.
                ReportHelpers.ProcessInputText(o(1), v)
        End Select
    End Sub

End Module
End Namespace

Imports ZalroRel
Imports LookupTables
Imports AsbestosReportTools
Imports App.Dialogs

Namespace App.ReportFiles
Partial Module ReportFormatter

    ''' <summary>
    ''' The detail level the caller asked for (VerwerkRapport's LogoPrint).
    ''' </summary>
    Public Detail As Integer

    ''' <summary>
    ''' The document that the report for templatePath is written to: the report name in the output
    ''' folder.
    ''' </summary>
    Public Function ReportDocumentPath() As String
        Return General.ProperPath(ReportHelpers.DefaultOutputPath) & StaticTables.TextValueBX & ".doc"
    End Function

    ''' <summary>
    ''' Step 4 asks, when the report's document already exists, whether it is to be filled again; any
    ''' answer but Yes sets errorFlag. Step 3 removes the existing document so that it can be filled
    ''' again; errorFlag is 1 when it can't be removed.
    ''' </summary>
    Public Sub HandleExistingFile(ByVal stepNumber As Integer, ByVal templatePath As String, ByRef errorFlag As Object, ByRef photoOutsideAir As Boolean)
        Dim documentPath As String = ReportDocumentPath()
        errorFlag = 0
        If Not IO.File.Exists(documentPath) Then Exit Sub
        If stepNumber = 4 Then
            If MessageBuilder.ShowDialog(4, documentPath, "", "") <> MsgBoxResult.Yes Then errorFlag = 1
        ElseIf stepNumber = 3 Then
            Try
                IO.File.Delete(documentPath)
            Catch ex As Exception
                errorFlag = 1
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Notes a file the report could not place: in the list of photos not placed, and in the log.
    ''' </summary>
    Public Sub ReportMissingFile(ByVal path As String, ByVal notice As String)
        If InStr(LCase(STARTRAP.gsGenereerFotoNietTePlaatsten), LCase(path)) = 0 Then
            STARTRAP.gsGenereerFotoNietTePlaatsten = path & vbCrLf & STARTRAP.gsGenereerFotoNietTePlaatsten
        End If
        If ReportHelpers.IsProcessing Then ReportDiagnostics.DiagnosticLog.WriteLogEntry(notice & path)
    End Sub

End Module
End Namespace

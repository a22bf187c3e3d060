' Decides which report file name a caller should use: the given name, or a new time-stamped name
' produced by an outside step. Unless parameter3 equals one particular table string, it first
' looks for a companion file derived from fileName in the default output path and, if that file is
' missing, returns fileName at once. Otherwise it builds a command line, hands it to ParseRecord
' and then checks whether the new file exists. Log entries are written only while IsProcessing is
' set.
Namespace AsbestosReport
    Partial Module ReportBuilder

        Public Function ResolveReportFileName(ByRef outputFileName As String, ByVal fileName As String, ByVal parameter1 As String, Optional ByVal parameter2 As String = "", Optional ByVal parameter3 As String = "") As String
            Dim commandLine As String
            Dim checkName As String
            Dim newFileName As String
            Dim result As String
            Dim exitCode As Integer
            Dim message As String

            If AsbestosReportTools.ReportHelpers.IsProcessing Then
                message = StringTable.StringTable.GetString(549354)
                ReportDiagnostics.DiagnosticLog.WriteLogEntry(message)
            End If

            ' Cleared first so that every path that does not produce a new file leaves the ByRef
            ' output empty.
            outputFileName = ""
            ' Keeps fileName up to the last occurrence of the separator string, then appends a
            ' fixed suffix; if the separator is absent, InStrRev gives 0, Left returns an empty
            ' string, and checkName is only the suffix.
            checkName = Left(fileName, InStrRev(fileName, StringTable.StringTable.GetString(549420))) & StringTable.StringTable.GetString(549426)

            ' When parameter3 matches this string, the companion-file check is skipped and the
            ' conversion is always attempted.
            If parameter3 <> StringTable.StringTable.GetString(549436) Then
                If Not AsbestosReportTools.ReportHelpers.FileSystem2.FileExists(AsbestosReportTools.ReportHelpers.DefaultOutputPath & checkName) Then
                    If AsbestosReportTools.ReportHelpers.IsProcessing Then
                        message = StringTable.StringTable.GetString(549442) & fileName
                        ReportDiagnostics.DiagnosticLog.WriteLogEntry(message)
                    End If
                    result = fileName
                    Return result
                End If
            End If

            newFileName = StringTable.StringTable.GetString(549514) & Format(Now, StringTable.StringTable.GetString(549528)) & StringTable.StringTable.GetString(549564)

            ' Pieces are appended in this order: program directory, pending-status folder, source
            ' path, new path, then the three parameters, each followed by its own table string. An
            ' empty parameter2 or parameter3 still leaves its trailing string in place.
            commandLine = ZalroRel.General.ProperPath(AsbestosReportTools.ReportHelpers.ProgramDir) & StringTable.StringTable.GetString(549576)
            commandLine &= StringTable.StringTable.GetString(549616)
            commandLine = commandLine & App.Folders.FolderPaths.PendingStatus & StringTable.StringTable.GetString(549664)
            commandLine = commandLine & AsbestosReportTools.ReportHelpers.DefaultOutputPath & fileName & StringTable.StringTable.GetString(549670)
            commandLine = commandLine & AsbestosReportTools.ReportHelpers.DefaultOutputPath & newFileName & StringTable.StringTable.GetString(549676)
            commandLine = commandLine & parameter1 & StringTable.StringTable.GetString(549682)
            commandLine = commandLine & parameter2 & StringTable.StringTable.GetString(549688)
            commandLine = commandLine & parameter3 & StringTable.StringTable.GetString(549694)

            If AsbestosReportTools.ReportHelpers.IsProcessing Then
                message = StringTable.StringTable.GetString(549700) & commandLine
                ReportDiagnostics.DiagnosticLog.WriteLogEntry(message)
            End If

            message = Trim(commandLine)
            exitCode = App.Folders.FolderPaths.ParseRecord(message)

            ' Success is judged by whether the new file now exists in the output path.
            If AsbestosReportTools.ReportHelpers.FileSystem2.FileExists(AsbestosReportTools.ReportHelpers.DefaultOutputPath & newFileName) Then
                If AsbestosReportTools.ReportHelpers.IsProcessing Then
                    message = StringTable.StringTable.GetString(549782) & newFileName
                    ReportDiagnostics.DiagnosticLog.WriteLogEntry(message)
                End If
                ' Only in this branch does outputFileName get a value, so callers can tell a new
                ' file from a fallback to fileName.
                result = newFileName
                outputFileName = newFileName
            Else
                If AsbestosReportTools.ReportHelpers.IsProcessing Then
                    message = StringTable.StringTable.GetString(549878) & fileName
                    ReportDiagnostics.DiagnosticLog.WriteLogEntry(message)
                End If
                result = fileName
                outputFileName = ""
            End If

            Return result
        End Function

    End Module
End Namespace

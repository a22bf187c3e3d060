' Appends timestamped lines to Logverslag.wed in the configuration folder, but only while
' ReportHelpers.IsProcessing is set, and waits a given number of seconds.
Imports AsbestosReportTools
Imports App.Folders

Namespace ReportDiagnostics
    Module DiagnosticLog
        Public Sub WriteLogEntry(ByRef o As String)
            If ReportHelpers.IsProcessing = False Then Exit Sub

            ' Errors while opening or writing the log are skipped, so a failed log write raises
            ' nothing to the caller.
            On Error Resume Next

            FileOpen(ReportHelpers.lognummer, ZalroRel.General.ProperPath(FolderPaths.ConfigDir) & "Logverslag.wed", OpenMode.Append, OpenAccess.Default, OpenShare.Default)
            PrintLine(ReportHelpers.lognummer, Now & " - " & o)
            FileClose(ReportHelpers.lognummer)

            On Error GoTo 0
        End Sub
        Public Sub WaitSeconds(ByVal o As Single)
            ' Seconds become milliseconds, so 1.5 gives 1500.
            ReportHelpers.Sleep(CInt(o * 1000))
        End Sub
    End Module
End Namespace

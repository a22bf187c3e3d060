' Resolves file names against the PendingStatus and ConfigDir folders, runs a command line as a
' child process and returns its exit code, and places a file in the default output folder under a
' name not yet used there. The functions keep no state of their own and need no call order.
Namespace App.Folders
Partial Module FolderPaths
#Region "For Reading and Copying multiple pictures for Asbestos Numbered Pictures Report"
    ''' <summary>
    ''' Looks in PendingStatus first, then ConfigDir; if neither has the file, it still returns the
    ''' ConfigDir path, which may not exist.
    ''' </summary>
    Public Function ResolveFilePath(ByRef o As String) As String
        ' A name that already contains the table marker is returned unchanged, with no folder
        ' lookup.
        If InStr(o, StringTable.StringTable.GetString(61760)) > 0 Then Return o 'if already have denoter intact, return the string
        ' Dir returns an empty string when nothing matches, so a non-empty result means the file
        ' is present.
        If Dir(PendingStatus & o) <> "" Then
            Return ZalroRel.General.ProperPath(PendingStatus) & o
        ElseIf Dir(ConfigDir & StringTable.StringTable.GetString(61768) & o) <> "" Then
            Return ZalroRel.General.ProperPath(ConfigDir) & o
        Else
            Return ZalroRel.General.ProperPath(ConfigDir) & o
        End If
    End Function
#End Region
#Region "Misc. Functions"
    Public Function ParseRecord(ByRef o As String) As Integer
        Dim proc As LookupTables.StaticTables.PROCESS_INFORMATION
        Dim ret As Integer
        Dim start As LookupTables.StaticTables.STARTUPINFO
        ' CreateProcess requires cb to hold the structure's size.
        start.cb = Len(start)
        start.dwFlags = 0
        ' The whole of o is the command line, handles are inherited (1), and 32 is the normal
        ' priority class.
        ret = NativeInterop.NativeMethods.CreateProcess(Nothing, o, 0, 0, 1, 32, 0, Nothing, start, proc)
        ' -1 waits without limit, so this blocks until the child exits.
        ret = NativeInterop.NativeMethods.WaitForSingleObject(proc.hProcess, -1)
        ' The exit code overwrites ret and becomes the return value.
        NativeInterop.NativeMethods.GetExitCodeProcess(proc.hProcess, ret)
        NativeInterop.NativeMethods.CloseHandle(proc.hThread)
        NativeInterop.NativeMethods.CloseHandle(proc.hProcess)
        Return ret
    End Function

    Public Function GetUniqueFileName(ByVal o As String) As String
        Dim counter As Short
        Dim folder As String
        Dim fileName As String
        If o = "" Then
            Return ""
        Else
            If AsbestosReportTools.ReportHelpers.FileSystem2.FileExists(o) Then
                folder = ZalroRel.General.ProperPath(Left(o, InStrRev(o, StringTable.StringTable.GetString(61774)) - 1))
                If LCase(folder) <> LCase(AsbestosReportTools.ReportHelpers.DefaultOutputPath) Then
                    counter = 1
                    fileName = LookupTables.StaticTables.TextValueBA & StringTable.StringTable.GetString(61780) & counter & StringTable.StringTable.GetString(61798)
                    ' The counter rises until the name is free: if names 1 and 2 exist, the loop
                    ' stops at 3.
                    Do While AsbestosReportTools.ReportHelpers.FileSystem2.FileExists(AsbestosReportTools.ReportHelpers.DefaultOutputPath & fileName)
                        counter = counter + 1S
                        fileName = LookupTables.StaticTables.TextValueBA & StringTable.StringTable.GetString(61810) & counter & StringTable.StringTable.GetString(61828)
                    Loop
                    If AsbestosReportTools.ReportHelpers.FileSystem2.CopyFile(o, AsbestosReportTools.ReportHelpers.DefaultOutputPath & fileName) Then
                        Return fileName
                    Else
                        Return ""
                    End If
                Else
                    ' A file already in the output folder is not copied; only its name after the
                    ' last separator is returned.
                    Return Mid(o, InStrRev(o, StringTable.StringTable.GetString(61840)) + 1)
                End If
            Else
                ' Input that is not an existing path is treated as a name inside the output
                ' folder.
                If AsbestosReportTools.ReportHelpers.FileSystem2.FileExists(AsbestosReportTools.ReportHelpers.DefaultOutputPath & o) Then
                    Return o
                Else
                    Return ""
                End If
            End If
        End If
    End Function
#End Region
End Module
End Namespace

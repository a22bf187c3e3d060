' Wraps file and folder work behind Boolean results, catching runtime file errors locally instead
' of throwing. FileExists and CanWriteFile test access by actually opening a file. CreateDirectory
' judges success through CanWriteFile, and CopyFile and FileOrDirExists build on DeleteFile,
' FileExists and ExistsDirectory.
Imports RALVORIA.Asbestos
Imports AsbestosReportTools
Namespace RALVORIA.Asbestos.FileUtilities
Class FileHelper
    Public Function FileExists(path As String) As Boolean
        Dim exists As Boolean = False

        If Trim(path) = "" Then
            Return exists
        End If

        Dim failed As Short
        Dim fileNumber As Short
        Dim found As String = ""

        ' Dir errors, such as those from a malformed path, are swallowed and leave found empty, so
        ' the method returns False.
        On Error Resume Next
        found = Dir(path)
        On Error GoTo 0

        If found = "" Then
            Return exists
        End If

        fileNumber = FreeFile()

        failed = 0

        ' A failed open jumps to L0, which sets failed and resumes at the next statement, so a
        ' file that exists but can't be opened for shared reading gives False.
        On Error GoTo L0

        FileOpen(fileNumber, path, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        On Error GoTo 0

        If failed = 0 Then

            exists = True

            FileClose(fileNumber)

        End If

        Return exists

L0:
        failed = 1

        Resume Next
    End Function
    Sub DeleteFile(path As String)
        If Trim(path) = "" Then
            Exit Sub
        End If

        On Error Resume Next

        ' Failures, such as a missing or locked file, are ignored.
        Kill(path)

        On Error GoTo 0

    End Sub
    Public Function CanWriteFile(folder As String) As Boolean
        Dim canWrite As Boolean = False
        If Trim(folder) = "" Then
            Return canWrite
        End If

        Dim failed As Short = 0

        Dim fileNumber As Short = FreeFile()

        On Error GoTo L0
        If ReportHelpers.SystemHelper.FileExists(ZalroRel.General.ProperPath(folder) & "wis.tmp") Then Kill(ZalroRel.General.ProperPath(folder) & "wis.tmp")

        ' Resetting here discards any failure from removing an old wis.tmp, so only the open below
        ' decides the result.
        failed = 0
        FileOpen(fileNumber, ZalroRel.General.ProperPath(folder) & "wis.tmp", OpenMode.Output)
        On Error GoTo 0

        If failed = 1 Then
            Return canWrite
        End If

        FileClose(fileNumber)

        On Error Resume Next
        Kill(ZalroRel.General.ProperPath(folder) & "wis.tmp")
        On Error GoTo 0

        canWrite = True

        Return canWrite

L0:
        failed = 1

        Resume Next

    End Function
    ''' <summary>
    ''' Takes the text after the last backslash only when the path contains a dot somewhere. Then,
    ''' unless keepBracketPart is set, it cuts at the last "(": C:\a\b(2).txt gives b(2).txt, or b
    ''' without the bracket part.
    ''' </summary>
    Function GetParentPath(path As String, keepBracketPart As Boolean) As String
        Dim result As String = path
        If InStrRev(result, ".") > 0 Then
            result = Mid$(result, InStrRev(result, "\") + 1)
        End If

        If Not keepBracketPart Then
            If InStrRev(result, "(") > 0 Then
                result = Left$(result, InStrRev(result, "(") - 1)
            End If
        End If

        Return result
    End Function
    ''' <summary>
    ''' Keeps everything up to and including the last backslash, so C:\a\b.txt gives C:\a\; a path
    ''' without a backslash comes back unchanged.
    ''' </summary>
    Function StripLastSegment(path As String) As String
        Dim result As String = path
        If InStrRev(result, "\") > 0 Then
            result = Left$(result, InStrRev(result, "\"))
        End If

        Return result
    End Function
    Public Function CreateDirectory(folder As String) As Boolean
        Dim created As Boolean = False
        If Trim(folder) = "" Then
            Return created
        End If

        ' MkDir errors are ignored, including the one for a folder that already exists. The write
        ' probe decides the result, so an existing writable folder also returns True.
        On Error Resume Next
        MkDir(folder)
        On Error GoTo 0

        If CanWriteFile(folder) Then
            created = True
        End If

        Return created
    End Function
    Function CopyFile(source As String, target As String) As Boolean
        Dim success As Boolean = True
        ' Any existing target is removed first, even when the copy below then fails.
        DeleteFile(target)
        Dim failed As Short = 0

        On Error GoTo L0
        FileCopy(source, target)
        On Error GoTo 0

        If failed = 1 Then
            success = False
        End If

        Return success

L0:
        failed = 1
        Resume Next
    End Function
    Public Function FileOrDirExists(path As String) As Boolean
        Return FileExists(path) OrElse ExistsDirectory(path)
    End Function
    Public Function ExistsDirectory(folder As String) As Boolean
        Return Trim(folder) <> "" AndAlso IO.Directory.Exists(folder)
    End Function
    ''' <summary>
    ''' Opens the file with the program the system has for it. A failure is ignored.
    ''' </summary>
    Sub OpenFile(path As String)
        Try
            Process.Start(path)
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace

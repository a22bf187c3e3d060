' Checks that a folder exists and can be written to. It creates the folder when it is missing,
' then opens a resource-named file in it for output, closes it and deletes a resource-named file.
' When the open fails, the error handler sets liError and resumes at the next statement, which is
' how the failure reaches the If. The method returns one of three resource messages: folder still
' missing, file could not be opened, or success.
Imports System.IO

Partial Public Class RALVORIA_General_Functions

    Public Function CheckDirectory(ByVal DirectoryToCheck As String) As String
        Dim liError As Integer = 0
        If Not Directory.Exists(DirectoryToCheck) Then
            On Error Resume Next
            Directory.CreateDirectory(DirectoryToCheck)
            On Error GoTo 0
        End If
        If Not Directory.Exists(DirectoryToCheck) Then
            Return StringResources.GetString(10400)
        End If
        On Error GoTo ErrorHandler
        Dim liFile As Integer = FreeFile()
        FileOpen(liFile, ProperPath(DirectoryToCheck) & StringResources.GetString(10464), OpenMode.Output)
        On Error GoTo 0
        If liError = 0 Then
            FileClose(liFile)
            On Error Resume Next
            File.Delete(ProperPath(DirectoryToCheck) & StringResources.GetString(10484))
            On Error GoTo 0
        Else
            Return StringResources.GetString(10504)
        End If
        CheckDirectory = StringResources.GetString(10538)
        Exit Function
ErrorHandler:
        liError = 1
        Resume Next
    End Function

End Class

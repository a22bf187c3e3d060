' Hands a restart over to an updater program in DirProgram. The first of two resource-named
' updaters found there is started with an argument string built from the program to restart, the
' program folder and the given command line, and the method doesn't wait for it. Neither updater
' present gives UpdaterNotAvailable, and Process.Start throwing gives ErrorRestartingApplication;
' DirProgram needs a trailing separator.
Imports System.IO

Partial Public Class RALVORIA_General_Functions
    Public Enum RestartApplication_ResultCode
        OK
        NOTACTIVATED
        UpdaterNotAvailable
        ErrorRestartingApplication
    End Enum

    Public Function RestartApplication(ByVal DirProgram As String, ByVal FileNameToRestart As String, ByVal Commandline As String) As RestartApplication_ResultCode
        Dim lsUpdater As String
        If IsActivated = False Then Return RestartApplication_ResultCode.NOTACTIVATED
        lsUpdater = ""
        lsUpdater = StringResources.GetString(9124)
        If Not File.Exists(DirProgram & lsUpdater) Then lsUpdater = StringResources.GetString(9158)
        If Not File.Exists(DirProgram & lsUpdater) Then Return RestartApplication_ResultCode.UpdaterNotAvailable
        Try
            Process.Start(DirProgram & lsUpdater, StringResources.GetString(9196) & DirProgram & FileNameToRestart & StringResources.GetString(9216) & DirProgram & StringResources.GetString(9228) & Commandline & StringResources.GetString(9234))
        Catch ex As Exception
            Return RestartApplication_ResultCode.ErrorRestartingApplication
        End Try
        Return RestartApplication_ResultCode.OK
    End Function

End Class

' Resolves a configuration file name to a path. A name containing the resource marker is returned
' as it is. Otherwise the local folder is used when the file exists there, then the central folder
' when the file exists there, then the central folder whenever that folder exists, and finally the
' local folder.
Imports System.IO

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function CheckCfgMap(ByVal FileName As String, ByVal DirConfigCentral As String, ByVal DirConfig As String) As String
        If InStr(FileName, StringResources.GetString(8238)) > 0 Then Return FileName
        If File.Exists(DirConfig & FileName) Then Return DirConfig & FileName
        If File.Exists(DirConfigCentral & FileName) Then Return DirConfigCentral & FileName
        If Directory.Exists(DirConfigCentral) Then Return DirConfigCentral & FileName
        Return DirConfig & FileName
    End Function

End Class

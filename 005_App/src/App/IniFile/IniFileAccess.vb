' Reads and writes key values in an INI-style profile file through the Windows kernel32 ANSI
' profile functions, using one module-level path shared by every call. SetFilePath must run first:
' it stores the path and creates an empty file if none exists. The checked read and write first
' verify that a path is set and the file exists, then hand off to ReadValue and WriteValue, which
' pass the stored path on without checks.
Option Explicit On

Namespace App.IniFile
Module IniFileAccess
    ''' <summary>
    ''' Stays Nothing until SetFilePath succeeds, so Len gives 0 and the checked calls raise error
    ''' 2000.
    ''' </summary>
    Private varfile As String

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpApplicationName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpKeyName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpApplicationName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpKeyName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpString As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer

    Public Sub WriteValue(ByRef section As String, ByRef key As String, ByRef value As String)
        Call WritePrivateProfileString(section, key, value, varfile)
    End Sub

    Public Function ReadValue(ByRef Section As String, ByRef key As String, Optional ByRef deflt As String = "") As String
        Dim result As String

        Dim buf As String
        Dim bufsize As Integer

        result = ""
        ' Values longer than the buffer allows are cut short, because the API copies at most nSize
        ' characters including its terminating null.
        bufsize = 2 * 1024
        buf = Space$(bufsize)
        bufsize = Len(buf)
        Dim rc As Integer = GetPrivateProfileString(Section, key, deflt, buf, bufsize, varfile)
        ' rc counts the copied characters without the null, so "abc" gives rc = 3 and Left$
        ' returns "abc". A missing key with an empty default gives 0, leaving result empty.
        If rc Then result = Left$(buf, rc)

        ReadValue = result
    End Function

    Public Function ReadValueChecked(ByRef Section As String, ByRef key As String, Optional ByRef deflt As String = "") As String
        LoadProfileFile()

        ReadValueChecked = ReadValue(Section, key, deflt)
    End Function

    Public Sub WriteValueChecked(ByRef Section As String, ByRef key As String, ByRef value As String)
        LoadProfileFile()

        WriteValue(Section, key, value)
    End Sub

    Private Sub LoadProfileFile()
        If Len(varfile) = 0 Then
            Err.Raise(2000)
        End If
        ' Dir returns an empty string when the file is absent.
        If Len(Dir(varfile, vbNormal)) = 0 Then
            Err.Raise(2001, , "'" & varfile & "is not present")
        End If
    End Sub

    Public Function GetFilePath() As String
        GetFilePath = varfile
    End Function

    Public Sub SetFilePath(ByVal varf As String)
        If Len(Dir(varf, vbNormal)) = 0 Then
            ' A failure to create the file is caught by the second Dir check below rather than
            ' thrown here. Opening in Output mode creates an empty file.
            On Error Resume Next
            Dim f As Integer = FreeFile()
            FileOpen(f, varf, OpenMode.Output)
            FileClose(f)
            On Error GoTo 0

            If Len(Dir(varf, vbNormal)) = 0 Then
                Err.Raise(2002, , "Unable to create and use '" & varf & "'.")
            Else
                varfile = varf
            End If
        Else
            varfile = varf
        End If
    End Sub

End Module
End Namespace

' Reads and writes keys of one INI file through the ANSI kernel32 profile functions, with the path
' fixed at construction. String readers pass a StringBuilder buffer and cut the result to the
' length the call returns. Integers and booleans are read through GetPrivateProfileInt. Each Write
' method writes through WritePrivateProfileString and then calls Flush, which passes null section,
' key and value through a second declaration of the same function. INIDelete removes a key by
' writing Nothing as its value.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Public Class iniFile

    ''' <summary>
    ''' Path passed unchanged to every profile call; a name without a directory part is looked up by
    ''' the Windows profile API in the Windows directory, not the current directory.
    ''' </summary>
    Private m_FileName As String

    ' API declarations for ini file. The strings are only read: LPStr keeps Mono from copying them back
    ' after the call, which fails for Nothing and for text outside ASCII.
    Private Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpApplicationName As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDefault As String, _
        ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFilename As String) As Integer

    Private Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpApplicationName As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFilename As String) As Integer

    Private Declare Function GetPrivateProfileInt Lib "kernel32.dll" Alias "GetPrivateProfileIntA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpApplicationName As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, ByVal nDefault As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lplFilename As String) As Integer

    ''' <summary>
    ''' Declares WritePrivateProfileStringA a second time with Integer parameters so that 0 can be
    ''' passed for section, key and value; that all-null form makes Windows flush its cached copy of
    ''' the file to disk.
    ''' </summary>
    Private Declare Function FlushPrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As Integer, _
        ByVal lpKeyName As Integer, ByVal lpString As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lplFilename As String) As Integer

    Public Sub New(ByVal Filename As String)

        ' Note: we don't test for the file's existence. Use My.Computer.FileSystem.FileExists
        ' first, if desired.
        m_FileName = Filename
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return m_FileName
        End Get

    End Property


    ' Returns the specified string from the ini file, or the Default string if not found.
    Public Function GetString(ByVal Section As String, ByVal Key As String, _
        ByVal [Default] As String) As String

        Dim sTemp As String
        Dim nLength As Integer
        Dim sRet As StringBuilder

        sRet = New StringBuilder(256)

        ' The return is the number of characters copied without the terminating null, so a
        ' 256-character buffer yields at most 255. A missing key copies Default instead, and a
        ' length of 0 leaves sTemp as the empty string.
        nLength = GetPrivateProfileString(Section, Key, [Default], sRet, sRet.Capacity, m_FileName)
        sTemp = ""

        If nLength > 0 Then sTemp = Left(sRet.ToString, nLength)

        Return sTemp
    End Function

    ' Returns the specified string from the ini file without the 255-character cap of GetString.
    Public Function GetStringFull(ByVal Section As String, ByVal Key As String, _
        ByVal [Default] As String) As String

        Dim nLength As Integer
        Dim sRet As New StringBuilder(32767)

        nLength = GetPrivateProfileString(Section, Key, [Default], sRet, sRet.Capacity, m_FileName)
        If nLength > 0 Then Return Left(sRet.ToString, nLength)
        Return ""
    End Function

    ' Returns the specified integer from the ini file, or the Default integer if not found.
    Public Function GetInteger(ByVal Section As String, ByVal Key As String, _
        ByVal [Default] As Integer) As Integer

        Return GetPrivateProfileInt(Section, Key, [Default], m_FileName)
    End Function

    Public Function GetBoolean(ByVal Section As String, ByVal Key As String, _
        ByVal [Default] As Boolean) As Boolean

        ' CInt(True) is -1 in Visual Basic, so a True default is passed as -1; CBool turns any
        ' nonzero integer into True, so stored values 1 and -1 both read as True and 0 as False.
        Return CBool(GetPrivateProfileInt(Section, Key, CInt([Default]), m_FileName))
    End Function

    Public Sub WriteString(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        WritePrivateProfileString(Section, Key, Value, m_FileName)
        Flush()
    End Sub

    Public Sub WriteInteger(ByVal Section As String, ByVal Key As String, ByVal Value As Integer)
        WriteString(Section, Key, Value.ToString())
        Flush()
    End Sub

    Public Sub WriteBoolean(ByVal Section As String, ByVal Key As String, ByVal Value As Boolean)
        WriteString(Section, Key, CInt(Value).ToString())
        Flush()
    End Sub

    Public Sub Flush()
        FlushPrivateProfileString(0, 0, 0, m_FileName)
    End Sub

    Public Function GetAppSetting(Section As String, Key As String, [Default] As String) As String

        Dim sTemp As String
        Dim nLength As Integer
        Dim sRet As StringBuilder

        sRet = New StringBuilder(256)
        nLength = GetPrivateProfileString(Section, Key, [Default], sRet, sRet.Capacity, m_FileName)
        sTemp = ""
        If nLength > 0 Then sTemp = Left(sRet.ToString, nLength)
        Return sTemp

    End Function

    Public Sub INIDelete(SectionName As String, KeyName As String)
        ' Passing Nothing as the value makes the profile API delete the key; unlike the Write
        ' methods, no Flush follows here.
        WritePrivateProfileString(SectionName, KeyName, Nothing, m_FileName)
    End Sub
End Class

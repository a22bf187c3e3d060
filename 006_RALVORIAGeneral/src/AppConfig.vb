Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' State shared by the library: log file, software name and the decimal separators, with the
''' date and crypto helpers the functions use. The activation belongs to each instance.
''' </summary>
Friend Module AppConfig
    Public LogFileName As String = ""
    Public SoftwareName As String = ""
    Public DecimalDigit As String = "."
    Public WrongDecimalDigit As String = ","

    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const SC_CLOSE As Integer = &HF060

    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpWindowName As String) As IntPtr
    Public Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean

    Private mbytKey() As Byte
    Private mbytIV() As Byte

    ''' <summary>
    ''' The decimal separator comes from the current culture; the other of "." and "," is the
    ''' wrong one.
    ''' </summary>
    Public Sub ReadBasicRegionAndLanguageSettings()
        DecimalDigit = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If DecimalDigit = "," Then WrongDecimalDigit = "." Else WrongDecimalDigit = ","
    End Sub

    ''' <summary>
    ''' Reads DateIn with the current culture's short date pattern, then with the usual day-first
    ''' and year-first patterns. A valid date comes back in the culture's short form, with the
    ''' pattern that matched.
    ''' </summary>
    Public Sub AnalyzeDate(ByVal DateIn As String, ByRef DateOut As String, ByRef Valid As Boolean, ByRef DateFormat As String)
        Dim ldDate As Date
        Dim lsPatterns() As String = {CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, "d-M-yyyy", "d/M/yyyy", "d.M.yyyy", "yyyy-M-d", "yyyy/M/d", "d-M-yy", "d/M/yy", "yyyyMMdd", "ddMMyyyy"}
        Valid = False
        DateOut = ""
        DateFormat = ""
        If IsNothing(DateIn) Then Exit Sub
        For Each lsPattern As String In lsPatterns
            If Date.TryParseExact(DateIn.Trim, lsPattern, CultureInfo.CurrentCulture, DateTimeStyles.None, ldDate) Then
                Valid = True
                DateOut = ldDate.ToShortDateString
                DateFormat = lsPattern
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Key and IV for the Rijndael cipher: the SHA-384 hash of the key text gives 32 key bytes
    ''' and 16 IV bytes.
    ''' </summary>
    Public Sub CreateKeyAndIV(ByVal EncryptionKey As String, ByRef bytKey() As Byte, ByRef bytIV() As Byte)
        Dim bytHash() As Byte
        Using lSHA As New SHA384Managed
            bytHash = lSHA.ComputeHash(TextToBytes(EncryptionKey))
        End Using
        ReDim bytKey(31)
        ReDim bytIV(15)
        Array.Copy(bytHash, 0, bytKey, 0, 32)
        Array.Copy(bytHash, 32, bytIV, 0, 16)
    End Sub

    Public Sub PrepareKey(ByVal EncryptionKey As String)
        CreateKeyAndIV(EncryptionKey, mbytKey, mbytIV)
    End Sub

    Public Function EncryptStream(ByVal msInput As MemoryStream) As MemoryStream
        Return TransformStream(msInput, True)
    End Function

    Public Function DecryptStream(ByVal msInput As MemoryStream) As MemoryStream
        Return TransformStream(msInput, False)
    End Function

    Private Function TransformStream(ByVal msInput As MemoryStream, ByVal Encrypt As Boolean) As MemoryStream
        Dim msOutput As New MemoryStream
        Using cspRijndael As New RijndaelManaged
            Dim lTransform As ICryptoTransform
            If Encrypt Then
                lTransform = cspRijndael.CreateEncryptor(mbytKey, mbytIV)
            Else
                lTransform = cspRijndael.CreateDecryptor(mbytKey, mbytIV)
            End If
            Dim csCryptoStream As New CryptoStream(msOutput, lTransform, CryptoStreamMode.Write)
            msInput.Position = 0
            msInput.CopyTo(csCryptoStream)
            csCryptoStream.FlushFinalBlock()
        End Using
        Return msOutput
    End Function

    Public Function TextToBytes(ByVal Text As String) As Byte()
        If IsNothing(Text) Then Text = ""
        Return Encoding.UTF8.GetBytes(Text)
    End Function

    Public Function BytesToText(ByVal Bytes() As Byte) As String
        Return Encoding.UTF8.GetString(Bytes)
    End Function

End Module

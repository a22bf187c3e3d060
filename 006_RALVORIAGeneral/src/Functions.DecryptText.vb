' Counterpart of EncryptText. The Base64 text is decoded, the key is prepared, the bytes are
' decrypted through AppConfig and turned back into text, and every character with code 0 is
' dropped. That filter is needed because MemoryStream.GetBuffer returns the whole internal buffer,
' whose tail beyond the data can be zero bytes. Text that isn't valid Base64 gives a resource
' error string.
Imports System
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function DecryptText(ByVal TextToDecrypt As String, ByVal EncryptionKey As String) As String
        AppConfig.PrepareKey(EncryptionKey)
        Dim bytInput() As Byte
        Dim lsResult As String
        Dim lsText As String
        Dim msDecrypted As MemoryStream
        Dim msInput As MemoryStream
        Try
            bytInput = Convert.FromBase64String(TextToDecrypt)
        Catch ex As Exception
            Return StringResources.GetString(9110)
        End Try
        msInput = New MemoryStream(bytInput)
        msDecrypted = AppConfig.DecryptStream(msInput)
        lsText = AppConfig.BytesToText(msDecrypted.GetBuffer)
        lsResult = ""
        If lsText.Length > 0 Then
            For i As Integer = 0 To lsText.Length - 1
                If Asc(lsText.Substring(i, 1)) > 0 Then lsResult &= lsText.Substring(i, 1)
            Next
        End If
        Return lsResult
    End Function

End Class

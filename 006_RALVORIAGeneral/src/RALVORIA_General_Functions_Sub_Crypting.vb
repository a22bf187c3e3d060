' Encrypts text and files with a key. EncryptText converts text to bytes, prepares the key in
' AppConfig, encrypts through AppConfig.EncryptStream and returns Base64, the form DecryptText
' reads back. EncryptOrDecryptFile runs a whole file through a Rijndael encryptor or decryptor,
' using the key and IV from AppConfig.CreateKeyAndIV, in blocks of up to 4096 bytes, into an
' output file that is emptied first.
Imports System.IO
Imports System.Security.Cryptography

Partial Public Class RALVORIA_General_Functions
    Public Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    Public Overridable Function EncryptText(ByVal TextToEncrypt As String, ByVal EncryptionKey As String) As String
        Dim bytInput() As Byte = AppConfig.TextToBytes(TextToEncrypt)
        Dim msEncrypted As MemoryStream
        Dim msInput As New MemoryStream(bytInput)
        ' PrepareKey runs before EncryptStream, the same order DecryptText uses before
        ' DecryptStream.
        AppConfig.PrepareKey(EncryptionKey)
        msEncrypted = AppConfig.EncryptStream(msInput)
        Return Convert.ToBase64String(msEncrypted.ToArray)
    End Function

    Public Overridable Function EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal Direction As CryptoAction, ByVal EncryptionKey As String) As Boolean
        Dim bytIV() As Byte = Nothing
        Dim bytKey() As Byte = Nothing
        Dim csCryptoStream As CryptoStream = Nothing
        Dim bytBuffer() As Byte
        Dim cspRijndael As RijndaelManaged
        Dim fsInput As FileStream = Nothing
        Dim fsOutput As FileStream = Nothing
        Dim intBytesInCurrentBlock As Integer
        Dim lngBytesProcessed As Long
        Dim lngFileLength As Long
        Try
            AppConfig.CreateKeyAndIV(EncryptionKey, bytKey, bytIV)
            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            ' OpenOrCreate followed by SetLength(0) empties an existing output file, so a longer
            ' old file keeps no trailing bytes.
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)
            bytBuffer = New Byte(4096) {}
            lngBytesProcessed = 0
            lngFileLength = fsInput.Length
            cspRijndael = New RijndaelManaged
            ' A Direction other than the two enum values leaves csCryptoStream as Nothing; the
            ' first Write then throws and the method returns False.
            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    csCryptoStream = New CryptoStream(fsOutput, cspRijndael.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)
                Case CryptoAction.ActionDecrypt
                    csCryptoStream = New CryptoStream(fsOutput, cspRijndael.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
            End Select
            ' The loop runs until as many bytes have been processed as the input's length when it
            ' was opened.
            While lngBytesProcessed < lngFileLength
                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)
                csCryptoStream.Write(bytBuffer, 0, intBytesInCurrentBlock)
                lngBytesProcessed = lngBytesProcessed + intBytesInCurrentBlock
            End While
            ' Closing the CryptoStream writes the final padded block and closes fsOutput, so it
            ' has to happen before the output is considered complete; with a wrong key on
            ' decryption, the error surfaces here.
            csCryptoStream.Close()
            fsInput.Close()
            fsOutput.Close()
        Catch ex As Exception
            ' Any failure returns False, and the output file may then hold partial data; Finally
            ' closes both files on every path.
            Return False
        Finally
            If fsInput IsNot Nothing Then fsInput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
        End Try
        Return True
    End Function

End Class

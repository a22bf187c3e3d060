Imports DalneRia
Imports System.IO
Imports System.Security.Cryptography

Namespace Global.Utilities
Module FileTransferHelpers


    ''' <summary>
    ''' Slot 0 is never used; SyncEntriesFile resizes it to indices 0 to 150, fills the defaults and
    ''' then overlays values read from mappingExportfile.ini.
    ''' </summary>
    Public Entries() As String

    ''' <summary>
    ''' Closes a lab service client after its call, or aborts it when it is faulted or closing
    ''' fails, so its channel and connection do not stay open.
    ''' </summary>
    Friend Sub CloseClient(ByVal client As System.ServiceModel.ICommunicationObject)
        Try
            ' A faulted communication object cannot be closed gracefully, so it goes straight to
            ' Abort instead of calling Close.
            If client.State = System.ServiceModel.CommunicationState.Faulted Then
                client.Abort()
            Else
                client.Close()
            End If
        Catch
            ' Close can throw, for example on a timeout or a dropped connection; Abort still
            ' releases the client in that case.
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Key and vector are shared by EncryptStream and DecryptStream; InitializeKeys must run first,
    ''' and both sides must use the same password to get the same key.
    ''' </summary>
    Private m_AesKey() As Byte
    Private m_AesVector() As Byte

    ''' <summary>
    ''' Splits the content on NUL characters and returns the trimmed field at the 1-based position
    ''' Veldnr; for "a" &amp; Chr(0) &amp; " b " &amp; Chr(0) &amp; "c" with Veldnr "2" it returns
    ''' "b". A position outside the fields, or a Veldnr that does not convert to a number, is caught
    ''' and gives "".
    ''' </summary>
    Function ExtractField(ByVal sInhoud As String, ByVal Veldnr As String) As String
        Dim arr As String()
        Dim waarde As String

        arr = Split(sInhoud, Chr(0))
        Try
            waarde = Trim(arr(Veldnr - 1))
        Catch ex As Exception
            waarde = ""
        End Try
        Return waarde

    End Function


    ''' <summary>
    ''' Trims the text and makes sure a non-empty result ends with "/", so "abc" becomes "abc/" and
    ''' "abc/" stays as it is; empty or blank input returns "".
    ''' </summary>
    Function EnsureTrailingSuffix(ByVal sDatum As String) As String
        Dim Antwoord As String

        Antwoord = Trim(sDatum)
        If Antwoord <> "" Then
            Replace(Antwoord, "-", "/", 2, -1, CompareMethod.Text)
            If Right(Antwoord, 1) <> "/" Then Antwoord = Antwoord + "/"
        End If

        Return Antwoord
    End Function

    ''' <summary>
    ''' Removes one leading and one trailing "#", doubles only the last underscore and turns "+"
    ''' into "~"; "#a_b_c+#" becomes "a_b__c~".
    ''' </summary>
    Public Function CleanFileName(ByVal Tekst As String) As String

        If (Tekst.StartsWith("#")) Then
            Tekst = Tekst.Substring(1)
        End If
        If (Tekst.EndsWith("#")) Then
            Tekst = Tekst.Substring(0, Tekst.Length - 1)
        End If
        If (Tekst.LastIndexOf("_") > -1) Then
            Tekst = Tekst.Substring(0, Tekst.LastIndexOf("_")) & "__" & Tekst.Substring(Tekst.LastIndexOf("_") + 1)
        End If


        Tekst = Tekst.Replace("+", "~")
        Return Tekst
    End Function


    ''' <summary>
    ''' Checks that the FTP URL is reachable with the given login by asking the server for the
    ''' file's size; it returns False at the first failing step and True only when a response
    ''' arrives.
    ''' </summary>
    Function TestFtpConnection(ByVal tempArchiveName As String, ByVal username As String, ByVal password As String) As Boolean
        Dim FtpRequest As System.Net.FtpWebRequest

        Try
            ' WebRequest.Create picks the request type from the URI scheme; a malformed URI, or
            ' one whose request cannot be assigned to FtpWebRequest, ends up in the Catch and
            ' returns False.
            FtpRequest = System.Net.WebRequest.Create(New Uri(tempArchiveName))
        Catch ex As Exception
            Return False
        End Try

        Try
            FtpRequest.Credentials = New System.Net.NetworkCredential(username, password)
        Catch ex As Exception
            Return False
        End Try

        ' Closing the control connection after the request and bypassing the default proxy keeps
        ' each FTP call self-contained; the timeout is 20000 ms, so 20 seconds.
        FtpRequest.KeepAlive = False
        FtpRequest.Proxy = Nothing
        FtpRequest.Timeout = 20000
        FtpRequest.Method = Net.WebRequestMethods.Ftp.GetFileSize

        Dim FtpResponse As System.Net.FtpWebResponse

        Try
            FtpResponse = FtpRequest.GetResponse()
        Catch ex As Exception
            Return False
        End Try

        ' Only the successful path gets here, so the response exists and is closed to release the
        ' connection.
        FtpResponse.Close()

        Return True
    End Function

    ''' <summary>
    ''' Writes a string into the named column; Nothing is stored as "", and a missing column or a
    ''' rejected value is swallowed by the Catch.
    ''' </summary>
    Sub SetRowString(ByVal tekst As String, ByVal Waarde As String, ByRef DataRow As DataRow)
        If IsNothing(Waarde) Then Waarde = ""

        Dim datacolumn As New DataColumn(tekst)
        Try
            ' The column is cleared first, so if only the second assignment fails the row is left
            ' holding "" rather than its old value.
            DataRow(tekst) = ""
            DataRow(tekst) = Waarde

        Catch ex As Exception
            Dim sFoutmelding As String = ""
        End Try
    End Sub

    ''' <summary>
    ''' Writes a Boolean into the named column; any failure is swallowed and leaves the row
    ''' unchanged.
    ''' </summary>
    Sub SetRowBool(ByVal tekst As String, ByVal Waarde As Boolean, ByRef DataRow As DataRow)

        Try
            DataRow(tekst) = Waarde

        Catch ex As Exception
            Dim sFoutmelding As String = ""
        End Try
    End Sub

    Sub SetRowLong(ByVal tekst As String, ByVal Waarde As Long, ByRef DataRow As DataRow)

        Dim Kolom As New DataColumn(tekst)

        ' With Resume Next a missing column or a failed conversion is skipped silently; GoTo 0
        ' turns normal error handling back on for the rest of the procedure.
        On Error Resume Next
        DataRow(tekst) = Waarde
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Downloads the FTP file in binary mode to a local path and, when Overschrijven is True,
    ''' deletes it on the server afterwards; it returns "" on success or a short message naming the
    ''' failed step, so callers test for an empty result.
    ''' </summary>
    Function DownloadFtpFile(ByVal tempArchiveDestination As String, ByVal tempArchiveName As String, ByVal username As String, ByVal password As String, ByVal Overschrijven As Boolean) As String
        Dim FtpRequest As System.Net.FtpWebRequest

        Try
            FtpRequest = System.Net.WebRequest.Create(New Uri(tempArchiveName))
        Catch ex As Exception
            Return "module = ImportFtpFile. Url opbouwen is mislukt."
        End Try

        ' A credential failure is ignored, and the request goes ahead without the login.
        Try
            FtpRequest.Credentials = New System.Net.NetworkCredential(username, password)
        Catch ex As Exception
        End Try

        FtpRequest.KeepAlive = False
        FtpRequest.Proxy = Nothing
        FtpRequest.Timeout = 20000
        FtpRequest.Method = Net.WebRequestMethods.Ftp.DownloadFile
        FtpRequest.UseBinary = True

        Dim FtpResponse As System.Net.FtpWebResponse

        Try
            FtpResponse = FtpRequest.GetResponse()
        Catch ex As Exception
            Return "module = ImportFtpFile. Response  opbouwen is mislukt"
        End Try

        Try
            ' File.Create overwrites any existing local file, and the response stream is copied
            ' into it whole.
            Using writer = System.IO.File.Create(tempArchiveDestination)
                FtpResponse.GetResponseStream().CopyTo(writer)
            End Using
        Catch ex As Exception
            ' When the local write fails the method returns here, so the remote delete below never
            ' runs and the server copy is kept.
            Return "module = ImportFtpFile. Weggooien Archieven."
        Finally
            ' Finally closes the response on both the success and the failure path.
            FtpResponse.Close()
        End Try

        ' An FtpWebRequest carries a single command, so the delete needs a fresh request built
        ' with the same URL and credentials.
        If Overschrijven = True Then
            Try
                FtpRequest = System.Net.WebRequest.Create(New Uri(tempArchiveName))
            Catch ex As Exception
                Return "module = ImportFtpFile. Url opbouwen is mislukt."
            End Try

            Try
                FtpRequest.Credentials = New System.Net.NetworkCredential(username, password)
            Catch ex As Exception
            End Try

            FtpRequest.KeepAlive = False
            FtpRequest.Proxy = Nothing
            FtpRequest.Timeout = 20000
            FtpRequest.Method = Net.WebRequestMethods.Ftp.DeleteFile
            FtpRequest.UseBinary = True

            Try
                FtpResponse = FtpRequest.GetResponse()
            Catch ex As Exception
                Return "module = ImportFtpFile. Response opbouwen is mislukt."
            End Try
            FtpResponse.Close()
        End If


        Return ""
    End Function

    ''' <summary>
    ''' Shows the message on the progress form and brings it to the front; DoEvents lets the form
    ''' repaint while the caller keeps the UI thread busy with long work.
    ''' </summary>
    Sub ShowProgress(ByVal sBericht As String, ByVal oVoortgang As DalneRia.Voortgang)
        oVoortgang.txtVoortgang.Text = sBericht
        oVoortgang.BringToFront()
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds an FTP request with the shared settings and returns it through the ByRef argument;
    ''' the caller still has to set Method. On a bad URL it returns False and puts the message in
    ''' sFoutmelding.
    ''' </summary>
    Function CreateFtpRequest(ByRef FtpRequest As System.Net.FtpWebRequest, ByVal tempArchiveName As String, ByVal username As String, ByVal password As String, ByRef sFoutmelding As String) As Boolean
        Try
            FtpRequest = System.Net.WebRequest.Create(New Uri(tempArchiveName))
        Catch ex As Exception
            sFoutmelding = "module = UploadFtpFile. Url opbouwen is mislukt."
            Return False
        End Try

        Try
            FtpRequest.Credentials = New System.Net.NetworkCredential(username, password)
        Catch ex As Exception
        End Try

        FtpRequest.KeepAlive = False
        FtpRequest.Proxy = Nothing
        FtpRequest.Timeout = 20000
        Return True
    End Function

    ''' <summary>
    ''' Reverses EncryptString: Base64 to bytes, AES decryption, UTF-16 decoding, then removal of
    ''' NUL characters; text that is not valid Base64 returns the marker "foutefoute" instead of
    ''' throwing.
    ''' </summary>
    Public Function DecryptString(ByVal crypTekst As String) As String

        Dim crypBuf() As Byte
        Dim MS1, MS2 As MemoryStream
        Dim unicodeTekst, asciiTekst As String

        Try
            crypBuf = Convert.FromBase64String(crypTekst)
        Catch ex As Exception
            Return "foutefoute"
        End Try

        MS1 = New MemoryStream(crypBuf)
        MS2 = DecryptStream(MS1)
        ' GetBuffer returns the stream's whole internal buffer, which can be longer than the data
        ' written, and the unused tail decodes as NUL characters.
        unicodeTekst = SMem2Str(MS2.GetBuffer)
        asciiTekst = ""

        If unicodeTekst.Length > 0 Then
            For i As Integer = 0 To unicodeTekst.Length - 1
                ' Dropping characters whose code is 0 removes that NUL tail, and any NUL inside
                ' the text, from the result.
                If Asc(unicodeTekst.Substring(i, 1)) > 0 Then
                    asciiTekst = asciiTekst + unicodeTekst.Substring(i, 1)
                End If
            Next
        End If

        Return asciiTekst

    End Function

#Region " Aes crypto via Rijndael algorithm "

    ''' <summary>
    ''' Decrypts the whole ciphertext into a new stream using the module key and vector; the buffer
    ''' is sized to the ciphertext length, which is never smaller than the plaintext, because
    ''' padding only adds bytes.
    ''' </summary>
    Private Function DecryptStream(ByVal iStream As MemoryStream) As MemoryStream

        Dim cStream As CryptoStream
        Dim oStream As New MemoryStream
        Dim rm As New System.Security.Cryptography.RijndaelManaged
        Dim buf() As Byte
        Dim cnt As Integer = 0

        ReDim buf(CInt(iStream.Length - 1))

        With rm
            .Key = m_AesKey
            .IV = m_AesVector
        End With

        cStream = New CryptoStream(iStream, rm.CreateDecryptor, CryptoStreamMode.Read)


        With cStream

            cnt = .Read(buf, 0, CInt(iStream.Length))
            If cnt > 0 Then .Close()
            On Error GoTo 0

        End With

        ' Only the cnt bytes actually read are copied, so the padding that the decryptor strips
        ' does not reach the output.
        oStream.Write(buf, 0, cnt)

        Return oStream
    End Function

    ''' <summary>
    ''' Encodes the text as UTF-16, encrypts it with AES and returns Base64; "abc" is 6 bytes, is
    ''' padded to one 16-byte block and gives 24 Base64 characters.
    ''' </summary>
    Public Function EncryptString(ByVal normalTekst As String) As String

        Dim normalBuf() As Byte
        Dim MS1 As MemoryStream
        Dim MS2 As MemoryStream

        normalBuf = Str2Byte(normalTekst)

        MS1 = New MemoryStream(normalBuf)
        MS2 = EncryptStream(MS1)
        Return Convert.ToBase64String(MS2.ToArray)

    End Function

    ''' <summary>
    ''' The parameter oStream holds the plaintext, and iStream collects the ciphertext that is
    ''' returned.
    ''' </summary>
    Private Function EncryptStream(ByVal oStream As MemoryStream) As MemoryStream

        Dim iStream As MemoryStream
        Dim cStream As CryptoStream
        Dim buf() As Byte
        Dim rm As New System.Security.Cryptography.RijndaelManaged
        buf = oStream.ToArray

        iStream = New MemoryStream

        With rm
            .Key = m_AesKey
            .IV = m_AesVector
        End With

        cStream = New CryptoStream(iStream, _
                                   rm.CreateEncryptor, _
                                    CryptoStreamMode.Write)
        With cStream
            .Write(buf, 0, CInt(oStream.Length))
            ' FlushFinalBlock writes the padded last block; without it the final partial block
            ' would be missing and decryption would fail.
            .FlushFinalBlock()
            .Close()
        End With

        ' The CryptoStream close also closes iStream, but ToArray still works on a closed
        ' MemoryStream, which is what EncryptString relies on.
        Return iStream
    End Function

    ''' <summary>
    ''' Decodes bytes as UTF-16 little-endian, the same encoding Str2Byte uses, so the two are
    ''' inverses.
    ''' </summary>
    Private Function SMem2Str(ByVal theBuffer() As Byte) As String
        Dim theString As String
        Dim unicode As New System.Text.UnicodeEncoding
        theString = unicode.GetString(theBuffer)
        Return theString
    End Function


    ''' <summary>
    ''' Hashes the UTF-16 bytes of the password with SHA-256 to get a 32-byte key, which selects
    ''' AES-256; the vector string is 16 ASCII characters, giving the 16 bytes that a 128-bit block
    ''' needs.
    ''' </summary>
    Public Sub InitializeKeys(ByVal myPassword As String)

        Dim sha2 As New System.Security.Cryptography.SHA256Managed
        Dim AesVector As String = "HR$2pIjHR$2pIj12"

        m_AesKey = sha2.ComputeHash(Str2Byte(myPassword))
        m_AesVector = System.Text.Encoding.ASCII.GetBytes(AesVector)

    End Sub

    Private Function Str2Byte(ByVal theString As String) As Byte()
        Dim theBuffer() As Byte
        Dim unicode As New System.Text.UnicodeEncoding
        theBuffer = unicode.GetBytes(theString)
        Return theBuffer
    End Function

#End Region

    ''' <summary>
    ''' Returns the member names of the AnalyseMethode enum starting at index 1, with index 0 left
    ''' Nothing; three enum values give an array of length 4.
    ''' </summary>
    Function GetAnalyseMethodNames() As String()
        Dim van As Integer = 0
        Dim methodes As String()
        Dim Analysemethodes As Integer()

        Try
            Analysemethodes = System.Enum.GetValues(GetType(DalneRia.DetectWebserviceKoppeling.AnalyseMethode))
            ReDim methodes(van)
            For Each methode As Integer In Analysemethodes
                van = van + 1
                ' The array grows by one slot for each enum value, and Preserve keeps the names
                ' already stored.
                ReDim Preserve methodes(van)
                methodes(van) = CType(methode, DalneRia.DetectWebserviceKoppeling.AnalyseMethode).ToString()
            Next
        Catch ex As Exception

        End Try


        Return methodes

    End Function

    ''' <summary>
    ''' Loads the default key paths, overlays any numbered entries from mappingExportfile.ini in
    ''' pPath, and then rewrites that file from the merged Entries.
    ''' </summary>
    Public Sub SyncEntriesFile(ByRef pMaxIndex As Integer, ByVal pPath As String)

        Dim lMaxIndex As Integer = 150

        ' ReDim gives indices 0 to 150; slots without a default below stay Nothing unless the file
        ' supplies them.
        ReDim Entries(lMaxIndex)

        Entries(1) = "instr/comport_nummer"
        Entries(2) = "instr/config_Accu/analyse"
        Entries(3) = "instr/config_Accu/key"
        Entries(4) = "instr/config_Accu/methode_nr"
        Entries(5) = "instr/config_Accu/naam"
        Entries(6) = "instr/config_Accu/varia_key"
        Entries(7) = "instr/config_Albumine/analyse"
        Entries(8) = "instr/config_Albumine/key"
        Entries(9) = "instr/config_Albumine/methode_nr"
        Entries(10) = "instr/config_Albumine/naam"
        Entries(11) = "instr/config_Albumine/varia_key"
        Entries(12) = "instr/config_CDT/analyse"
        Entries(13) = "instr/config_CDT/key"
        Entries(14) = "instr/config_CDT/methode_nr"
        Entries(15) = "instr/config_CDT/naam"
        Entries(16) = "instr/config_CDT/varia_key"
        Entries(17) = "instr/config_D/analyse"
        Entries(18) = "instr/config_D/key"
        Entries(19) = "instr/config_D/methode_nr"
        Entries(20) = "instr/config_D/naam"
        Entries(21) = "instr/config_D/varia_key"
        Entries(22) = "instr/config_D/water/bas"
        Entries(23) = "instr/config_D/water/varia"
        Entries(24) = "instr/config_Doorbloeding_150/analyse"
        Entries(25) = "instr/config_Doorbloeding_150/key"
        Entries(26) = "instr/config_Doorbloeding_150/methode_nr"
        Entries(27) = "instr/config_Doorbloeding_150/naam"
        Entries(28) = "instr/config_Doorbloeding_150/varia_key"
        Entries(29) = "instr/config_Doorbloeding_150/varia_key"
        Entries(30) = "instr/config_Eiwit_150/analyse"
        Entries(31) = "instr/config_Eiwit_150/key"
        Entries(32) = "instr/config_Eiwit_150/methode_nr"
        Entries(33) = "instr/config_Eiwit_150/naam"
        Entries(34) = "instr/config_Eiwit_150/varia_key"
        Entries(35) = "instr/config_folaat/analyse"
        Entries(36) = "instr/config_folaat/key"
        Entries(37) = "instr/config_folaat/methode_nr"
        Entries(38) = "instr/config_folaat/naam"
        Entries(39) = "instr/config_folaat/varia_key"
        Entries(40) = "instr/config_FT3/analyse"
        Entries(41) = "instr/config_FT3/key"
        Entries(42) = "instr/config_FT3/methode_nr"
        Entries(43) = "instr/config_FT3/naam"
        Entries(44) = "instr/config_FT3/varia_key"
        Entries(45) = "instr/config_Glob/analyse"
        Entries(46) = "instr/config_Glob/key"
        Entries(47) = "instr/config_Glob/methode_nr"
        Entries(48) = "instr/config_Glob/naam"
        Entries(49) = "instr/config_Glob/varia_key"
        Entries(50) = "instr/config_Glob/water/bas"
        Entries(51) = "instr/config_Glob/water/varia"
        Entries(52) = "instr/config_HbA1C/analyse"
        Entries(53) = "instr/config_HbA1C/key"
        Entries(54) = "instr/config_HbA1C/methode_nr"
        Entries(55) = "instr/config_HbA1C/naam"
        Entries(56) = "instr/config_HbA1C/varia_key"
        Entries(57) = "instr/config_HDLChol/analyse"
        Entries(58) = "instr/config_HDLChol/key"
        Entries(59) = "instr/config_HDLChol/methode_nr"
        Entries(60) = "instr/config_HDLChol/naam"
        Entries(61) = "instr/config_HDLChol/varia_key"
        Entries(62) = "instr/config_Ijzer/analyse"
        Entries(63) = "instr/config_Ijzer/key"
        Entries(64) = "instr/config_Ijzer/methode_nr"
        Entries(65) = "instr/config_Ijzer/naam"
        Entries(66) = "instr/config_Ijzer/varia_key"
        Entries(67) = "instr/config_Kchol/analyse"
        Entries(68) = "instr/config_Kchol/key"
        Entries(69) = "instr/config_Kchol/methode_nr"
        Entries(70) = "instr/config_Kchol/naam"
        Entries(71) = "instr/config_Kchol/varia_key"
        Entries(73) = "instr/config_LDLchol/analyse"
        Entries(74) = "instr/config_LDLchol/key"
        Entries(75) = "instr/config_LDLchol/methode_nr"
        Entries(76) = "instr/config_LDLchol/naam"
        Entries(77) = "instr/config_LDLchol/varia_key"
        Entries(78) = "instr/config_PKA/analyse"
        Entries(79) = "instr/config_PKA/key"
        Entries(80) = "instr/config_PKA/methode_nr"
        Entries(81) = "instr/config_PKA/naam"
        Entries(82) = "instr/config_PKA/varia_key"
        Entries(83) = "instr/exportDir"
        Entries(84) = "instr/exportFile"
        Entries(85) = "instr/exportMethod"
        Entries(86) = "instr/exportSplitDir"
        Entries(87) = "instr/exportSplitFile_rs232"
        Entries(88) = "instr/exportSplitFile_toolbox"
        Entries(89) = "instr/exportSplitHeader"
        Entries(90) = "instr/exportTemplate_rs232"
        Entries(91) = "instr/exportTemplate_toolbox"
        Entries(92) = "instr/ftp_file"
        Entries(93) = "instr/ftp_file_inlezen_backup"
        Entries(94) = "instr/ftp_file_readed_backup"
        Entries(95) = "instr/ftp_file_standaard"
        Entries(96) = "instr/ftp_import_method"
        Entries(97) = "instr/ftp_import_password"
        Entries(98) = "instr/ftp_import_url"
        Entries(99) = "instr/ftp_import_username"
        Entries(100) = "instr/ftp_interval"
        Entries(101) = "instr/ftp_path"
        Entries(102) = "instr/programma"

        ' When the folder does not exist, Entries keeps only the defaults and no file is read or
        ' written.
        If Not System.IO.Directory.Exists(pPath) Then Exit Sub


        ' Each line has the form "NNNN|value"; blank lines and section lines starting with "[" are
        ' skipped.
        If System.IO.File.Exists(pPath & "\mappingExportfile.ini") Then

            Dim lEof As Boolean = True
            Dim lHulpIndex As Integer
            Dim lPos As Integer
            Dim lInhoud As String = ""
            Dim objstreamreader As System.IO.StreamReader
            Dim objstream As System.IO.FileStream

            Try
                objstream = New System.IO.FileStream(pPath & "\mappingExportfile.ini", System.IO.FileMode.Open)
                objstreamreader = New System.IO.StreamReader(objstream, System.Text.Encoding.Default)
            Catch ex As Exception
                ' lEof here means the file opened; False skips reading but still leads to the
                ' rewrite below.
                lEof = False
            End Try

            If lEof = True Then
                Try
                    Do While objstreamreader.Peek > -1
                        lInhoud = Trim(objstreamreader.ReadLine)

                        If lInhoud <> "" And Left(lInhoud, 1) <> "[" Then
                            Try
                                lPos = InStr(lInhoud, "|")
                                ' The index is the text before the first "|", so "0083|abc" stores
                                ' "abc" in Entries(83), replacing the default there. A line
                                ' without "|" or with a non-numeric index throws and is skipped,
                                ' and indices above 150 are ignored.
                                lHulpIndex = CInt(Left(lInhoud, lPos - 1))
                                lInhoud = Mid(lInhoud, lPos + 1)
                                If lHulpIndex <= lMaxIndex Then Entries(lHulpIndex) = lInhoud
                            Catch ex As Exception

                            End Try
                        End If
                    Loop
                Catch ex As Exception
                End Try
            End If

            ' The reader may never have been created, so Close sits in its own Try.
            Try
                objstreamreader.Close()
            Catch ex As Exception
            End Try
        End If


        Dim lEof2 As Boolean = True
        Dim objstreamwriter As System.IO.StreamWriter
        Dim objstream2 As System.IO.FileStream

        Try
            ' FileMode.Create truncates the existing file, so the file ends up holding exactly the
            ' merged entries.
            objstream2 = New System.IO.FileStream(pPath & "\mappingExportfile.ini", System.IO.FileMode.Create)
            objstreamwriter = New System.IO.StreamWriter(objstream2, System.Text.Encoding.Default)
        Catch ex As Exception
            lEof2 = False
        End Try

        If lEof2 = True Then
            Dim lNummer As String
            Try
                ' Only non-blank entries are written, each with its index padded to four digits,
                ' so 7 is written as "0007|...", the same format the reader parses.
                For lIndex As Integer = 1 To UBound(Entries)
                    If Trim(Entries(lIndex)) <> "" Then
                        lNummer = lIndex.ToString
                        Do While Len(lNummer) < 4
                            lNummer = "0" + lNummer
                        Loop
                        objstreamwriter.WriteLine(lNummer & "|" & Entries(lIndex))
                    End If
                Next
            Catch ex As Exception

            End Try
        End If

        ' The writer is closed inside a Try because it does not exist when the file could not be
        ' opened for writing.
        Try
            objstreamwriter.Close()
        Catch ex As Exception
        End Try

    End Sub

End Module
End Namespace

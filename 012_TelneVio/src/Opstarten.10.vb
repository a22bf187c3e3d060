Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports RALVORIA.Applications
Imports RALVORIA.General
Imports Microsoft.Win32
Imports System.Reflection
Imports MelleRia.MelleRia_Functions
Imports System.Data.OleDb
Imports RALVORIA.Reporting
Imports RALVORIA.APEX
Imports RALVORIA.Email


Partial Module Opstarten



    ' variabele; bewaren wat voor type splash wordt gebruikt

#Region " Versleutelen en Ontsleutelen "

    ''' <summary>
    ''' Decrypts the whole stream with the AES key and IV that InitialiseerKeyEnIV stored, reading
    ''' through a CryptoStream into a buffer the size of the ciphertext. Padded plaintext is never
    ''' longer than its ciphertext, so that buffer is big enough. After the Write below, the
    ''' returned stream sits at its end, so callers read it with ToArray rather than from its
    ''' position.
    ''' </summary>
    Private Function OntsleutelStream(ByVal objEncryptedStream As MemoryStream) As MemoryStream
        Dim lngLengte As Integer = 0
        Dim objCryptoStream As CryptoStream
        ' The upper bound Length - 1 gives exactly Length slots, e.g. 32 encrypted bytes give
        ' bytByteArray(31).
        Dim bytByteArray(objEncryptedStream.Length - 1) As Byte
        Dim objStreamcopy As New MemoryStream
        Dim objAES As New RijndaelManaged

        With objAES
            .Key = mbytKey
            .IV = mbytIV
        End With

        ' In Read mode, decryption happens as bytes are pulled from objEncryptedStream, starting
        ' at its current position.
        objCryptoStream = New CryptoStream _
            (objEncryptedStream, objAES.CreateDecryptor, CryptoStreamMode.Read)

        On Error GoTo Fout
        With objCryptoStream
            ' lngLengte is the number of plaintext bytes this read returned, without the padding
            ' the decryptor removes.
            lngLengte = .Read(bytByteArray, 0, CInt(objEncryptedStream.Length))
            If lngLengte > 0 Then .Close()
        End With
        On Error GoTo 0

        On Error GoTo 0
        ' Only the first lngLengte bytes of the buffer are plaintext; the zero bytes after them
        ' are not copied.
        objStreamcopy.Write(bytByteArray, 0, lngLengte)

        Return objStreamcopy

Fout:
        ' A wrong key or damaged data fails on the padding. The caller then gets "ERROR", as
        ' OntsleutelTekst gives for text that is not Base64, and keeps the stored value.
        bytByteArray = ConvertStringToBytes("ERROR")
        objStreamcopy.Write(bytByteArray, 0, bytByteArray.Length)
        Return objStreamcopy
    End Function

    ''' <summary>
    ''' Encrypts the UTF-16 bytes of the text and returns the ciphertext as Base64 text.
    ''' InitialiseerKeyEnIV must have set mbytKey and mbytIV first. Example: "ab" is 4 bytes, padded
    ''' to one 16-byte block, which Base64 shows as 24 characters.
    ''' </summary>
    Public Function VersleutelTekst(ByVal strTekst As String) As String
        Dim objTekstStream As MemoryStream
        Dim bytByteArray() As Byte

        bytByteArray = ConvertStringToBytes(strTekst)
        objTekstStream = New MemoryStream(bytByteArray)

        objTekstStream = VersleutelStream(objTekstStream)
        VersleutelTekst = Convert.ToBase64String(objTekstStream.ToArray)
    End Function

    ''' <summary>
    ''' FlushFinalBlock writes the last padded block, which would otherwise be missing from
    ''' objStreamcopy. Closing the CryptoStream also closes objStreamcopy, but ToArray still works
    ''' on a closed MemoryStream, and VersleutelTekst reads the result that way.
    ''' </summary>
    Private Function VersleutelStream(ByVal objTekstStream As MemoryStream) As MemoryStream
        Dim bytByteArray() As Byte
        Dim objCryptoStream As CryptoStream
        Dim objStreamcopy As New MemoryStream
        Dim objAES As New RijndaelManaged

        bytByteArray = objTekstStream.ToArray

        With objAES
            .Key = mbytKey
            .IV = mbytIV
        End With
        objCryptoStream = New CryptoStream _
                          (objStreamcopy, objAES.CreateEncryptor, CryptoStreamMode.Write)

        With objCryptoStream
            ' The length comes from the source stream, which equals the array length because
            ' ToArray copied the whole stream.
            .Write(bytByteArray, 0, CInt(objTekstStream.Length))
            .FlushFinalBlock()
            .Close()
        End With

        VersleutelStream = objStreamcopy
    End Function

    ''' <summary>
    ''' Uses UTF-16 (UnicodeEncoding), the same encoding as ConvertStringToBytes, so text keeps its
    ''' characters through encryption and decryption.
    ''' </summary>
    Private Function ConvertBytesToString(ByVal bytBytes() As Byte) As String
        Dim objString As New UnicodeEncoding

        ConvertBytesToString = objString.GetString(bytBytes)
    End Function

    ''' <summary>
    ''' The key is the SHA-256 hash of the password's UTF-16 bytes, 32 bytes for a 256-bit AES key.
    ''' The IV is 16 ASCII bytes, matching the 128-bit block size. Both go into module fields read
    ''' by VersleutelStream and OntsleutelStream, so this must run before either. The same password
    ''' always yields the same key.
    ''' </summary>
    Public Sub InitialiseerKeyEnIV(ByVal strWachtwoord As String)
        Dim objWachtwoordHashing As New SHA256Managed()
        Dim strInitialisatieVector As String
        Dim bytKey() As Byte

        strInitialisatieVector = "abcdefghijklmnop"
        bytKey = objWachtwoordHashing.ComputeHash(ConvertStringToBytes(strWachtwoord))
        mbytKey = bytKey
        mbytIV = System.Text.Encoding.ASCII.GetBytes(strInitialisatieVector)
    End Sub

    ''' <summary>
    ''' Two bytes per character, e.g. "ab" becomes 4 bytes.
    ''' </summary>
    Private Function ConvertStringToBytes(ByVal strString As String) As Byte()
        Dim objString As New UnicodeEncoding

        ConvertStringToBytes = objString.GetBytes(strString)
    End Function

#End Region


    ''' <summary>
    ''' Compacts gs18Records and then gs14Records. Non-empty entries keep their order and move to
    ''' slots 1..n, empty ones are dropped, and giNr18Records and giNr14Records become n. Slot 0 is
    ''' never treated as data. Example: "A", "", "B" become "A", "B" with a count of 2. If every
    ''' entry is empty, only slot 0 remains and the count is 0.
    ''' </summary>
    Public Sub Maak14En18RecordopnieuwOp()

        Dim iTeller As Integer = 0
        Dim iLoop As Integer
        Dim sAuxArray() As String
        ' sAuxArray starts with only slot 0 and grows by one slot per kept entry, so its indices
        ' stay 1-based like the records.
        ReDim sAuxArray(iTeller)
        For iLoop = 1 To giNr18Records
            ' kijken of er data in staat
            If gs18Records(iLoop) <> "" Then
                ' zo ja; goed
                iTeller = iTeller + 1
                ReDim Preserve sAuxArray(iTeller)
                sAuxArray(iTeller) = gs18Records(iLoop)
            End If
        Next

        ' aantal records 0
        giNr18Records = 0
        ' redim origineel record naar nieuwe aantal
        ReDim gs18Records(giNr18Records)
        ' als aantal hoger dan 0
        If iTeller > 0 Then
            ' aantal records gelijk maken aan het aantal
            giNr18Records = iTeller
            ' teveel eraf
            ReDim gs18Records(giNr18Records)
            ' The ReDim above cleared gs18Records, so the kept entries are copied back from
            ' sAuxArray.
            For iLoop = 1 To iTeller
                gs18Records(iLoop) = sAuxArray(iLoop)
            Next
        End If

        ' waardes leegmaken
        iTeller = 0
        ' The buffer is reset so the gs14Records pass does not carry entries over from the
        ' gs18Records pass.
        ReDim sAuxArray(iTeller)

        For iLoop = 1 To giNr14Records
            ' kijken of er data in staat
            If gs14Records(iLoop) <> "" Then
                ' zo ja; goed
                iTeller = iTeller + 1
                ReDim Preserve sAuxArray(iTeller)
                sAuxArray(iTeller) = gs14Records(iLoop)
            End If
        Next

        ' aantal records 0
        giNr14Records = 0
        ' redim origineel record naar nieuwe aantal
        ReDim gs14Records(giNr14Records)
        ' als aantal hoger dan 0
        If iTeller > 0 Then
            ' aantal records gelijk maken aan het aantal
            giNr14Records = iTeller
            ' teveel eraf
            ReDim gs14Records(giNr14Records)
            ' As in the first pass, the ReDim without Preserve emptied gs14Records, so the kept
            ' entries are copied back.
            For iLoop = 1 To iTeller
                gs14Records(iLoop) = sAuxArray(iLoop)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns False instead of throwing when creating the APEX library object raises an exception.
    ''' The result reflects only exceptions, because the bError flag passed to the constructor is
    ''' not read.
    ''' </summary>
    Public Function LoadInstanceAPEXDLL() As Boolean

        Try
            LoadInstanceAPEXDLLSub()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' When gbMakeDataDump is on, the APEX object's log goes to the same log file in gsDirConfig.
    ''' The object is local and is not kept after the sub ends.
    ''' </summary>
    Public Sub LoadInstanceAPEXDLLSub()
        Dim bError As Boolean
        Dim oAPEX As New RALVORIA_ApeX_Functions("LIBRARY_LICENSE_KEY_PLACEHOLDER", bError, _
                                            gsDirConfig, gsModeProjectTypeApex)

        If gbMakeDataDump Then
            oAPEX.LogFile = gsDirConfig & gsNameLogFile
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as LoadInstanceAPEXDLL: any exception while constructing the reporting object
    ''' gives False.
    ''' </summary>
    Public Function LoadInstanceReportingLibrary() As Boolean

        Try
            LoadInstanceReportingLibrarySub()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Builds the reporting object against the central configuration directory, and no reference to
    ''' it is kept.
    ''' </summary>
    Public Sub LoadInstanceReportingLibrarySub()
        Dim bError As Boolean
        Dim oReporting As New RALVORIA_Reporting_Functions("LIBRARY_LICENSE_KEY_PLACEHOLDER", bError, _
                                                      gsDirConfigCentraal)
    End Sub

    ''' <summary>
    ''' Any exception while constructing the email object gives False. Otherwise it gives True.
    ''' </summary>
    Public Function LoadInstanceEmailLibrary() As Boolean

        Try
            LoadInstanceEmailLibrarySub()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Passes the central configuration, local configuration and database directories, and keeps no
    ''' reference to the object.
    ''' </summary>
    Public Sub LoadInstanceEmailLibrarySub()
        Dim bError As Boolean
        Dim oEmail As New RALVORIA_Email_Functions("EMAIL_LIBRARY_LICENSE_KEY_PLACEHOLDER", bError, _
                                                      gsDirConfigCentraal, gsDirConfig, gsDirDatabase)
    End Sub
    '--------------------------------------------------------------------------------------------------


    Public Sub CloseSplashScreens()

        ' Errors are ignored so that a failure on one splash form does not stop the others from
        ' closing.
        On Error Resume Next

        ' A non-empty gsTypeOfSplash hides the splash through gsRALVORIAApplications, with
        ' "NEWBATCH" selecting the badge variant. Otherwise every local splash form is closed.
        If gsTypeOfSplash <> "" Then

            If gsTypeOfSplash = "NEWBATCH" Then
                gsRALVORIAApplications.SplashScreenBadgeHide(gdDateStart)
            Else
                gsRALVORIAApplications.SplashScreenHide(gdDateStart)
            End If

        Else
            frmSplash.Close()
            frmSplashVoorbereiding.Close()
            frmBadge.Close()

            frmSplashCloudVoorbereiding.Close()
            frmSplashCloudInventarisatie.Close()
            frmSplashEindcontrole.Close()
            frmSplashEindcontroleWerkvoorbereiding.Close()
        End If
        On Error GoTo 0
    End Sub

    Public Sub HideSplash()
        CloseSplashScreens()
    End Sub

    ''' <summary>
    ''' Does nothing when no progress form is given. Refresh and DoEvents repaint the label at once,
    ''' even while the caller keeps the UI thread busy. Each message is also written to the dump
    ''' log.
    ''' </summary>
    Public Sub AddVoortgang(ByVal lsTekst As String, ByRef lvVoortgang As Voortgang)
        If IsNothing(lvVoortgang) Then Exit Sub
        lvVoortgang.lblVoortgang.Text = lsTekst
        lvVoortgang.lblVoortgang.Refresh()
        Application.DoEvents()
        ToDump("AddVoortgang= " & lsTekst)
    End Sub

    ''' <summary>
    ''' With the LAVS export on, warns when the PKI certificate that the LAVS configuration names
    ''' is not in its certificate store or has expired.
    ''' </summary>
    Public Sub CheckPKICertificate()
        If gsLAVSExportFlag <> "1" Then Exit Sub
        Try
            Dim loExport As New BRABEVIO.BRABEVIO_Export
            loExport.Activation = "YOUR_LAVS_LICENSE_KEY"
            loExport.SoftwareName = gsSoftwareNaam
            loExport.DirConfigCentraal = gsDirConfigCentraal
            loExport.DirConfig = gsDirConfig
            loExport.ReadIniLAVS()
            ' No search value is configured, so there is nothing to check.
            If String.IsNullOrEmpty(loExport.lsCertificateFindValue) Then Exit Sub

            ' Store name and location come from the LAVS configuration as text and are parsed into
            ' enum values. A name that does not match makes Enum.Parse throw, which ends in the
            ' Catch below.
            Dim loStore As New System.Security.Cryptography.X509Certificates.X509Store(
                CType([Enum].Parse(GetType(System.Security.Cryptography.X509Certificates.StoreName), loExport.lsCertificateStoreName), System.Security.Cryptography.X509Certificates.StoreName),
                CType([Enum].Parse(GetType(System.Security.Cryptography.X509Certificates.StoreLocation), loExport.lsCertificateStorelocation), System.Security.Cryptography.X509Certificates.StoreLocation))
            loStore.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadOnly)
            ' The last argument, False, matches certificates whether or not their chain validates,
            ' so an expired certificate is still found and can be reported as expired.
            Dim loFound = loStore.Certificates.Find(CType([Enum].Parse(GetType(System.Security.Cryptography.X509Certificates.X509FindType), loExport.lsCertificateFindTypeSubjectName), System.Security.Cryptography.X509Certificates.X509FindType), loExport.lsCertificateFindValue, False)
            loStore.Close()
            If loFound.Count = 0 Then
                MsgBox("Het PKI-certificaat voor de LAVS-koppeling is niet gevonden: " & loExport.lsCertificateFindValue, MsgBoxStyle.Exclamation, gsSoftwareNaam)
            ElseIf loFound(0).NotAfter < Now Then
                MsgBox("Het PKI-certificaat voor de LAVS-koppeling is verlopen op " & loFound(0).NotAfter.ToString, MsgBoxStyle.Exclamation, gsSoftwareNaam)
            End If
        Catch ex As Exception
            ' A failure is only written to the dump log, so the user sees no message and startup
            ' goes on.
            ToDump("CheckPKICertificate: " & ex.Message)
        End Try
    End Sub


End Module

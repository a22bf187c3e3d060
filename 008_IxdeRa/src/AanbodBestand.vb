' Checks whether a newer offer file is on a remote server and, if so, downloads it into the
' central config folder, keeping up to five earlier copies. The caller sets the write-only
' connection and folder properties, and sets the stored file name and time stamp, before calling
' HaalAanbodBestandOp. That method either opens a WinSCP session or uses FtpWebRequest, depending
' on FTPTechnique. It lists the remote folder, descending into a manifest or user-named subfolder
' when needed, and reads the remote time and size. It compares those with the local file, rotates
' the backups, downloads, and updates AanbodBestand and AanbodBestandDateTimeStamp for the caller
' to read back.
Imports WinSCP
Imports MelleRia
Imports RALVORIA.General
Imports System.IO
Imports System.Net
Imports System.Xml
Imports FtpSessions
Imports TranslationSupport

Public Class Aanbodbestand

    Public WriteOnly Property Laboratoriumnaam() As String
        Set(ByVal Value As String)
            m_strLaboratoriumnaam = Value
        End Set
    End Property
    Public WriteOnly Property DirConfig() As String
        Set(ByVal Value As String)
            m_strDirConfig = Value
        End Set
    End Property
    Public WriteOnly Property DirConfigCentraal() As String
        Set(ByVal Value As String)
            m_strDirConfigCentraal = Value
        End Set
    End Property
    Public WriteOnly Property Softwarenaam() As String
        Set(ByVal Value As String)
            m_strSoftwarenaam = Value
        End Set
    End Property
    ''' <summary>
    ''' Read and write: the caller supplies the stored file name (it may be empty), and after a
    ''' download it holds the name used locally, which is filled in from the lab name when it was
    ''' empty.
    ''' </summary>
    Public Property AanbodBestand() As String
        Get
            Return m_strAanbodBestand
        End Get
        Set(ByVal value As String)
            m_strAanbodBestand = value
        End Set
    End Property
    ''' <summary>
    ''' The last remote write time, in yyyyMMddHHmmss form, of the file that was downloaded. It is
    ''' compared as a whole number against the remote stamp, so an empty or non-numeric value forces
    ''' a new download.
    ''' </summary>
    Public Property AanbodBestandDateTimeStamp() As String
        Get
            Return m_strAanbodBestandDateTimeStamp
        End Get
        Set(ByVal value As String)
            m_strAanbodBestandDateTimeStamp = value
        End Set
    End Property
    Public WriteOnly Property FTPServer() As String
        Set(ByVal Value As String)
            m_strFTPServer = Value
        End Set
    End Property
    Public WriteOnly Property FTPUser() As String
        Set(ByVal Value As String)
            m_strFTPUser = Value
        End Set
    End Property
    Public WriteOnly Property FTPPassword() As String
        Set(ByVal Value As String)
            m_strFTPPassword = Value
        End Set
    End Property
    ''' <summary>
    ''' The value "winscp" selects the WinSCP path; any other value, including empty, uses
    ''' FtpWebRequest with FTPServer as the base URI.
    ''' </summary>
    Public WriteOnly Property FTPTechnique() As String
        Set(ByVal Value As String)
            m_strFTPTechnique = Value
        End Set
    End Property
    Public WriteOnly Property FTPFingerprint() As String
        Set(ByVal Value As String)
            m_strFTPFingerprint = Value
        End Set
    End Property
    ''' <summary>
    ''' Only "J" has an effect, and only on the WinSCP path, where the user name is placed as a
    ''' folder before "Aanbod/".
    ''' </summary>
    Public WriteOnly Property FTPAddUserNameToPath() As String
        Set(ByVal Value As String)
            m_strAddUserNameFromPath = Value
        End Set
    End Property

    Private m_strLaboratoriumnaam As String
    Private m_strDirConfig As String
    Private m_strDirConfigCentraal As String
    Private m_strSoftwarenaam As String
    Private m_strAanbodBestand As String
    Private m_strAanbodBestandDateTimeStamp As String
    ''' <summary>
    ''' On the FtpWebRequest path this URI is extended in place when the search descends into a
    ''' subfolder, so later calls on the same instance start from the longer path.
    ''' </summary>
    Private m_strFTPServer As String
    Private m_strFTPUser As String
    Private m_strFTPPassword As String
    Private m_strFTPTechnique As String
    Private m_strFTPFingerprint As String
    Private m_strAddUserNameFromPath As String

    ''' <summary>
    ''' Returns "OK" after a download, "Geen updates gedetecteerd" when the local copy is current,
    ''' or an error text otherwise. A lsModus of "Terugkoppel" runs without the progress window;
    ''' every other value shows it.
    ''' </summary>
    Public Function HaalAanbodBestandOp(ByVal lsModus As String) As String
        Dim lobjFTPResponse As FtpWebResponse
        Dim lobjFTPRequest As FtpWebRequest

        Dim lobjStream As System.IO.Stream
        Dim lobjStreamReader As StreamReader

        Dim lsServerFullPath As String
        Dim lsLine As String
        Dim i As Integer
        Dim lsRemoteLocalPath As String = ""
        Dim lsModificationDateTime As String
        Dim lsModificationDateTimeFTP As String
        Dim lsSessionOpeningResponseString As String
        Dim lsLocalFileSize As String = ""
        Dim lsFTPFileSize As String
        Dim lbFTPBestandIsVerschillend As Boolean
        Dim lsRemoteBestand As String = ""
        Dim lsRemoteBestandShort As String = ""
        Dim lsLastTarget As String
        Dim lobjVoortgang As New MelleRia.Voortgang
        Dim lsHandshake As String = ""
        Dim lbDataVerwerking As Boolean
        Dim lobjSessionOpenned As WinSCP.Session
        Dim lobjTransferOptions As WinSCP.TransferOptions
        Dim loRemoteDirectory As WinSCP.RemoteDirectoryInfo

        Dim lobjFileInfo As WinSCP.RemoteFileInfo
        Dim lasFilenames() As String
        Dim lsFilename As String

        ' The shared general-functions object and the translation table are set up once and reused
        ' by later calls. If either step throws, the method returns at once, before the progress
        ' window exists.
        If IsNothing(goGeneral) Then
            Try
                goGeneral = New RALVORIA_General_Functions(csINIPath, lbDataVerwerking)
                lbDataVerwerking = LoadTranslationTable(m_strDirConfigCentraal)
            Catch ex As Exception
                lsHandshake = "Error initialising RALVORIA_General"
                Return lsHandshake
            End Try
        End If
        If Not IsNothing(goGeneral) Then goGeneral.ToLog("HaalAanbodBestandOp")
        goGeneral.ToLog("Modus=" & lsModus)
        Select Case lsModus
            ' Only modes other than "Terugkoppel" show the progress window; the same test guards
            ' each later InvokeFormVisible call.
            Case Is <> "Terugkoppel"
                With lobjVoortgang
                    .lblVoortganghead.Text = "Nieuwe versie van aanbodbestand ophalen"
                    .lblVoortgang.Text = ""
                    .BringToFront()
                    .Show()
                End With
                InvokeFormVisible("lblVoortgang", lobjVoortgang)
        End Select

        'Zoek het aanbodbestand in de verschillende mappen, totdat je het vindt
        ' The lab's configured offer file; without one, the first "AanbodBestand…" file.
        Dim lsGezochtBestand As String = If(m_strAanbodBestand = "", "AanbodBestand", m_strAanbodBestand).ToLower
        ' On the WinSCP path the search starts at a server-relative folder, e.g. "/lab1/Aanbod/"
        ' for user "lab1" with FTPAddUserNameToPath "J", or "/Aanbod/" otherwise. The
        ' FtpWebRequest path ignores this variable and uses m_strFTPServer.
        lsServerFullPath = "/"
        If m_strFTPTechnique = "winscp" Then
            If m_strAddUserNameFromPath = "J" Then lsServerFullPath = lsServerFullPath + m_strFTPUser + "/"
            lsServerFullPath += "Aanbod/"
        End If
' Re-entered by GoTo each time the search descends into a subfolder; the lists and the session are
' rebuilt on each pass.
LBL_GETNAMEANDCHECK:
        Select Case lsModus
            Case Is <> "Terugkoppel"
                InvokeFormVisible("lblVoortgang", lobjVoortgang)
        End Select
        goGeneral.ToLog("FTPTechnique=" & m_strFTPTechnique)

        If m_strFTPTechnique = "winscp" Then
            goGeneral.ToLog("lsIPServer=" & lsServerFullPath)

            'Open sitting as described in connection string
            lsSessionOpeningResponseString = GetNewSession(lobjSessionOpenned, m_strFTPServer, m_strFTPUser, m_strFTPPassword, m_strFTPFingerprint)
            If lsSessionOpeningResponseString <> "Success" Then
                lsHandshake = lsSessionOpeningResponseString
                CloseSession(lobjSessionOpenned)
                GoTo einde
            End If

            lobjTransferOptions = New WinSCP.TransferOptions()
            lobjTransferOptions.TransferMode = TransferMode.Binary
            lobjTransferOptions.PreserveTimestamp = False
            lobjTransferOptions.ResumeSupport.State = TransferResumeSupportState.Off

            loRemoteDirectory = Nothing
            ' A listing failure is swallowed here and shows up as a Nothing directory, which
            ' returns translated text 5.
            Try
                loRemoteDirectory = lobjSessionOpenned.ListDirectory(lsServerFullPath)
            Catch ex As Exception
            End Try
            If IsNothing(loRemoteDirectory) Then
                lsHandshake = goGeneral.SetText(5, _translationTable(5), ResourceLabel) '##4047 Error listing remote directory
                CloseSession(lobjSessionOpenned)
                GoTo einde
            End If

            lsRemoteBestand = ""
            lsRemoteBestandShort = ""
            lsRemoteLocalPath = ""
            goGeneral.ToLog("Remote files in directory:")
            If Not IsNothing(loRemoteDirectory) AndAlso loRemoteDirectory.Files.Count > 0 Then
                goGeneral.ToLog("Files in directory=" & loRemoteDirectory.Files.Count.ToString)
                lsFilename = ""
                ' Files is zero-based, hence f - 1. The first name starting with the searched name
                ' in any letter case ends the scan. For manifest and user-folder matches, a later
                ' match overwrites an earlier one.
                For f = 1 To loRemoteDirectory.Files.Count
                    goGeneral.ToLog("File found in directory:" & loRemoteDirectory.Files(f - 1).Name)
                    'Look for 81, 319, via AanbodBestand
                    If loRemoteDirectory.Files(f - 1).Name.ToLower.StartsWith(lsGezochtBestand) Then
                        lsRemoteBestand = lsServerFullPath & loRemoteDirectory.Files(f - 1).Name
                        Exit For
                    ElseIf loRemoteDirectory.Files(f - 1).Name.ToLower = "manifest.txt" Or loRemoteDirectory.Files(f - 1).Name.ToLower = "manifest" Or loRemoteDirectory.Files(f - 1).Name.ToLower = "manifest.xml" Then
                        lsRemoteBestandShort = loRemoteDirectory.Files(f - 1).Name
                    ElseIf loRemoteDirectory.Files(f - 1).Name.ToLower = m_strFTPUser.ToLower Then
                        lsRemoteLocalPath = loRemoteDirectory.Files(f - 1).Name
                    End If
                Next
            Else
                goGeneral.ToLog("No files in directory")
            End If

            goGeneral.ToLog("Remote file=" & lsRemoteBestand)
            goGeneral.ToLog("Remote manifest=" & lsRemoteBestandShort)
            goGeneral.ToLog("Remote path=" & lsRemoteLocalPath)
            ' Priority: a matching offer file wins, then a manifest entry, and only then a folder
            ' named after the user. The manifest name is appended as a folder, so the next pass
            ' lists inside it; each descent closes the current session and opens a new one.
            If lsRemoteBestand = "" And lsRemoteBestandShort = "" And lsRemoteLocalPath <> "" Then
                ' There is a subfolder with same name as user, repeat folder list with subfolder name in path
                lsServerFullPath = lsServerFullPath & lsRemoteLocalPath & "/"
                CloseSession(lobjSessionOpenned)
                goGeneral.ToLog("New remote path=" & lsServerFullPath)
                GoTo LBL_GETNAMEANDCHECK
            ElseIf lsRemoteBestand = "" And lsRemoteBestandShort <> "" Then
                ' No file with AanbodBestand<xx> found
                ' For old manifest.xml they need the path 
                lsServerFullPath = lsServerFullPath & lsRemoteBestandShort & "/"
                CloseSession(lobjSessionOpenned)
                goGeneral.ToLog("New remote path=" & lsServerFullPath)
                GoTo LBL_GETNAMEANDCHECK
            ElseIf lsRemoteBestand = "" Then
                ' With nothing usable found, translated text 3 is both written to the error file
                ' in the central folder and returned.
                SchrijfFoutmelding(goGeneral.SetText(3, _translationTable(3), ResourceLabel), m_strDirConfigCentraal)
                lsHandshake = goGeneral.SetText(3, _translationTable(3), ResourceLabel)
                CloseSession(lobjSessionOpenned)
                GoTo einde
            End If
            goGeneral.ToLog("Read fileinfo from remote file:" & lsRemoteBestand)
            Select Case lsModus
                Case Is <> "Terugkoppel"
                    InvokeFormVisible("lblVoortgang", lobjVoortgang)
            End Select
            goGeneral.ToLog("Ophalen bestandsinformatie")
            lbFTPBestandIsVerschillend = False
            ' If the field reads below fail, the defaults stay in place. The stamp takes the numeric
            ' form of the FTP branch, e.g. "20240305140709", as it is compared as a number below.
            lobjFileInfo = lobjSessionOpenned.GetFileInfo(lsRemoteBestand)
            lsModificationDateTimeFTP = "19000101000000"
            lsFTPFileSize = "00"
            ' LastWriteTime and Length are read inside Try, so a missing value leaves the
            ' defaults. A default size of "00" converts to 0 and a default stamp is very old, so
            ' only the size can then trigger a download.
            Try
                lsModificationDateTimeFTP = Format(lobjFileInfo.LastWriteTime, "yyyyMMddHHmmss")
                lsFTPFileSize = Trim(lobjFileInfo.Length)
            Catch ex As Exception
            End Try
            goGeneral.ToLog("Remote file date=" & lsModificationDateTimeFTP)
            goGeneral.ToLog("Remote file size=" & lsFTPFileSize)

            CloseSession(lobjSessionOpenned)
        Else
            '################################################
            '#########    Connect to FTP server  ############
            '################################################
            If Not ConnectToFtpServer(lobjFTPRequest, m_strFTPServer, m_strFTPUser, m_strFTPPassword, lsHandshake) Then
                lsHandshake = "Fout bij het ophalen van de gegevens !"
                GoTo einde
            End If
            '################################################
            '#########    Find mathcing file   ##############
            '################################################
            lobjFTPRequest.Method = WebRequestMethods.Ftp.ListDirectory
            Try
                lobjFTPResponse = CType(lobjFTPRequest.GetResponse(), FtpWebResponse)
            Catch ex As Exception
                lsHandshake = "Error listing remote directory"
                GoTo einde
            End Try
            lsRemoteBestand = ""
            lsRemoteBestandShort = ""
            lsRemoteLocalPath = ""
            lobjStream = lobjFTPResponse.GetResponseStream()
            lobjStreamReader = New StreamReader(lobjStream)

            ' Each line of the name listing is one entry. An empty line or the end of the stream
            ' (Nothing has length 0) ends the loop, and the first name starting with the searched
            ' name also leaves it, with the reader then closed below.
            Do
                lsLine = lobjStreamReader.ReadLine()
                If Len(lsLine) < 1 Then Exit Do
                lasFilenames = Split(lsLine, vbCrLf)
                For f = 0 To UBound(lasFilenames)
                    If Len(lasFilenames(f)) > 0 AndAlso lasFilenames(f) <> vbNullString AndAlso lasFilenames(f) <> vbLf Then
                        'Look for 81, 319, via AanbodBestand
                        If lasFilenames(f).ToLower.StartsWith(lsGezochtBestand) Then
                            ' The match is stored as a full URI (server base plus name), because
                            ' the time and size requests below create new requests from it.
                            lsRemoteBestand = m_strFTPServer & lasFilenames(f)
                            Exit Do
                        ElseIf lasFilenames(f).ToLower = "manifest.txt" Or lasFilenames(f).ToLower = "manifest" Or lasFilenames(f).ToLower = "manifest.xml" Then
                            lsRemoteBestandShort = lasFilenames(f)
                        ElseIf lasFilenames(f).ToLower = m_strFTPUser.ToLower Then
                            lsRemoteLocalPath = lasFilenames(f)
                        End If
                    End If
                Next
            Loop
            lobjStreamReader.Close()
            lobjFTPResponse.Close()
            ' Same priority and descent as the WinSCP path, but the descent is done by extending
            ' m_strFTPServer itself, which persists on the instance.
            If lsRemoteBestand = "" And lsRemoteBestandShort = "" And lsRemoteLocalPath <> "" Then
                m_strFTPServer = m_strFTPServer & lsRemoteLocalPath & "/"
                goGeneral.ToLog("New FTP server path=" & m_strFTPServer)
                GoTo LBL_GETNAMEANDCHECK
            ElseIf lsRemoteBestand = "" And lsRemoteBestandShort <> "" Then
                m_strFTPServer = m_strFTPServer & lsRemoteBestandShort & "/"
                goGeneral.ToLog("New FTP server path=" & m_strFTPServer)
                GoTo LBL_GETNAMEANDCHECK
            ElseIf lsRemoteBestand = "" Then
                lsHandshake = "Aanbodbestand niet gevonden op de FTP server"
                GoTo einde
            End If

            '################################################
            '#########    Find modificationDateTime   #######
            '################################################
            Select Case lsModus
                Case Is <> "Terugkoppel"
                    InvokeFormVisible("lblVoortgang", lobjVoortgang)
            End Select

            '' Create a request for getting the file information
            lbFTPBestandIsVerschillend = False
            ' A fresh request is needed for each FTP command, because a request object sends one
            ' command only; each uses no keep-alive, no proxy, and a 20-second timeout.
            Try
                lobjFTPRequest = CType(FtpWebRequest.Create(New Uri(lsRemoteBestand)), FtpWebRequest)
            Catch ex As Exception
                lsHandshake = "Error: " & ex.Message
                GoTo einde
            End Try
            Try
                lobjFTPRequest.Credentials = New NetworkCredential(m_strFTPUser, m_strFTPPassword)
            Catch ex As Exception
            End Try
            lobjFTPRequest.KeepAlive = False
            lobjFTPRequest.Proxy = Nothing
            lobjFTPRequest.Timeout = 20000
            lobjFTPRequest.Method = WebRequestMethods.Ftp.GetDateTimestamp
            Try
                lobjFTPResponse = CType(lobjFTPRequest.GetResponse(), FtpWebResponse)
            Catch ex As Exception
                lsHandshake = "Error listing remote directory"
                GoTo einde
            End Try
            ' The status text of the time-stamp reply starts with a three-digit code and a space,
            ' so Substring(4) leaves only the stamp. A text of four characters or fewer is kept as
            ' is and will likely fail conversion later, forcing a download.
            lsModificationDateTimeFTP = Trim(lobjFTPResponse.StatusDescription)
            If lsModificationDateTimeFTP.Length > 4 Then
                lsModificationDateTimeFTP = lsModificationDateTimeFTP.Substring(4)
            End If
            lobjFTPResponse.Close()
            Select Case lsModus
                Case Is <> "Terugkoppel"
                    InvokeFormVisible("lblVoortgang", lobjVoortgang)
            End Select
            '' Create a request for getting the file information
            Try
                ' Failures in the size request jump to the end with lsHandshake still empty, so
                ' the caller gets an empty string.
                lobjFTPRequest = CType(FtpWebRequest.Create(New Uri(lsRemoteBestand)), FtpWebRequest)
            Catch ex As Exception
                GoTo einde
            End Try
            Try
                lobjFTPRequest.Credentials = New NetworkCredential(m_strFTPUser, m_strFTPPassword)
            Catch ex As Exception
            End Try
            lobjFTPRequest.KeepAlive = False
            lobjFTPRequest.Proxy = Nothing
            lobjFTPRequest.Timeout = 20000
            lobjFTPRequest.Method = WebRequestMethods.Ftp.GetFileSize
            Try
                lobjFTPResponse = CType(lobjFTPRequest.GetResponse(), FtpWebResponse)
            Catch ex As Exception
                GoTo einde
            End Try
            '' Read in the file size information
            lsFTPFileSize = Trim(lobjFTPResponse.StatusDescription.ToString.Trim)
            If lsFTPFileSize.Length > 4 Then
                lsFTPFileSize = Trim(lsFTPFileSize.Substring(4))
            End If
            lobjFTPResponse.Close()

        End If
        ' When m_strAanbodBestand is empty the path is just the folder, and File.Exists is False
        ' for a folder, so lsLocalFileSize stays empty and a download is forced.
        If System.IO.File.Exists(m_strDirConfigCentraal & m_strAanbodBestand) Then
            Dim objFI As System.IO.FileInfo
            objFI = New FileInfo(m_strDirConfigCentraal & m_strAanbodBestand)
            lsLocalFileSize = objFI.Length.ToString
        End If
        '' Compare local file information with the the ftp file information
        '' to check if download is necessary.
        'If local aanbodbestand <> remote aanbodbestand
        '1. Local file does not exist(use datetimestamp = ''
        '2. FTP remote date different
        '3. File size different
        If Not System.IO.File.Exists(m_strDirConfigCentraal & m_strAanbodBestand) Or m_strAanbodBestandDateTimeStamp = "" Or lsLocalFileSize = "" Then
            lbFTPBestandIsVerschillend = True
        Else
            ' Only a stored stamp older than the remote one counts, while any size difference
            ' counts. For example, stored 100 against remote 200 downloads, while equal stamps
            ' with sizes 1024 and 1030 also download. A value that CLng cannot convert lands in
            ' the Catch and also forces a download.
            Try
                If CLng(m_strAanbodBestandDateTimeStamp) < CLng(lsModificationDateTimeFTP) Then
                    lbFTPBestandIsVerschillend = True
                End If
                If CLng(lsLocalFileSize) <> CLng(lsFTPFileSize) Then
                    lbFTPBestandIsVerschillend = True
                End If
            Catch ex As Exception
                lbFTPBestandIsVerschillend = True
            End Try
        End If

        If lbFTPBestandIsVerschillend Then
            Select Case lsModus
                Case Is <> "Terugkoppel"
                    InvokeFormVisible("lblVoortgang", lobjVoortgang)
            End Select
            ' A missing name is built from the lab name, e.g. lab "Noord" gives
            ' "AanbodBestandNoord.xml", before the backup and download steps use it.
            If m_strAanbodBestand = "" Then
                m_strAanbodBestand = "AanbodBestand" + m_strLaboratoriumnaam + ".xml"
            End If
            If System.IO.File.Exists(m_strDirConfigCentraal & m_strAanbodBestand) Then
                ' Backups are named by replacing the last character of the file name with a digit,
                ' e.g. "….xml" becomes "….xm1" to "….xm5". The loop shifts 4→5 down to 1→2, then
                ' the current file becomes "….xm1" and is deleted, so at most five older copies
                ' remain.
                lsLine = m_strDirConfigCentraal & m_strAanbodBestand.Substring(0, m_strAanbodBestand.Length - 1)
                For i = 5 To 2 Step -1
                    If System.IO.File.Exists(lsLine & i.ToString) Then System.IO.File.Delete(lsLine & i.ToString)
                    If System.IO.File.Exists(lsLine & (i - 1).ToString) Then FileCopy(lsLine & (i - 1).ToString, lsLine & i.ToString)
                Next
                If System.IO.File.Exists(lsLine & "1") Then System.IO.File.Delete(lsLine & "1")
                System.IO.File.Copy(m_strDirConfigCentraal & m_strAanbodBestand, lsLine & "1")
                System.IO.File.Delete(m_strDirConfigCentraal & m_strAanbodBestand)
            End If

            '' Download the file
            Dim oGeenAlgemeneFunctions As New Algemeen
            ' oGeenAlgemeneFunctions is used here only for RemovePath on the target name.
            oGeenAlgemeneFunctions.Activation = "J"

            Dim lsAanbodBestandTargetFullPath As String
            lsAanbodBestandTargetFullPath = m_strAanbodBestand
            ' A name that contains a backslash is passed through RemovePath; a non-empty result is
            ' then placed under the central config folder.
            If lsAanbodBestandTargetFullPath.LastIndexOf("\") > -1 Then lsAanbodBestandTargetFullPath = oGeenAlgemeneFunctions.RemovePath(lsAanbodBestandTargetFullPath)
            If lsAanbodBestandTargetFullPath <> "" Then lsAanbodBestandTargetFullPath = m_strDirConfigCentraal & lsAanbodBestandTargetFullPath

            ' HaalBestandOp receives both the local target and the remote name found above (a path
            ' on WinSCP, a full URI on FTP). Success needs an "OK" prefix and the local file
            ' present afterwards.
            lsLastTarget = HaalBestandOp(lsAanbodBestandTargetFullPath, lsRemoteBestand, m_strFTPServer, m_strFTPUser, m_strFTPPassword, m_strFTPTechnique, m_strFTPFingerprint, False, False, m_strDirConfigCentraal)
            If lsLastTarget.StartsWith("OK") AndAlso System.IO.File.Exists(m_strDirConfigCentraal & m_strAanbodBestand) Then
                '16/06/2018 Keep track of the original LastWriteTime
                m_strAanbodBestandDateTimeStamp = lsModificationDateTimeFTP.Trim
                m_strAanbodBestand = m_strAanbodBestand
                lsHandshake = "OK"
            Else
                ' The text from HaalBestandOp is appended so the caller sees why the download
                ' failed.
                lsHandshake = "Download of xml mislukt!!" & lsLastTarget
            End If
        Else
            lsHandshake = "Geen updates gedetecteerd"
        End If

        Select Case lsModus
            Case Is <> "Terugkoppel"
                InvokeFormVisible("lblVoortgang", lobjVoortgang)
        End Select
' Every exit after initialisation passes here, so the progress window is closed and disposed in
' each case; errors during closing are ignored.
einde:
        Try
            lobjVoortgang.Close()
            lobjVoortgang.Dispose()
            lobjVoortgang = Nothing
        Catch ex As Exception
        End Try
        Return lsHandshake
    End Function
End Class

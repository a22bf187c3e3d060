Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports RALVORIA.General
Imports TranslationSupport

Namespace Global.FtpSessions

    ''' <summary>
    ''' Shared helpers of the lab communication: the SFTP session (WinSCP), the FTP request, the
    ''' download of one file, the progress form and the field functions of the records.
    ''' </summary>
    Friend Module AppHelpers

        ' Passed to RALVORIA_General_Functions as its activation code; it is no key.
        Public Const csINIPath As String = "IxdeRa.ini"

        Private msSleutel As String = ""

        ''' <summary>
        ''' The general functions of the part: the same object as TranslationHelper's.
        ''' </summary>
        Public Property goGeneral As RALVORIA_General_Functions
            Get
                Return TranslationHelper.RALVORIATranslationFunctions
            End Get
            Set(ByVal value As RALVORIA_General_Functions)
                TranslationHelper.RALVORIATranslationFunctions = value
            End Set
        End Property

#Region " SFTP (WinSCP) en FTP "

        ''' <summary>
        ''' Opens an SFTP session on lsServer ("host", "host:port" or "sftp://host:port/").
        ''' Returns "Success" or the error text.
        ''' </summary>
        Public Function GetNewSession(ByRef loSession As WinSCP.Session, ByVal lsServer As String, ByVal lsUser As String, ByVal lsPassword As String, ByVal lsFingerprint As String) As String
            Dim loOptions As New WinSCP.SessionOptions
            Dim lsHost As String = lsServer.Trim
            If lsHost.IndexOf("://") > -1 Then lsHost = lsHost.Substring(lsHost.IndexOf("://") + 3)
            If lsHost.IndexOf("/") > -1 Then lsHost = lsHost.Substring(0, lsHost.IndexOf("/"))
            With loOptions
                .Protocol = WinSCP.Protocol.Sftp
                .HostName = lsHost
                If lsHost.IndexOf(":") > -1 Then
                    .HostName = lsHost.Substring(0, lsHost.IndexOf(":"))
                    .PortNumber = CInt(lsHost.Substring(lsHost.IndexOf(":") + 1))
                End If
                .UserName = lsUser
                .Password = lsPassword
                .SshHostKeyFingerprint = lsFingerprint
            End With
            loSession = New WinSCP.Session
            Try
                loSession.Open(loOptions)
            Catch ex As Exception
                Return "Geen verbinding SFTP: " & ex.Message
            End Try
            Return "Success"
        End Function

        Public Sub CloseSession(ByRef loSession As WinSCP.Session)
            If Not IsNothing(loSession) Then loSession.Dispose()
            loSession = Nothing
        End Sub

        ''' <summary>
        ''' As GetNewSession; returns "" when the session is open, else the error text.
        ''' </summary>
        Public Function FTPConnect(ByRef loSession As WinSCP.Session, ByVal lsServer As String, ByVal lsUser As String, ByVal lsPassword As String, ByVal lsFingerprint As String) As String
            Dim lsResult As String = GetNewSession(loSession, lsServer, lsUser, lsPassword, lsFingerprint)
            If lsResult = "Success" Then Return ""
            Return lsResult
        End Function

        Public Sub FTPDisconnect(ByRef loSession As WinSCP.Session)
            CloseSession(loSession)
        End Sub

        ''' <summary>
        ''' Prepares an FTP request on the URI lsServer with the lab's login.
        ''' </summary>
        Public Function ConnectToFtpServer(ByRef loRequest As FtpWebRequest, ByVal lsServer As String, ByVal lsUser As String, ByVal lsPassword As String, ByRef lsHandshake As String) As Boolean
            Try
                loRequest = CType(WebRequest.Create(New Uri(lsServer)), FtpWebRequest)
            Catch ex As Exception
                lsHandshake = "Geen verbinding FTP: " & ex.Message
                Return False
            End Try
            loRequest.Credentials = New NetworkCredential(lsUser, lsPassword)
            loRequest.KeepAlive = False
            loRequest.Proxy = Nothing
            loRequest.Timeout = 20000
            Return True
        End Function

        ''' <summary>
        ''' Downloads the lab's file lsRemote (an SFTP path for "winscp", else an FTP URI) to
        ''' lsTarget. Returns "OK" or the error text. lbVerwijderen removes the file from the server
        ''' afterwards; without lbOverschrijven an existing local file stays and is reported.
        ''' </summary>
        Public Function HaalBestandOp(ByVal lsTarget As String, ByVal lsRemote As String, ByVal lsServer As String, ByVal lsUser As String, ByVal lsPassword As String, ByVal lsTechnique As String, ByVal lsFingerprint As String, ByVal lbVerwijderen As Boolean, ByVal lbOverschrijven As Boolean, ByVal lsDirConfigCentraal As String) As String
            If File.Exists(lsTarget) And Not lbOverschrijven Then
                Return "Bestand bestaat al: " & lsTarget
            End If

            If lsTechnique = "winscp" Then
                Dim loSession As WinSCP.Session = Nothing
                Dim lsResult As String = GetNewSession(loSession, lsServer, lsUser, lsPassword, lsFingerprint)
                If lsResult <> "Success" Then
                    CloseSession(loSession)
                    SchrijfFoutmelding(lsResult, lsDirConfigCentraal)
                    Return lsResult
                End If
                Dim loOptions As New WinSCP.TransferOptions
                loOptions.TransferMode = WinSCP.TransferMode.Binary
                loOptions.PreserveTimestamp = False
                Dim lbOk As Boolean = loSession.GetFiles(lsRemote, lsTarget, lbVerwijderen, loOptions).IsSuccess
                CloseSession(loSession)
                If Not lbOk Then
                    SchrijfFoutmelding("Ophalen mislukt: " & lsRemote, lsDirConfigCentraal)
                    Return "Ophalen mislukt: " & lsRemote
                End If
                Return "OK"
            End If

            Dim loRequest As FtpWebRequest = Nothing
            Dim lsHandshake As String = ""
            If Not ConnectToFtpServer(loRequest, lsRemote, lsUser, lsPassword, lsHandshake) Then Return lsHandshake
            loRequest.Method = WebRequestMethods.Ftp.DownloadFile
            loRequest.UseBinary = True
            Try
                Using loResponse As FtpWebResponse = CType(loRequest.GetResponse(), FtpWebResponse)
                    Using loWriter As FileStream = File.Create(lsTarget)
                        loResponse.GetResponseStream().CopyTo(loWriter)
                    End Using
                End Using
                If lbVerwijderen AndAlso ConnectToFtpServer(loRequest, lsRemote, lsUser, lsPassword, lsHandshake) Then
                    loRequest.Method = WebRequestMethods.Ftp.DeleteFile
                    loRequest.GetResponse().Close()
                End If
            Catch ex As Exception
                SchrijfFoutmelding("Ophalen mislukt: " & lsRemote & " " & ex.Message, lsDirConfigCentraal)
                Return "Ophalen mislukt: " & ex.Message
            End Try
            Return "OK"
        End Function

        ''' <summary>
        ''' Adds the message to the FTP log (DumpFTP.log) in the central configuration folder.
        ''' </summary>
        Public Sub SchrijfFoutmelding(ByVal lsMelding As String, ByVal lsDirConfigCentraal As String)
            Dim loAlgemeen As New MelleRia.Algemeen
            loAlgemeen.DirConfigCentraal = lsDirConfigCentraal
            loAlgemeen.ToDumpFTP(lsMelding)
        End Sub

#End Region

#Region " Voortgang en log "

        ''' <summary>
        ''' Keeps the progress form in front and repaints the named control on it.
        ''' </summary>
        Public Sub InvokeFormVisible(ByVal lsControl As String, ByVal loForm As Form)
            loForm.Visible = True
            loForm.BringToFront()
            Dim loControls() As Control = loForm.Controls.Find(lsControl, True)
            If loControls.Length > 0 Then loControls(0).Refresh()
            Application.DoEvents()
        End Sub

        Public Sub MeldVoortgang(ByVal lsTekst As String, ByVal loVoortgang As MelleRia.Voortgang)
            loVoortgang.lblVoortgang.Text = lsTekst
            InvokeFormVisible("lblVoortgang", loVoortgang)
        End Sub

        Public Sub ReportProgress(ByVal lsTekst As String, ByVal loVoortgang As MelleRia.Voortgang)
            MeldVoortgang(lsTekst, loVoortgang)
        End Sub

        Public Sub WriteActivityLog(ByVal lsTekst As String)
            If Not IsNothing(goGeneral) Then goGeneral.ToLog(lsTekst)
        End Sub

#End Region

#Region " Velden en tekst "

        ''' <summary>
        ''' Field liVeld (from 1) of a record whose fields are split by "|"; "" past the end.
        ''' </summary>
        Public Function GetField(ByVal lsRecord As String, ByVal liVeld As Integer) As String
            Return Veld(lsRecord, "|", liVeld)
        End Function

        ''' <summary>
        ''' As GetField; the order form's sort entries ("key (record") end their key with " (".
        ''' </summary>
        Public Function ExtractField(ByVal lsRecord As String, ByVal liVeld As Integer) As String
            If IsNothing(lsRecord) Then Return ""
            Return Veld(lsRecord.Replace(" (", "|"), "|", liVeld)
        End Function

        ''' <summary>
        ''' Word liVeld (from 1) of a list entry such as "Voorkeurparam.  (value", the last word
        ''' holding the rest, without the bracket that opens it.
        ''' </summary>
        Public Function GetPart(ByVal lsRecord As String, ByVal liVeld As Integer) As String
            Dim lsDelen() As String = Split(lsRecord, " ", liVeld)
            If liVeld > lsDelen.Length Then Return ""
            Return lsDelen(liVeld - 1).TrimStart("("c).Trim
        End Function

        ''' <summary>
        ''' Item liVeld (from 1) of a comma-separated list.
        ''' </summary>
        Public Function StrExtract(ByVal lsLijst As String, ByVal liVeld As Integer) As String
            Return Veld(lsLijst, ",", liVeld)
        End Function

        ''' <summary>
        ''' Part liVeld (from 1) of a package entry "code::sendcode::composition".
        ''' </summary>
        Public Function GetPackageField(ByVal lsRecord As String, ByVal lsVeld As String) As String
            Return Veld(lsRecord, "::", CInt(lsVeld))
        End Function

        Private Function Veld(ByVal lsRecord As String, ByVal lsScheiding As String, ByVal liVeld As Integer) As String
            If IsNothing(lsRecord) Then Return ""
            Dim lsVelden() As String = Split(lsRecord, lsScheiding)
            If liVeld < 1 Or liVeld > lsVelden.Length Then Return ""
            Return lsVelden(liVeld - 1).Trim
        End Function

        ''' <summary>
        ''' Sets a column of the row, cut to liMaxLengte characters when that is given. A column the
        ''' schema does not hold is left out.
        ''' </summary>
        Public Sub AddColumnValue(ByVal lsKolom As String, ByVal loWaarde As Object, ByRef loRij As DataRow, Optional ByVal liMaxLengte As Integer = 0)
            If Not loRij.Table.Columns.Contains(lsKolom) Then Exit Sub
            If IsNothing(loWaarde) Then loWaarde = ""
            If liMaxLengte > 0 AndAlso TypeOf loWaarde Is String AndAlso CStr(loWaarde).Length > liMaxLengte Then
                loWaarde = CStr(loWaarde).Substring(0, liMaxLengte)
            End If
            loRij(lsKolom) = loWaarde
        End Sub

        ''' <summary>
        ''' A list value without its separators (";") and spaces at either end.
        ''' </summary>
        Public Function CleanValue(ByVal lsWaarde As String) As String
            If IsNothing(lsWaarde) Then Return ""
            Return lsWaarde.Trim.Trim(";"c).Trim
        End Function

        ''' <summary>
        ''' The text without double quotes.
        ''' </summary>
        Public Function QuoteCleanUp(ByVal lsTekst As String) As String
            If IsNothing(lsTekst) Then Return ""
            Return lsTekst.Replace("""", "")
        End Function

        ''' <summary>
        ''' The folder with one trailing separator, so a file name can follow it directly.
        ''' </summary>
        Public Function FormatFolderPath(ByVal lsMap As String) As String
            lsMap = Trim(lsMap)
            If lsMap <> "" AndAlso Not (lsMap.EndsWith("\") Or lsMap.EndsWith("/")) Then lsMap &= "\"
            Return lsMap
        End Function

        Public Function SlashVerwijderMetMap(ByVal lsMap As String) As String
            Return FormatFolderPath(lsMap)
        End Function

        ''' <summary>
        ''' A remote folder in FTP form: forward slashes, no spaces around it.
        ''' </summary>
        Public Function CleanDirectory(ByVal lsMap As String) As String
            Return Trim(lsMap).Replace("\", "/")
        End Function

        Public Function PreValideerVoorCodering(ByVal lsWaarde As String) As String
            Return Trim(lsWaarde)
        End Function

        ''' <summary>
        ''' The text reversed, so a list kept beside its name in a list box is not read as plain
        ''' codes; scrambling twice gives the text back.
        ''' </summary>
        Public Function ScrambleString(ByVal lsTekst As String) As String
            Return StrReverse(lsTekst)
        End Function

        Public Sub SetSleutel(ByVal lsSleutel As String)
            msSleutel = lsSleutel
        End Sub

        ''' <summary>
        ''' The coding of stored passwords (its method and key) is not in the project: every text
        ''' gives "FOUT", and the caller then uses it as it stands.
        ''' </summary>
        Public Function Decodeer(ByVal lsTekst As String) As String
            Return "FOUT"
        End Function

#End Region

    End Module

End Namespace

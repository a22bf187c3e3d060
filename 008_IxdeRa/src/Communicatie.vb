' Lists entries of a remote directory and uploads a local file, choosing a WinSCP session when the
' transfer type equals cFTP and System.Net.FtpWebRequest for any other type. Both methods report
' their outcome as a string, never by throwing their own errors. An empty string means the listing
' succeeded, and a string beginning "Controle: geslaagd" means the upload succeeded. On the WinSCP
' path the session is opened by FtpSessions.AppHelpers.FTPConnect and closed with FTPDisconnect
' before each return. The FtpWebRequest upload checks the remote file size afterwards and repeats
' the whole upload up to four passes. Option Strict Off lets the untyped WebRequest.Create result
' be assigned to FtpWebRequest variables without a cast.
Option Strict Off
Option Explicit On

Imports MelleRia
Imports WinSCP

Public Class Communicatie

    ' The transfer type that goes through a WinSCP (SFTP) session; any other uses FtpWebRequest.
    Private Const cFTP As String = "winscp"

#Region "FTP"

    ''' <summary>
    ''' Returns "" on success or an error text. The WinSCP path lists lsFTPPathTemp, keeps only
    ''' directories, and appends after the caller's current liNrData. The FtpWebRequest path lists
    ''' the URI in lsPath, keeps every name except "." and "..", and first resets liNrData to 0. In
    ''' both cases names are stored from index 1, and index 0 holds no entry.
    ''' </summary>
    Public Function FTPGetDirectoryList(ByVal lsPath As String, _
                                   ByVal _FTPPath As String, _
                                   ByVal _FTPUser As String, _
                                   ByVal _FTPPass As String, _
                                   ByVal _FTPType As String, _
                                   ByVal _FTPFingerprint As String, _
                                   ByRef liNrData As Integer, _
                                   ByRef lsData() As String, _
                                   ByRef lsFTPPathTemp As String) As String

        Dim loSession As Session

        If _FTPType = cFTP Then

            ' A non-empty text from FTPConnect is passed back to the caller unchanged, after the
            ' session is disconnected.
            Dim lsErrorString As String = FtpSessions.AppHelpers.FTPConnect(loSession, _FTPPath, _FTPUser, _FTPPass, _FTPFingerprint)
            If lsErrorString <> "" Then
                FtpSessions.AppHelpers.FTPDisconnect(loSession)
                Return lsErrorString
            End If

            Dim transferOptions As New TransferOptions()
            transferOptions.TransferMode = TransferMode.Binary
            transferOptions.PreserveTimestamp = False
            transferOptions.ResumeSupport.State = TransferResumeSupportState.Off

            Dim transferResult As RemoteDirectoryInfo

            Try
                transferResult = loSession.ListDirectory(lsFTPPathTemp)
            Catch err As Exception
                FtpSessions.AppHelpers.FTPDisconnect(loSession)
                FTPGetDirectoryList = "Geen verbinding FTP: "
                Exit Function
            End Try

            If Not IsNothing(transferResult) Then
                If transferResult.Files.Count > 0 Then
                    ' Files is zero-based, hence i - 1. Example: with liNrData = 0 and three
                    ' entries of which two are directories, liNrData ends at 2 and lsData(1) and
                    ' lsData(2) hold their names.
                    For i As Integer = 1 To transferResult.Files.Count
                        If transferResult.Files(i - 1).IsDirectory = True Then
                            liNrData = liNrData + 1
                            ReDim Preserve lsData(liNrData)
                            lsData(liNrData) = transferResult.Files(i - 1).Name
                        End If
                    Next
                End If
            End If

            FtpSessions.AppHelpers.FTPDisconnect(loSession)

        Else

            Dim request As System.Net.FtpWebRequest
            Try
                ' A URI that does not use the ftp scheme produces another request type, and the
                ' implicit conversion throws here, which is reported as no connection.
                request = System.Net.WebRequest.Create(New Uri(lsPath))
            Catch ex As Exception
                FTPGetDirectoryList = "Geen verbinding FTP: "
                Exit Function
            End Try
            Try
                request.Credentials = New System.Net.NetworkCredential(_FTPUser, _FTPPass)
            Catch ex As Exception
            End Try
            ' KeepAlive False closes the control connection after this single request. Proxy
            ' Nothing bypasses the system proxy. The 20000 ms timeout bounds the wait for the
            ' response.
            request.KeepAlive = False
            request.Proxy = Nothing
            request.Timeout = 20000
            ' ListDirectory returns bare names, one per line, without file or directory details.
            request.Method = System.Net.WebRequestMethods.Ftp.ListDirectory

            Dim response As System.Net.FtpWebResponse
            Dim responseStream As IO.Stream
            Dim lineReader As IO.StreamReader

            Try
                response = request.GetResponse()
            Catch ex As Exception
                FTPGetDirectoryList = "Geen verbinding FTP: "
                Exit Function
            End Try

            responseStream = response.GetResponseStream()

            lineReader = New IO.StreamReader(responseStream)
            Dim s As String
            Dim files() As String

            liNrData = 0
            ReDim lsData(liNrData)

            ' ReadLine returns Nothing at end of stream, and Len(Nothing) is 0, so the loop also
            ' stops at the first empty line.
            Do
                s = lineReader.ReadLine()
                If Len(s) < 1 Then
                    Exit Do
                End If
                ' Splitting on vbCr separates names still joined by a carriage return. Example:
                ' "a" & vbCr & "b" yields "a" and "b".
                files = Split(s, vbCr)

                For i As Integer = 0 To UBound(files)

                    If Len(files(i)) > 0 Then
                        If files(i) <> "." AndAlso files(i) <> ".." Then

                            liNrData = liNrData + 1
                            ReDim Preserve lsData(liNrData)
                            lsData(liNrData) = files(i)

                        End If
                    End If
                Next


            Loop

            lineReader.Close()
            response.Close()

        End If


        ' An empty result tells the caller the listing succeeded.
        FTPGetDirectoryList = ""

    End Function


    ''' <summary>
    ''' Uploads _FileName to _UploadPath and returns a status text. The WinSCP path makes a single
    ''' attempt. The FtpWebRequest path compares the remote size with the local length and repeats
    ''' the upload until they match or four passes have run. lsDirConfigCentraal is only handed to
    ''' the logger.
    ''' </summary>
    Public Function FTPUploadFile(ByVal _FileName As String, _
                                  ByVal _UploadPath As String, ByVal _FTPPath As String, ByVal _FTPUser As String, ByVal _FTPPass As String, ByVal _FTPType As String, ByVal _FTPFingerprint As String, ByVal lsDirConfigCentraal As String) As String


        Dim loSession As Session
        Dim transferResult As TransferOperationResult

        Dim _UploadFile As IO.FileInfo
        ' -1 means the remote size has not been obtained. It stays -1 on the WinSCP path and
        ' appears that way in the success message.
        Dim liFileCheckSize As Long = -1
        Dim liTeller As Integer = 0
        Dim lsError As String = ""

        ' cMod serves only to write diagnostic lines through ToDumpFTP.
        Dim cMod As New MelleRia.Algemeen
        cMod.Activation = "Vanuit formulier FTP Center"
        cMod.DirConfigCentraal = lsDirConfigCentraal

        ' Continue Do restarts from the FileInfo step, so each retry uploads the whole file again.
        ' liTeller counts the passes.
        Do

            liTeller = liTeller + 1

            Try
                _UploadFile = New IO.FileInfo(_FileName)
            Catch ex As Exception
                cMod.ToDumpFTP("Exception bestand openen: " & _FileName & "| user: " & _FTPUser & "| " & ex.Message)
                Return ("Probleem verwerking bestand: ")
            End Try

            If _FTPType = cFTP Then

                Dim lsErrorString As String = FtpSessions.AppHelpers.FTPConnect(loSession, _FTPPath, _FTPUser, _FTPPass, _FTPFingerprint)
                If lsErrorString <> "" Then
                    FtpSessions.AppHelpers.FTPDisconnect(loSession)
                    Return lsErrorString
                End If

                Dim transferOptions As New TransferOptions()
                transferOptions.TransferMode = TransferMode.Binary
                ' PreserveTimestamp True gives the remote copy the local modification time.
                transferOptions.PreserveTimestamp = True
                transferOptions.ResumeSupport.State = TransferResumeSupportState.Off

                Try
                    ' The False argument keeps the local file after transfer. An exception leaves
                    ' transferResult Nothing, and the check below turns that into the connection
                    ' failure text.
                    transferResult = loSession.PutFiles(_FileName, _UploadPath, False, transferOptions)
                Catch err As Exception

                End Try

                If IsNothing(transferResult) OrElse Not transferResult.IsSuccess Then
                    FtpSessions.AppHelpers.FTPDisconnect(loSession)
                    Return ("Geen verbinding FTP: ")
                End If

                FtpSessions.AppHelpers.FTPDisconnect(loSession)

            Else

                Dim request As System.Net.FtpWebRequest

                Try
                    ' For FtpWebRequest, _UploadPath is the full ftp URI of the target file, and
                    ' the same URI is later queried for its size.
                    request = System.Net.WebRequest.Create(New Uri(_UploadPath))
                Catch ex As Exception
                    cMod.ToDumpFTP("Exception create Uri: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| " & ex.Message)
                    Return ("Geen verbinding FTP: ")
                End Try

                Try
                    ' A credentials failure is only logged, and the request continues.
                    request.Credentials = New System.Net.NetworkCredential(_FTPUser, _FTPPass)
                Catch ex As Exception
                    cMod.ToDumpFTP("Exception credentials: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| " & ex.Message)
                End Try

                request.KeepAlive = False
                request.Proxy = Nothing
                request.Timeout = 20000
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                request.UseBinary = True

                Try
                    ' Length throws when the local file does not exist, so a missing file is
                    ' reported here as no connection.
                    request.ContentLength = _UploadFile.Length
                Catch ex As Exception
                    cMod.ToDumpFTP("Exception contentlength: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| " & ex.Message)
                    Return ("Geen verbinding FTP: ")
                End Try


                Dim file As IO.FileStream
                Dim stream As IO.Stream

                ' The file is copied in 2048-byte chunks.
                Dim bufferLength As Integer = 2048
                Dim buffer(bufferLength - 1) As Byte
                Dim numRead As Integer

                file = _UploadFile.OpenRead()

                Try
                    stream = request.GetRequestStream()
                Catch ex As Exception
                    cMod.ToDumpFTP("Exception requeststream: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| " & ex.Message)
                    ' Each cleanup step has its own Try, so a failure while closing one object
                    ' does not skip the others.
                    Try
                        stream.Close()
                        stream.Dispose()
                    Catch exd As Exception

                    End Try
                    Try
                        file.Close()
                        file.Dispose()
                    Catch exd As Exception

                    End Try
                    Try
                        _UploadFile = Nothing
                    Catch exd As Exception

                    End Try
                    Return ("Geen verbinding FTP: ")
                End Try

                Try
                    numRead = file.Read(buffer, 0, bufferLength)

                    ' Read returns 0 only at end of file. Example: a 5000-byte file is sent as
                    ' 2048, 2048 and 904 bytes.
                    Do Until numRead = 0
                        stream.Write(buffer, 0, numRead)
                        numRead = file.Read(buffer, 0, bufferLength)
                    Loop

                    ' Closing the request stream ends the data transfer before the size query
                    ' runs.
                    stream.Close()
                    stream.Dispose()

                    file.Close()
                    file.Dispose()

                    Dim _URI As String = ""
                    liFileCheckSize = -1

                    Try

                        ' A separate GetFileSize request on the same URI reads the size the server
                        ' now reports, returned in ContentLength.
                        Dim request2 As System.Net.FtpWebRequest = System.Net.WebRequest.Create(New Uri(_UploadPath))
                        request2.Credentials = New System.Net.NetworkCredential(_FTPUser, _FTPPass)
                        request2.KeepAlive = False
                        request2.Proxy = Nothing
                        request2.Timeout = 20000
                        request2.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
                        request2.UseBinary = True

                        Dim response2 As System.Net.FtpWebResponse = CType(request2.GetResponse(), System.Net.FtpWebResponse)

                        liFileCheckSize = response2.ContentLength
                        response2.Close()
                        request2 = Nothing

                    Catch ex As Exception
                        ' Passes 1 to 3 retry. Example: a failure on pass 3 starts pass 4, and a
                        ' failure on pass 4 is logged and returned.
                        If liTeller < 4 Then
                            Continue Do
                        Else
                            cMod.ToDumpFTP("GetFileSize exeption, Path: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| " & ex.Message)
                            Return ("Controle: Geen bestand FTP: " & "[exeption after 3 x]")
                        End If
                    End Try

                    ' -1 here means the server response carried no size, which is treated like a
                    ' failed check.
                    If liFileCheckSize = -1 Then
                        If liTeller < 4 Then
                            Continue Do
                        Else
                            cMod.ToDumpFTP("GetFileSize = -1, Path: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| ")
                            Return ("Controle: Geen bestand FTP: ")
                        End If
                    ElseIf liFileCheckSize > -1 Then
                        ' Example: a local length of 5000 against a remote 4096 triggers another
                        ' full upload until pass 4.
                        If _UploadFile.Length <> liFileCheckSize Then
                            If liTeller < 4 Then
                                Continue Do
                            Else
                                cMod.ToDumpFTP("GetFileSize <> _UploadFile.Length, Path: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser)
                                Return ("Bestand niet geheel doorgezonden naar FTP: ")
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' Errors while copying or closing the streams release what is open and return
                    ' at once, without retrying.
                    Try
                        stream.Close()
                        stream.Dispose()
                    Catch exd As Exception

                    End Try
                    Try
                        file.Close()
                        file.Dispose()
                    Catch exd As Exception

                    End Try
                    Try
                        _UploadFile = Nothing
                    Catch exd As Exception

                    End Try
                    cMod.ToDumpFTP("Exception up- of download, Path: " & _UploadPath & "| bestand: " & _FileName & "| " & "| user: " & _FTPUser & "| " & ex.Message)
                    Return ("Controle: Geen bestand FTP: ")
                End Try

            End If

            ' Reached after a WinSCP upload or after a size check that matched.
            Exit Do

        Loop

        If lsError <> "" Then
            Return ("Controle: Probleem verwerking bestand: " + lsError)
        Else
            ' The success text reports the remote size next to the local length so the caller can
            ' compare them.
            cMod.ToDumpFTP("Controle: geslaagd / Bestand: " & _UploadPath & "/" & _FileName & " van " & liFileCheckSize.ToString & " Grote origineel bestand: " & _UploadFile.Length.ToString)
            Return ("Controle: geslaagd / FTP bestand: " & liFileCheckSize.ToString & " Grote origineel bestand: " & _UploadFile.Length.ToString)
        End If

    End Function

#End Region


End Class

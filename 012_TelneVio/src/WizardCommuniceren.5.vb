Imports System.Xml
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports RALVORIA
Imports MySql

Partial Public Class WizardCommuniceren
    Inherits Form

    ''' <summary>
    ''' Downloads one file over a raw TCP connection to gsServerIP and giFTPPort. Each received
    ''' chunk is written to FtpFileName until exactly FtpFileSize bytes have arrived or 60 seconds
    ''' pass with no incoming data. The shared FtpBusy flag serialises calls: a later caller pumps
    ''' Application.DoEvents until the current one clears it, which happens after a connect failure,
    ''' after an unpack failure and at normal completion. On success the package is extracted into
    ''' gsDirReceived, optionally converted, and the received names are collected in the
    ''' pipe-separated lsVerzonden, with per-index results in lsVerzondenResultaat. Those lists,
    ''' together with gsverwijderd, then drive the status messages sent back through SendMessage,
    ''' ending with [EndReceive] or with an error variant of it.
    ''' </summary>
    Public Sub FtpReceive(ByVal FullName As String, ByVal FileSize As Long)
        If gbMakeDataDump Then ToDump("FtpReceive=" & FullName & "  " & FileSize.ToString())
        ' This is a busy-wait rather than a lock: it only holds off calls that re-enter on the UI
        ' thread while the running transfer pumps messages.
        Do While FtpBusy = True
            Application.DoEvents()
        Loop
        FtpBusy = True

        SystemTimerReset()
        FtpFileName = FullName
        FtpFileSize = FileSize
        myVoortGang.Visible = True
        myVoortGang.text = TEKST(1036)
        myVoortGang.ProgressBarVisible = False
        UpdateVoortgang(myVoortGang)
        'Connect
        If Not FtpClient Is Nothing Then
            Try
                FtpClient.Close()
            Catch : End Try
        End If
        Try
            ' The address family is IPv6 only when the setting is exactly "1"; any other value
            ' uses the default TcpClient.
            If gsGebruikIPV6 = "1" Then
                FtpClient = New TcpClient(AddressFamily.InterNetworkV6)
            Else
                FtpClient = New TcpClient
            End If
            FtpClient.Connect(gsServerIP, giFTPPort)
        Catch
            ' FtpBusy is cleared before rethrowing, otherwise every later call would spin forever
            ' in the wait loop above.
            FtpBusy = False
            Throw
        End Try

        If gbMakeDataDump Then ToDump("Start FtpReceiveClientConnected")
        Dim liCount As Integer = 0
        SystemTimerReset()

        ' gbSendType stays False while receiving and is set back to True at the end, or in the
        ' unpack failure handler.
        gbSendType = False
        Dim TCPStream As NetworkStream = Nothing
        Dim bNoError As Boolean = False
        Try
            FtpClient.Client.EndConnect(Nothing)
        Catch : End Try
        Try
            ' Every early exit jumps to Afsluiten with bNoError still False, so the method ends in
            ' the error reporting branch.
            If Not FtpClient.Client.Connected Then
                GoTo Afsluiten
            End If
        Catch : GoTo Afsluiten : End Try

        Dim ReceivedBytes() As Byte
        Dim totalBytes As Long = 0
        ' Keeps the text after the last backslash, e.g. "C:\in\pkg.zip" gives InStrRev = 6, so
        ' Right(name, 13 - 6) = "pkg.zip"; with no backslash InStrRev is 0 and the whole name is
        ' kept.
        Dim lsNaamBestand As String = Strings.Right(FtpFileName, FtpFileName.Length - InStrRev(FtpFileName, "\"))
        myVoortGang.Visible = True
        myVoortGang.ProgressBarVisible = True
        myVoortGang.text = TEKST(1037) & " " & lsNaamBestand
        ' ProgressBarMax is an Integer, so the byte count is divided by powers of ten until it
        ' fits, e.g. 5,000,000,000 bytes gives liDeler = 10 and a maximum of 500,000,000; the same
        ' divisor scales every progress value below.
        Dim liDeler As Integer = 1
        Do While FtpFileSize / liDeler >= 2147483647
            liDeler = liDeler * 10
        Loop
        myVoortGang.ProgressBarMax = CInt(FtpFileSize / liDeler)
        myVoortGang.ProgressBarValue = 0
        UpdateVoortgang(myVoortGang)

        Try
            Dim BytesExpected As Integer = FtpClient.ReceiveBufferSize
            TCPStream = FtpClient.GetStream()
            Dim dNow As Date = Now()

            If Not TCPStream.CanWrite Or Not TCPStream.CanRead Then
                GoTo Afsluiten
            End If
            ReDim ReceivedBytes(FtpClient.ReceiveBufferSize - 1)

            Dim dNow2 As Date = Now()
            ' The output goes through the class-level fs, which Afsluiten closes; if the file
            ' cannot be opened, nothing is received.
            If Not OpenFileStream(fs, FtpFileName, StreamMode.Write, Priority.Low) Then
                GoTo Afsluiten
            End If
            If TCPStream.CanSeek Then
                If TCPStream.Length = 0 Then
                    GoTo Afsluiten
                End If
            End If
            If Not TCPStream.CanRead Then
                GoTo Afsluiten
            End If

            If gbMakeDataDump Then ToDump("Start ontvangen FtpReceiveClientConnected")

            Dim bytesRead As Integer

            If gbMakeDataDump Then ToDump("totalBytes=" & totalBytes.ToString())
            Dim dNow3 As Date = Now()
            ' Read is only called when DataAvailable is true, so the loop never blocks and keeps
            ' the UI alive. dNow3 holds the time data was last seen, and the loop ends when the
            ' byte count equals FtpFileSize or 60 idle seconds pass. With FtpFileSize = 0 the body
            ' runs once and the loop exits at once.
            Do
                If TCPStream.DataAvailable Then
                    dNow3 = Now()
                    ' The buffer's own length: the socket's buffer size can grow after the ReDim above.
                    bytesRead = TCPStream.Read(ReceivedBytes, 0, ReceivedBytes.Length)
                    totalBytes += bytesRead
                    fs.Write(ReceivedBytes, 0, bytesRead)
                    myVoortGang.Visible = True
                    myVoortGang.ProgressBarValue = CInt(totalBytes / liDeler)
                    UpdateVoortgang(myVoortGang)
                    ' A non-empty read refreshes gdStartTime, while SystemTimerReset runs on every
                    ' pass in which data was reported available.
                    If bytesRead > 0 Then
                        gdStartTime = Now()
                    End If
                    SystemTimerReset()
                End If
                Application.DoEvents()
            Loop While CInt(Now.Subtract(dNow3).TotalSeconds) < 60 And Not (totalBytes = FtpFileSize)

            If gbMakeDataDump Then ToDump("totalBytes: " & totalBytes.ToString())
            If gbMakeDataDump Then ToDump("FtpFileSize: " & FtpFileSize.ToString())
            Application.DoEvents()

            myVoortGang.Visible = True
            ' The bar is forced to full here whether or not every byte arrived; the timeout test
            ' below decides success.
            myVoortGang.ProgressBarValue = myVoortGang.ProgressBarMax
            UpdateVoortgang(myVoortGang)
            Application.DoEvents()

            If gbMakeDataDump Then ToDump("Timeout tijden: " & CInt(Now.Subtract(dNow3).TotalSeconds) & "    " & 60)
            ' Only a loop that ended by idling 60 seconds counts as a failure; finishing on the
            ' byte count leaves bNoError to be set just after this block.
            If CInt(Now.Subtract(dNow3).TotalSeconds) >= 60 Then
                If gbMakeDataDump Then ToDump("TimeOut D")
                GoTo Afsluiten
            End If
        Catch ex As Exception
            If gbMakeDataDump Then ToDump("Error 1 FtpReceiveClientConnected ex=" & ex.Message)
            ' Any exception while receiving or writing also goes to cleanup without marking
            ' success.
            GoTo Afsluiten
        End Try
        bNoError = True

' Cleanup runs on both outcomes. Each Close has its own handler because the stream or file may be
' Nothing or already closed. The three report lists are emptied here so that unpacking and
' reporting start fresh.
Afsluiten:
        If gbMakeDataDump Then ToDump("Close in FtpReceiveClientConnected")
        Try : TCPStream.Close() : Catch : End Try
        Try : FtpClient.Close() : Catch : End Try
        Try : fs.Close() : Catch : End Try
        lsVerzonden = ""
        lsVerzondenResultaat = ""
        gsverwijderd = ""

        If gbMakeDataDump Then ToDump("NoError=" & bNoError)
        If bNoError Then
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1038)
            myVoortGang.ProgressBarVisible = False
            UpdateVoortgang(myVoortGang)
            SystemTimerReset()

            If gbMakeDataDump Then ToDump("Uitpakken=" & gsDirReceived & lsNaamPackageOntvangen)
            Try
                ' The package named lsNaamPackageOntvangen is extracted into gsDirReceived itself.
                ' A False result only shows TEKST(1046) for one second; bNoError stays True, so
                ' the reporting below still runs with whatever lists were built.
                If Unzip(gsDirReceived & lsNaamPackageOntvangen, gsDirReceived, True) Then
                    If gbMakeDataDump Then ToDump("Uitgepakt!")
                    SystemTimerReset()
                    Dim liIndex As Integer
                    Dim lsLine As String
                    Dim liTotalFiles As Integer
                    Dim lbFlagEndFound As Boolean = False
                    Dim liCounter As Integer
                    Dim fs2 As FileStream
                    Dim sr As StreamReader
                    Dim lsLines() As String
                    If gbMakeDataDump Then ToDump("gsDirReceived=" & gsDirReceived)
                    ' DeleteProject.del is read with the system default encoding and then deleted
                    ' before the directory is scanned, so it is never reported as a received file.
                    If File.Exists(gsDirReceived & "DeleteProject.del") Then
                        fs2 = New FileStream(gsDirReceived & "DeleteProject.del", FileMode.Open)
                        sr = New StreamReader(fs2, System.Text.Encoding.Default)
                        lsLines = Split(sr.ReadToEnd(), vbCrLf)
                        sr.Close()
                        fs2.Close()
                        If lsLines.Length > 0 Then
                            For liIndex = 1 To lsLines.Length
                                lsLine = lsLines(liIndex - 1).ToString().Trim()
                                If lsLine <> "" Then
                                    lsLine = Mid(lsLine, 1, Len(lsLine) - 4)
                                End If
                            Next
                        End If
                        File.Delete(gsDirReceived & "DeleteProject.del")
                    End If
                    Dim gsNieuweFile As String
                    Dim lsFileName As String
                    ' liIndex2 is the 1-based position of each *_APEX.XML file in the order it is
                    ' appended to lsVerzonden. SetField stores that file's result under the same
                    ' number, so names and results are read back together by index.
                    If gsFlagEindcontrole Then
                        Dim liIndex2 As Integer
                        Dim lsFileNames As String()
                        Dim lsFile As String
                        Dim bFound As Boolean
                        liCounter = 0
                        liIndex2 = 0
                        lsFileNames = Directory.GetFiles(gsDirReceived, "*_APEX.XML")

                        For Each lsFile In lsFileNames
                            liIndex2 = liIndex2 + 1
                            lsVerzonden &= lsFile & "|"
                            Dim lsFileName2 As String = lsFile.Substring(lsFile.LastIndexOf("\") + 1)
                            myVoortGang.Visible = True
                            myVoortGang.text = TEKST(3402)
                            ' Cuts the 9-character "_APEX.XML" suffix for display, e.g.
                            ' "A12_APEX.XML" becomes "A12".
                            myVoortGang.TextSub = lsFileName2.Substring(0, lsFileName2.Length - 9)
                            myVoortGang.TextSubVisible = True
                            myVoortGang.ProgressBarVisible = False
                            UpdateVoortgang(myVoortGang)
                            SystemTimerReset()
                            Dim apex As RALVORIA.APEX.RALVORIA_ApeX_Functions = New RALVORIA.APEX.RALVORIA_ApeX_Functions("YOUR_PRODUCT_KEY", bFound, gsDirConfig, gsModeProjectTypeApex)
                            ' When bFound comes back False, the object is only disposed and the
                            ' file gets no result field, although its name is already in
                            ' lsVerzonden.
                            If bFound = False Then
                                Try : apex.Dispose() : Catch : End Try
                            Else
                                With apex
                                    .TimeOutAccept = 10
                                    .SoftwareNaam = gsSoftwareNaam
                                    .Icon = Me.Icon
                                    .ConversionType = RALVORIA.APEX.RALVORIA_ApeX_Functions.DataConversionType.xmlToAsb
                                    .ShowMessage = False
                                    If gbMakeDataDump Then .LogFile = gsDirConfig & gsNameLogFile
                                End With

                                Dim CreateASBFileFromApexXML_Result As RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateASBFileFromApexXML_Result = apex.CreateASBFileFromApexXml(lsFile, "ECB", gsDirReceived, "", Nothing)

                                ' Any non-zero Code counts as a failed conversion. The counter is
                                ' incremented before ReDim Preserve, so each new entry lands at
                                ' the new top index of both parallel arrays, and name and code
                                ' share that index.
                                If CreateASBFileFromApexXML_Result.Code <> 0 Then
                                    If gbMakeDataDump Then ToDump("error during conversion of APEX.XML to ASB" & vbNewLine & CStr(CreateASBFileFromApexXML_Result.Code) & vbNewLine & CreateASBFileFromApexXML_Result.Message)

                                    liNrReceivedFilesError += 1
                                    ReDim Preserve lsReceivedFilesError(liNrReceivedFilesError)
                                    ReDim Preserve lsReceivedFilesErrorCode(liNrReceivedFilesError)
                                    lsReceivedFilesError(liNrReceivedFilesError) = lsFile.Substring(lsFile.LastIndexOf("\") + 1)
                                    lsReceivedFilesErrorCode(liNrReceivedFilesError) = CStr(CreateASBFileFromApexXML_Result.Code) & "|" & CreateASBFileFromApexXML_Result.Message
                                    SetField(lsVerzondenResultaat, CStr(liIndex2), "ERRORCONVERSION")

                                    Dim lsNaamASB As String = lsFile.Substring(lsFile.LastIndexOf("\") + 1)
                                    lsNaamASB = lsNaamASB.Substring(0, lsNaamASB.Length - 9)
                                    AddVoortgang("        > " & lsNaamASB & ": " & TEKST(3401), False)

                                    ' The .ECB name is formed from the full XML path minus its
                                    ' 9-character suffix, e.g. "C:\r\A12_APEX.XML" gives
                                    ' "C:\r\A12.ECB"; a failed delete is ignored.
                                    Dim lsNaamECB As String = lsFile.Substring(0, lsFile.Length - 9) & ".ECB"
                                    Try
                                        File.Delete(lsNaamECB)
                                    Catch ex As Exception

                                    End Try
                                Else
                                    SetField(lsVerzondenResultaat, CStr(liIndex2), "OK")
                                    liNrReceivedFilesOK += 1
                                    ReDim Preserve lsReceivedFilesOK(liNrReceivedFilesOK)
                                    lsReceivedFilesOK(liNrReceivedFilesOK) = lsFileName2
                                End If

                                Try
                                    apex.Dispose()
                                    apex = Nothing
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    End If
                    myVoortGang.Visible = True
                    myVoortGang.text = TEKST(1038)
                    myVoortGang.TextSub = ""
                    myVoortGang.ProgressBarVisible = False
                    UpdateVoortgang(myVoortGang)
                    SystemTimerReset()

                    ' The file count chooses the display: five files or fewer show text only,
                    ' while more show a bar stepped once per file in the loop below.
                    liCounter = 0
                    Dim strFile As String
                    For Each strFile In Directory.GetFiles(gsDirReceived)
                        liCounter += 1
                    Next
                    If gbMakeDataDump Then ToDump("liNrFiles=" & liCounter.ToString())
                    If liCounter <= 5 Then
                        myVoortGang.Visible = True
                        myVoortGang.text = TEKST(1038)
                        myVoortGang.ProgressBarVisible = False
                        UpdateVoortgang(myVoortGang)
                    Else
                        myVoortGang.Visible = True
                        myVoortGang.text = TEKST(1038)
                        myVoortGang.ProgressBarVisible = True
                        myVoortGang.ProgressBarMax = liCounter
                        myVoortGang.ProgressBarValue = 0
                        UpdateVoortgang(myVoortGang)
                    End If
                    liIndex = 0
                    For Each lsFileName In Directory.GetFiles(gsDirReceived)
                        SystemTimerReset()
                        gdStartTime = Now()
                        If liCounter > 5 Then
                            liIndex += 1
                            myVoortGang.Visible = True
                            myVoortGang.ProgressBarValue = liIndex
                            UpdateVoortgang(myVoortGang)
                        End If
                        If gbMakeDataDump Then ToDump("lsFileName=" & lsFileName)
                        gsNieuweFile = ""
                        ' Only files with the ASB extension are reported here. When end checks are
                        ' on, an ASB whose matching "_APEX.XML" path is already listed is skipped,
                        ' so a converted file is reported once, under its XML name. For example
                        ' "C:\r\A12.ASB" is looked up as "c:\r\a12_apex.xml".
                        If lsFileName.ToUpper.EndsWith("." & gsASBExtension.ToUpper()) Then
                            If gsFlagEindcontrole = True Then
                                Dim lsApexFile As String = lsFileName.Substring(0, lsFileName.Length - 4) & "_APEX.XML"

                                ' Both sides are lowercased and wrapped in pipes, so only a whole
                                ' entry matches, never part of a longer name.
                                If ("|" & lsVerzonden.ToLower & "|").IndexOf("|" & lsApexFile.ToLower & "|") < 0 Then
                                    lsVerzonden &= lsFileName & "|"
                                End If
                            Else
                                lsVerzonden &= lsFileName & "|"
                            End If
                        End If
                        If gbMakeDataDump Then ToDump("lsFileName New=" & gsNieuweFile)
                        If File.Exists(gsNieuweFile) Then
                            If gbMakeDataDump Then ToDump("Delete")
                            File.Delete(gsNieuweFile)
                        End If

                        If gsNieuweFile <> "" Then
                            If gbMakeDataDump Then ToDump("Move=" & lsFileName & " > " & gsNieuweFile)
                            File.Move(lsFileName, gsNieuweFile)
                        End If
                    Next
                Else
                    If gbMakeDataDump Then ToDump("Fout: " & TEKST(1046))
                    myVoortGang.Visible = True
                    myVoortGang.text = TEKST(1046)
                    myVoortGang.ProgressBarVisible = False
                    UpdateVoortgang(myVoortGang)
                    Threading.Thread.Sleep(1000)
                End If
            Catch
                ' On an unpack or conversion exception both flags are restored before rethrowing,
                ' so no result messages are sent for this transfer.
                FtpBusy = False
                gbSendType = True
                Throw
            End Try
            If gbMakeDataDump Then ToDump("Verder")
            myVoortGang.Visible = False
            UpdateVoortgang(myVoortGang)
        Else
            ' A failed transfer flashes TEKST(1035), hides the progress display and clears
            ' gbVerzendenActief.
            If gbMakeDataDump Then ToDump("Verbindings fout!")
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1035)
            myVoortGang.ProgressBarVisible = False
            UpdateVoortgang(myVoortGang)
            myVoortGang.Visible = False
            UpdateVoortgang(myVoortGang)
            gbVerzendenActief = False
        End If
        If gbMakeDataDump Then ToDump("Verder 2")
        FtpBusy = False
        gbSendType = True
        SystemTimerReset()

        If bNoError = False Then
            ' The failure report is an [EndReceive] marker carrying "ERROR!"; lbCommAccepted is
            ' still set, with the error texts stored for the caller.
            SendMessage("[EndReceive]ERROR!" & gsNickName & vbCrLf)
            lbCommAccepted = True
            lsCommError = TEKST(1126)
            lsCommErrorShort = TEKST(1127)
        Else
            Dim liCounter As Integer = 0
            Dim lsFileName As String
            ToDump("lsVerwijderd=" & gsverwijderd)
            ' Fields are read by 1-based index and the loop stops at the first empty one, sending
            ' one [Deleted] message per name.
            Do While True
                liCounter += 1
                lsFileName = GetField(gsverwijderd, CStr(liCounter))
                If lsFileName = "" Then
                    Exit Do
                End If

                SendMessage("[Deleted]" & gsNickName & "|" & lsFileName & "|" & gsSoftwarenaamComm & vbCrLf)
            Loop

            Dim lsVerzondenResultaatopdracht As String
            liCounter = 0
            ToDump("lsVerzonden=" & lsVerzonden)
            ToDump("lsVerzondenResultaat=" & lsVerzondenResultaat)
            ' Name and result are taken at the same index. An ASB entry added without conversion
            ' has no result stored by this method, so its message carries whatever the result list
            ' holds at that position.
            Do While True
                liCounter += 1
                lsFileName = GetField(lsVerzonden, CStr(liCounter))
                lsVerzondenResultaatopdracht = GetField(lsVerzondenResultaat, CStr(liCounter))
                If lsFileName = "" Then
                    Exit Do
                End If
                Dim lsOpdrachtNr As String = ""
                SendMessage("[Received]" & gsNickName & "|" & lsFileName & "|" & gsSoftwarenaamComm & "|" & lsOpdrachtNr & "|" & lsVerzondenResultaatopdracht & "|" & vbCrLf)
            Loop

            ' Each kind of delivered update is announced with its own tagged message so the
            ' receiving side can act on it separately.
            If File.Exists(gsDirReceived & gsExecutableName) Then
                SendMessage("[ReceivedEXE]" & gsNickName & "|" & gsSoftwarenaamComm & "|" & gsExecutableName & "|" & vbCrLf)
            End If
            If File.Exists(gsDirReceived & gsExecutableName2016) Then
                SendMessage("[ReceivedEXE]" & gsNickName & "|" & gsSoftwarenaamComm & "|" & gsExecutableName2016 & "|" & vbCrLf)
            End If
            ' Either updater file triggers the same message, which always names "RALVORIA
            ' Updater.exe".
            If File.Exists(gsDirReceived & "RALVORIA UpdaterDT.exe") Or File.Exists(gsDirReceived & "RALVORIA Updater.exe") Then
                SendMessage("[ReceivedUPD]" & gsNickName & "|" & gsSoftwarenaamComm & "|RALVORIA Updater.exe|" & vbCrLf)
            End If
            If File.Exists(gsDirReceived & "CONFIG.ZIP") Then
                SendMessage("[ReceivedCONFIG]" & gsNickName & "|" & gsSoftwarenaamComm & "|" & vbCrLf)
            End If
            If File.Exists(gsDirReceived & "DATABASE.ZIP") Then
                SendMessage("[ReceivedDATABASE]" & gsNickName & "|" & gsSoftwarenaamComm & "|" & vbCrLf)
            End If

            ' Any one of these program, library or data files is enough for a single
            ' [ReceivedPROGRAM] message.
            If File.Exists(gsDirReceived & "PROGRAM.ZIP") Or
                File.Exists(gsDirReceived & "MelleRia.dll") Or
                File.Exists(gsDirReceived & "IxdeRa.dll") Or
                File.Exists(gsDirReceived & gsExecutableRapportage) Or
                File.Exists(gsDirReceived & "GCSCAM.dll") Or
                File.Exists(gsDirReceived & "Asbestrp.exe") Or
                File.Exists(gsDirReceived & "DalneRia.dll") Or
                File.Exists(gsDirReceived & gsExecutableRapportage & ".config") Or
                File.Exists(gsDirReceived & gsExecutableName & ".config") Or
                File.Exists(gsDirReceived & "RALVORIA Graphics Marker.dll") Or
                File.Exists(gsDirReceived & "RALVORIA_APEX.dll") Or
                File.Exists(gsDirReceived & "MarkerStarter.exe") Or
                File.Exists(gsDirReceived & "Interop.LogicNPLicensing.dll") Or
                File.Exists(gsDirReceived & "AxInterop.LogicNPLicensing.dll") Or
                File.Exists(gsDirReceived & "BRABEVIO.dll") Or
                File.Exists(gsDirReceived & "RALVORIA.APEX.dll") Or
                File.Exists(gsDirReceived & "RALVORIA.General.dll") Or
                File.Exists(gsDirReceived & gsExecutableName2016) Or
                File.Exists(gsDirReceived & gsExecutableRapportage & ".config") Or
                File.Exists(gsDirReceived & "PROBEC.CRY") Or
                File.Exists(gsDirReceived & "ASBESTOF.CRY") Then
                SendMessage("[ReceivedPROGRAM]" & gsNickName & "|" & gsSoftwarenaamComm & "|" & vbCrLf)
            End If

            ' Sent only after all per-file and per-type messages, which marks the successful end
            ' of this receive.
            SendMessage("[EndReceive]" & gsNickName & vbCrLf)
            lbCommAccepted = True
        End If
    End Sub

End Class

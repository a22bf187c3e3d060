' Sends a local file as raw bytes over TCP to the configured server and port, shows progress in
' the shared myVoortGang display and deletes the file once it has been written out. FtpSend
' connects synchronously and streams the file in chunks the size of the receive buffer.
' FtpSendClientConnected completes a connect that is already under way, loads the whole file into
' memory and writes it in slices. Both share FtpClient, FtpFileName, FtpBusy and gdStartTime. On
' success each sets Done; on failure each ends at DeleteClientPart, which closes everything,
' clears FtpClient and shows a message box. FtpFinished then waits up to 60 seconds for Done
' before sending an [EndProject] line through SendMessage.
Option Explicit On

Imports System.IO
Imports System.Threading
Imports IxdeRa.Utils

Partial Public Class WizardCommuniceren
    Inherits Form

    'FTP

    'FTP
    Sub FtpSend(ByVal FullName As String)
        If gbMakeDataDump Then ToDump("FtpSend=" + FullName)
        SystemTimerReset()
        FtpFileName = FullName
        myVoortGang.text = TEKST(1036)
        myVoortGang.ProgressBarVisible = False
        myVoortGang.Visible = True
        UpdateVoortgang(myVoortGang)
        ' Closes any client left from an earlier transfer before a new one is created; errors from
        ' closing it are ignored.
        If FtpClient Is Nothing = False Then
            Try
                FtpClient.Close()
            Catch
            End Try
        End If
        If gbMakeDataDump Then ToDump("gsGebruikIPV6=" + gsGebruikIPV6)
        ' The IPv6 setting is a string flag, and only the exact value "1" selects an IPv6 socket.
        If gsGebruikIPV6 = "1" Then
            FtpClient = New System.Net.Sockets.TcpClient(System.Net.Sockets.AddressFamily.InterNetworkV6)
        Else
            FtpClient = New System.Net.Sockets.TcpClient
        End If
        gdStartTime = Now
        If gbMakeDataDump Then ToDump("gsServerIP=" + gsServerIP)
        If gbMakeDataDump Then ToDump("giFTPPort=" + CType(giFTPPort, String))
        ' The connect sits outside the Try, so a refused or unreachable server raises an exception
        ' to the caller instead of reaching DeleteClientPart.
        FtpClient.Connect(gsServerIP, giFTPPort)
        Dim nws As Net.Sockets.NetworkStream = Nothing
        Dim fs As FileStream = Nothing

        Try
            Dim buffersize As Integer = FtpClient.ReceiveBufferSize
            If gbMakeDataDump Then ToDump("BufferSize=" + buffersize.ToString)
            nws = FtpClient.GetStream

            If nws.CanWrite = False Or nws.CanRead = False Then
                If gbMakeDataDump Then ToDump("FtpSendClientConnected: nws.CanRead false")
                GoTo DeleteClientPart
            End If
            fs = New FileStream(FtpFileName, FileMode.Open, FileAccess.Read)
            ' A VB array bound is the upper index, so this holds buffersize + 1 bytes, while each
            ' read fills at most buffersize of them.
            Dim RecieveBuffer(buffersize) As Byte

            If gbMakeDataDump Then ToDump("Show progress")
            ' Keeps only the part after the last backslash: for "C:\data\a.zip" (length 13, last
            ' backslash at 8), Right takes 5 characters, giving "a.zip". With no backslash,
            ' InStrRev returns 0 and the whole name is kept.
            Dim t2 As String = Microsoft.VisualBasic.Right(FtpFileName, FtpFileName.Length - InStrRev(FtpFileName, "\"))
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1033) & " " & t2
            ' Divides the file length by powers of ten until it fits below Int32.MaxValue, because
            ' the progress bar works in scaled units. For a 5,000,000,000-byte file, scale becomes
            ' 10 and the maximum is 500,000,000.
            Dim scale As Integer = 1
            While (fs.Length / scale) >= 2147483647
                scale *= 10
            End While
            myVoortGang.ProgressBarMax = fs.Length / scale
            myVoortGang.ProgressBarValue = 0
            myVoortGang.ProgressBarVisible = True
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)
            If gbMakeDataDump Then ToDump("Start sending bytes fs.Length=" + fs.Length.ToString)
            ' Reads ahead once, so the loop writes the current chunk and then fetches the next; a
            ' zero return ends the loop at end of file.
            Dim rc As Integer = fs.Read(RecieveBuffer, 0, buffersize)
            Dim p As Long = 0
            While rc > 0
                nws.Write(RecieveBuffer, 0, rc)
                nws.Flush()
                rc = fs.Read(RecieveBuffer, 0, buffersize)
                p += buffersize
                SystemTimerReset()
                ' The timer and start time are refreshed after every chunk, so they track the last
                ' progress rather than the start of the transfer.
                gdStartTime = Now
                myVoortGang.Visible = True
                myVoortGang.ProgressBarValue = p / scale
                myVoortGang.TextSubVisible = False
                UpdateVoortgang(myVoortGang)
            End While
            'wacht om zeker te zijn dat alle data verstuurd is, gezien je framework geen '"SendBufferEmpty" property heeft ..
            For t As Integer = 1 To 20
                System.Threading.Thread.Sleep(10)
                Application.DoEvents()
            Next
            myVoortGang.Visible = True
            ' After the loop the bar is set to the full scaled length, so it always ends full
            ' whatever the running count reached.
            myVoortGang.ProgressBarValue = fs.Length / scale
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)
            For t As Integer = 1 To 20
                System.Threading.Thread.Sleep(10)
                Application.DoEvents()
            Next
            If gbMakeDataDump Then ToDump("Next 1")

            myVoortGang.Visible = True
            myVoortGang.ProgressBarValue = myVoortGang.ProgressBarMax
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)

            If gbMakeDataDump Then ToDump("Close in FtpSendClientConnected")
            fs.Close()
            nws.Close()
            FtpClient.Close()
        Catch ex As Exception
            If gbMakeDataDump Then ToDump("FtpSendClientConnected: fout tijdens versturen data " + ex.Message.ToString)
            GoTo DeleteClientPart
        End Try
        ' delete file

        gdStartTime = Now
        myVoortGang.Visible = True
        myVoortGang.text = TEKST(1034)
        myVoortGang.TextSubVisible = False
        UpdateVoortgang(myVoortGang)
        ' Blocks the UI thread for one second so the success text stays visible before the display
        ' is hidden.
        System.Threading.Thread.Sleep(1000)
        myVoortGang.Visible = False
        UpdateVoortgang(myVoortGang)

        frmTcpVoortgang.Visible = False
        ' A file that cannot be deleted is only logged; the transfer still counts as successful.
        Try
            'delete file
            System.IO.File.Delete(FtpFileName)
        Catch ex As Exception
            If gbMakeDataDump Then ToDump("FtpSendClientConnected: file niet te verwijderen:" + FtpFileName + "  " + ex.Message.ToString)
        End Try
        SystemTimerReset()
        ' Done is what FtpFinished polls for, and it is set only on this success path.
        Done = True
        FtpBusy = False
        If gbMakeDataDump Then ToDump("Verlaat FtpSendClientConnected")
        Exit Sub
DeleteClientPart:

        ' Failure path, reached from the stream check or the Catch. fs and nws may still be
        ' Nothing here, so each Close sits in its own empty Try.
        myVoortGang.Visible = True
        myVoortGang.text = TEKST(1035)
        myVoortGang.ProgressBarVisible = False
        myVoortGang.TextSubVisible = False
        UpdateVoortgang(myVoortGang)
        System.Threading.Thread.Sleep(1000)
        myVoortGang.Visible = False
        UpdateVoortgang(myVoortGang)

        frmTcpVoortgang.Visible = False
        If gbMakeDataDump Then ToDump("Close 2 in FtpSendClientConnected")
        Try
            fs.Close()

        Catch
        End Try
        Try
            nws.Close()
        Catch
        End Try
        Try
            FtpClient.Close() 'Client sluiten
        Catch
        End Try
        fs = Nothing
        nws = Nothing
        ' Clearing FtpClient means the next FtpSend skips the Close call and builds a fresh
        ' client.
        FtpClient = Nothing
        gbVerzendenActief = False
        MessageBox.Show(TEKST(1052), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        FtpBusy = False
        ' Resets the send-active and web-check flags so other code does not treat a transfer as
        ' still running.
        gbTestWebAvailabilityCheck = False
        If gbMakeDataDump Then ToDump("FtpSend Einde")
    End Sub
    Sub FtpSendClientConnected(ByVal ar As System.IAsyncResult)
        If gbMakeDataDump Then ToDump("FtpSendClientConnected")
        ' Pumps messages until no other transfer holds FtpBusy, then claims it. The wait runs on
        ' the same thread, so the other transfer can only release the flag from code run inside
        ' DoEvents.
        Do While FtpBusy = True
            Application.DoEvents()
        Loop
        FtpBusy = True
        SystemTimerReset()
        gdStartTime = Now
        Dim nws As Net.Sockets.NetworkStream = Nothing
        Dim fs As FileStream = Nothing
        Try
            ' Completes the pending connect. Any exception here is swallowed, and the Connected
            ' check below decides whether the send goes ahead.
            FtpClient.Client.EndConnect(ar)
        Catch
        End Try
        If FtpClient Is Nothing Then
            If gbMakeDataDump Then ToDump("FtpSendClientConnected: FTPClient niet bestaand")
        Else
            If FtpClient.Client.Connected = False Then
                If gbMakeDataDump Then ToDump("FtpSendClientConnected: FtpClient niet connected")
            Else

                Try
                    Dim buffersize As Integer = FtpClient.ReceiveBufferSize
                    If gbMakeDataDump Then ToDump("BufferSize=" + buffersize.ToString)
                    nws = FtpClient.GetStream

                    If nws.CanWrite = False Or nws.CanRead = False Then
                        If gbMakeDataDump Then ToDump("FtpSendClientConnected: nws.CanRead false")
                        GoTo DeleteClientPart
                    End If
                    fs = New FileStream(FtpFileName, FileMode.Open, FileAccess.Read)
                    ' Sizes the buffer to the exact file length. CInt fails for files above
                    ' Int32.MaxValue bytes, and that exception lands in the Catch and so on the
                    ' failure path.
                    Dim RecieveBuffer(CInt(fs.Length) - 1) As Byte
                    Dim t2 As String = Microsoft.VisualBasic.Right(FtpFileName, FtpFileName.Length - InStrRev(FtpFileName, "\"))
                    myVoortGang.Visible = True
                    myVoortGang.text = TEKST(1033) & " " & t2
                    myVoortGang.ProgressBarMax = fs.Length
                    myVoortGang.ProgressBarValue = 0
                    myVoortGang.ProgressBarVisible = True
                    myVoortGang.TextSubVisible = False
                    UpdateVoortgang(myVoortGang)

                    ' The whole file is read in one call; the loop below only slices the buffer.
                    Dim rc As Integer = fs.Read(RecieveBuffer, 0, RecieveBuffer.Length)
                    Dim p As Integer = 0
                    ' Loops over fs.Length \ buffersize + 1 slices, and each one writes either a
                    ' full buffersize or whatever is left. With 10000 bytes and a 4096 buffer it
                    ' writes 4096 at 0, 4096 at 4096 and 1808 at 8192, so p ends at 10000. When
                    ' the length is an exact multiple, the last slice writes zero bytes.
                    For i As Integer = 0 To CInt(fs.Length \ buffersize) Step 1
                        If (fs.Length - (i * buffersize)) > buffersize Then
                            nws.Write(RecieveBuffer, (i * buffersize), buffersize)
                            p += buffersize
                        Else
                            nws.Write(RecieveBuffer, (i * buffersize), CInt(fs.Length) - (i * buffersize))
                            p += CInt(fs.Length) - i * buffersize
                        End If
                        SystemTimerReset()
                        gdStartTime = Now
                        myVoortGang.Visible = True
                        myVoortGang.ProgressBarValue = p
                        myVoortGang.TextSubVisible = False
                        UpdateVoortgang(myVoortGang)
                    Next
                    If gbMakeDataDump Then ToDump("Close in FtpSendClientConnected")
                    fs.Close()
                    nws.Close()
                    ' Closing the client ends the connection, which is how the receiver learns
                    ' that the file is complete.
                    FtpClient.Close() 'Client sluiten
                Catch ex As Exception
                    If gbMakeDataDump Then ToDump("FtpSendClientConnected: fout tijdens versturen data " + ex.Message.ToString)
                    GoTo DeleteClientPart
                End Try
                ' delete file
                gdStartTime = Now
                myVoortGang.Visible = True
                myVoortGang.text = TEKST(1034)
                myVoortGang.TextSubVisible = False
                UpdateVoortgang(myVoortGang)
                System.Threading.Thread.Sleep(1000)
                myVoortGang.Visible = False
                UpdateVoortgang(myVoortGang)


                frmTcpVoortgang.Visible = False
                Try
                    'delete file
                    System.IO.File.Delete(FtpFileName)
                Catch ex As Exception
                    If gbMakeDataDump Then ToDump("FtpSendClientConnected: file niet te verwijderen:" + FtpFileName + "  " + ex.Message.ToString)
                End Try

                SystemTimerReset()
                Done = True
                FtpBusy = False
                If gbMakeDataDump Then ToDump("Verlaat FtpSendClientConnected")
                Exit Sub
            End If
        End If
' Also reached directly when FtpClient is Nothing or not connected, in which case fs and nws are
' still Nothing.
DeleteClientPart:

        myVoortGang.Visible = True
        myVoortGang.text = TEKST(1035)
        myVoortGang.ProgressBarVisible = False
        myVoortGang.TextSubVisible = False
        UpdateVoortgang(myVoortGang)
        System.Threading.Thread.Sleep(1000)
        myVoortGang.Visible = False
        UpdateVoortgang(myVoortGang)


        frmTcpVoortgang.Visible = False
        If gbMakeDataDump Then ToDump("Close 2 in FtpSendClientConnected")
        Try
            fs.Close()

        Catch
        End Try
        Try
            nws.Close()
        Catch
        End Try
        Try
            FtpClient.Close() 'Client sluiten
        Catch
        End Try
        fs = Nothing
        nws = Nothing
        FtpClient = Nothing
        gbVerzendenActief = False
        MessageBox.Show(TEKST(1052), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        FtpBusy = False
        gbTestWebAvailabilityCheck = False

    End Sub

    Sub FtpFinished()
        If gbMakeDataDump Then ToDump("FtpFinished")
        SystemTimerReset()
        ' Declared locally, so this timeout and the 500 ms wait below use their own clock and
        ' never change the shared gdStartTime field.
        Dim gdStartTime As Date = Now 'start van transmissie
        ' Polls Done while pumping messages, giving a send routine up to 60 seconds to set it.
        Do While Now.Subtract(gdStartTime).TotalSeconds < 60
            If Done = True Then
                Exit Do
            Else
                Application.DoEvents()
            End If
        Loop
        ' A timeout leaves without sending the end marker and without changing lbCommAccepted or
        ' gbVerzendenActief.
        If Now.Subtract(gdStartTime).TotalSeconds >= 60 Then
            If gbMakeDataDump Then ToDump("TimeOut E")
            Exit Sub
        End If
        myVoortGang.text = TEKST(1047)
        myVoortGang.ProgressBarVisible = False
        UpdateVoortgang(myVoortGang)
        SystemTimerReset()
        gdStartTime = Now

        ' Announces the end of the project on the message channel only after the file transfer has
        ' finished.
        SendMessage("[EndProject]" + vbNewLine)

        ' Spins for 500 ms without pumping messages, so the window does not repaint during this
        ' pause.
        Do While Now.Subtract(gdStartTime).TotalMilliseconds < 500
        Loop
        myVoortGang.Visible = False
        myVoortGang.text = ""
        myVoortGang.ProgressBarVisible = False
        UpdateVoortgang(myVoortGang)

        On Error Resume Next

        On Error GoTo 0
        ' Marks the communication as accepted and the sending phase as over.
        lbCommAccepted = True
        gbVerzendenActief = False
    End Sub
End Class

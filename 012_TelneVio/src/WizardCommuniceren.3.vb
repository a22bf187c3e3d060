' Copies photo-related files into the send folder, runs the communication wizard screen, zips and
' unzips packages, and handles the text protocol exchanged with a server over a TCP client.
' CopySubFotoBestanden calls CopyPhotoToSendFolder once per companion file and records each copied
' source and destination in parallel arrays. Incoming socket data arrives in ReceiveMessage on a
' background thread, is marshalled to the UI thread and parsed by UpdateHistory, which sets flags
' (lbCommAccepted, lbCommVerworpen) that the accept loop in Button2_Click polls with DoEvents.
' Long loops reset gdStartTime and call DoEvents so the accept loop's timeout clock restarts and
' the screen keeps repainting.
Partial Public Class WizardCommuniceren
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks for the four companion files of a photo (.GDT and .JHT next to it, _Thumb.JHT and
    ''' _Thumb.JPG in the Thumb subfolder of lsDir) and copies each one found to the send folder.
    ''' lsFileWerk2 must contain a dot, because everything from the last dot on is cut off:
    ''' "IMG01.jpg" becomes "IMG01", so "IMG01.GDT", "IMG01.JHT", "IMG01_Thumb.JHT" and
    ''' "IMG01_Thumb.JPG" are tried. lsDir must end with a path separator because names are appended
    ''' directly.
    ''' </summary>
    Public Sub CopySubFotoBestanden(lsFileWerk2 As String, lsDir As String, ByRef liNrVerwijderFiles As Integer, ByRef lsVerwijderFilesOrg() As String, ByRef lsVerwijderFilesSend() As String)
        Dim lsReturn As String
        lsFileWerk2 = lsFileWerk2.Substring(0, lsFileWerk2.LastIndexOf("."))
        lsReturn = CopyPhotoToSendFolder(lsFileWerk2 & ".GDT", lsDir)
        If lsReturn <> "" Then
            ' Each hit raises the counter first and stores at that index, so with a count of 0 on
            ' entry the first file lands at index 1 and index 0 stays unused; both arrays always
            ' keep the same upper bound.
            liNrVerwijderFiles = liNrVerwijderFiles + 1
            ReDim Preserve lsVerwijderFilesOrg(liNrVerwijderFiles)
            ReDim Preserve lsVerwijderFilesSend(liNrVerwijderFiles)
            lsVerwijderFilesOrg(liNrVerwijderFiles) = lsReturn
            ' Records the destination under the same name CopyPhotoToSendFolder used, so the two
            ' arrays pair each source with its copy in the send folder.
            lsVerwijderFilesSend(liNrVerwijderFiles) = ProperPath(gsDirSend) & lsFileWerk2 & ".GDT"
        End If
        lsReturn = CopyPhotoToSendFolder(lsFileWerk2 & ".JHT", lsDir)
        If lsReturn <> "" Then
            liNrVerwijderFiles = liNrVerwijderFiles + 1
            ReDim Preserve lsVerwijderFilesOrg(liNrVerwijderFiles)
            ReDim Preserve lsVerwijderFilesSend(liNrVerwijderFiles)
            lsVerwijderFilesOrg(liNrVerwijderFiles) = lsReturn
            lsVerwijderFilesSend(liNrVerwijderFiles) = ProperPath(gsDirSend) & lsFileWerk2 & ".JHT"
        End If
        lsReturn = CopyPhotoToSendFolder(lsFileWerk2 & "_Thumb.JHT", lsDir & "Thumb\")
        If lsReturn <> "" Then
            liNrVerwijderFiles = liNrVerwijderFiles + 1
            ReDim Preserve lsVerwijderFilesOrg(liNrVerwijderFiles)
            ReDim Preserve lsVerwijderFilesSend(liNrVerwijderFiles)
            lsVerwijderFilesOrg(liNrVerwijderFiles) = lsReturn
            lsVerwijderFilesSend(liNrVerwijderFiles) = ProperPath(gsDirSend) & lsFileWerk2 & "_Thumb.JHT"
        End If
        lsReturn = CopyPhotoToSendFolder(lsFileWerk2 & "_Thumb.JPG", lsDir & "Thumb\")
        If lsReturn <> "" Then
            liNrVerwijderFiles = liNrVerwijderFiles + 1
            ReDim Preserve lsVerwijderFilesOrg(liNrVerwijderFiles)
            ReDim Preserve lsVerwijderFilesSend(liNrVerwijderFiles)
            lsVerwijderFilesOrg(liNrVerwijderFiles) = lsReturn
            lsVerwijderFilesSend(liNrVerwijderFiles) = ProperPath(gsDirSend) & lsFileWerk2 & "_Thumb.JPG"
        End If
    End Sub

    ''' <summary>
    ''' Returns the full path of the source file that was found, or "" when the name is empty or no
    ''' candidate exists. The return is filled even when the copy is skipped because a file with
    ''' that name is already in the send folder, so callers still register it.
    ''' </summary>
    Public Function CopyPhotoToSendFolder(lsFilenaam As String, lsDir As String) As String  'Copieert foto naar gsDirSend 3008.001
        Dim lsPutSourceFile As String
        Dim lsReturn As String

        lsReturn = ""
        If lsFilenaam = "" Then
            Return lsReturn 'Dit moet kunnen.
        End If
        lsPutSourceFile = ""
        ' Search order is lsDir, then gsDirProject, then gsDirProject with .jpg, .bmp or .gif
        ' appended; the first existing file wins. For example, if only gsDirProject has
        ' "IMG01.GDT.jpg", that file is copied and stored in the send folder as "IMG01.GDT".
        If IO.File.Exists(lsDir & lsFilenaam) Then
            lsPutSourceFile = lsDir & lsFilenaam
        Else
            If IO.File.Exists(gsDirProject & lsFilenaam) Then '3008.001
                lsPutSourceFile = gsDirProject & lsFilenaam
            Else
                If IO.File.Exists(gsDirProject & lsFilenaam & ".jpg") Then
                    lsPutSourceFile = gsDirProject & lsFilenaam & ".jpg"
                Else
                    If IO.File.Exists(gsDirProject & lsFilenaam & ".bmp") Then
                        lsPutSourceFile = gsDirProject & lsFilenaam & ".bmp"
                    Else
                        If IO.File.Exists(gsDirProject & lsFilenaam & ".gif") Then
                            lsPutSourceFile = gsDirProject & lsFilenaam & ".gif"
                        End If
                    End If
                End If
            End If
        End If
        If lsPutSourceFile <> "" Then
            ' An existing destination is never overwritten; the skip is only logged, and the found
            ' source path is still returned.
            If Not IO.File.Exists(ProperPath(gsDirSend) & lsFilenaam) Then
                IO.File.Copy(lsPutSourceFile, ProperPath(gsDirSend) & lsFilenaam)
            Else
                ToDump("CopyPhotoToSendFolder staat er al: " & lsFilenaam)
            End If
            lsReturn = lsPutSourceFile
        Else
            ToDump("CopyPhotoToSendFolder niet verwerk: " & lsFilenaam)
        End If
        Return lsReturn
    End Function

    ''' <summary>
    ''' Appends a progress line to the visible list and always to lstVoortgangBack as well, so the
    ''' back list keeps every message even when the visible one replaces its last line. ReplaceLast
    ''' needs at least one item in lstVoortgang, because it writes to index Count - 1.
    ''' </summary>
    Public Sub AddVoortgang(lsTekst As String, Optional ReplaceLast As Boolean = False)
        If IsNothing(lsTekst) Then
            lsTekst = ""
        End If
        lstVoortgangBack.Items.Add(lsTekst)
        If ReplaceLast Then
            lstVoortgang.Items(lstVoortgang.Items.Count - 1) = lsTekst
        Else
            lstVoortgang.Items.Add(lsTekst)
        End If
        ' Scrolls the newest line into view, and DoEvents repaints it while the caller is still
        ' busy on the UI thread.
        lstVoortgang.TopIndex = lstVoortgang.Items.Count - 1
        Application.DoEvents()
        ToDump("AddVoortgang= " & lsTekst)
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As System.EventArgs) Handles btnQuit.Click
        Close()
    End Sub

    Private Sub tmrSuspend_Tick(sender As Object, e As EventArgs) Handles tmrSuspend.Tick
        ' Resets the system timer on every tick of tmrSuspend, for as long as the wizard's timer
        ' runs.
        SystemTimerReset()
    End Sub

    Private Sub lblOptiesVerwRes_ParentChanged(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub chkOptiesVerwRes_CheckStateChanged(sender As Object, e As System.EventArgs)
    End Sub
    Private Sub buttonGeneral_GotFocus(sender As Object, e As System.EventArgs) Handles btnNext.GotFocus, btnQuit.GotFocus
        If gsKeyBoardOnly = "0" Then Exit Sub
    End Sub
    Private Sub btnNext_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles btnNext.KeyDown
        ' In keyboard-only mode (gsKeyBoardOnly not "0"), Enter on the focused button runs the
        ' same code as a mouse click.
        If gsKeyBoardOnly = "0" Or e.KeyCode <> Keys.Enter Then Exit Sub
        btnNext_Click(sender, e)
    End Sub
    Private Sub btnQuit_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles btnQuit.KeyDown
        If gsKeyBoardOnly = "0" Or e.KeyCode <> Keys.Enter Then Exit Sub
        btnQuit_Click(sender, e)
    End Sub

    Private Sub buttonGeneral_LostFocus(sender As Object, e As System.EventArgs) Handles btnNext.LostFocus, btnQuit.LostFocus
        ' Returns a button that loses focus to the regular general font, undoing focus styling
        ' when keyboard-only mode is on.
        If gsKeyBoardOnly = "0" Then Exit Sub
        Dim myButton As Control
        myButton = CType(sender, Control)
        myButton.Font = New Font(gsFontAlgemeen, giFontAlgemeen, FontStyle.Regular)
        If myButton.ToString.ToUpper.EndsWith(".BUTTON") Then myButton.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' Extracts every file entry of a ZIP into FolderName and returns True on success, or False for
    ''' a name not ending in "zip" (case-insensitive), a missing file, or any exception during
    ''' extraction. FolderName must end with a separator. The ZIP is deleted only when DeleteZip is
    ''' set and extraction succeeded, because the Catch returns before that line.
    ''' </summary>
    Public Function UnzipAfterCommunication(FileName As String, FolderName As String, Optional ByVal DeleteZip As Boolean = False) As Boolean
        Dim errorSomewhere = False

        If LCase(Strings.Right(FileName, 3)) <> "zip" Then
            Return False ' "Invalid file name provided (not a ZIP file)."
        ElseIf Not IO.File.Exists(FileName) Then
            Return False '"File " & FileName & " does not exist."
        Else
            Dim s As ICSharpCode.SharpZipLib.Zip.ZipInputStream = Nothing
            Dim fstream As System.IO.FileStream = Nothing
            Try

                ' The target folder is created if needed, so the caller does not have to prepare
                ' it.
                If Not System.IO.Directory.Exists(FolderName) Then
                    System.IO.Directory.CreateDirectory(FolderName)
                End If

                Dim nDirectories = 0
                Dim nFiles = 0
                If gbMakeDataDump Then ToDump("Start unzip")

                ' decompress the zip file into the FolderName directory
                s = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(System.IO.File.OpenRead(FileName))
                Dim ZELEMENTS As ICSharpCode.SharpZipLib.Zip.ZipEntry
                Dim buff() As Byte = New Byte(2047) {}
                Dim lSize As Integer
                Do
                    ZELEMENTS = s.GetNextEntry
                    If ZELEMENTS Is Nothing Then
                        Exit Do
                    End If
                    Dim lsEntryName As String

                    ' Paths inside the archive are dropped, so all entries land flat in
                    ' FolderName, and an entry with the same file name in different archive
                    ' folders overwrites the earlier one. Folder entries give an empty name and
                    ' are skipped.
                    lsEntryName = System.IO.Path.GetFileName(ZELEMENTS.Name)
                    If lsEntryName = "" Then Continue Do
                    ' Any existing file of the same name is removed before it is recreated from
                    ' the entry.
                    System.IO.File.Delete(FolderName & lsEntryName)
                    ' The "\\?\" prefix allows paths beyond the normal length limit, for a full drive
                    ' path (Mono has none). FolderName must end with a separator, because the name
                    ' is appended directly.
                    fstream = System.IO.File.Create(If(FolderName Like "?:\*", "\\?\", "") & FolderName & lsEntryName, 2048)
                    Do
                        ' Copies in 2048-byte chunks until Read returns 0. Each chunk restarts
                        ' gdStartTime, so a long extraction is not counted toward timeouts
                        ' measured from it.
                        lSize = s.Read(buff, 0, 2048)
                        If lSize = 0 Then
                            Exit Do
                        End If
                        SystemTimerReset()
                        gdStartTime = Now
                        fstream.Write(buff, 0, lSize)
                    Loop
                    fstream.Close()
                Loop
                s.Close()
                If gbMakeDataDump Then ToDump("Einde unzip")
            Catch ex As Exception
                Return False
            Finally
                ' Runs also after the Catch has returned False, so a half-written output file and
                ' the archive stream are closed on failure.
                If fstream IsNot Nothing Then fstream.Close()
                If s IsNot Nothing Then s.Close()
            End Try
            If DeleteZip Then System.IO.File.Delete(FileName)
            gdStartTime = Now
            If errorSomewhere Then Return False
            Return True
        End If
    End Function
    ''' <summary>
    ''' Treats a successful DNS lookup of a public host name as "connection available". Any
    ''' exception, such as no network or no DNS, gives False. It does not contact the communication
    ''' server itself.
    ''' </summary>
    Public Function IsConnectionAvailable() As Boolean
        ' Returns true if connection is Available 
        ' False if Not Available
        Try
            Dim objIPHE As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry("www.google.com")
            Return True
        Catch
            Return False
        End Try
    End Function
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
        If Not Communiceren() Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Deletes the files matching wildcard in one folder, not in subfolders. A trailing backslash
    ''' is trimmed first. lsDoNotRemove is a pipe-delimited list that must also start and end with
    ''' "|", for example "|keep.txt|log.txt|", and is matched case-insensitively on the file name. A
    ''' folder that does not exist makes GetFiles throw to the caller.
    ''' </summary>
    Public Sub DeleteFiles(directory As String, Optional wildcard As String = "*.*", Optional ByRef lsNietGelukt As String = "", Optional ByVal lsDoNotRemove As String = "")
        ' Delete all files in the given directory
        Dim di As IO.DirectoryInfo
        Dim fis() As IO.FileInfo
        Dim fi As IO.FileInfo

        If directory.EndsWith("\") Then
            directory = Strings.Left(directory, directory.Length - 1)
        End If
        di = New IO.DirectoryInfo(directory)
        fis = di.GetFiles(wildcard)

        For Each fi In fis
            If lsDoNotRemove.ToLower.IndexOf("|" & fi.Name.ToLower & "|") < 0 Then
                Try
                    ' Clearing attributes first lets read-only files be deleted; a failure here is
                    ' ignored because the Delete below reports it anyway.
                    System.IO.File.SetAttributes(fi.FullName, IO.FileAttributes.Normal)
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(fi.FullName)
                Catch ex As Exception
                    ' Files that could not be deleted are appended as "name|" to lsNietGelukt,
                    ' which accumulates across calls if the caller passes the same variable.
                    lsNietGelukt = lsNietGelukt & fi.Name & "|"
                End Try
            End If
        Next
    End Sub


    ''' <summary>
    ''' Writes all SourceFiles into a new ZIP at TargetFile with maximum compression (level 9).
    ''' IERRZIP is 0 on success and 1 after any error, in which case the streams are closed and the
    ''' partial archive is left behind. A separate progress window is shown only when more than 100
    ''' files are zipped.
    ''' </summary>
    Public Sub Zip(ByVal TargetFile As String, ByVal SourceFiles() As String, ByRef IERRZIP As Integer)
        Dim zList As ICSharpCode.SharpZipLib.Zip.ZipOutputStream = Nothing
        Dim fs As System.IO.FileStream = Nothing

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Dim iv As Integer = 100 '100
        If SourceFiles.Length > iv Then
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(3409)
            myVoortGang.ProgressBarVisible = True
            myVoortGang.ProgressBarMax = SourceFiles.Length
            myVoortGang.ProgressBarValue = 0
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)
        End If

        '********************************************************************
        IERRZIP = 0
        ' Deleting a target that does not exist must not count as an error, so only this line runs
        ' under Resume Next before the real handler is installed.
        On Error Resume Next

        System.IO.File.Delete(TargetFile)

        On Error GoTo L0


        zList = New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(System.IO.File.Create(TargetFile))

        zList.SetLevel(9) '0=Storing (NO Compression) through to 9=Best Possible Compression. Default is 6.

        Dim B() As Byte

        For ALENGTH As Integer = 0 To SourceFiles.Length - 1 'for each file you wish to add to the archive

            If SourceFiles.Length > iv Then
                myVoortGang.Visible = True
                myVoortGang.ProgressBarValue = ALENGTH + 1
                myVoortGang.TextSubVisible = False
                UpdateVoortgang(myVoortGang)
                Application.DoEvents()
            End If

            ' Each source file is read completely into memory before it is written as one entry.
            ' CInt limits a single file to Integer range, and a larger file raises an error that
            ' ends in IERRZIP = 1.
            fs = IO.File.OpenRead(SourceFiles(ALENGTH))

            ReDim B(CInt(fs.Length - 1))

            fs.Read(B, 0, B.Length)

            fs.Close()

            SystemTimerReset()
            gdStartTime = Now

            ' The entry name is the source path exactly as passed in the array, so callers control
            ' the names stored in the archive.
            zList.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(SourceFiles(ALENGTH)))
            zList.Write(B, 0, B.Length)

        Next

        zList.Finish()
        zList.Close()


        Cursor.Current = Cursors.Default
        Application.DoEvents()
        If SourceFiles.Length > iv Then
            myVoortGang.Visible = False
            myVoortGang.ProgressBarValue = SourceFiles.Length
            UpdateVoortgang(myVoortGang)
        End If
        On Error GoTo 0
        Exit Sub

L0: 'error handling
        IERRZIP = 1
        ' GoTo -1 clears the active error so that Resume Next can take effect inside the handler;
        ' without it, an error while closing would not be caught here.
        On Error GoTo -1
        On Error Resume Next
        If fs IsNot Nothing Then fs.Close()
        If zList IsNot Nothing Then zList.Close()
        Cursor.Current = Cursors.Default
        If SourceFiles.Length > iv Then
            myVoortGang.Visible = False
            UpdateVoortgang(myVoortGang)
        End If

    End Sub

    ''' <summary>
    ''' Starts communication and waits until the server accepts. It clears the progress list,
    ''' switches panels, disables both buttons and sets gbNietReagerenComm. It can optionally check
    ''' internet availability first (gsTestWebAvailabilityStart = "1").
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        Dim liTimeOutAccept, gi60 As Short
        Dim lbCommOk As Boolean = False


        Try
            If Opstarten.gbMakeDataDump Then Opstarten.ToDump("btnNext: Start communicatie")
            ' The timeout is held in a Short, so gdTimeOutAccept must fit in that range.
            liTimeOutAccept = gdTimeOutAccept
            gi60 = 60
            Dim lbTimeOutMemo As Boolean = False
            lstVoortgang.Items.Clear()
            Application.DoEvents()
            pnlSelectProject.Visible = False
            pnlVoortgang.Visible = True
            AddVoortgang(TEKST(1102) & " " & Now())

            btnNext.Enabled = False
            btnQuit.Enabled = False
            gbNietReagerenComm = True
            gsErrorsComm = ""
            Dim lsError As String = ""

            If gsTestWebAvailabilityStart = "1" Then
                If Not IsConnectionAvailable() Then
                    AddVoortgang(TEKST(1138))
                    lsError = TEKST(1139)
                    GoTo L0
                End If
            End If

            AddVoortgang(TEKST(1103))
            lbCommAccepted = False
            lbCommVerworpen = False
            gdStartTime = Now
            ' Busy-waits with DoEvents. DoEvents lets ReceiveMessage's Invoke run UpdateHistory on
            ' the UI thread, which sets lbCommAccepted on [ACCEPTED] or [NODATA] and
            ' lbCommVerworpen on [NOTACCEPTED]. The loop also ends when gsErrorsComm becomes "1"
            ' or when liTimeOutAccept seconds pass since gdStartTime.
            Do
                If lbCommAccepted Then
                    Exit Do
                ElseIf lbCommVerworpen Then
                    AddVoortgang(TEKST(1128) & " " & gsNickName)
                    lsError = TEKST(1129) & " '" & gsNickName & "' " & TEKST(1130)
                    GoTo L0

                ElseIf gsErrorsComm = "1" Then
                    AddVoortgang(TEKST(2023))
                    lsError = TEKST(2024) & " '" & gsServerIP & "' " & TEKST(2025) & " '" & giPPCPort.ToString & "' " & TEKST(2026)
                    GoTo L0
                ElseIf Now.Subtract(gdStartTime).TotalSeconds >= liTimeOutAccept Then
                    If gbMakeDataDump Then ToDump("TimeOut C")
                    AddVoortgang(TEKST(2031))
                    lsError = TEKST(2032)
                    GoTo L0

                End If
                Application.DoEvents()
            Loop

            AddVoortgang(TEKST(1106))
            ToDump("Communicatie geaccepteerd")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        Exit Sub

L0:
        MsgBox("Error")


    End Sub

    ''' <summary>
    ''' Sends the text as ASCII bytes on the client's stream and flushes it; any character outside
    ''' ASCII arrives as "?". No length or delimiter is added, because the receiver separates
    ''' commands by their leading "[" tags. Errors are shown in a message box, not raised.
    ''' </summary>
    Public Sub SendMessage(message As String) 'Verzend tekstbericht naar de Server 3009.004
        If gbMakeDataDump Then Opstarten.ToDump("SendMessage=" & message.ToString)

        Try
            ' This local stream variable shadows the client field for the rest of the Try block.
            Dim client As System.Net.Sockets.NetworkStream = Me.client.GetStream
            Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(message)
            client.Write(data, 0, data.Length)
            client.Flush()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Async read callback, run on a worker thread. It decodes the bytes in the shared data buffer
    ''' as ASCII and hands the text to UpdateHistory on the UI thread. A count below 1 means the
    ''' remote side closed the stream, so no new read is started and receiving stops.
    ''' </summary>
    Public Sub ReceiveMessage(ar As System.IAsyncResult)
        Try
            Dim count As Integer = Me.client.GetStream.EndRead(ar)
            If count < 1 Then Exit Sub
            Dim message As String = System.Text.Encoding.ASCII.GetString(data, 0, count)
            If gbMakeDataDump Then Opstarten.ToDump("ReceiveMessage=" & message)
            ' Invoke blocks until UpdateHistory finishes, so the shared data buffer is not
            ' refilled while a message is still being parsed.
            Me.Invoke(New delUpdateHistory(AddressOf UpdateHistory), New Object() {message})
            ' The next read starts only after UpdateHistory has returned. Any exception above is
            ' logged in the Catch, which starts the next read while the client is still connected.
            Me.client.GetStream.BeginRead(Me.data, 0, Me.client.ReceiveBufferSize, AddressOf ReceiveMessage, Nothing)
        Catch ex As Exception
            If gbMakeDataDump Then Opstarten.ToDump("ReceiveMessage fout=" & ex.Message)
            Try
                If Me.client IsNot Nothing AndAlso Me.client.Connected Then
                    Me.client.GetStream.BeginRead(Me.data, 0, Me.client.ReceiveBufferSize, AddressOf ReceiveMessage, Nothing)
                End If
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Parses one received chunk that may hold several commands. Splitting on "[" and putting the
    ''' bracket back gives, for "[Alive][RequestType]", the pieces "[", "[Alive]" and
    ''' "[RequestType]"; the leading "[" matches nothing. Any payload containing "[" is therefore
    ''' split too. All input is ignored while gbSendType is False.
    ''' </summary>
    Public Sub UpdateHistory(str As String)
        'Verwerk mogelijke commando's vanuit de Server 3009.002, 6612.007
        If gbSendType = False Then Exit Sub
        Dim oString() As String
        oString = str.Split("["c)
        If gbMakeDataDump Then Opstarten.ToDump("UpdateHistory=" & str.ToString)
        Opstarten.SystemTimerReset()
        For Each l As String In oString
            l = "[" & l
            If l.StartsWith("[RequestType]") Then
                SendMessage("[Type]" & gsSoftwarenaamComm)
            ElseIf l.StartsWith("[ACCEPTED]") Then
                ToDump("Accepted verwerken " & l)
                ' "[ACCEPTED]" is 10 characters long, so the rest is an optional "port|..."
                ' payload. The port is taken only when a pipe is present: "[ACCEPTED]2121|x" sets
                ' 2121, while "[ACCEPTED]2121" keeps giFTPPortDefault. Padding the array to 11
                ' elements makes index access safe, and a non-numeric port also keeps the default.
                Dim lsTemp As String = l.Substring(10)
                giFTPPort = giFTPPortDefault
                If lsTemp.IndexOf("|") > -1 Then 'Ook FTP poort opgegeven.
                    Dim laTemp() As String = lsTemp.Split("|"c)
                    ReDim Preserve laTemp(10)
                    If laTemp(0) <> "" Then
                        Try
                            giFTPPort = CInt(laTemp(0))
                        Catch ex As Exception
                        End Try
                    End If
                End If
                ToDump("Accepted verwerken A " & giFTPPort)
                lbCommAccepted = True
                Application.DoEvents()
                ToDump("Accepted verwerken B " & giFTPPort)
            ElseIf l.StartsWith("[NOTACCEPTED]") Then
                ToDump("NOT Accepted verwerken")
                lbCommVerworpen = True
                Application.DoEvents()

            ElseIf l.StartsWith("[NODATA]") Then
                ToDump("NODATA verwerken")
                AddVoortgang(TEKST(1133)) '"Inloggen geaccepteerd door SERVER."
                lbCommAccepted = True
                Application.DoEvents()
            ElseIf l.StartsWith("[Status]") Then
            ElseIf l.StartsWith("[Alive]") Then
                gbAliveOK = True
            ElseIf l.StartsWith("[RequestFile]") Then
                ' "[RequestFile]" is 13 characters long. The reply is "[PushFile]path|size" when
                ' the file can be opened and is not empty; a missing, unopenable or zero-length
                ' file gives "[NoFile]".
                Dim lsFileSendNaam As String = l.Substring(13)
                lsFileSendNaam = lsFileSendNaam.Replace(Microsoft.VisualBasic.vbNewLine, "")
                Dim lsFileSendSize As String = "" 'Gets file path and size and what not
                Dim llFileSize As Long = 0
                Try
                    Dim MyFileStream As New System.IO.FileStream(lsFileSendNaam, IO.FileMode.Open)
                    llFileSize = MyFileStream.Length
                    MyFileStream.Close()
                Catch ex As Exception

                End Try
                If llFileSize > 0 Then
                    SendMessage("[PushFile]" & lsFileSendNaam & "|" & llFileSize)
                Else
                    SendMessage("[NoFile]")
                End If


            ElseIf l.StartsWith("[FTPstart]") Then
                ' FtpSend runs for every [FTPstart]. For a name ending in ".zip" it gets that file
                ' name in the send folder; for "barcode.txt" or any other name it gets an empty
                ' string.
                Dim llFilename As String = l.Substring(10) 'Gets file path and size and what not
                Dim lsFile As String = ""
                If llFilename = "barcode.txt" Then 'Als er nieuwe barcodes zijn

                ElseIf llFilename.EndsWith(".zip") Then
                    lsFile = gsDirSend & System.IO.Path.GetFileName(llFilename)
                End If
                FtpSend(lsFile)

            ElseIf l.StartsWith("[PushFile]") Then
                ' Payload is "name|size". InStr is 1-based, so for "[PushFile]a.zip|500" it
                ' returns 16 and the name length is 16 - 11 = 5, giving "a.zip"; Substring(16)
                ' then gives "500". A size that is not numeric makes CLng throw, which passes
                ' through Invoke into ReceiveMessage's Catch.
                Dim lsRequest As String = l.Substring(10, InStr(l, "|") - 11) 'Gets file path and size and what not
                lsRequest = System.IO.Path.GetFileName(lsRequest)
                Dim lsFileSize As String = l.Substring(InStr(l, "|"))
                lsFileSize = lsFileSize.Replace(vbNewLine, "")
                ToDump("PUSHFILE ontvangen=" & lsRequest)
                lsNaamPackageOntvangen = lsRequest
                ' The received folder is emptied before each incoming package, so only the latest
                ' package remains there.
                DeleteFiles(gsDirReceived)
                ToDump("PUSHFILE ontvangen B=" & gsDirReceived & lsRequest)
                ToDump("PUSHFILE ontvangen lsFileSize=" & lsFileSize)
                FtpReceive(gsDirReceived & lsRequest, CLng(lsFileSize))

            ElseIf l.StartsWith("[FtpOk]") Then
                FtpFinished()

            ElseIf l.StartsWith("[FILEERRORATT]") Then
                Dim lsFile As String = l.Substring("[FILEERRORATT]".Length)
                ' Adds the file name to the pipe-separated gsFileErrorAtt list, but only when a
                ' case-insensitive substring search does not find it already.
                If gsFileErrorAtt.ToLower.IndexOf(lsFile.ToLower) = -1 Then
                    gsFileErrorAtt &= lsFile & "|"
                End If
            ElseIf l.StartsWith("[ErrorCopyToOriginal]") Then
                MsgBox(l)
            End If


        Next
        ToDump("UpdateHistory UIT")
    End Sub


    ''' <summary>
    ''' Closes the stream and the client and clears the field; every error is swallowed, including
    ''' when the client is already Nothing. Once the field is Nothing, ReceiveMessage's Catch no
    ''' longer starts a new read.
    ''' </summary>
    Public Sub Disconnect()
        Try
            Me.client.GetStream.Close()
            Me.client.Close()
            Me.client = Nothing
        Catch ex As Exception

        End Try
    End Sub

    'VoortgangsScherm
    Public Sub UpdateVoortgang(objStruct As VoortGangStruct)

        ' Does nothing when the progress form does not exist, so callers may update
        ' unconditionally.
        If IsNothing(frmTcpVoortgang) Then
            Exit Sub
        End If

        If objStruct.Visible Then
            frmTcpVoortgang.TopMost = True
            frmTcpVoortgang.Show()
        Else
            frmTcpVoortgang.TopMost = False
            frmTcpVoortgang.Hide()
        End If
        frmTcpVoortgang.lblTekst.Text = objStruct.text
        frmTcpVoortgang.lblTekst.Update()

        ' A visible progress bar always hides the sub-text label, whatever the caller set.
        If objStruct.ProgressBarVisible Then
            objStruct.TextSubVisible = False
        End If

        frmTcpVoortgang.lblTekstSub.Text = objStruct.TextSub
        frmTcpVoortgang.lblTekstSub.Visible = objStruct.TextSubVisible
        frmTcpVoortgang.lblTekstSub.Update()

        frmTcpVoortgang.ProgressBarDownload.Maximum = objStruct.ProgressBarMax
        ' Clamps the value to the maximum because ProgressBar rejects a Value above Maximum with
        ' an exception.
        If objStruct.ProgressBarValue > objStruct.ProgressBarMax Then objStruct.ProgressBarValue = objStruct.ProgressBarMax
        frmTcpVoortgang.ProgressBarDownload.Value = objStruct.ProgressBarValue
        frmTcpVoortgang.ProgressBarDownload.Visible = objStruct.ProgressBarVisible
        ' The explicit Update calls and DoEvents repaint the form immediately, since callers such
        ' as Zip keep the UI thread busy between updates.
        Application.DoEvents()
    End Sub

End Class

Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.ComponentModel

Partial Public Class WizardCommuniceren
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses how long OpenFileStream keeps retrying: High waits about five seconds, Low about
    ''' one, and NoTimeout keeps the loop going until the open succeeds.
    ''' </summary>
    Public Enum Priority
        High
        Low
        NoTimeout
    End Enum

    ''' <summary>
    ''' Chooses what OpenFileStream does: Read opens an existing file, and Write creates or
    ''' truncates the file.
    ''' </summary>
    Public Enum StreamMode
        Read
        Write
    End Enum
    ''' <summary>
    ''' Progress state passed whole to UpdateVoortgang, so every field must be set before each call;
    ''' the Visible flags decide which parts of the display are shown.
    ''' </summary>
    Public Structure VoortGangStruct
        Dim Visible As Boolean
        Dim text As String

        Dim ProgressBarVisible As Boolean
        Dim ProgressBarMax As Integer
        Dim ProgressBarValue As Integer

        Dim TextSubVisible As Boolean
        Dim TextSub As String
    End Structure


    ''' <summary>
    ''' Delegates that take one string each, for progress and history updates.
    ''' </summary>
    Public Delegate Sub delUpdateVoortgang(ByVal str As String)
    Public Delegate Sub delUpdateHistory(ByVal str As String)

    ''' <summary>
    ''' Expands every file entry of a zip into FolderName, flattening any folders inside the
    ''' archive, and returns False when the name does not end in "zip", the file is missing or
    ''' extraction throws. FolderName is joined by plain concatenation, so it must end with a path
    ''' separator.
    ''' </summary>
    Public Function Unzip(ByVal FileName As String, ByVal FolderName As String, Optional ByVal DeleteZip As Boolean = False) As Boolean

        If gbMakeDataDump = True Then ToDump("Start unzip")

        If LCase(Strings.Right(FileName, 3)) = "zip" = False Then Return False
        If File.Exists(FileName) = False Then Return False

        If gbMakeDataDump = True Then ToDump("Start unzip B")

        Dim myFileInfo As New FileInfo(FileName)
        ' Size limit in bytes: a zip larger than this gets a progress bar, and a smaller one only
        ' gets the text.
        Dim Filelenght As Integer = 1000

        If gbMakeDataDump = True Then ToDump("myFileInfo.Length=" & myFileInfo.Length)

        If myFileInfo.Length > Filelenght Then
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1651)
            myVoortGang.ProgressBarVisible = True
            ' The bar is scaled down by ten, so a 50,000-byte zip gives a maximum of 5,000.
            myVoortGang.ProgressBarMax = CInt(myFileInfo.Length / 10)
            myVoortGang.ProgressBarValue = 0
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)
        Else
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1651)
            myVoortGang.ProgressBarVisible = False
            myVoortGang.TextSub = ""
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)
        End If

        Dim lbError As Boolean = False
        Dim z As ZipInputStream = Nothing
        Dim fs As FileStream = Nothing

        If gbMakeDataDump = True Then ToDump("Start unzip C")

        Try
            If Directory.Exists(FolderName) = False Then
                Directory.CreateDirectory(FolderName)
            End If

            ' TotalBytesZipped counts the uncompressed bytes written across all entries. iCounter
            ' counts reads and is not reset between entries.
            Dim TotalBytesZipped As Long = 0
            Dim iCounter As Long = 0

            If gbMakeDataDump = True Then ToDump("Start unzip D")

            z = New ZipInputStream(File.OpenRead(FileName))

            Dim e As ZipEntry
            Dim data(2047) As Byte
            While True
                ' GetNextEntry returns Nothing after the last entry, which ends the loop.
                e = z.GetNextEntry()
                If e Is Nothing Then Exit While

                Dim count As Integer

                ' GetFileName drops every folder part of the entry name. Folder entries therefore
                ' give an empty name and are skipped, and files with the same name in different
                ' folders overwrite each other in FolderName.
                Dim lsName As String = Path.GetFileName(e.Name)
                If lsName = "" Then Continue While

                ' Removes any earlier copy of the file first, so the new file starts empty.
                System.IO.File.Delete(FolderName & lsName)

                ' The long-path prefix holds only for a full drive path; Mono has none.
                fs = File.Create(If(FolderName Like "?:\*", "\\?\", "") & FolderName & lsName, 2048)
                Do
                    ' Reads up to 2048 decompressed bytes of the current entry; a count of 0 marks
                    ' the end of that entry.
                    count = z.Read(data, 0, 2048)
                    If (count = 0) Then Exit Do

                    TotalBytesZipped += count
                    iCounter += 1

                    If myFileInfo.Length > Filelenght Then
                        ' Refreshes the display only every 50 reads. The first update comes at
                        ' read 51, and after the reset to 1 the next comes 50 reads later.
                        ' DoEvents keeps the form responsive during a long extraction.
                        If iCounter > 50 Then
                            myVoortGang.Visible = True
                            Try
                                myVoortGang.ProgressBarValue = CInt(TotalBytesZipped / 10)
                            Catch e1 As Exception

                            End Try
                            myVoortGang.TextSubVisible = False
                            UpdateVoortgang(myVoortGang)

                            System.Windows.Forms.Application.DoEvents()
                            iCounter = 1
                        End If
                    End If

                    ' Resets the shared timer state on every chunk, so a long extraction keeps
                    ' gdStartTime current.
                    SystemTimerReset()
                    gdStartTime = Now()

                    fs.Write(data, 0, count)
                Loop

                fs.Close()


            End While
            z.Close()

            If gbMakeDataDump = True Then ToDump("Einde unzip")

        Catch ex As Exception

            If gbMakeDataDump = True Then ToDump("Error Client_Unzip=" & ex.Message.ToString)

            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1038)
            myVoortGang.ProgressBarVisible = False
            myVoortGang.ProgressBarValue = 0
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)

            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
            If z IsNot Nothing Then z.Close()
        End Try

        If gbMakeDataDump = True Then ToDump("ZIP verwijderen")

        ' Only reached after a successful extraction, so DeleteZip never removes an archive that
        ' failed to extract.
        gdStartTime = Now()

        If DeleteZip = True Then File.Delete(FileName)

        myVoortGang.Visible = True
        myVoortGang.text = TEKST(1038)
        myVoortGang.ProgressBarVisible = False
        myVoortGang.ProgressBarValue = 0
        myVoortGang.TextSubVisible = False
        UpdateVoortgang(myVoortGang)

        If gbMakeDataDump = True Then ToDump("lbError=" & lbError)

        If lbError = True Then
            Return False
        Else
            If gbMakeDataDump = True Then ToDump("Return TRUE=" & lbError)
            Return True
        End If


    End Function

    ''' <summary>
    ''' Keeps trying to open Filename with FileShare.None, so the file is locked against every other
    ''' opener until fs is closed. It returns True with fs set on success, and False with fs
    ''' unchanged once the timeout passes. A file held by another process is retried without any
    ''' pause, and DoEvents runs between attempts.
    ''' </summary>
    Public Function OpenFileStream(ByRef fs As FileStream, Filename As String, ReadWrite As StreamMode, Prio As Priority) As Boolean

        Dim startTime As Date
        Dim currentTime As Date
        Dim elapsed As TimeSpan
        Dim timeoutAfterXSeconds As Integer

        startTime = Now()

        If Prio = Priority.High Then
            '5 seconds wachten
            timeoutAfterXSeconds = 5
        Else
            '1 seconds wachten
            timeoutAfterXSeconds = 1
        End If

        Do

            ' Any exception, for example a sharing violation or a missing file in Read mode, is
            ' swallowed so that the loop tries again.
            Try
                If ReadWrite = StreamMode.Read Then
                    fs = New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.None)

                    '  Or FileShare.None = Sluit alles!!
                    ' OK ? = de streamwriter kan niet schrijven
                    '  FileShare.Read = Toestaan dat andere programmas het bestand kunnen lezen
                    ' OK ? = de streamwriter kan schrijven
                    '  FileShare.ReadWrite = Read + Write

                    Return True
                Else
                    fs = New FileStream(Filename, FileMode.Create, FileAccess.Write, FileShare.None)

                    '  Or FileShare.None = Sluit alles!!
                    ' OK ? = de streamwriter kan niet schrijven
                    '  FileShare.Read = Toestaan dat andere programmas het bestand kunnen lezen
                    ' OK ? = de streamwriter kan schrijven
                    '  FileShare.ReadWrite = Read + Write

                    Return True
                End If
            Catch

            End Try

            Application.DoEvents()

            currentTime = Now()
            elapsed = currentTime.Subtract(startTime)

        Loop While CInt(elapsed.TotalSeconds) < timeoutAfterXSeconds Or Prio = Priority.NoTimeout

        Return False

    End Function

    ''' <summary>
    ''' Replaces the extension of lsFile with .GDT and then with .JHT, and passes each name to
    ''' CopyPhotoToSendFolder. For each non-empty result it appends a pair to the two parallel
    ''' arrays: what the call returned, and the matching path in the send folder.
    ''' </summary>
    Public Sub ZetGdtJhtBestandenOver(ByVal lsFile As String, ByVal lsDir As String, ByRef liNrVerwijderFiles As Integer, ByRef lsVerwijderFilesOrg() As String, ByRef lsVerwijderFilesSend() As String)

        Dim lsFilet As String
        Dim ltemp As String

        If lsFile = "" Then Exit Sub

        lsFilet = lsFile
        If lsFilet.LastIndexOf(".") < 0 Then Exit Sub
        ' Cuts at the last dot only, so "a.b.jpg" becomes "a.b" and the companion file is
        ' "a.b.GDT". Names without a dot were rejected above.
        lsFilet = lsFilet.Substring(0, lsFilet.LastIndexOf("."))

        'Bestand-issee (stond er maar 1 erin)
        ltemp = CopyPhotoToSendFolder(lsFilet & ".GDT", lsDir)
        If ltemp <> "" Then
            liNrVerwijderFiles += 1
            ' The count is raised before ReDim, so the new item goes at index liNrVerwijderFiles.
            ' For example, a count of 3 becomes 4 and both arrays grow to bounds of 4. Both arrays
            ' must grow together to stay parallel.
            ReDim Preserve lsVerwijderFilesOrg(liNrVerwijderFiles)
            ReDim Preserve lsVerwijderFilesSend(liNrVerwijderFiles)
            lsVerwijderFilesOrg(liNrVerwijderFiles) = ltemp
            lsVerwijderFilesSend(liNrVerwijderFiles) = ProperPath(gsDirSend) & lsFilet & ".GDT"
        End If

        'Bestand-issee (stond er maar 1 erin)
        ltemp = CopyPhotoToSendFolder(lsFilet & ".JHT", lsDir)
        If ltemp <> "" Then
            liNrVerwijderFiles += 1
            ReDim Preserve lsVerwijderFilesOrg(liNrVerwijderFiles)
            ReDim Preserve lsVerwijderFilesSend(liNrVerwijderFiles)
            lsVerwijderFilesOrg(liNrVerwijderFiles) = ltemp
            lsVerwijderFilesSend(liNrVerwijderFiles) = ProperPath(gsDirSend) & lsFilet & ".JHT"
        End If

    End Sub

    ''' <summary>
    ''' Moves up to four companion files of lsFile out of the received folder: the .GDT, the .JHT,
    ''' the _Thumb.JHT and the _Thumb.JPG. Each one is copied to lsCopyDir (thumbnails go into its
    ''' Thumb subfolder), then archived under an ArchiveDate prefix, and then deleted. Both folders
    ''' are joined by concatenation and need trailing separators.
    ''' </summary>
    Public Sub HaalGdtJhtBestandenOver(ByVal lsFile As String, ByVal lsCopyDir As String)

        'Bestand-issee (stond er maar 1 erin)

        If lsFile = "" Then Exit Sub
        If lsFile.LastIndexOf(".") < 0 Then Exit Sub

        Dim lsZonderExt As String
        Dim lsArchive As String

        lsZonderExt = lsFile.Substring(0, lsFile.LastIndexOf("."))
        If File.Exists(gsDirReceived & lsZonderExt & ".GDT") Then

            ' Each file has its own Try, so one failure does not stop the others. Because the
            ' delete comes last, a failed copy leaves the file in the received folder.
            Try
                File.Copy(gsDirReceived & lsZonderExt & ".GDT", lsCopyDir & lsZonderExt & ".GDT", True)

                lsArchive = gsDirReceivedArchive & ArchiveDate() & "_" & lsZonderExt & ".GDT"

                System.IO.File.Delete(lsArchive)
                File.Copy(gsDirReceived & lsZonderExt & ".GDT", lsArchive, True)
                File.Delete(gsDirReceived & lsZonderExt & ".GDT")
            Catch ex As Exception

            End Try

        End If

        If File.Exists(gsDirReceived & lsZonderExt & ".JHT") Then
            Try

                File.Copy(gsDirReceived & lsZonderExt & ".JHT", lsCopyDir & lsZonderExt & ".JHT", True)

                lsArchive = gsDirReceivedArchive & ArchiveDate() & "_" & lsZonderExt & ".JHT"

                System.IO.File.Delete(lsArchive)
                File.Copy(gsDirReceived & lsZonderExt & ".JHT", lsArchive, True)
                File.Delete(gsDirReceived & lsZonderExt & ".JHT")
            Catch ex As Exception

            End Try

        End If

        If File.Exists(gsDirReceived & lsZonderExt & "_Thumb.JHT") Then
            ' The Thumb folder is created on demand. If creating it fails, the copy below fails
            ' too and the thumbnail stays in the received folder.
            If Directory.Exists(lsCopyDir & "Thumb\") = False Then
                Try
                    Directory.CreateDirectory(lsCopyDir & "Thumb\")
                Catch ex As Exception
                End Try
            End If


            Try
                File.Copy(gsDirReceived & lsZonderExt & "_Thumb.JHT", lsCopyDir & "Thumb\" & lsZonderExt & "_Thumb.JHT", True)

                lsArchive = gsDirReceivedArchive & ArchiveDate() & "_" & lsZonderExt & "_Thumb.JHT"

                System.IO.File.Delete(lsArchive)
                File.Copy(gsDirReceived & lsZonderExt & "_Thumb.JHT", lsArchive, True)
                File.Delete(gsDirReceived & lsZonderExt & "_Thumb.JHT")
            Catch ex As Exception

            End Try
        End If

        If File.Exists(gsDirReceived & lsZonderExt & "_Thumb.JPG") Then
            If Directory.Exists(lsCopyDir & "Thumb\") = False Then
                Try
                    Directory.CreateDirectory(lsCopyDir & "Thumb\")
                Catch ex As Exception
                End Try
            End If


            Try
                File.Copy(gsDirReceived & lsZonderExt & "_Thumb.JPG", lsCopyDir & "Thumb\" & lsZonderExt & "_Thumb.JPG", True)

                lsArchive = gsDirReceivedArchive & ArchiveDate() & "_" & lsZonderExt & "_Thumb.JPG"

                System.IO.File.Delete(lsArchive)
                File.Copy(gsDirReceived & lsZonderExt & "_Thumb.JPG", lsArchive, True)
                File.Delete(gsDirReceived & lsZonderExt & "_Thumb.JPG")
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Starts Updater, optionally waiting for it to exit. It returns DirectoryNotAvailable for an
    ''' empty or missing folder, Cancelled for native error 1223, and NotOK for any other failure.
    ''' </summary>
    Public Function ProcessStartExecuteForUpdate(DirProgramFiles As String, Updater As String, Arguments As String, Optional WaitForExit As Boolean = False) As ProcessStartExecuteForUpdate_ResultCode

        If (IsNothing(DirProgramFiles) = True OrElse DirProgramFiles.Trim = "") OrElse (Directory.Exists(DirProgramFiles) = False) Then Return ProcessStartExecuteForUpdate_ResultCode.DirectoryNotAvailable

        ' Checks write access by creating and deleting test.txt in DirProgramFiles. If that
        ' throws, the process is started with the "runas" verb to request elevation. Any existing
        ' test.txt in that folder is removed.
        Dim peRights As Boolean = True

        'Right of 'administrator' verkrijgen

        Try
            If File.Exists(DirProgramFiles & "test.txt") Then
                File.Delete(DirProgramFiles & "test.txt")
            End If

            Dim t1 As New System.IO.FileStream(DirProgramFiles & "test.txt", FileMode.Create)
            Dim sw As New StreamWriter(t1, System.Text.Encoding.Default)

            sw.WriteLine("Test")

            sw.Close()
            File.Delete(DirProgramFiles & "test.txt")
        Catch ex As Exception
            peRights = False
        End Try


        Dim psi As New ProcessStartInfo()
        With psi
            .FileName = Updater
            .Arguments = ""

            If IsNothing(Arguments) = False Then
                .Arguments = Arguments
            End If

            If peRights = False Then
                .Verb = "runas"
            End If
        End With

        Try

            ' With WaitForExit the caller blocks until the started process ends. Without it the
            ' Process object is not kept.
            If WaitForExit Then
                Dim proc As Process = Process.Start(psi)
                proc.WaitForExit()
                proc.Close()
            Else
                Process.Start(psi)
            End If

            Return ProcessStartExecuteForUpdate_ResultCode.OK

        Catch ex1 As Win32Exception

            If ex1.NativeErrorCode.ToString = "1223" Then
                Return ProcessStartExecuteForUpdate_ResultCode.Cancelled
            Else
                Return ProcessStartExecuteForUpdate_ResultCode.NotOK
            End If
        Catch ex As Exception

            Return ProcessStartExecuteForUpdate_ResultCode.NotOK

        End Try

    End Function

    Public Enum ProcessStartExecuteForUpdate_ResultCode
        OK
        DirectoryNotAvailable
        NotOK
        Cancelled
    End Enum

    ''' <summary>
    ''' Replaces the updater program in DirProgramFiles with the copy in DirReceivedFiles by writing
    ''' and running a batch file. Whatever the outcome, it finally deletes the received copy. Both
    ''' folders need trailing separators.
    ''' </summary>
    Public Function UpdateRALVORIAUpdater(UpdaterApplication As String, DirReceivedFiles As String, DirProgramFiles As String) As UpdateRALVORIAUpdater_ResultCode

        Dim lResultCode As UpdateRALVORIAUpdater_ResultCode = UpdateRALVORIAUpdater_ResultCode.OK

        ' Invalid folders skip straight to the cleanup label, so the received updater is still
        ' deleted.
        If (IsNothing(DirReceivedFiles) = True OrElse DirReceivedFiles.Trim = "") OrElse (Directory.Exists(DirReceivedFiles) = False) Then
            lResultCode = UpdateRALVORIAUpdater_ResultCode.DirectoryNotAvailable
            GoTo ByPassAddToUpdates
        End If
        If (IsNothing(DirProgramFiles) = True OrElse DirProgramFiles.Trim = "") OrElse (Directory.Exists(DirProgramFiles) = False) Then
            lResultCode = UpdateRALVORIAUpdater_ResultCode.DirectoryNotAvailable
            GoTo ByPassAddToUpdates
        End If

        'Verwijderen Updater.bat
        Try
            If File.Exists(DirReceivedFiles & "Updater.bat") Then
                File.Delete(DirReceivedFiles & "Updater.bat")
            End If
        Catch ex As Exception
            lResultCode = UpdateRALVORIAUpdater_ResultCode.BatchCouldNotBeDeleted
            GoTo ByPassAddToUpdates
        End Try

        'Schrijf Updater.bat
        Dim t1 As FileStream
        Dim sw As StreamWriter

        Try

            t1 = New System.IO.FileStream(DirReceivedFiles & "Updater.bat", FileMode.Create)
            sw = New StreamWriter(t1, System.Text.Encoding.Default)

            ' The cd and del lines are written only when an old updater exists. For example, with
            ' "C:\App\" and "Upd.exe" the batch first runs cd /d "C:\App\", then del "Upd.exe",
            ' and then copies the received Upd.exe over with /Y.
            If System.IO.File.Exists(DirProgramFiles & UpdaterApplication) Then

                sw.WriteLine("cd /d """ & DirProgramFiles & """")

                sw.WriteLine("del """ & UpdaterApplication & """")

            End If

            sw.WriteLine("Copy /Y """ & DirReceivedFiles & UpdaterApplication & """ """ & DirProgramFiles & UpdaterApplication & """")

            sw.Close()

            ' Passes DirProgramFiles so that the write test there decides whether the batch runs
            ' elevated. Passing True waits until the copy has finished.
            Dim lsz As ProcessStartExecuteForUpdate_ResultCode = ProcessStartExecuteForUpdate(DirProgramFiles, DirReceivedFiles & "Updater.bat", Nothing, True)

            ' The batch file is deleted only after a successful run; on Cancelled or NotOK it is
            ' left in DirReceivedFiles.
            If lsz <> ProcessStartExecuteForUpdate_ResultCode.OK Then

                If lsz = ProcessStartExecuteForUpdate_ResultCode.Cancelled Then
                    lResultCode = UpdateRALVORIAUpdater_ResultCode.Cancelled
                Else
                    lResultCode = UpdateRALVORIAUpdater_ResultCode.NotOK
                End If
                GoTo ByPassAddToUpdates

            Else

                Try
                    If System.IO.File.Exists(DirReceivedFiles & "Updater.bat") Then
                        System.IO.File.Delete(DirReceivedFiles & "Updater.bat")
                    End If
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' Any exception while writing or starting the batch is reported as
            ' ErrorCreatingBatchOrUpdate.
            lResultCode = UpdateRALVORIAUpdater_ResultCode.ErrorCreatingBatchOrUpdate
        End Try

' Every path through the method reaches this point. The received updater is deleted even after a
' failure, and any error from that delete is ignored.
ByPassAddToUpdates:

        Try
            If System.IO.File.Exists(DirReceivedFiles & UpdaterApplication) Then
                System.IO.File.Delete(DirReceivedFiles & UpdaterApplication)
            End If
        Catch ex As Exception
        End Try

        Return lResultCode

    End Function

    ''' <summary>
    ''' Outcomes of the updater replacement: the first four match ProcessStartExecuteForUpdate's
    ''' codes or the folder check, and the last two come from the batch-file steps.
    ''' </summary>
    Public Enum UpdateRALVORIAUpdater_ResultCode
        OK
        DirectoryNotAvailable
        NotOK
        Cancelled
        BatchCouldNotBeDeleted
        ErrorCreatingBatchOrUpdate
    End Enum

End Class

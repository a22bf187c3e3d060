' Sends a lab order from this form. The send handler checks the grid and the project name and has
' the order file built. It then delivers the file by upload to the lab's server or by a copy into
' the lab's communication folder, keeps a copy under _urgencyName, prints it, and fills _result
' for the caller. After a failed upload it also leaves a waiting copy and a follow-up file under
' _monsterType. LabUploadPath reads the lab's connection settings into its ByRef arguments and
' walks the server folders to build the upload target. Every exit after the order file is built
' deletes the temporary file at _remark & orderFileName and closes the progress window.
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports MelleRia

Partial Public Class frmLabOpdracht
    Inherits Form

    'MIJN METHODES

    Private Sub SendLabOrderClick(ByVal e As Object, ByVal o As System.EventArgs) Handles saveButton.Click, helpButton.Click

        ' The handler is bound to both saveButton and helpButton, so either click runs the whole
        ' send. The connection variables on these lines get values only from LabUploadPath, which
        ' runs only in the upload branch; after the folder method they stay unset.
        Dim ftpPassword As String, ftpUser As String, ftpFolder As String, senderId As String
        Dim virtualSender As String, orderId As String, sampleIndexes As String
        Dim samples As String, samplesRaw As String, orderFileName As String

        ' The form stays disabled for the whole run. Every early exit re-enables it before Exit
        ' Sub. The success path enables it again and closes it: Mono does not close a disabled form.
        Me.Enabled = False
        ' DoEvents lets the disabled state paint before the long run blocks the UI thread.
        Application.DoEvents()

        ' _contactEmail is used as a file path here and is passed to LabUploadPath as the lab
        ' information file, so a missing file stops the send before anything is built.
        If Not File.Exists(_contactEmail) Then
            MsgBox(StringResources.LookupTable.GetString(47480), MsgBoxStyle.Information, _messageTitle)
            Me.Enabled = True
            Application.DoEvents()
            Exit Sub
        End If

        ' When the general tab does not validate, the run ends here with no order file created, so
        ' there is nothing to clean up.
        If Not Me.ValideerAlgemeneTabblad(StringResources.LookupTable.GetString(47686)) Then
            Me.Enabled = True
            Application.DoEvents()
            Exit Sub
        End If

        Me.GetMainTabs().Focus()

        Dim isOK As Boolean = True
        ' The grid must hold at least two rows, because the loop below never checks the last row.
        ' A grid with only that last row counts as empty.
        If Me.GetResultsGrid().Rows.Count < 2 Then isOK = False
        If Not isOK Then
            MsgBox(StringResources.LookupTable.GetString(47712), MsgBoxStyle.Information, _messageTitle)
            Me.Enabled = True
            Application.DoEvents()
            Exit Sub
        End If

        Dim teststring As String
        Dim rowIndex As Integer
        Dim otherValue As String
        Dim otherRowIndex As Integer
        Dim enteredName As String
        ' rowIndex runs from 1 to Count - 1 and reads row rowIndex - 1, so rows 0 to Count - 2 are
        ' checked. With 4 rows, rows 0, 1 and 2 are checked and row 3 is skipped. A blank value in
        ' either of the two required cells aborts the run with its own message.
        For rowIndex = 1 To GetResultsGrid().Rows.Count - 1
            teststring = GetResultsGrid().Rows(rowIndex - 1).Cells(StringResources.LookupTable.GetString(47994)).Value
            If teststring = "" Then
                MsgBox(StringResources.LookupTable.GetString(48020), MsgBoxStyle.Information, _messageTitle)
                Me.Enabled = True
                Application.DoEvents()
                Exit Sub
            End If
            teststring = GetResultsGrid().Rows(rowIndex - 1).Cells(StringResources.LookupTable.GetString(48218)).Value
            If teststring = "" Then
                MsgBox(StringResources.LookupTable.GetString(48248), MsgBoxStyle.Information, _messageTitle)
                Me.Enabled = True
                Application.DoEvents()
                Exit Sub
            End If
            ' This value is the first half of the duplicate test. It is compared with a cell of
            ' every later checked row.
            teststring = GetResultsGrid().Rows(rowIndex - 1).Cells(StringResources.LookupTable.GetString(48468)).Value

            ' Each pair of checked rows is compared once, case-insensitively. Two rows count as
            ' duplicates only when both compared pairs of cells match. For example, "ab"/"X1"
            ' against "AB"/"x1" is refused, and "ab"/"X1" against "ab"/"X2" passes.
            If rowIndex < Me.GetResultsGrid().Rows.Count - 1 Then
                For otherRowIndex = rowIndex + 1 To Me.GetResultsGrid().Rows.Count - 1
                    otherValue = GetResultsGrid().Rows(otherRowIndex - 1).Cells(StringResources.LookupTable.GetString(48494)).Value
                    If teststring.ToLower = otherValue.ToLower Then
                        If GetResultsGrid().Rows(rowIndex - 1).Cells(StringResources.LookupTable.GetString(48520)).Value.ToString.ToLower = GetResultsGrid().Rows(otherRowIndex - 1).Cells(StringResources.LookupTable.GetString(48550)).Value.ToString.ToLower Then
                            MsgBox(StringResources.LookupTable.GetString(48580), MsgBoxStyle.Information, _messageTitle)
                            Me.Enabled = True
                            Application.DoEvents()
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Next rowIndex

        ' A project name longer than _listHeight must be shortened before it is sent. With
        ' _listHeight 10 and a 14-character name, the box proposes the first 10 characters.
        If _contactPersonName.Length > _listHeight Then
            Dim FormInputbox As New Inputb
            With FormInputbox
                .Text = StringResources.LookupTable.GetString(48828)
                .GetMessageLabel().Text = StringResources.LookupTable.GetString(48872) & _listHeight.ToString & StringResources.LookupTable.GetString(48924) & _contactPersonName
                .GetAnswerTextBox().Text = Microsoft.VisualBasic.Left(_contactPersonName, _listHeight)
                .BringToFront()
                .GetAnswerTextBox().MaxLength = _listHeight
                ' The OK button takes the place of the hidden Cancel button, so the dialog can
                ' only be closed by confirming.
                .GetOkButton().Left = .GetCancelButton().Left
                .GetCancelButton().Visible = False
                ' The dialog is shown again until the trimmed answer is neither empty nor longer
                ' than _listHeight. An empty answer is refilled with the truncated original, so
                ' the user always gets a usable proposal back.
                Do
                    .ShowDialog()
                    enteredName = .GetAnswerTextBox().Text.Trim

                    If Not (enteredName = "" OrElse enteredName.Length > _listHeight) Then
                        Exit Do
                    End If
                    If enteredName = "" Then .GetAnswerTextBox().Text = Microsoft.VisualBasic.Left(_contactPersonName, _listHeight)

                Loop
            End With
            ' Disposal errors are swallowed; only enteredName is needed after the dialog.
            Try
                FormInputbox.Dispose()
                FormInputbox = Nothing
            Catch ex As Exception
            End Try
            ' The shortened name replaces the field, so the order file, the viewer and the
            ' follow-up file all use it.
            _contactPersonName = enteredName
        End If

        ' The progress window stays open until the end of the run or an exit. ReportProgress
        ' writes each step into it, and the short sleeps keep each step visible.
        Dim oldGegevens As New Voortgang
        With oldGegevens
            .lblVoortganghead.Text = StringResources.LookupTable.GetString(49064)
            .lblVoortgang.Text = ""
            .BringToFront()
            .Show()
        End With

        FtpSessions.AppHelpers.ReportProgress(StringResources.LookupTable.GetString(49116), oldGegevens)
        Thread.Sleep(500)

        Dim resultText As String
        ' orderFileName, orderId, samples, sampleIndexes and samplesRaw are passed in here and
        ' used by every later step. The order file itself is expected at _remark & orderFileName.
        resultText = MaakOpdrachtXML(_selectedIndex, _laboratoryName, _contactPersonName, orderFileName, orderId, samples, sampleIndexes, samplesRaw)

        ' Any result other than the looked-up success string aborts the run. A partial order file
        ' is deleted first so no stale file stays in the working folder.
        If resultText <> StringResources.LookupTable.GetString(49168) Then
            If File.Exists(_remark & orderFileName) Then
                Try
                    File.Delete(_remark & orderFileName)
                Catch ex As Exception
                End Try
            End If
            oldGegevens.Close()
            oldGegevens.Dispose()
            oldGegevens = Nothing
            MsgBox(StringResources.LookupTable.GetString(49176), MsgBoxStyle.Information, _messageTitle)
            Me.Enabled = True
            Application.DoEvents()
            Exit Sub
        End If
        FtpSessions.AppHelpers.ReportProgress(StringResources.LookupTable.GetString(49368), oldGegevens)
        Thread.Sleep(300)

        ' The lab's delivery method is read from the lab's numbered section, with a default when
        ' it is absent. It decides which of the two delivery blocks below runs.
        Dim communicationType As String = _configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49422) & _selectedIndex.ToString, StringResources.LookupTable.GetString(49450), StringResources.LookupTable.GetString(49492))
        Dim labCommunicationFolder As String = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder(StringResources.LookupTable.GetString(49498), TranslationSupport.TranslationHelper.CommunicationDirectory)
        Dim uploadOk As Boolean = True
        Dim orderStatus As String = ""
        Dim communicationMessage As String = ""
        Dim connectionType As String = "", uploadPath As String = ""

        ' Both upload method values take this branch. LabUploadPath fills the connection variables
        ' and the target path, and FTPUploadFile then sends the temporary file there.
        If (communicationType = StringResources.LookupTable.GetString(49518)) Or (communicationType = StringResources.LookupTable.GetString(49524)) Then

            Dim ftpHost As String = _configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49806) & _selectedIndex.ToString, StringResources.LookupTable.GetString(49834), "")
            uploadPath = LabUploadPath(_contactEmail, _selectedIndex, orderFileName, senderId, virtualSender, ftpFolder, connectionType, ftpUser, ftpPassword)
            Dim com As New Communicatie

            gsRALVORIAAlgemeen.ToDumpLaboVerzonden(StringResources.LookupTable.GetString(50056) & ftpHost & StringResources.LookupTable.GetString(50066) & _laboratoryName & StringResources.LookupTable.GetString(50072) & _remark & orderFileName & StringResources.LookupTable.GetString(50078) & senderId & orderFileName)

            Dim uploadResult As String

            'Monsterbestand verzenden naar laboratorium-- OK - UPLOADEN NAAR DIRECTORY WAAR LABOBESTANDEN NAAR TOE MOETEN

            uploadResult = com.FTPUploadFile(_remark & orderFileName, uploadPath, senderId, virtualSender, ftpFolder, connectionType, ftpUser, _statusMessage)

            ' A result that does not start with the success prefix marks the order as not sent:
            ' the status becomes _monsterSpace and uploadOk is cleared. The progress window is
            ' hidden so the message box is not covered. The run then goes on to keep, print and
            ' queue the order.
            If Not uploadResult.StartsWith(StringResources.LookupTable.GetString(50090)) Then
                gsRALVORIAAlgemeen.ToDumpLaboVerzonden(StringResources.LookupTable.GetString(50100) & uploadResult)
                oldGegevens.Hide()
                MsgBox(StringResources.LookupTable.GetString(50168), MsgBoxStyle.Information, _messageTitle)
                orderStatus = _monsterSpace
                oldGegevens.Show()
                Application.DoEvents()
                uploadOk = False
            ElseIf uploadResult.StartsWith(StringResources.LookupTable.GetString(50492)) Then
                ' The two success forms differ in their prefix: this one logs the result from its
                ' fifth character on, the other from its fourth. Both set the status to
                ' _monsterRemark.
                gsRALVORIAAlgemeen.ToDumpLaboVerzonden(StringResources.LookupTable.GetString(50504) & uploadResult.Substring(4) & StringResources.LookupTable.GetString(50532) & uploadResult.Substring(4))
                orderStatus = _monsterRemark
            Else
                gsRALVORIAAlgemeen.ToDumpLaboVerzonden(StringResources.LookupTable.GetString(50538) & uploadResult.Substring(3))
                orderStatus = _monsterRemark
            End If
        End If

        ' The folder method copies the order file into the lab's communication folder instead of
        ' uploading it. Any old file of the same name is removed first.
        If communicationType = StringResources.LookupTable.GetString(50610) Then

            'Monsterbestand verzenden naar laboratorium-- OK - UPLOADEN NAAR DIRECTORY WAAR LABOBESTANDEN NAAR TOE MOETEN
            Dim folderCopyOk As Boolean = True
            Try
                If File.Exists(labCommunicationFolder & orderFileName) Then
                    File.Delete(labCommunicationFolder & orderFileName)
                End If

                File.Copy(_remark & orderFileName, labCommunicationFolder & orderFileName, True)
            Catch ex As Exception
                folderCopyOk = False
            End Try
            Application.DoEvents()

            Thread.Sleep(500)
            ' Success is judged by the file being there after a short wait, not only by the copy
            ' raising no error. A failed copy ends the whole run, unlike a failed upload.
            If Not folderCopyOk OrElse Not File.Exists(labCommunicationFolder & orderFileName) Then
                If File.Exists(_remark & orderFileName) Then
                    Try
                        File.Delete(_remark & orderFileName)
                    Catch ex As Exception
                    End Try
                End If
                oldGegevens.Close()
                oldGegevens.Dispose()
                oldGegevens = Nothing
                MsgBox(StringResources.LookupTable.GetString(50616), MsgBoxStyle.Information, _messageTitle)
                Me.Enabled = True
                Application.DoEvents()
                Exit Sub
            Else
                ' uploadOk stays True unless the upload branch above failed, so this choice
                ' depends on that branch having run.
                If uploadOk = False Then
                    orderStatus = StringResources.LookupTable.GetString(50880)
                Else
                    orderStatus = StringResources.LookupTable.GetString(51002)
                End If
                communicationMessage = StringResources.LookupTable.GetString(51066)
            End If
        End If

        FtpSessions.AppHelpers.ReportProgress(StringResources.LookupTable.GetString(51072), oldGegevens)
        Thread.Sleep(300)

        ' The order is kept as a copy under _urgencyName. That path is what the viewer prints and
        ' what _result reports, so the run cannot finish without it.
        Try
            If File.Exists(_urgencyName & orderFileName) Then
                File.Delete(_urgencyName & orderFileName)
            End If
        Catch ex As Exception
        End Try

        Try
            File.Copy(_remark & orderFileName, _urgencyName & orderFileName, True)
        Catch ex As Exception
        End Try

        ' Errors from the delete and the copy are swallowed above; only the existence of the kept
        ' copy decides whether the run continues.
        If Not File.Exists(_urgencyName & orderFileName) Then
            If File.Exists(_remark & orderFileName) Then
                Try
                    File.Delete(_remark & orderFileName)
                Catch ex As Exception
                End Try
            End If
            oldGegevens.Close()
            oldGegevens.Dispose()
            oldGegevens = Nothing
            MsgBox(StringResources.LookupTable.GetString(51110), MsgBoxStyle.Information, _messageTitle)
            Me.Enabled = True
            Application.DoEvents()
            Exit Sub
        End If

        Dim viewerCreated As Boolean = True

        ' When the viewer cannot be created, printing is skipped silently and the send still
        ' completes.
        Dim labOrderViewer As InzienLabOpdracht
        Try
            labOrderViewer = New InzienLabOpdracht()
        Catch ex As Exception
            viewerCreated = False
        End Try

        If viewerCreated Then
            With labOrderViewer
                .BestandsnaamOpdrachtbestand = _urgencyName & orderFileName
                .Status = orderStatus
                .DatumAanmaak = GetCategoryLabel().Text
                .Laboratorium = GetCategoryComboBox().Text
                ' The viewer's schema, offer file and offer schema are read from the lab's
                ' numbered section, with an empty default when a key is absent.
                .XSDOpdrachtbestandToUse = _configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(51364) & _selectedIndex.ToString, StringResources.LookupTable.GetString(51392), "")
                .Projnaam = _contactPersonName

                Dim locGen As New Algemeen
                locGen.Activation = StringResources.LookupTable.GetString(51418)

                .Aanbodbestand = locGen.RemovePath(_configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(51484) & _selectedIndex.ToString, StringResources.LookupTable.GetString(51512), ""))

                .AanbodbestandXSD = _configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(51542) & _selectedIndex.ToString, StringResources.LookupTable.GetString(51570), "")

                If labOrderViewer.PrintLabopdracht(StringResources.LookupTable.GetString(51592), TranslationSupport.TranslationHelper.ReportPath) = StringResources.LookupTable.GetString(51606) Then
                End If
            End With
            ' Dispose is reached through Component, so the viewer is released whatever the print
            ' returned.
            CType(labOrderViewer, Component).Dispose()
        End If

        ' Only an order whose FTP upload failed gets a copy and a follow-up file under
        ' _monsterType, named O_<project>_<order>_<customer code> as the list of waiting orders
        ' and its resend (012 OverzichtNietVerzondenOpdrachten, OpnieuwVerzendenLabopdracht) read them.
        If orderStatus = _monsterSpace Then
            ' For example, lab "LabA", order "123" and customer code "K9" give
            ' "O_LabA_123_K9.XML".
            Dim unsentFileName As String = "O_" & _laboratoryName & "_" & orderId & "_" & GetDetailLabel().Text & ".XML"
            Try
                Directory.CreateDirectory(_monsterType)
                File.Copy(_remark & orderFileName, _monsterType & unsentFileName, True)
            Catch ex As Exception
            End Try
            ' The follow-up name drops the extension of the copy and adds the suffix.
            Dim statusFileName As String = unsentFileName.Substring(0, unsentFileName.Length - 4) & StringResources.LookupTable.GetString(51614)

            'Eerst de oude opdrachtbestand verwijderen
            Try
                If File.Exists(_monsterType & statusFileName) Then
                    File.Delete(_monsterType & statusFileName)
                End If
            Catch ex As Exception
            End Try

            Dim statusFileOpened As Boolean = True
            Dim statusStream As FileStream
            Dim statusWriter As System.IO.StreamWriter

            Try
                ' CreateNew fails on an existing file, which is why any old follow-up file is
                ' deleted just before. If the file cannot be opened, only the follow-up file is
                ' lost; the waiting copy stays.
                statusStream = New FileStream(_monsterType & statusFileName, FileMode.CreateNew)
                statusWriter = New StreamWriter(statusStream, System.Text.Encoding.Default)
            Catch ex As Exception
                statusFileOpened = False
            End Try

            If statusFileOpened Then
                ' The 16 lines are positional: inserting or reordering one shifts every later
                ' field of the file.
                statusWriter.WriteLine(_laboratoryName)
                statusWriter.WriteLine(_contactPersonName)
                statusWriter.WriteLine(_urgencyName)
                statusWriter.WriteLine(_selectedIndex.ToString)
                statusWriter.WriteLine(GetCategoryComboBox().Text)
                statusWriter.WriteLine(senderId)
                statusWriter.WriteLine(virtualSender)
                statusWriter.WriteLine(ftpFolder)
                statusWriter.WriteLine(StringResources.LookupTable.GetString(51628))
                statusWriter.WriteLine(GetCategoryLabel().Text)
                statusWriter.WriteLine(samples)
                statusWriter.WriteLine(orderId)
                statusWriter.WriteLine(GetDetailLabel().Text)
                statusWriter.WriteLine(ftpUser)
                statusWriter.WriteLine(communicationType)
                statusWriter.WriteLine(ftpPassword)
                statusWriter.Close()
                statusStream.Close()
            End If
        End If

        ' _result is what the caller reads after Close. It points to the kept copy under
        ' _urgencyName, not to the temporary file.
        _result.Result = StringResources.LookupTable.GetString(51636)
        _result.Bestandsnaam = orderFileName
        _result.BestandsLocatie = _urgencyName
        _result.Status = orderStatus
        _result.DatumOpdracht = GetCategoryLabel().Text
        _result.IDOpdracht = orderId
        _result.Klantcode = GetDetailLabel().Text
        _result.Monsters = samples
        _result.MonstersIndexen = sampleIndexes
        _result.Laboratorium = GetCategoryComboBox().Text
        _result.MeldingCommMap = communicationMessage
        _result.CommunicatiemapLaboratorium = labCommunicationFolder

        _result.MonstersRuw = samplesRaw

        Try
            ' The temporary file is no longer needed once the kept copy, and for a failed upload
            ' the waiting copy, exist.
            File.Delete(_remark & orderFileName) 'tijdelijk opdrachtbestand verwijderen 
        Catch ex As Exception
        End Try

        FtpSessions.AppHelpers.ReportProgress(StringResources.LookupTable.GetString(51644), oldGegevens)
        Thread.Sleep(500)

        oldGegevens.Close()
        oldGegevens.Dispose()
        oldGegevens = Nothing

        ' Success leaves only through this close. Every other exit re-enables the form and stays
        ' open.
        Me.Enabled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Where an order file goes on the server of lab labIndex of the lab information file
    ''' labInformation, for the send button and for the resend of a waiting order (012
    ''' OpnieuwVerzendenLabopdracht): the lab's connection is read from its section into the ByRef
    ''' arguments, then the folders on its server are walked down. Returns the upload path of
    ''' orderFileName.
    ''' </summary>
    Public Shared Function LabUploadPath(ByVal labInformation As String, ByVal labIndex As Integer, ByVal orderFileName As String, ByRef senderId As String, ByRef virtualSender As String, ByRef ftpFolder As String, ByRef connectionType As String, ByRef ftpUser As String, ByRef ftpPassword As String) As String
        ' The reader is opened on the lab information file, so every key below comes from the
        ' section of lab labIndex.
        Dim configReader As New Configuration2.IniFile(labInformation)
        Dim communicationType As String = configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49422) & labIndex.ToString, StringResources.LookupTable.GetString(49450), StringResources.LookupTable.GetString(49492))
        Dim entryCount As Integer
        Dim directoryList As String()
        Dim resultText As String
        ' senderId starts as the base of the target. The folder walk below appends the folders
        ' found on the server to it.
        senderId = configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49530) & labIndex.ToString, StringResources.LookupTable.GetString(49558), "")
        virtualSender = configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49576) & labIndex.ToString, StringResources.LookupTable.GetString(49604), "")
        ftpFolder = configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49622) & labIndex.ToString, StringResources.LookupTable.GetString(49650), "")
        ' The stored method ("2" SFTP) is handed to Communicatie as its technique.
        connectionType = If(communicationType = StringResources.LookupTable.GetString(49524), "winscp", "FTP")
        ftpUser = configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49676) & labIndex.ToString, StringResources.LookupTable.GetString(49704), "")
        ftpPassword = configReader.ExtractVarFromIniFileSimple(StringResources.LookupTable.GetString(49736) & labIndex.ToString, StringResources.LookupTable.GetString(49764), StringResources.LookupTable.GetString(49800))

        Dim cleanedFolder As String = ftpFolder
        Dim ftpFolderBackup As String = cleanedFolder

        FtpSessions.AppHelpers.WriteActivityLog(StringResources.LookupTable.GetString(49846))
        ' When cleaning yields the looked-up marker value, the folder as stored is kept instead.
        cleanedFolder = Trim(FtpSessions.AppHelpers.CleanDirectory(cleanedFolder))

        If cleanedFolder = StringResources.LookupTable.GetString(49908) Then
            cleanedFolder = ftpFolderBackup
        End If

        ftpFolder = cleanedFolder

        ' ftpCommand is a second way to build the target. For the method checked below, it gets
        ' the virtualSender part only when the password equals the looked-up value.
        Dim ftpCommand As String = StringResources.LookupTable.GetString(49922)
        Dim com As New Communicatie

        If connectionType = StringResources.LookupTable.GetString(49928) Then
            If ftpPassword = StringResources.LookupTable.GetString(49934) Then
                ftpCommand += virtualSender + StringResources.LookupTable.GetString(49940)
            End If
            ftpCommand += StringResources.LookupTable.GetString(49946)
        End If

        Dim searchString As String
        searchString = ""
        Dim fileFoundYesNo As Boolean = False
        Dim entryIndex As Integer
        ' Each pass lists the current folder. An entry equal to virtualSender is remembered as the
        ' next folder to enter. An entry equal to either looked-up name ends the walk, and its
        ' name is appended to ftpCommand or senderId, depending on the method.
        Do
            resultText = com.FTPGetDirectoryList(senderId, senderId, virtualSender, ftpFolder, connectionType, ftpUser, entryCount, directoryList, ftpCommand)
            ' A failed listing leaves searchString empty, so the loop ends after this pass with
            ' whatever path has been built so far.
            If resultText = StringResources.LookupTable.GetString(49968) Then
                If entryCount > 0 Then
                    For entryIndex = 1 To entryCount
                        ' directoryList is read from index 1 to entryCount, so index 0 is not used
                        ' here.
                        If directoryList(entryIndex).ToLower = virtualSender.ToLower Then
                            'dit betekend: dit is de map
                            searchString = directoryList(entryIndex).ToLower
                        ElseIf directoryList(entryIndex).ToLower = StringResources.LookupTable.GetString(49976) Or directoryList(entryIndex).ToLower = StringResources.LookupTable.GetString(49996) Then
                            fileFoundYesNo = True
                            If communicationType = StringResources.LookupTable.GetString(50020) Then
                                ftpCommand += directoryList(entryIndex) & StringResources.LookupTable.GetString(50026)
                            Else
                                senderId += directoryList(entryIndex) & StringResources.LookupTable.GetString(50032)
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If

            ' The walk continues only while no target was found and a virtualSender folder was
            ' seen. For example, with virtualSender "abc", a level holding only "ABC" is entered
            ' and listed again. A level holding neither name ends the walk.
            If Not (Not fileFoundYesNo And Not searchString = "") Then
                Exit Do
            End If
            ' The remembered folder is appended with a separator to the same string the method
            ' uses for its result. searchString, entryCount and directoryList are then reset so
            ' the next listing starts clean.
            If communicationType = StringResources.LookupTable.GetString(50038) Then
                ftpCommand += searchString + StringResources.LookupTable.GetString(50044)
            Else
                senderId += searchString + StringResources.LookupTable.GetString(50050)
            End If
            searchString = ""
            entryCount = 0
            ReDim directoryList(entryCount)
        Loop

        ' The order's name holds "#", which a URI would take as its fragment.
        Return If(communicationType = StringResources.LookupTable.GetString(50084), ftpCommand, senderId & Uri.EscapeDataString(orderFileName))
    End Function

End Class

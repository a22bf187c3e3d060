Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class WizardCommuniceren : Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs one full exchange with the server and returns True only on the success path. It fills
    ''' the SEND folder with the listed project files and their attachments, zips them, logs in over
    ''' TCP, pushes the zip and asks for files back. It then imports the received project files into
    ''' the project folder and database, archives what was sent, and applies configuration, licence
    ''' and program updates left in RECEIVED. Every failure jumps to einde and returns False. Some
    ''' update paths end the application with Application.Exit instead of returning.
    ''' </summary>
    Public Function Communiceren() As Boolean
        '----------------------------------
        'Bestanden verzenden 
        'Bestanden ophalen
        '----------------------------------
        Dim lbGeenMelding As Boolean = False
        ' Filled by Zip. The value 1 is treated as a failed compression and ends the run through
        ' einde.
        Dim zipresult As Integer = 0
        Dim liNrBestanden As Integer = 0
        Dim lsErrorAttachment As String = ""
        ' Drives the alternating wait text while the server works. It is reset before each
        ' transfer wait loop and raised both by alive signals and by every liSecondsPeriode tick.
        Dim liAliveTeller As Integer = 0
        ' Moment of the last wait-text refresh. It is only compared against once lbDateSet is
        ' True.
        Dim liStartTime As Date
        ' Stays False until the first alive signal of a wait loop, so no wait text appears before
        ' the server has answered at least once.
        Dim lbDateSet As Boolean
        ' Interval in seconds between refreshes of the "server is processing" line in the upload
        ' and download wait loops.
        Dim liSecondsPeriode As Short = 5
        ' Becomes True only when the server confirms the pushed zip. Moving the sent files to the
        ' SEND archive depends on it, so files stay in SEND when the upload was not confirmed.
        Dim lbContinueCommunication As Boolean
        Dim dTime As Date
        Dim x As Integer
        Dim i As Integer
        Dim im As Integer
        Dim ofile As System.IO.FileInfo
        Dim ofileinfo As System.IO.FileInfo
        Dim lsfiles() As String
        Dim liNrInfomoment As Integer
        Dim zipfile As String
        Dim lsJustCheckSend As String
        Dim lsJustCheckSendDirectory As String
        Dim lsNieuwBestand As String
        ' Count of entries in lsFilesList and lsFilesListSend. Both arrays are filled from index 1
        ' and index 0 stays empty.
        Dim liNrFilesWijzig As Integer
        ' Source path of each file copied to SEND, kept at the same index as its copy in
        ' lsFilesListSend.
        Dim lsFilesList() As String
        ' Path of each copy inside SEND. These are the files moved to the SEND archive after a
        ' confirmed upload.
        Dim lsFilesListSend() As String
        Dim lsFileName As String
        Dim lsNaam As String
        Dim liNr10Records As Integer
        Dim liNr10RecordsOntvangen As Integer
        Dim lsDeletedDirs As String
        Dim lsUpdateFileList As String
        Dim lsFilesNotCopied As String
        ' Seconds allowed between sending the login message and seeing the server's acceptance or
        ' rejection.
        Dim liAcceptanceTime As Short
        ' Seconds of silence allowed in the upload and download wait loops. Every alive signal
        ' from the server restarts this period.
        Dim liCommCode As Short
        Dim lsNewFolder As String
        Dim lsPath As String
        Dim lsArchiveNewFile As String
        Dim lsBackupFolder As String
        Dim lsBackupFilename As String
        Dim lsBackupExtensie As String
        Dim lsNewFileApex As String
        Dim lsPathAndFilenameXMO As String
        Dim lsPathAndFilenameASB As String
        Dim lsVeldWaarde As String
        Dim lsProjectNaam As String
        Dim lbProjectNaam As Boolean
        Dim lbFileAcceptable As Boolean
        Dim lsFileErrors As String
        Dim liNr As Integer
        Dim lsToekenningsNummer As String
        Dim lbSendConfigFiles As Boolean
        Dim lbSendLijsten As Boolean
        ' Lines of UPDATE.INI. They are read only when lbUpdateTDVersion was set, which guards
        ' their use further on.
        Dim lsUpdateIni As String()
        Dim lbUpdateTDVersion As Boolean
        Dim fsUpdate As FileStream
        Dim sr As StreamReader
        Dim lsUpdateExe As String
        Dim liNrProgramUpdates As Integer
        Dim lsProgramUpdates() As String
        Dim lsExtensieSend As String
        Dim lbResult As Boolean

        ' Software name sent to the server in the login message and in the file request. In
        ' final-check mode a different name is sent.
        gsSoftwarenaamComm = "ASBESTCE"
        If gsFlagEindcontrole = True Then gsSoftwarenaamComm = "ASBESTEINDCONTROLE"

        zipfile = Opstarten.ProperPath(gsDirSend) & gsNickName & ".zip"
        ' A zip left over from an earlier run is removed first. The read-only attribute is cleared
        ' in a separate Try, so a failure there does not stop the delete attempt.
        If System.IO.File.Exists(zipfile) = True Then
            Try
                System.IO.File.SetAttributes(zipfile, FileAttributes.Normal)
            Catch ex As Exception
            End Try
            ' If the old zip cannot be deleted, the form is closed and the function leaves at once
            ' with its default result, False. At this point nothing has been set up yet that
            ' Afsluiten would undo.
            Try
                System.IO.File.Delete(zipfile)
            Catch ex As Exception
                MsgBox(TEKST(2408) & " " & zipfile, MsgBoxStyle.Information, gsSoftwareNaam)
                Me.Close()
                Exit Function
            End Try
        End If

        'Delete all files in SEND map
        lsDeletedDirs = ""
        ' DeleteFiles empties SEND. Judging by how the result is used, it reports entries it could
        ' not remove in lsDeletedDirs as names separated by "|".
        DeleteFiles(gsDirSend, "*.*", lsDeletedDirs, "")
        ' Any leftover in SEND aborts the run, so the zip can only hold this run's files. For
        ' example, "a.asb|b.jpg|" loses its trailing pipe and is shown as "a.asb, b.jpg".
        If lsDeletedDirs <> "" Then
            If lsDeletedDirs.EndsWith("|") = True Then lsDeletedDirs = lsDeletedDirs.Substring(0, lsDeletedDirs.Length - 1)
            MsgBox(TEKST(2409) & " " & lsDeletedDirs.Replace("|", ", "), MsgBoxStyle.Information, gsSoftwareNaam)
            Me.Close()
            Exit Function
        End If

        ' Clears a ProgramUpd folder left in RECEIVED by an earlier update. Each file is deleted
        ' on its own, ignoring errors, and then the folder is removed recursively, also ignoring
        ' errors.
        If System.IO.Directory.Exists(gsDirReceived & "ProgramUpd\") Then
            Dim fiInfo As New System.IO.DirectoryInfo(gsDirReceived & "ProgramUpd\")
            Dim fiProgramFiles() As System.IO.FileInfo = fiInfo.GetFiles("*.*")
            If fiProgramFiles.Length > 0 Then
                For Each ofileinfo In fiProgramFiles
                    Try

                        System.IO.File.Delete(gsDirReceived & "ProgramUpd\" & ofileinfo.Name)
                    Catch ex As Exception

                    End Try
                Next
            End If
            Try
                System.IO.Directory.Delete(gsDirReceived & "ProgramUpd\", True)
            Catch ex As Exception

            End Try
        End If

        ' Old copies of the main executables in RECEIVED are removed first. As a result, the
        ' executable check after ExitCorrect only reacts to one delivered in this run.
        If System.IO.File.Exists(gsDirReceived & gsExecutableName) = True Then
            System.IO.File.Delete(gsDirReceived & gsExecutableName)
        End If
        If System.IO.File.Exists(gsDirReceived & gsExecutableName2016) = True Then
            System.IO.File.Delete(gsDirReceived & gsExecutableName2016)
        End If

        ' Fresh progress form for this run. It is disposed and cleared at Afsluiten.
        frmTcpVoortgang = New TcpVoortgang
        lstVoortgang.Items.Clear()
        ' DoEvents lets the emptied list repaint before the possibly long copy work starts.
        System.Windows.Forms.Application.DoEvents()

        ' Switches the wizard from project selection to the progress list and disables both
        ' buttons. Afsluiten enables them again on every path that reaches it.
        pnlSelectProject.Visible = False
        pnlVoortgang.Visible = True

        btnNext.Text = TEKST(6)

        btnQuit.Visible = False
        btnNext.Enabled = False
        btnQuit.Enabled = False

        ' Global flag kept True for the whole exchange and set back to False at Afsluiten.
        gbNietReagerenComm = True
        System.Windows.Forms.Application.DoEvents()

        ' Set True further down for each received project that is read back and registered in the
        ' project database.
        gbResultCommunicationReceived = False
        ' Error list for received attachments starts as a lone "|". If it is still "|" (or empty)
        ' after the import, no error report is shown.
        gsFileErrorAtt = "|"


        ' In this method, the second argument of AddVoortgang is False for a new line and True for
        ' the repeated counter and wait lines.
        AddVoortgang(TEKST(1102) & " " & CStr(Now), False) 'Start = Name

        AddVoortgang(TEKST(1107), False)
        System.Windows.Forms.Application.DoEvents()


        '--------------------------------------------------------------------------
        'Toevoegen File List Send
        '--------------------------------------------------------------------------
        liNrFilesWijzig = 0
        ' Both lists start with one unused slot at index 0. Every added file first raises
        ' liNrFilesWijzig and then grows both arrays with Preserve, so index N in one always
        ' belongs with index N in the other.
        ReDim lsFilesList(liNrFilesWijzig)
        ReDim lsFilesListSend(liNrFilesWijzig)

        If lstVerzendSchaduw.Items.Count > 0 Then
            ' Each shadow-list item carries the project directory and the project file name as
            ' fields 1 and 2 for GetField.
            For im = 1 To lstVerzendSchaduw.Items.Count
                'Voeg de actuele versie van het ASB-bestand toe aan de Send map

                lsJustCheckSend = lstVerzendSchaduw.Items(im - 1).ToString
                ' The directory is joined to the file name with no separator added, so it has to
                ' end with one for the paths below to be right.
                lsJustCheckSendDirectory = GetField(lsJustCheckSend, 1)
                lsJustCheckSend = GetField(lsJustCheckSend, 2)

                ' Project files that no longer exist on disk are skipped silently and add nothing
                ' to the lists.
                If System.IO.File.Exists(lsJustCheckSendDirectory & lsJustCheckSend) = True Then
                    AddVoortgang("  > " & lsJustCheckSend, False)

                    System.Windows.Forms.Application.DoEvents()
                    ' The current project file overwrites any file of the same name already in
                    ' SEND.
                    System.IO.File.Copy(lsJustCheckSendDirectory & lsJustCheckSend, ProperPath(gsDirSend) & lsJustCheckSend, True)
                    liNrFilesWijzig = liNrFilesWijzig + 1
                    ' Growing both arrays by one right after the counter keeps the new pair at the
                    ' same index.
                    ReDim Preserve lsFilesList(liNrFilesWijzig)
                    ReDim Preserve lsFilesListSend(liNrFilesWijzig)


                    lsFilesList(liNrFilesWijzig) = lsJustCheckSendDirectory & lsJustCheckSend
                    lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & lsJustCheckSend

                    ' Substring(0, Length - 4) drops a four-character extension, so for "P1.ASB"
                    ' this looks for "P1_apex.xml" in the same folder. That XML is only added to
                    ' SEND in final-check mode.
                    If gsFlagEindcontrole = True AndAlso System.IO.File.Exists(lsJustCheckSendDirectory & lsJustCheckSend.Substring(0, lsJustCheckSend.Length - 4) & "_apex.xml") = True Then
                        'Naast APEX XML in map ook delen naar SEND verzenden
                        System.IO.File.Copy(lsJustCheckSendDirectory & lsJustCheckSend.Substring(0, lsJustCheckSend.Length - 4) & "_apex.xml", ProperPath(gsDirSend) & lsJustCheckSend.Substring(0, lsJustCheckSend.Length - 4) & "_apex.xml", True)

                        liNrFilesWijzig = liNrFilesWijzig + 1
                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                        lsFilesList(liNrFilesWijzig) = lsJustCheckSendDirectory & lsJustCheckSend.Substring(0, lsJustCheckSend.Length - 4) & "_apex.xml"
                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & lsJustCheckSend.Substring(0, lsJustCheckSend.Length - 4) & "_apex.xml"

                    End If


                    '------------------------------------------------------------------------------------------------------------
                    'Alle foto's, tekeningen, enz toevoegen
                    '------------------------------------------------------------------------------------------------------------
                    If System.IO.File.Exists(ProperPath(gsDirSend) & lsJustCheckSend) = True Then

                        ' Loads the project's records into the global record lists (gs10Records,
                        ' gs18Records and the others) used below. Attachments are gathered only
                        ' when it leaves liNr10Records at 0.
                        READASBASC(liNr10Records, lsJustCheckSendDirectory & lsJustCheckSend, True, "")

                        ' The project file is unlocked right after reading, before any attachment
                        ' is copied.
                        LockAsbFile("UNLOCK", lsJustCheckSendDirectory & lsJustCheckSend)
                        ' liTotaal adds up the six record lists to decide whether per-item
                        ' counters are shown. With liDrempel at 100, a project with 80 photo
                        ' records and 30 drawings (110) shows counters, while one with 60 records
                        ' in total shows none.
                        If liNr10Records = 0 Then
                            Dim liTotaal As Integer = 0
                            Dim liVerwerkt As Integer = 0
                            Dim liDrempel As Integer = 100
                            If giNr10Records > 0 Then liTotaal += giNr10Records
                            If giNr18Records > 0 Then liTotaal += giNr18Records
                            If giNr19Records > 0 Then liTotaal += giNr19Records
                            If giNrDeskresearchRecords > 0 Then liTotaal += giNrDeskresearchRecords
                            If giNrNotitiesAfspraken > 0 Then liTotaal += giNrNotitiesAfspraken
                            If giNrTekeningenProject > 0 Then liTotaal += giNrTekeningenProject


                            If giNr10Records > 0 Then
                                For x = 1 To giNr10Records
                                    ' Field 3 of each record names its attachment.
                                    ' CopyPhotoToSendFolder returns the source path when it placed
                                    ' a copy in SEND and an empty string otherwise, and only a
                                    ' non-empty result is listed.
                                    lsNieuwBestand = CopyPhotoToSendFolder(GetField(gs10Records(x), 3), lsJustCheckSendDirectory)
                                    If lsNieuwBestand <> "" Then
                                        liNrFilesWijzig = liNrFilesWijzig + 1
                                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                        lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                        ' The SEND-side path is built from the field value itself,
                                        ' not from the returned source path.
                                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gs10Records(x), 3)
                                    End If
                                    ' CopySubFotoBestanden gets the counter and both lists, so
                                    ' files that belong with the same attachment can be added to
                                    ' them as well.
                                    CopySubFotoBestanden(GetField(gs10Records(x), 3), lsJustCheckSendDirectory, liNrFilesWijzig, lsFilesList, lsFilesListSend)

                                    ' Once the total passes the threshold, the counter line is
                                    ' rewritten for each record. DoEvents lets the list repaint
                                    ' during long copies.
                                    If liTotaal > liDrempel Then
                                        liVerwerkt += 1
                                        AddVoortgang("  > " & lsJustCheckSend & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            End If

                            ' Same collection for the second record list, again using field 3.
                            If giNr18Records > 0 Then
                                For x = 1 To giNr18Records
                                    lsNieuwBestand = CopyPhotoToSendFolder(GetField(gs18Records(x), 3), lsJustCheckSendDirectory)
                                    If lsNieuwBestand <> "" Then
                                        liNrFilesWijzig = liNrFilesWijzig + 1
                                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                        lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gs18Records(x), 3)
                                    End If
                                    CopySubFotoBestanden(GetField(gs18Records(x), 3), lsJustCheckSendDirectory, liNrFilesWijzig, lsFilesList, lsFilesListSend)

                                    If liTotaal > liDrempel Then
                                        liVerwerkt += 1
                                        AddVoortgang("  > " & lsJustCheckSend & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            End If

                            ' Same collection for the third record list, again using field 3.
                            If giNr19Records > 0 Then
                                For x = 1 To giNr19Records
                                    lsNieuwBestand = CopyPhotoToSendFolder(GetField(gs19Records(x), 3), lsJustCheckSendDirectory)
                                    If lsNieuwBestand <> "" Then
                                        liNrFilesWijzig = liNrFilesWijzig + 1
                                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                        lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gs19Records(x), 3)
                                    End If
                                    CopySubFotoBestanden(GetField(gs19Records(x), 3), lsJustCheckSendDirectory, liNrFilesWijzig, lsFilesList, lsFilesListSend)

                                    If liTotaal > liDrempel Then
                                        liVerwerkt += 1
                                        AddVoortgang("  > " & lsJustCheckSend & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            End If

                            ' Desk research records keep their file name in field 5. Their related
                            ' files go through ZetGdtJhtBestandenOver instead of
                            ' CopySubFotoBestanden.
                            If giNrDeskresearchRecords > 0 Then
                                For x = 1 To giNrDeskresearchRecords
                                    lsNieuwBestand = CopyPhotoToSendFolder(GetField(gsDeskresearchRecords(x), 5), lsJustCheckSendDirectory)
                                    If lsNieuwBestand <> "" Then
                                        liNrFilesWijzig = liNrFilesWijzig + 1
                                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                        lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gsDeskresearchRecords(x), 5)
                                    End If
                                    ZetGdtJhtBestandenOver(GetField(gsDeskresearchRecords(x), 5), lsJustCheckSendDirectory, liNrFilesWijzig, lsFilesList, lsFilesListSend)
                                    If liTotaal > liDrempel Then
                                        liVerwerkt += 1
                                        AddVoortgang("  > " & lsJustCheckSend & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            End If

                            ' Notes and appointments keep their file name in field 4.
                            If giNrNotitiesAfspraken > 0 Then
                                For x = 1 To giNrNotitiesAfspraken
                                    lsNieuwBestand = CopyPhotoToSendFolder(GetField(gsNotitiesAfspraken(x), 4), lsJustCheckSendDirectory)
                                    If lsNieuwBestand <> "" Then
                                        liNrFilesWijzig = liNrFilesWijzig + 1
                                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                        lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gsNotitiesAfspraken(x), 4)
                                    End If
                                    ZetGdtJhtBestandenOver(GetField(gsNotitiesAfspraken(x), 4), lsJustCheckSendDirectory, liNrFilesWijzig, lsFilesList, lsFilesListSend)
                                    If liTotaal > liDrempel Then
                                        liVerwerkt += 1
                                        AddVoortgang("  > " & lsJustCheckSend & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            End If

                            ' Project drawings keep their file name in field 3.
                            If giNrTekeningenProject > 0 Then
                                For x = 1 To giNrTekeningenProject
                                    lsNieuwBestand = CopyPhotoToSendFolder(GetField(gsTekeningenProject(x), 3), lsJustCheckSendDirectory)
                                    If lsNieuwBestand <> "" Then
                                        liNrFilesWijzig = liNrFilesWijzig + 1
                                        ReDim Preserve lsFilesList(liNrFilesWijzig)
                                        ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                        lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                        lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gsTekeningenProject(x), 3)
                                    End If
                                    ZetGdtJhtBestandenOver(GetField(gsTekeningenProject(x), 3), lsJustCheckSendDirectory, liNrFilesWijzig, lsFilesList, lsFilesListSend)
                                    If liTotaal > liDrempel Then
                                        liVerwerkt += 1
                                        AddVoortgang("  > " & lsJustCheckSend & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                        System.Windows.Forms.Application.DoEvents()
                                    End If
                                Next
                            End If


                            ' After all lists, one last line holding just the project file name
                            ' follows the counters when counters were shown.
                            If liTotaal > liDrempel Then
                                liVerwerkt += 1
                                AddVoortgang("  > " & lsJustCheckSend, True)
                                System.Windows.Forms.Application.DoEvents()
                            End If


                            'Check if files for Order and Report exists
                            Dim sDirectory As String = Path.GetDirectoryName(lsJustCheckSendDirectory)
                            ' Path.GetDirectoryName on a path ending in a separator returns that
                            ' same directory without it, so "C:\Proj\P1\" gives "C:\Proj\P1", the
                            ' project's own folder.
                            Dim oDir As New DirectoryInfo(sDirectory)
                            ' Order and report XML files are matched on gsProjnaam, not on the
                            ' shadow-list file name. With gsProjnaam "P1", the pattern
                            ' "O_P1_*.XML" picks up "O_P1_order.xml" but not "O_P10_order.xml".
                            Dim aFileInfo() As FileInfo = oDir.GetFiles("O_" & gsProjnaam & "_*.XML", SearchOption.TopDirectoryOnly)
                            If aFileInfo.Length > 0 Then
                                For x = 0 To aFileInfo.Length - 1
                                    lsFileName = aFileInfo(x).FullName
                                    lsNaam = aFileInfo(x).Name
                                    ' Each match is copied into SEND and listed only when the copy
                                    ' is then found there.
                                    If System.IO.File.Exists(lsFileName) = True Then
                                        System.IO.File.Copy(lsFileName, ProperPath(gsDirSend) & lsNaam, True)
                                        If System.IO.File.Exists(ProperPath(gsDirSend) & lsNaam) = True Then
                                            liNrFilesWijzig = liNrFilesWijzig + 1
                                            ReDim Preserve lsFilesList(liNrFilesWijzig)
                                            ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                            lsFilesList(liNrFilesWijzig) = lsFileName
                                            lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & lsNaam
                                        End If
                                    End If
                                Next
                            End If

                            'Controleer of alle bestanden in SEND aanwezig zijn
                            Dim lbAllOkSend As Boolean = True
                            ' Second pass over the first three lists and the drawings, checking
                            ' that every attachment is really in SEND by the part of its name
                            ' after the last backslash. A missing one gets one more copy attempt,
                            ' a 500 ms pause and DoEvents before the final check, and every miss
                            ' is written to the dump log. Desk research and notes are not
                            ' re-checked.
                            If giNr10Records > 0 Then
                                For x = 1 To giNr10Records
                                    lsNieuwBestand = GetField(gs10Records(x), 3)
                                    ' LastIndexOf returns -1 when there is no backslash, so the
                                    ' Substring then starts at 0. "foto\a.jpg" is checked as
                                    ' "a.jpg", and "a.jpg" stays "a.jpg".
                                    If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)) = False Then
                                        ToDump("Niet aanwezig in SEND: " & lsNieuwBestand)
                                        ' The retry puts the returned source path into
                                        ' lsNieuwBestand, so the re-check uses that path's file
                                        ' name. An empty return gives an empty name, which never
                                        ' exists as a file, so that record is logged as still
                                        ' missing.
                                        lsNieuwBestand = CopyPhotoToSendFolder(GetField(gs10Records(x), 3), lsJustCheckSendDirectory)
                                        If lsNieuwBestand <> "" Then
                                            liNrFilesWijzig = liNrFilesWijzig + 1
                                            ReDim Preserve lsFilesList(liNrFilesWijzig)
                                            ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                            lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                            lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gs10Records(x), 3)
                                        End If
                                        System.Threading.Thread.Sleep(500)
                                        System.Windows.Forms.Application.DoEvents()
                                        If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)) = False Then
                                            lbAllOkSend = False
                                            ToDump("Ook na 2e poging niet aanwezig in SEND: " & lsNieuwBestand)
                                        End If

                                    End If
                                Next
                            End If

                            ' Same check and single retry for the second record list.
                            If giNr18Records > 0 Then
                                For x = 1 To giNr18Records
                                    lsNieuwBestand = GetField(gs18Records(x), 3)
                                    If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)) = False Then
                                        ToDump("Niet aanwezig in SEND: " & lsNieuwBestand)
                                        lsNieuwBestand = CopyPhotoToSendFolder(GetField(gs18Records(x), 3), lsJustCheckSendDirectory)
                                        If lsNieuwBestand <> "" Then
                                            liNrFilesWijzig = liNrFilesWijzig + 1
                                            ReDim Preserve lsFilesList(liNrFilesWijzig)
                                            ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                            lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                            lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gs18Records(x), 3)
                                        End If
                                        System.Threading.Thread.Sleep(500)
                                        System.Windows.Forms.Application.DoEvents()
                                        If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)) = False Then
                                            lbAllOkSend = False
                                            ToDump("Ook na 2e poging niet aanwezig in SEND: " & lsNieuwBestand)
                                        End If
                                    End If
                                Next
                            End If

                            ' Same check and single retry for the third record list.
                            If giNr19Records > 0 Then
                                For x = 1 To giNr19Records
                                    lsNieuwBestand = GetField(gs19Records(x), 3)
                                    If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)) = False Then
                                        ToDump("Niet aanwezig in SEND: " & lsNieuwBestand)
                                        lsNieuwBestand = CopyPhotoToSendFolder(GetField(gs19Records(x), 3), lsJustCheckSendDirectory)
                                        If lsNieuwBestand <> "" Then
                                            liNrFilesWijzig = liNrFilesWijzig + 1
                                            ReDim Preserve lsFilesList(liNrFilesWijzig)
                                            ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                            lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                            lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gs19Records(x), 3)
                                        End If
                                        System.Threading.Thread.Sleep(500)
                                        System.Windows.Forms.Application.DoEvents()
                                        If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)) = False Then
                                            lbAllOkSend = False
                                            ToDump("Ook na 2e poging niet aanwezig in SEND: " & lsNieuwBestand)
                                        End If
                                    End If
                                Next
                            End If


                            ' Drawings are checked the same way, with the name cut differently
                            ' below.
                            If giNrTekeningenProject > 0 Then
                                For x = 1 To giNrTekeningenProject
                                    lsNieuwBestand = GetField(gsTekeningenProject(x), 3)
                                    ' The name is only cut when the backslash is past position 0,
                                    ' so a value like "\a.dwg" keeps its leading separator.
                                    If lsNieuwBestand.LastIndexOf("\") > 0 Then lsNieuwBestand = lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)
                                    If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand) = False Then
                                        ToDump("Niet aanwezig in SEND: " & lsNieuwBestand)
                                        lsNieuwBestand = CopyPhotoToSendFolder(GetField(gsTekeningenProject(x), 3), lsJustCheckSendDirectory)
                                        If lsNieuwBestand <> "" Then
                                            liNrFilesWijzig = liNrFilesWijzig + 1
                                            ReDim Preserve lsFilesList(liNrFilesWijzig)
                                            ReDim Preserve lsFilesListSend(liNrFilesWijzig)

                                            lsFilesList(liNrFilesWijzig) = lsNieuwBestand
                                            lsFilesListSend(liNrFilesWijzig) = ProperPath(gsDirSend) & GetField(gsTekeningenProject(x), 3)
                                        End If
                                        System.Threading.Thread.Sleep(500)
                                        System.Windows.Forms.Application.DoEvents()
                                        ' Unlike the other lists, the re-check rebuilds the name
                                        ' from the record field rather than from the value the
                                        ' retry returned.
                                        lsNieuwBestand = GetField(gsTekeningenProject(x), 3)
                                        If lsNieuwBestand.LastIndexOf("\") > 0 Then lsNieuwBestand = lsNieuwBestand.Substring(lsNieuwBestand.LastIndexOf("\") + 1)
                                        If System.IO.File.Exists(ProperPath(gsDirSend) & lsNieuwBestand) = False Then
                                            lbAllOkSend = False
                                            ToDump("Ook na 2e poging niet aanwezig in SEND: " & lsNieuwBestand)
                                        End If
                                    End If
                                Next
                            End If


                            If lbAllOkSend = False Then
                            End If

                        End If
                    End If
                End If

            Next
        End If
        '****************************************************************************************************************
        'Einde toevoegen FILE LIST SEND
        '****************************************************************************************************************

        'Check if there are file to send
        lsfiles = System.IO.Directory.GetFiles(gsDirSend, "*.*")

        ' With SEND empty nothing is zipped, so File.Exists(zipfile) is False later and the upload
        ' is skipped. The login and the request for files from the server still take place.
        If lsfiles.Length = 0 Then
            AddVoortgang(TEKST(1117), False)
            System.Windows.Forms.Application.DoEvents()

        Else

            'Compress the file SEND
            AddVoortgang(TEKST(1044), False) 'Start=Name Bestanden inpakken

            System.Windows.Forms.Application.DoEvents()
            ToDump("Zip inpakken")
            ' The file list is taken before the zip exists, so the archive, which is written into
            ' SEND itself, is not part of its own input.
            Dim ZipFiles() As String = System.IO.Directory.GetFiles(gsDirSend, "*.*")
            Dim ZipFilePath As String = zipfile
            Zip(zipfile, ZipFiles, zipresult)
            ToDump("Zip inpakken gereed")
            ' A Zip result of 1 stops the run with the compression error. Any other value
            ' continues to the login.
            If zipresult = 1 Then


                AddVoortgang(TEKST(1109), False)
                lsErrorAttachment = TEKST(1108)
                ' GoTo einde is the common failure exit. It shows lsErrorAttachment, returns False
                ' and then runs the cleanup at Afsluiten.
                GoTo einde
            End If
        End If

        '-------------------------------------------------------------------
        'Initialise part
        '-------------------------------------------------------------------
        If gbMakeDataDump = True Then ToDump("btnNext: Start communicatie")

        ' CShort narrows the configured time-out to a Short, so the value has to fit in the range
        ' -32768 to 32767.
        liAcceptanceTime = CShort(gdTimeOutAccept)
        ' Sixty seconds of silence ends either transfer wait loop.
        liCommCode = 60

        lbContinueCommunication = False

        ' Cleared here and read in the login wait loop, where the value "1" stands for a failed
        ' connection.
        gsErrorsComm = ""

        ' The connection pre-test only runs when gsTestWebAvailabilityStart is exactly "1".
        If gsTestWebAvailabilityStart = "1" Then
            'Test connection
            If IsConnectionAvailable() = False Then
                AddVoortgang(TEKST(1138), False)
                lsErrorAttachment = TEKST(1139)

                GoTo einde

            End If

        End If


        AddVoortgang(TEKST(1103), False) 'Connect met Server
        liNrInfomoment = 0

        ' Each run starts out assuming IPv4. The flag becomes "1" as soon as a retry switches to
        ' an IPv6 socket.
        gsGebruikIPV6 = "0"

        'Login op de server
AanmeldenNopg:
        ' Both flags are reset before every attempt. The wait loop below only reads them, and they
        ' change through the asynchronous receive started with BeginRead.
        lbCommAccepted = False
        lbCommVerworpen = False

        Try
            If gbMakeDataDump = True Then ToDump("Trace A")
            dTime = Now
            ' The first attempt uses a default IPv4 client. Every later attempt closes the
            ' previous client and opens an IPv6 one to the same address and port.
            liNrInfomoment = liNrInfomoment + 1
            If liNrInfomoment > 1 Then
                If client IsNot Nothing Then client.Close()
                If gbMakeDataDump = True Then ToDump("Gebruik IP6")
                client = New System.Net.Sockets.TcpClient(System.Net.Sockets.AddressFamily.InterNetworkV6)
                gsGebruikIPV6 = "1"
            Else
                If gbMakeDataDump = True Then ToDump("Gebruik IP4")
                client = New System.Net.Sockets.TcpClient()
            End If

            'Probeer automatisch in te loggen
            If gbMakeDataDump = True Then ToDump("Trace B")
            ' Connect blocks until the connection is made or fails. A failure goes to the Catch.
            client.Connect(gsServerIP, giPPCPort)
            If gbMakeDataDump = True Then ToDump("Trace C")
            ' VB array bounds are inclusive, so this buffer holds ReceiveBufferSize + 1 bytes, one
            ' more than BeginRead is told to fill.
            data = New [Byte](client.ReceiveBufferSize) {}
            If gbMakeDataDump = True Then ToDump("Trace D")
            ' The login message carries the nickname, the software name and the version separated
            ' by "|", and ends with "1". For nickname "user1" it reads
            ' "[NickName]user1|<software>|<version>|1".
            SendMessage("[NickName]" & gsNickName & "|" & gsSoftwarenaamComm & "|" & gsVersie & "|1") 'Extra info  1= Aanmelden communicatie
            If gbMakeDataDump = True Then ToDump("Trace E")
            ' Starts the asynchronous read into data. ReceiveMessage is called as soon as bytes
            ' arrive.
            client.GetStream().BeginRead(data, 0, client.ReceiveBufferSize, AddressOf ReceiveMessage, Nothing)

        Catch ex As Exception
            If gbMakeDataDump = True Then ToDump("Fout: " & ex.Message)
            If gbMakeDataDump = True Then ToDump("Fout: tijdverschil=" & CStr(Now.Subtract(dTime).TotalSeconds))

            ' A failure is retried only when it came within 2 seconds of the attempt and fewer
            ' than 6 attempts were made. An immediate refusal therefore gives at most 6 attempts,
            ' the first over IPv4 and five over IPv6. A connect that fails after 20 seconds goes
            ' straight to the error.
            If Now.Subtract(dTime).TotalSeconds < 2 And liNrInfomoment < 6 Then
                If gbMakeDataDump = True Then ToDump("Herhaal aanmelden")
                GoTo AanmeldenNopg
            End If

            If gbMakeDataDump = True Then ToDump("Error in WizardCommuniceren A")
            ' The exception message is appended to the localized error text that einde shows.
            lsErrorAttachment = TEKST(1137) & " " & ex.Message.ToString
            If gbMakeDataDump = True Then ToDump(lsErrorAttachment)
            GoTo einde

        End Try

        ' Start of the login acceptance timer, compared against liAcceptanceTime below.
        gdStartTime = Now

        'Ontvang communicatiecode van Server
AfwachtenOntvangstCommunicatiecode:
        ' Polling loop built with GoTo. Acceptance is checked first, then rejection of the
        ' nickname, then a reported connection error, then the time-out. DoEvents keeps the form
        ' responsive between checks.
        If lbCommAccepted = True Then GoTo einde3

        ' Rejection ends the run with a message that quotes the nickname.
        If lbCommVerworpen = True Then
            AddVoortgang(TEKST(1128) & " " & gsNickName, False) 'Melding: de gebruiksnaam is reeds aanwezig
            lsErrorAttachment = TEKST(1129) & " '" & gsNickName & "' " & TEKST(1130)
            GoTo einde
        End If

        ' Error code "1" produces a message that names the configured server address and port.
        If gsErrorsComm = "1" Then
            AddVoortgang(TEKST(2023), False) ' Geen connectie
            lsErrorAttachment = TEKST(2024) & " '" & gsServerIP & "' " & TEKST(2025) & " '" & giPPCPort.ToString & "' " & TEKST(2026)
            GoTo einde
        End If

        ' With liAcceptanceTime at 30, the loop gives up once 30 seconds have passed since
        ' gdStartTime without any of the flags above changing.
        If Now.Subtract(gdStartTime).TotalSeconds >= liAcceptanceTime Then
            If gbMakeDataDump = True Then ToDump("TimeOut C")
            AddVoortgang(TEKST(2031), False) 'Melding: Time-out bij het aanmelden
            lsErrorAttachment = TEKST(2032)
            GoTo einde
        End If
        System.Windows.Forms.Application.DoEvents()
        GoTo AfwachtenOntvangstCommunicatiecode

einde3:


        AddVoortgang(TEKST(1106), False) 'Communicatiecode ontvangen
        ToDump("Communicatie geaccepteerd")

        ' The upload only runs when a zip was built. Otherwise control drops straight to the file
        ' request.
        If System.IO.File.Exists(zipfile) = True Then
            AddVoortgang(TEKST(1118), False) 'Verbinden met de server
            System.Windows.Forms.Application.DoEvents()
            ToDump("Verbinden met server")

            ' Shows the separate progress indicator with its main text only, without bar or
            ' sub-text.
            myVoortGang.Visible = True
            myVoortGang.text = TEKST(1036)
            myVoortGang.ProgressBarVisible = False
            myVoortGang.TextSubVisible = False
            UpdateVoortgang(myVoortGang)

            ' The FileInfo supplies the name and the byte length announced in the push command.
            Dim f As New System.IO.FileInfo(zipfile)

            ToDump("Send commando StartProject")
            ' The flags are cleared before the commands go out, so a value left from the login
            ' cannot end the upload wait early.
            lbCommAccepted = False
            Done = False

            gbAliveOK = False
            ' The project is opened with "[StartProject]" and then the zip is announced as
            ' "[PushFile]name|length|nickname". For a 20480-byte "user1.zip" this gives
            ' "[PushFile]user1.zip|20480|user1".
            SendMessage("[StartProject]" & vbCrLf)
            SendMessage("[PushFile]" & f.Name & "|" & CStr(f.Length) & "|" & gsNickName & vbCrLf)

            ' The upload time-out starts now and is restarted by every alive signal below.
            gdStartTime = Now

            ToDump("Time out bijhouden")

            ' Starting at -1 with lbDateSet False means the wait text stays hidden until the
            ' server sends its first alive signal, which brings the counter to 0.
            liAliveTeller = -1
            liStartTime = Now
            lbDateSet = False

AfwachtenOntvangst:
            If lbCommAccepted = True Then GoTo einde2

            ' An alive signal restarts the silence timer, so the 60-second limit applies to gaps
            ' between signals, not to the whole upload. With a signal every 10 seconds, an upload
            ' can take many minutes. It also raises the counter and restarts the 5-second text
            ' timer.
            If gbAliveOK = True Then
                gdStartTime = Now
                gbAliveOK = False
                liAliveTeller = liAliveTeller + 1

                ToDump("Alive teller A=" & liAliveTeller.ToString)
                liStartTime = Now
                lbDateSet = True
            End If

            ' Every 5 seconds after the first alive signal the wait line is refreshed. From 0 the
            ' counter goes to 1, which rewrites the plain text. It then goes to 2, which shows the
            ' "please wait" variant and drops back to 0, so the two texts alternate.
            If lbDateSet = True AndAlso IsNothing(liStartTime) = False AndAlso Now.Subtract(liStartTime).TotalSeconds >= liSecondsPeriode Then
                liAliveTeller = liAliveTeller + 1
                If liAliveTeller = -1 Then
                    AddVoortgang("Server verwerkt FTP communicatie", False)
                    liAliveTeller = 1
                ElseIf liAliveTeller = 1 Then
                    AddVoortgang("Server verwerkt FTP communicatie", True)
                Else
                    AddVoortgang("Server verwerkt FTP communicatie - even geduld aub", True)
                    liAliveTeller = 0
                End If
                liStartTime = Now
            End If


            ' Sixty seconds without an alive signal or acceptance ends the run with the upload
            ' time-out message.
            If Now.Subtract(gdStartTime).TotalSeconds >= liCommCode Then
                If gbMakeDataDump = True Then ToDump("TimeOut A")
                AddVoortgang(TEKST(2029), False) 'Melding: Time-out bij het verzenden van de data
                lsErrorAttachment = TEKST(2030)
                GoTo einde
            End If

            ' Each pass sleeps 400 ms before DoEvents, so the flags are polled about two and a
            ' half times per second.
            Threading.Thread.Sleep(400)
            System.Windows.Forms.Application.DoEvents()

            GoTo AfwachtenOntvangst


einde2:

            ' Marks the upload as confirmed. This is the only place it is set, and it gates the
            ' archiving of sent files further on.
            lbContinueCommunication = True
            AddVoortgang(TEKST(1121), False) 'Verzenden van de bestanden is gereed

            AddVoortgang("", False)


        End If

        ToDump("Verzenden gereed!")

        'Ontvangst bestanden van server
        liNrReceivedFilesError = 0
        ' The global lists for received files are emptied before the download request, each
        ' keeping a placeholder at index 0.
        ReDim lsReceivedFilesError(liNrReceivedFilesError)
        ReDim lsReceivedFilesErrorCode(liNrReceivedFilesError)
        liNrReceivedFilesOK = 0
        ReDim lsReceivedFilesOK(liNrReceivedFilesOK)

        AddVoortgang(TEKST(1122), False) 'Ontvangst bestanden van de server


        ' Asks the server for this user's files. It is sent whether or not an upload took place.
        SendMessage("[SendFilesType]" & gsNickName & "|" & gsSoftwarenaamComm & vbCrLf)


        ToDump("Communiceren trace A")

        ' The acceptance flag is reused for the download phase, so it is cleared again.
        ' lsCommError and lsCommErrorShort carry a failure reported during the download.
        lbCommAccepted = False
        lsCommError = ""
        lsCommErrorShort = ""
        gdStartTime = Now

        gbAliveOK = False

        ' Here the counter starts at 0. The first alive signal makes it 1, and timer ticks then
        ' step it to 2, which shows "please wait" and resets it to 0.
        liAliveTeller = 0
        liStartTime = Now
        lbDateSet = False
AfwachtenOntvangst2:

        ' Same alive handling as in the upload loop. Here it is checked before the acceptance
        ' flag, so a last signal still restarts the timer in the pass where acceptance arrives.
        If gbAliveOK = True Then
            gdStartTime = Now
            gbAliveOK = False
            liAliveTeller = liAliveTeller + 1
            ToDump("Alive teller B=" & liAliveTeller.ToString)
            lbDateSet = True
            liStartTime = Now
        End If

        If lbCommAccepted = True Then
            If gbMakeDataDump = True Then ToDump("lbCommAccepted=" & lbCommAccepted)
            GoTo einde4
        End If

        ' Same alternating wait text as in the upload loop, with the download wording.
        If lbDateSet = True AndAlso IsNothing(liStartTime) = False AndAlso Now.Subtract(liStartTime).TotalSeconds >= liSecondsPeriode Then
            liAliveTeller = liAliveTeller + 1
            If liAliveTeller = -1 Then
                AddVoortgang("Server verwerkt bestanden", False)
                liAliveTeller = 1
            ElseIf liAliveTeller = 1 Then
                AddVoortgang("Server verwerkt bestanden", True)
            Else
                AddVoortgang("Server verwerkt bestanden - even geduld aub", True)
                liAliveTeller = 0
            End If
            liStartTime = Now
        End If

        ' Sixty seconds of silence ends the run with the download time-out message.
        If Now.Subtract(gdStartTime).TotalSeconds >= liCommCode Then
            If gbMakeDataDump = True Then ToDump("TimeOut B")
            AddVoortgang(TEKST(2033), False) 'Melding: Time-out bij het ontvangen van de data
            lsErrorAttachment = TEKST(2034)
            GoTo einde
        End If

        Threading.Thread.Sleep(400)
        System.Windows.Forms.Application.DoEvents()

        GoTo AfwachtenOntvangst2

einde4:
        ' Clears any alive signal left over from the download.
        gbAliveOK = False

        ToDump("Ontvangen gereed!")

        ' An error reported during the download is shown in short form and then falls through to
        ' einde, because only the Else branch ends with GoTo ExitCorrect.
        If lsCommError <> "" Then
            AddVoortgang(lsCommErrorShort, False) 'De status van de communicatie
            lsErrorAttachment = lsCommError
        Else

            AddVoortgang(TEKST(1125), False) 'Verwerking van de verkregen resultaten - even geduld aub
            AddVoortgang("", False)

            ' The connection is closed before the local import starts. Afsluiten calls Disconnect
            ' again later.
            Disconnect()

            ' Final-check mode imports .ECB project files and the normal mode imports .ASB files.
            If gsFlagEindcontrole = True Then
                lsfiles = System.IO.Directory.GetFiles(gsDirReceived, "*.ECB")
            Else
                lsfiles = System.IO.Directory.GetFiles(gsDirReceived, "*.ASB")
            End If

            ' The import block is skipped only when no project files arrived and gsverwijderd is
            ' empty. The archiving of sent files and the error report after it run in both cases.
            If lsfiles.Length = 0 And gsverwijderd = "" Then
                AddVoortgang(TEKST(1131), False) 'Er werden geen ASB-bestanden ontvangen van de server
            Else
                liNrBestanden = lsfiles.Length
                If lbGeenMelding = False Then AddVoortgang(TEKST(1132), False)
                AddVoortgang(liNrBestanden.ToString & " " & TEKST(1136), False)

                Dim fiFolder As New System.IO.DirectoryInfo(gsDirReceived)
                Dim ofiles() As System.IO.FileInfo
                If gsFlagEindcontrole = True Then
                    ofiles = fiFolder.GetFiles("*.ECB")
                Else
                    ofiles = fiFolder.GetFiles("*.ASB")
                End If


                If ofiles.Length > 0 Then
                    Dim liNrFiles As Integer = 0
                    Dim lsProject As String()
                    ReDim lsProject(liNrFiles)
                    For Each ofile In ofiles
                        'Projecten die al bestaan in de projectmap
                        If System.IO.File.Exists(gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4) & "\" & ofile.Name) = True Then
                            liNrFiles = liNrFiles + 1
                            ReDim Preserve lsProject(liNrFiles)
                            lsProject(liNrFiles) = ofile.Name
                        End If
                    Next
                    ' The user picks which existing projects may be overwritten. lsProject is then
                    ' rebuilt from the selection alone, so with nothing selected liNrFiles stays 0
                    ' and no existing project is replaced.
                    If liNrFiles > 0 Then
                        'Gelieve de projecten te kiezen die mogen worden overschreven
                        Dim frmProjectSelect = New KeuzelijstVoorSelectie
                        With frmProjectSelect
                            .Text = TEKST(2926) 'Project selecteren

                            .lblHeader.Text = TEKST(2927)
                            .btnOK.Text = TEKST(2928)
                            .lstKeuzelijst.Items.Clear()
                            For im = 1 To liNrFiles
                                .lstKeuzelijst.Items.Add(lsProject(im))
                            Next
                            .ShowDialog()

                            liNrFiles = 0
                            ReDim lsProject(liNrFiles)
                            If .lstKeuzelijst.SelectedItems.Count > 0 Then
                                Dim liNrItemsSelectForSend As Integer = .lstKeuzelijst.SelectedItems.Count
                                Dim lsItemsSelectForSend As String
                                For x = 1 To liNrItemsSelectForSend
                                    lsItemsSelectForSend = .lstKeuzelijst.SelectedItems.Item(x - 1).ToString
                                    liNrFiles = liNrFiles + 1
                                    ReDim Preserve lsProject(liNrFiles)
                                    lsProject(liNrFiles) = lsItemsSelectForSend
                                Next
                            End If
                            ' The dialog is disposed only after its selection has been read out.
                            .Dispose()
                        End With
                        frmProjectSelect = Nothing
                    End If

                    ' Second pass over the same files. New projects are always accepted, and
                    ' existing ones only when their name matches a selected entry, ignoring case.
                    For Each ofile In ofiles

                        ' lsNewFolder holds the project folder path here and is later reused for
                        ' the project file path.
                        lsNewFolder = gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4)
                        lbFileAcceptable = True

                        If System.IO.File.Exists(gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4) & "\" & ofile.Name) = True Then
                            lbFileAcceptable = False

                            If liNrFiles > 0 Then
                                For x = 1 To liNrFiles
                                    If lsProject(x).ToLower = ofile.Name.ToLower Then
                                        lbFileAcceptable = True
                                        Exit For
                                    End If
                                Next
                            End If
                        End If


                        ' An existing project that was not selected is left alone. The received
                        ' file is copied into its folder as "<name>_<yyyyMMddHHmmss>.ASBack"
                        ' (".ASBeck" in final-check mode), with copy errors ignored. None of its
                        ' attachments are imported, and the file stays in RECEIVED until the
                        ' cleanup below.
                        If lbFileAcceptable = False Then
                            'Niet geselecteerd: ontvangen bestand bewaren als kopie in de projectmap
                            AddVoortgang("   > " & ofile.Name.Substring(0, ofile.Name.Length - 4) & " (" & TEKST(2929) & ")", False)
                            lsBackupExtensie = "ASBack"
                            If gsFlagEindcontrole = True Then lsBackupExtensie = "ASBeck"
                            lsNewFolder = lsNewFolder & "\" & ofile.Name.Substring(0, ofile.Name.Length - 4) & "_" & Format(Now, "yyyyMMddHHmmss") & "." & lsBackupExtensie
                            Try
                                System.IO.File.Copy(ofile.FullName, lsNewFolder, True)
                            Catch ex As Exception

                            End Try
                        Else
                            AddVoortgang("   > " & ofile.Name.Substring(0, ofile.Name.Length - 4), False)
                            ' The project folder is created when missing. If it still does not
                            ' exist afterwards, the project file goes directly into gsDirProject,
                            ' and lsPath, which receives all attachments of this project, follows
                            ' the same choice.
                            If System.IO.Directory.Exists(lsNewFolder) = False Then System.IO.Directory.CreateDirectory(lsNewFolder)

                            If System.IO.Directory.Exists(lsNewFolder) = False Then
                                lsNewFolder = gsDirProject & ofile.Name
                                lsPath = gsDirProject
                            Else
                                lsNewFolder = gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4) & "\" & ofile.Name
                                lsPath = gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4) & "\"

                            End If

                            ' Archive name for the received copy, made of ArchiveDate(), "_" and
                            ' the file name.
                            lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & ofile.Name

                            ' An existing project file is backed up to a Backup subfolder before
                            ' it is overwritten. The backup name is the file name minus its
                            ' four-character extension, plus ".AS" and a yyyyMMddHHmmss stamp, so
                            ' "P1.ASB" becomes "P1.AS" followed by the stamp. Every backup step
                            ' swallows its errors, so a failed backup never stops the overwrite.
                            If System.IO.File.Exists(lsNewFolder) = True Then
                                'Kopieer het bestand vóór overzetting naar BackupMap
                                lsBackupFolder = ""
                                ' If ProperPath throws, lsBackupFolder stays empty and the backup
                                ' is skipped.
                                Try
                                    lsBackupFolder = ProperPath(lsPath) & "Backup\"
                                Catch ex As Exception

                                End Try

                                If lsBackupFolder <> "" Then
                                    If System.IO.Directory.Exists(lsBackupFolder) = False Then
                                        Try
                                            System.IO.Directory.CreateDirectory(lsBackupFolder)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Try
                                        lsBackupFilename = lsNewFolder.Substring(lsNewFolder.LastIndexOf("\") + 1)
                                        lsBackupFilename = lsBackupFilename.Substring(0, lsBackupFilename.Length - 4)
                                        'Kopieer bestand naar backupmap
                                        System.IO.File.Copy(lsNewFolder, lsBackupFolder & lsBackupFilename & ".AS" & Format(Now, "yyyyMMddHHmmss"), True)
                                    Catch ex As Exception

                                    End Try
                                End If

                            End If

                            ' The file leaves RECEIVED only after both the project copy and the
                            ' archive copy have been made. The older archive copy is deleted
                            ' before it is replaced.
                            System.IO.File.Copy(ofile.FullName, lsNewFolder, True) 'Bestand ophalen naar Project map

                            System.IO.File.Delete(lsArchiveNewFile)
                            System.IO.File.Copy(ofile.FullName, lsArchiveNewFile, True) 'Bestand naar Archive Receive map
                            System.IO.File.Delete(ofile.FullName)

                            '**********************************
                            '* APEX XML verwerking
                            '**********************************
                            lsPathAndFilenameXMO = ""
                            lsPathAndFilenameASB = ""
                            ' For "C:\Recv\P1.ASB", XMO becomes "P1" and ASB becomes "C:\Recv\P1",
                            ' so the XML looked for next is "C:\Recv\P1_APEX.xml".
                            lsPathAndFilenameXMO = ofile.Name.Substring(0, ofile.Name.Length - 4)
                            lsPathAndFilenameASB = ofile.FullName.Substring(0, ofile.FullName.Length - 4)
                            ' A received APEX XML goes through the same steps as the project file.
                            ' The folder is created, an existing copy is backed up with ".XM" plus
                            ' the stamp, the XML is copied in as "<name>_APEX.xml", the archive
                            ' copy is replaced and the file is deleted from RECEIVED.
                            If System.IO.File.Exists(lsPathAndFilenameASB & "_APEX.xml") = True Then
                                lsNewFileApex = gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4)

                                If System.IO.Directory.Exists(lsNewFileApex) = False Then
                                    System.IO.Directory.CreateDirectory(lsNewFileApex)
                                End If

                                If System.IO.Directory.Exists(lsNewFileApex) = False Then
                                    lsNewFileApex = gsDirProject & ofile.Name
                                    lsPath = gsDirProject
                                Else
                                    lsNewFileApex = gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4) & "\" & lsPathAndFilenameXMO & "_APEX.xml"
                                    lsPath = gsDirProject & ofile.Name.Substring(0, ofile.Name.Length - 4) & "\"
                                End If

                                lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsPathAndFilenameXMO & "_APEX.xml"

                                If System.IO.File.Exists(lsNewFileApex) = True Then
                                    'Kopieer het bestand vóór overzetting naar BackupMap
                                    lsBackupFolder = ""
                                    Try
                                        lsBackupFolder = ProperPath(lsPath) & "Backup\"
                                    Catch ex As Exception

                                    End Try

                                    If lsBackupFolder <> "" Then
                                        If System.IO.Directory.Exists(lsBackupFolder) = False Then
                                            Try
                                                System.IO.Directory.CreateDirectory(lsBackupFolder)
                                            Catch ex As Exception

                                            End Try
                                        End If
                                        Try
                                            lsBackupFilename = lsNewFileApex.Substring(lsNewFileApex.LastIndexOf("\") + 1)
                                            lsBackupFilename = lsBackupFilename.Substring(0, lsBackupFilename.Length - 4)
                                            'Kopieer bestand naar backupmap
                                            System.IO.File.Copy(lsNewFileApex, lsBackupFolder & lsBackupFilename & ".XM" & Format(Now, "yyyyMMddHHmmss"), True)
                                        Catch ex As Exception

                                        End Try
                                    End If

                                End If

                                System.IO.File.Copy(lsPathAndFilenameASB & "_APEX.xml", lsNewFileApex, True) 'Bestand ophalen naar Project map

                                System.IO.File.Delete(lsArchiveNewFile)
                                System.IO.File.Copy(lsPathAndFilenameASB & "_APEX.xml", lsArchiveNewFile, True) 'Bestand naar Archive Receive map
                                System.IO.File.Delete(lsPathAndFilenameASB & "_APEX.xml")

                            End If

                            '**********************************

                            lbProjectNaam = False
                            ' Clears the global record lists before reading the imported project,
                            ' so the lists below describe the received project and not the last
                            ' one sent.
                            EmptyGlobalVariables(False)
                            ' Reads the imported copy in the project folder (lsNewFolder now holds
                            ' the file path). Attachments are moved and the database updated only
                            ' when it leaves liNr10RecordsOntvangen at 0.
                            READASBASC(liNr10RecordsOntvangen, lsNewFolder, True, "")
                            LockAsbFile("UNLOCK", lsNewFolder)
                            If liNr10RecordsOntvangen = 0 Then

                                ' Same counter threshold of 100 as on the send side.
                                Dim liTotaal As Integer = 0
                                Dim liVerwerkt As Integer = 0
                                Dim liDrempel As Integer = 100
                                If giNr10Records > 0 Then liTotaal += giNr10Records
                                If giNr18Records > 0 Then liTotaal += giNr18Records
                                If giNr19Records > 0 Then liTotaal += giNr19Records
                                If giNrDeskresearchRecords > 0 Then liTotaal += giNrDeskresearchRecords
                                If giNrNotitiesAfspraken > 0 Then liTotaal += giNrNotitiesAfspraken
                                If giNrTekeningenProject > 0 Then liTotaal += giNrTekeningenProject

                                If giNr10Records > 0 Then
                                    For x = 1 To giNr10Records
                                        ' An attachment is moved only when it exists in RECEIVED
                                        ' and OntvangenBestandBinnenMappen confirms that its
                                        ' source, project and archive paths all stay inside their
                                        ' folders. A name like "..\x.jpg" fails and is reported
                                        ' instead of being moved.
                                        lsVeldWaarde = GetField(gs10Records(x), 3)
                                        If System.IO.File.Exists(gsDirReceived & lsVeldWaarde) = False OrElse OntvangenBestandBinnenMappen(lsVeldWaarde, lsPath) = False Then
                                            AddVoortgang("       > " & TEKST(2211) & " '" & lsVeldWaarde & "' " & TEKST(2212), False)
                                        Else
                                            ' The first counter line is added as a new line, and
                                            ' later ones replace it.
                                            If liTotaal > liDrempel Then
                                                liVerwerkt += 1
                                                If liVerwerkt < 2 Then
                                                    AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", False)
                                                Else
                                                    AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                                End If
                                                System.Windows.Forms.Application.DoEvents()
                                            End If
                                            ' Copy to the project folder, replace the archive
                                            ' copy, then remove from RECEIVED, in the same order
                                            ' as for the project file.
                                            System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsPath & lsVeldWaarde, True)

                                            lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsVeldWaarde
                                            System.IO.File.Delete(lsArchiveNewFile)
                                            System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsArchiveNewFile, True)
                                            System.IO.File.Delete(gsDirReceived & lsVeldWaarde)
                                        End If

                                        'Kopieer GDT en JHT bestanden
                                        HaalGdtJhtBestandenOver(GetField(gs10Records(x), 3), lsPath)

                                    Next
                                End If

                                ' Same move for the second record list, by field 3.
                                If giNr18Records > 0 Then
                                    For x = 1 To giNr18Records
                                        lsVeldWaarde = GetField(gs18Records(x), 3)
                                        If System.IO.File.Exists(gsDirReceived & lsVeldWaarde) = False OrElse OntvangenBestandBinnenMappen(lsVeldWaarde, lsPath) = False Then
                                            AddVoortgang("       > " & TEKST(2211) & " '" & lsVeldWaarde & "' " & TEKST(2212), False)
                                        Else
                                            If liTotaal > liDrempel Then
                                                liVerwerkt += 1
                                                If liVerwerkt < 2 Then
                                                    AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", False)
                                                Else
                                                    AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                                End If
                                                System.Windows.Forms.Application.DoEvents()
                                            End If


                                            System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsPath & lsVeldWaarde, True)

                                            lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsVeldWaarde
                                            System.IO.File.Delete(lsArchiveNewFile)
                                            System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsArchiveNewFile, True)
                                            System.IO.File.Delete(gsDirReceived & lsVeldWaarde)
                                        End If

                                        'Kopieer GDT en JHT bestanden
                                        HaalGdtJhtBestandenOver(GetField(gs18Records(x), 3), lsPath)

                                    Next
                                End If

                                ' Same move for the third record list, by field 3.
                                If giNr19Records > 0 Then
                                    For x = 1 To giNr19Records
                                        lsVeldWaarde = GetField(gs19Records(x), 3)
                                        If System.IO.File.Exists(gsDirReceived & lsVeldWaarde) = False OrElse OntvangenBestandBinnenMappen(lsVeldWaarde, lsPath) = False Then
                                            AddVoortgang("       > " & TEKST(2211) & " '" & lsVeldWaarde & "' " & TEKST(2212), False)
                                        Else
                                            If liTotaal > liDrempel Then
                                                liVerwerkt += 1
                                                If liVerwerkt < 2 Then
                                                    AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", False)
                                                Else
                                                    AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                                End If
                                                System.Windows.Forms.Application.DoEvents()
                                            End If
                                            System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsPath & lsVeldWaarde, True)

                                            lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsVeldWaarde
                                            System.IO.File.Delete(lsArchiveNewFile)
                                            System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsArchiveNewFile, True)
                                            System.IO.File.Delete(gsDirReceived & lsVeldWaarde)
                                        End If

                                        'Kopieer GDT en JHT bestanden
                                        HaalGdtJhtBestandenOver(GetField(gs19Records(x), 3), lsPath)

                                    Next
                                End If

                                ' Desk research entries use field 5 and are skipped entirely when
                                ' that field is empty, the GDT/JHT step included.
                                If giNrDeskresearchRecords > 0 Then
                                    For x = 1 To giNrDeskresearchRecords
                                        If GetField(gsDeskresearchRecords(x), 5) <> "" Then
                                            lsVeldWaarde = GetField(gsDeskresearchRecords(x), 5)
                                            If System.IO.File.Exists(gsDirReceived & lsVeldWaarde) = False OrElse OntvangenBestandBinnenMappen(lsVeldWaarde, lsPath) = False Then
                                                AddVoortgang("       > " & TEKST(2211) & " '" & lsVeldWaarde & "' " & TEKST(2212), False)
                                            Else
                                                If liTotaal > liDrempel Then
                                                    liVerwerkt += 1
                                                    If liVerwerkt < 2 Then
                                                        AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", False)
                                                    Else
                                                        AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                                    End If
                                                    System.Windows.Forms.Application.DoEvents()
                                                End If

                                                System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsPath & lsVeldWaarde, True)
                                                lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsVeldWaarde
                                                System.IO.File.Delete(lsArchiveNewFile)
                                                System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsArchiveNewFile, True)
                                                System.IO.File.Delete(gsDirReceived & lsVeldWaarde)
                                            End If

                                            'Kopieer GDT en JHT bestanden
                                            HaalGdtJhtBestandenOver(GetField(gsDeskresearchRecords(x), 5), lsPath)
                                        End If

                                    Next
                                End If

                                ' Notes and appointments use field 4 and are skipped when it is
                                ' empty.
                                If giNrNotitiesAfspraken > 0 Then
                                    For x = 1 To giNrNotitiesAfspraken
                                        If GetField(gsNotitiesAfspraken(x), 4) <> "" Then
                                            lsVeldWaarde = GetField(gsNotitiesAfspraken(x), 4)
                                            If System.IO.File.Exists(gsDirReceived & lsVeldWaarde) = False OrElse OntvangenBestandBinnenMappen(lsVeldWaarde, lsPath) = False Then
                                                AddVoortgang("       > " & TEKST(2211) & " '" & lsVeldWaarde & "' " & TEKST(2212), False)
                                            Else
                                                If liTotaal > liDrempel Then
                                                    liVerwerkt += 1
                                                    If liVerwerkt < 2 Then
                                                        AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", False)
                                                    Else
                                                        AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                                    End If
                                                    System.Windows.Forms.Application.DoEvents()
                                                End If
                                                System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsPath & lsVeldWaarde, True)
                                                lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsVeldWaarde
                                                System.IO.File.Delete(lsArchiveNewFile)
                                                System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsArchiveNewFile, True)
                                                System.IO.File.Delete(gsDirReceived & lsVeldWaarde)
                                            End If

                                            'Kopieer GDT en JHT bestanden
                                            HaalGdtJhtBestandenOver(GetField(gsNotitiesAfspraken(x), 4), lsPath)
                                        End If

                                    Next
                                End If

                                ' Drawings use field 3 and are skipped when it is empty.
                                If giNrTekeningenProject > 0 Then
                                    For x = 1 To giNrTekeningenProject
                                        If GetField(gsTekeningenProject(x), 3) <> "" Then
                                            lsVeldWaarde = GetField(gsTekeningenProject(x), 3)
                                            If System.IO.File.Exists(gsDirReceived & lsVeldWaarde) = False OrElse OntvangenBestandBinnenMappen(lsVeldWaarde, lsPath) = False Then
                                                AddVoortgang("       > " & TEKST(2211) & " '" & lsVeldWaarde & "' " & TEKST(2212), False)
                                            Else
                                                If liTotaal > liDrempel Then
                                                    liVerwerkt += 1
                                                    If liVerwerkt < 2 Then
                                                        AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", False)
                                                    Else
                                                        AddVoortgang("  > " & lsVeldWaarde & " (" & liVerwerkt.ToString & " " & TEKST(2412) & " " & liTotaal.ToString & ")", True)
                                                    End If
                                                    System.Windows.Forms.Application.DoEvents()
                                                End If

                                                System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsPath & lsVeldWaarde, True)
                                                lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & lsVeldWaarde
                                                System.IO.File.Delete(lsArchiveNewFile)
                                                System.IO.File.Copy(gsDirReceived & lsVeldWaarde, lsArchiveNewFile, True)
                                                System.IO.File.Delete(gsDirReceived & lsVeldWaarde)
                                            End If

                                            'Kopieer GDT en JHT bestanden
                                            HaalGdtJhtBestandenOver(GetField(gsTekeningenProject(x), 3), lsPath)
                                        End If

                                    Next
                                End If

                                'Kopieer de O_ XML bestanden
                                Dim fiInfoOntvangen As New System.IO.DirectoryInfo(gsDirReceived)
                                ' Order and report XML files are matched on the received file's
                                ' own name, so "P1.ASB" picks "O_P1_*.xml" from RECEIVED. Each one
                                ' is copied into lsPath, archived and removed.
                                Dim fiFiles() As System.IO.FileInfo = fiInfoOntvangen.GetFiles("O_" & ofile.Name.Substring(0, ofile.Name.Length - 4) & "_*.xml")
                                If fiFiles.Length > 0 Then
                                    For Each fiFile As System.IO.FileInfo In fiFiles
                                        System.IO.File.Copy(fiFile.FullName, lsPath & fiFile.Name, True) 'Bestand ophalen naar Project map
                                        lsArchiveNewFile = gsDirReceivedArchive & ArchiveDate() & "_" & fiFile.Name
                                        System.IO.File.Delete(lsArchiveNewFile)
                                        System.IO.File.Copy(fiFile.FullName, lsArchiveNewFile, True)
                                        System.IO.File.Delete(fiFile.FullName)
                                    Next

                                End If

                                ' The current-folder and project-name globals point to the
                                ' imported project before the database calls below, which are
                                ' passed no project name of their own.
                                gsDirProjectAktueel = lsPath
                                lsPathAndFilenameASB = ofile.Name.Substring(0, ofile.Name.Length - 4)
                                gsProjnaam = lsPathAndFilenameASB

                                lbProjectNaam = False
                                ' Looks for the project code in the main menu grid, trimmed and
                                ' ignoring case. A match means the project is already listed.
                                If frmHoofdmenu.grdvProjects.RowCount > 0 Then
                                    For x = 0 To frmHoofdmenu.grdvProjects.RowCount - 1
                                        lsProjectNaam = CType(frmHoofdmenu.grdvProjects("ProjectCode", x).Value, String)
                                        If Trim(lsPathAndFilenameASB.ToLower) = Trim(lsProjectNaam.ToLower) Then
                                            lbProjectNaam = True
                                            Exit For
                                        End If
                                    Next
                                End If

                                If lbProjectNaam = False Then
                                End If

                                ' A project missing from the grid is updated when the "CHECK" call
                                ' reports an existing record (result above 0) and added otherwise.
                                ' A listed project is always updated.
                                If lbProjectNaam = False Then
                                    If ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "CHECK") > 0 Then
                                        ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "")
                                    Else
                                        AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase)
                                    End If
                                Else
                                    ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "")
                                End If
                                gbResultCommunicationReceived = True

                            End If

                        End If

                    Next

                    '*********************************************************************************************************************************************************
                    'Verwijderen bestanden uit directory
                    '*********************************************************************************************************************************************************
                    lsUpdateFileList = ""

                    ' Names kept in RECEIVED during cleanup, passed as DeleteFiles' fourth
                    ' argument. The update and configuration files looked for after ExitCorrect
                    ' appear in it. The list starts and ends with "|", so every entry, the first
                    ' included, sits between two pipes.
                    lsUpdateFileList = "|"
                    lsUpdateFileList = lsUpdateFileList & "config.zip|"
                    lsUpdateFileList = lsUpdateFileList & "database.zip|"
                    lsUpdateFileList = lsUpdateFileList & "UPDATE.INI|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA UpdaterDT.exe|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA Updater.exe|"
                    lsUpdateFileList = lsUpdateFileList & "PROGRAM.ZIP|"
                    lsUpdateFileList = lsUpdateFileList & "MelleRia.dll|"
                    lsUpdateFileList = lsUpdateFileList & "IxdeRa.dll|"
                    lsUpdateFileList = lsUpdateFileList & "GCSCAM.dll|"
                    lsUpdateFileList = lsUpdateFileList & gsExecutableRapportage & "|"
                    lsUpdateFileList = lsUpdateFileList & "Asbestrp.exe|"
                    lsUpdateFileList = lsUpdateFileList & "DalneRia.dll|"
                    lsUpdateFileList = lsUpdateFileList & gsExecutableRapportage & ".config|"
                    lsUpdateFileList = lsUpdateFileList & "Taldato Velsavia Rapportage 2014.exe.config|"
                    lsUpdateFileList = lsUpdateFileList & gsExecutableName & ".config|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA Graphics Marker.dll|"
                    lsUpdateFileList = lsUpdateFileList & "MarkerStarter.exe|"
                    lsUpdateFileList = lsUpdateFileList & "Interop.LogicNPLicensing.dll|"
                    lsUpdateFileList = lsUpdateFileList & "AxInterop.LogicNPLicensing.dll|"
                    lsUpdateFileList = lsUpdateFileList & "BRABEVIO.dll|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA.APEX.dll|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA.General.dll|"
                    lsUpdateFileList = lsUpdateFileList & "ASBESTOF.CRY|"
                    lsUpdateFileList = lsUpdateFileList & gsExecutableName & "|"
                    lsUpdateFileList = lsUpdateFileList & gsExecutableName2016 & "|"
                    lsUpdateFileList = lsUpdateFileList & "TaldaTo Velsavia Eindcontrole 2016.exe.config|"
                    lsUpdateFileList = lsUpdateFileList & "PROBEC.CRY|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA.Camera.dll|"
                    lsUpdateFileList = lsUpdateFileList & "Camera_NET.dll|"
                    lsUpdateFileList = lsUpdateFileList & "DirectShowLib-2010.dll|"
                    lsUpdateFileList = lsUpdateFileList & "VelsaviaRPNet.exe|"
                    lsUpdateFileList = lsUpdateFileList & "RALVORIA.Asbestos.Reportmodule.dll|"

                    lsFilesNotCopied = ""
                    ' This cleanup only runs when project files were received. Entries that could
                    ' not be removed are only written to the dump log.
                    DeleteFiles(gsDirReceived, "*.*", lsFilesNotCopied, lsUpdateFileList)
                    If lsFilesNotCopied <> "" Then
                        ToDump("Aantal bestanden niet te verwijderen uit Receivemap:" & lsFilesNotCopied)
                    End If

                End If

            End If


            ToDump("Verwerk ontvangen bestanden afgerond")
            If gbMakeDataDump = True Then ToDump("lbVoerVerwijderenUit=" & lbContinueCommunication)
            ' Sent files move to the SEND archive only when the upload was confirmed and at least
            ' one file was listed. The zip is not in the list, so it stays in SEND until the start
            ' of the next run removes it.
            If lbContinueCommunication = True And liNrFilesWijzig > 0 Then
                'Verzonden bestanden verplaatsen naar de Send archive map
                For i = 1 To liNrFilesWijzig

                    ' Each step has its own Try. The read-only attribute is cleared on the SEND
                    ' copy and on any archive copy of the same name, the copy then overwrites the
                    ' archived one, and the SEND file is deleted. A failure in one step does not
                    ' skip the next.
                    If System.IO.File.Exists(lsFilesListSend(i)) = True Then
                        Try
                            System.IO.File.SetAttributes(lsFilesListSend(i), FileAttributes.Normal)
                        Catch ex As Exception

                        End Try
                        Try
                            ' The archive name is the part of the SEND path after its last
                            ' backslash.
                            System.IO.File.SetAttributes(gsDirSendArchive & lsFilesListSend(i).Substring(lsFilesListSend(i).LastIndexOf("\") + 1), FileAttributes.Normal)
                        Catch ex As Exception

                        End Try
                        Try
                            System.IO.File.Copy(lsFilesListSend(i), gsDirSendArchive & lsFilesListSend(i).Substring(lsFilesListSend(i).LastIndexOf("\") + 1), True)
                        Catch ex As Exception

                        End Try
                        Try
                            System.IO.File.Delete(lsFilesListSend(i))
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If

            ' Error report for received attachments. After the leading "|" is dropped, each entry
            ' has the form "name@message#message". For "P1@F:a.jpg#D:b.dwg", the list shows "* P1"
            ' followed by one line per message, each with its prefix replaced by a localized text.
            If gsFileErrorAtt <> "|" And gsFileErrorAtt <> "" Then
                lsFileErrors = ""
                gsFileErrorAtt = gsFileErrorAtt.Substring(1)
                AddVoortgang("", False)
                liNr = 0
                AddVoortgang(TEKST(2403), False)
                AddVoortgang(TEKST(2404), False)
                '----------------------------------------------------------------------------------------------------
                lsFileErrors = TEKST(3280)

                ' The outer loop stops at the first empty field or the first entry without "@".
                liNr = 0
                Do
                    liNr = liNr + 1
                    lsToekenningsNummer = GetField(gsFileErrorAtt, liNr)
                    If lsToekenningsNummer = "" Then Exit Do
                    If lsToekenningsNummer.IndexOf("@") = -1 Then Exit Do


                    AddVoortgang("   * " & lsToekenningsNummer.Substring(0, lsToekenningsNummer.IndexOf("@")), False)
                    lsFileErrors = lsFileErrors & vbCrLf & "   * " & lsToekenningsNummer.Substring(0, lsToekenningsNummer.IndexOf("@"))
                    lsToekenningsNummer = lsToekenningsNummer.Substring(lsToekenningsNummer.IndexOf("@") + 1)
                    ' "#" is turned into the separator used by the outer list, so GetField can
                    ' split one entry's messages the same way.
                    lsToekenningsNummer = lsToekenningsNummer.Replace("#", "|")
                    Dim liNr2 As Integer = 0
                    Dim lsMessage As String
                    Do
                        liNr2 += 1
                        lsMessage = GetField(lsToekenningsNummer, liNr2)
                        If lsMessage = "" Then Exit Do
                        'Vervang prefix
                        If lsMessage.StartsWith("F:") = True Then lsMessage = TEKST(2405) & " " & lsMessage.Substring(2)
                        ' The prefixes are tested one after another on the possibly replaced text.
                        ' "FM:" does not start with "F:", so each prefix maps to one text, and
                        ' "TP:" values are shown in quotes.
                        If lsMessage.StartsWith("D:") = True Then lsMessage = TEKST(2406) & " " & lsMessage.Substring(2)
                        If lsMessage.StartsWith("N:") = True Then lsMessage = TEKST(2407) & " " & lsMessage.Substring(2)
                        If lsMessage.StartsWith("FM:") = True Then lsMessage = TEKST(2405) & " " & lsMessage.Substring(3)
                        If lsMessage.StartsWith("S0:") = True Then lsMessage = TEKST(3236) & " " & lsMessage.Substring(3)
                        If lsMessage.StartsWith("TP:") = True Then lsMessage = TEKST(4004) & " '" & lsMessage.Substring(3) & "'"

                        AddVoortgang("      - " & lsMessage, False)
                        lsFileErrors = lsFileErrors & vbCrLf & "      - " & lsMessage

                    Loop

                Loop

                ' The collected lines are shown once more in a single message box, after the
                ' closing text.
                lsFileErrors = lsFileErrors & TEKST(3281)

                MsgBox(lsFileErrors, MsgBoxStyle.Information, gsSoftwareNaam)
            End If
            ' Set only on the success path. einde does not touch it.
            gbResultCommunication = True

            If gbMakeDataDump = True Then ToDump("Goto ExitCorrect")
            ' Skips the error handling at einde.
            GoTo ExitCorrect

        End If

einde:

        ' Every failure, from SEND cleanup through the download, lands here, and the status line
        ' is added whatever the cause.
        AddVoortgang(TEKST(1110), False) 'Melding TCP/IP-communicatiefout

        Try
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try

        ' The message box appears only when a failure text was set.
        If lsErrorAttachment.Trim <> "" Then
            MessageBox.Show(lsErrorAttachment.Trim, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        ' A failed run returns False and goes straight to Afsluiten, so none of the update
        ' handling below runs.
        Communiceren = False
        GoTo Afsluiten

ExitCorrect:

        ' ExitCorrect starts the update handling. It only works on what the cleanup keep-list left
        ' in RECEIVED.
        AddVoortgang(TEKST(1111), False) 'Einde communicatie
        AddVoortgang(TEKST(1134) & " " & CStr(Now), False)

        btnNext.Text = TEKST(1112)

        ' lbSendConfigFiles leads to a restart, while lbSendLijsten only leads to reloading lists
        ' in place. Both are set while unpacking CONFIG.ZIP.
        lbSendConfigFiles = False
        lbSendLijsten = False

        'UPDATE.INI
        lsfiles = System.IO.Directory.GetFiles(gsDirReceived, "UPDATE.INI")

        ' UPDATE.INI is split into lines on CRLF, read with the system default encoding, and then
        ' deleted. lbUpdateTDVersion becomes True only when all of this succeeds, and any error
        ' leaves it False silently.
        lbUpdateTDVersion = False
        If lsfiles.Length > 0 Then
            If System.IO.File.Exists(gsDirReceived & "UPDATE.INI") = True Then
                Try
                    ' FileMode.Open requires the file to exist, which the Exists check above has
                    ' just confirmed.
                    fsUpdate = New FileStream(gsDirReceived & "UPDATE.INI", FileMode.Open)
                    sr = New StreamReader(fsUpdate, System.Text.Encoding.Default)
                    lsUpdateIni = Split(sr.ReadToEnd(), vbCrLf)
                    sr.Close()
                    fsUpdate.Close()
                    lbUpdateTDVersion = True
                    System.IO.File.Delete(gsDirReceived & "UPDATE.INI")

                Catch ex As Exception

                End Try
            End If
        End If

        ' CONFIG.ZIP is unpacked into a Config subfolder of RECEIVED that is created or emptied
        ' first.
        lsfiles = System.IO.Directory.GetFiles(gsDirReceived, "CONFIG.ZIP")

        If lsfiles.Length > 0 Then
            AddVoortgang(TEKST(1140), False) 'Update van de configuraties
            If System.IO.Directory.Exists(gsDirReceived & "Config\") = False Then
                System.IO.Directory.CreateDirectory(gsDirReceived & "Config\")
            Else
                Dim fiInfo As New System.IO.DirectoryInfo(gsDirReceived & "Config\")
                Dim fiConfigFiles() As System.IO.FileInfo = fiInfo.GetFiles("*.*")
                If fiConfigFiles.Length > 0 Then
                    For Each ofileinfo In fiConfigFiles
                        System.IO.File.Delete(gsDirReceived & "Config\" & ofileinfo.Name)
                    Next
                End If
            End If
            ' Four files kept per installation are deleted from the unpacked set first, so they
            ' are never copied over the central configuration. Everything else is copied to
            ' gsDirConfigCentraal.
            If UnzipAfterCommunication(lsfiles(0), gsDirReceived & "Config\", True) = True Then
                If System.IO.File.Exists(gsDirReceived & "Config\" & "TCPConfig.dat") = True Then System.IO.File.Delete(gsDirReceived & "Config\TCPConfig.dat")
                If System.IO.File.Exists(gsDirReceived & "Config\" & "Laboratorium.ini") = True Then System.IO.File.Delete(gsDirReceived & "Config\Laboratorium.ini")
                If System.IO.File.Exists(gsDirReceived & "Config\" & "LaboratoriumAlgemeen.ini") = True Then System.IO.File.Delete(gsDirReceived & "Config\LaboratoriumAlgemeen.ini")
                If System.IO.File.Exists(gsDirReceived & "Config\" & "KisCfg.ini") = True Then System.IO.File.Delete(gsDirReceived & "Config\KisCfg.ini")

                Dim fiTemp As System.IO.FileInfo
                Dim fiInfo2 As New System.IO.DirectoryInfo(gsDirReceived & "Config\")
                Dim fiConfig() As System.IO.FileInfo = fiInfo2.GetFiles("*.*")
                If fiConfig.Length > 0 Then
                    For Each fiTemp In fiConfig

                        Try
                            ' Copy and delete share one Try per file. A failed file is logged by
                            ' name when dumping is on, and the loop goes on.
                            System.IO.File.Copy(gsDirReceived & "Config\" & fiTemp.Name, gsDirConfigCentraal & fiTemp.Name, True)
                            System.IO.File.Delete(gsDirReceived & "Config\" & fiTemp.Name)
                        Catch ex As Exception
                            If gbMakeDataDump = True Then ToDump("   Error fiTemp=" & fiTemp.Name)
                        End Try

                        ' Files in this list are reference lists, which ReadLijsten reloads at the
                        ' end without a restart. Any other file counts as a configuration change
                        ' that needs a restart. The flag is set from the name even when the copy
                        ' above failed.
                        If fiTemp.Name.ToLower = "bevest.dat" Or
                        fiTemp.Name.ToLower = "gebouwtypeobject.dat" Or
                        fiTemp.Name.ToLower = "hoeveelheideenheid.dat" Or
                        fiTemp.Name.ToLower = "hoofdgr.dat" Or
                        fiTemp.Name.ToLower = "kelder.dat" Or
                        fiTemp.Name.ToLower = "typeobject.dat" Or
                        fiTemp.Name.ToLower = "technischeruimte.dat" Or
                        fiTemp.Name.ToLower = "oppervlakteconditie.dat" Or
                        fiTemp.Name.ToLower = "oppervlaktestructuur.dat" Or
                        fiTemp.Name.ToLower = "verwijdermethode.dat" Then
                            lbSendLijsten = True
                        Else
                            lbSendConfigFiles = True
                        End If

                    Next
                End If
                ' The Config folder is removed afterwards whether or not unpacking succeeded.
                System.IO.Directory.Delete(gsDirReceived & "Config\", True)
            Else
                System.IO.Directory.Delete(gsDirReceived & "Config\", True)
            End If
        End If

        ' DATABASE.ZIP is discarded without being unpacked.
        lsfiles = System.IO.Directory.GetFiles(gsDirReceived, "DATABASE.ZIP")
        If lsfiles.Length > 0 Then
            System.IO.File.Delete(gsDirReceived & "database.zip")
        End If

        ' The first updater name is preferred. The alternative name is used only when that is the
        ' only one that arrived.
        lsUpdateExe = "RALVORIA UpdaterDT.exe"
        If System.IO.File.Exists(gsDirReceived & lsUpdateExe) = False And System.IO.File.Exists(gsDirReceived & "RALVORIA Updater.exe") = True Then
            lsUpdateExe = "RALVORIA Updater.exe"
        End If

        ' A received updater is installed first. A cancelled or failed install shows a message and
        ' jumps to VerbergModuleMetVerwijderingEnUpdate, skipping all program updates.
        lsfiles = System.IO.Directory.GetFiles(gsDirReceived, lsUpdateExe)
        If lsfiles.Length > 0 Then
            AddVoortgang(TEKST(1141), False) 'Update RALVORIA Updater
            Dim res As UpdateRALVORIAUpdater_ResultCode = UpdateRALVORIAUpdater(lsUpdateExe, gsDirReceived, gsDirProgram)
            If res <> UpdateRALVORIAUpdater_ResultCode.OK Then
                If res = UpdateRALVORIAUpdater_ResultCode.Cancelled Then
                    MsgBox(TEKST(3942), MsgBoxStyle.Information, gsSoftwareNaam)
                Else
                    MsgBox(TEKST(3941), MsgBoxStyle.Information, gsSoftwareNaam)
                End If
                GoTo VerbergModuleMetVerwijderingEnUpdate
            End If
        End If

        ' The same fallback decides which updater in the program folder will be launched. Without
        ' one, every program file below is discarded.
        If System.IO.File.Exists(gsDirProgram & lsUpdateExe) = False And System.IO.File.Exists(gsDirProgram & "RALVORIA Updater.exe") = True Then
            lsUpdateExe = "RALVORIA Updater.exe" 'ipv RALVORIA UpdaterDT.exe
        End If

        'Copy program files to the ProgramUpd directory
        '---------------------------------------------------------------
        liNrProgramUpdates = 0
        ' liNrProgramUpdates counts files staged in ProgramUpd. Later on, only whether it is above
        ' 0 is used, to choose the updater arguments and whether to restart.
        ReDim lsProgramUpdates(liNrProgramUpdates)

        'Remove files from ProgramUpd folder
        If System.IO.Directory.Exists(gsDirReceived & "ProgramUpd\") = True Then
            ' Empties ProgramUpd before new files are staged, ignoring delete errors.
            Dim fiInfo As New System.IO.DirectoryInfo(gsDirReceived & "ProgramUpd\")

            Dim fiProgramFiles() As System.IO.FileInfo = fiInfo.GetFiles("*.*")
            If fiProgramFiles.Length > 0 Then
                For Each ofileinfo In fiProgramFiles
                    Try
                        System.IO.File.Delete(gsDirReceived & "ProgramUpd\" & ofileinfo.Name)
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If


        'Check if zip file is received
        '-------------------------------------------------------------------------------------------------------------

        lsfiles = System.IO.Directory.GetFiles(gsDirReceived, "PROGRAM.ZIP")
        ' PROGRAM.ZIP is deleted unused when no updater is installed. Otherwise it is unpacked
        ' into an emptied ProgramUpd folder, and every extracted file counts as a staged update.
        If lsfiles.Length > 0 Then

            If System.IO.File.Exists(gsDirProgram & lsUpdateExe) = False Then
                System.IO.File.Delete(gsDirReceived & "Program.zip")
            Else
                If System.IO.Directory.Exists(gsDirReceived & "ProgramUpd\") = False Then
                    System.IO.Directory.CreateDirectory(gsDirReceived & "ProgramUpd\")
                Else
                    Dim fiInfo As New System.IO.DirectoryInfo(gsDirReceived & "ProgramUpd\")
                    Dim fiProgramFiles() As System.IO.FileInfo = fiInfo.GetFiles("*.*")
                    If fiProgramFiles.Length > 0 Then
                        For Each ofileinfo In fiProgramFiles
                            Try
                                System.IO.File.Delete(gsDirReceived & "ProgramUpd\" & ofileinfo.Name)
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                End If
                If UnzipAfterCommunication(lsfiles(0), gsDirReceived & "ProgramUpd\", True) = True Then
                    Dim fiInfoProgramUpd As New System.IO.DirectoryInfo(gsDirReceived & "ProgramUpd\")
                    Dim fiFilesProgramUpd() As System.IO.FileInfo = fiInfoProgramUpd.GetFiles("*.*")
                    If fiFilesProgramUpd.Length > 0 Then
                        For Each ofileinfo In fiFilesProgramUpd
                            liNrProgramUpdates = liNrProgramUpdates + 1
                            ReDim lsProgramUpdates(liNrProgramUpdates - 1)
                            lsProgramUpdates(liNrProgramUpdates - 1) = gsDirReceived & "ProgramUpd\" & ofileinfo.Name
                        Next
                    End If
                End If
            End If

        End If

        lsExtensieSend = ""
        lbResult = False

        ' Walks the fixed set of program files that may arrive one by one in RECEIVED. Each one
        ' present is copied into ProgramUpd, counted and removed from RECEIVED.
        For liUpdateNr As Integer = 1 To 17

            Select Case liUpdateNr
                Case 1
                    lsExtensieSend = "MelleRia.dll"
                Case 2
                    lsExtensieSend = "IxdeRa.dll"
                Case 3
                    lsExtensieSend = "GCSCAM.dll"
                Case 4
                    lsExtensieSend = gsExecutableRapportage
                Case 5
                    lsExtensieSend = "Asbestrp.exe"
                Case 6
                    lsExtensieSend = "DalneRia.dll"
                Case 7
                    lsExtensieSend = gsExecutableRapportage & ".config"
                Case 8
                    lsExtensieSend = "Taldato Velsavia 2014.exe.config"
                    lsExtensieSend = gsExecutableName & ".config"
                Case 9
                    lsExtensieSend = "RALVORIA Graphics Marker.dll"
                Case 10
                    lsExtensieSend = "MarkerStarter.exe"
                Case 11
                    lsExtensieSend = "Interop.LogicNPLicensing.dll"
                Case 12
                    lsExtensieSend = "AxInterop.LogicNPLicensing.dll"
                Case 13
                    lsExtensieSend = "BRABEVIO.dll"
                Case 14
                    lsExtensieSend = "RALVORIA.APEX.dll"
                Case 15
                    lsExtensieSend = "RALVORIA.General.dll"
                Case 16
                    lsExtensieSend = "TaldaTo Velsavia Eindcontrole 2016.exe.config"
                Case 17
                    ' Licence file: final-check mode expects one name and the normal mode another.
                    If gsFlagEindcontrole = True Then
                        lsExtensieSend = "PROBEC.CRY"
                    Else
                        lsExtensieSend = "ASBESTOF.CRY"
                    End If
                    'Licentiebestand vervangen
                    If System.IO.File.Exists(gsDirReceived & lsExtensieSend) = True Then
                        Try
                            ' The licence folder is "CLLicense\" under the folder SHGetFolderPath
                            ' returns, and it is used only if it already exists. An existing
                            ' licence is first copied to its name minus the last character plus a
                            ' yyyyMMddHHmmss stamp, so "name.CRY" is kept as "name.CR" followed by
                            ' the stamp, and then replaced.
                            Dim appDataDirectory As New System.Text.StringBuilder(300)
                            Dim hres As Long = SHGetFolderPath(Nothing, 35, Nothing, 0, appDataDirectory)
                            Dim lsLicenseDirectory As String = ProperPath(appDataDirectory.ToString) & "CLLicense\"
                            If System.IO.Directory.Exists(lsLicenseDirectory) = True Then
                                If System.IO.File.Exists(lsLicenseDirectory & lsExtensieSend) = True Then
                                    System.IO.File.Copy(lsLicenseDirectory & lsExtensieSend, lsLicenseDirectory & lsExtensieSend.Substring(0, lsExtensieSend.Length - 1) & Format(Now, "yyyyMMddHHmmss"))
                                    System.IO.File.Delete(lsLicenseDirectory & lsExtensieSend)
                                End If
                                System.IO.File.Copy(gsDirReceived & lsExtensieSend, lsLicenseDirectory & lsExtensieSend)
                                lbResult = True
                            End If
                            ' The received licence is removed from RECEIVED even when the licence
                            ' folder is missing. Errors are swallowed, and after a successful
                            ' removal the search below finds nothing for this name.
                            System.IO.File.Delete(gsDirReceived & lsExtensieSend)

                        Catch ex As Exception

                        End Try
                    End If
                Case 18
                    lsExtensieSend = "VelsaviaRPNet.exe"
                Case 19
                    lsExtensieSend = "RALVORIA.Asbestos.Reportmodule.dll"
                Case 21
                    lsExtensieSend = "2020-I-Icon.ico"
                Case 22
                    lsExtensieSend = "2020-I-Icon.ico"
                Case 24
                    lsExtensieSend = "MySql.Data.dll"
            End Select

            ' The file name serves as the search pattern, so without wildcards it matches only
            ' that one file.
            lsfiles = System.IO.Directory.GetFiles(gsDirReceived, lsExtensieSend)
            If lsfiles.Length > 0 Then
                ' Without an installed updater, the received file is discarded.
                If System.IO.File.Exists(gsDirProgram & lsUpdateExe) = False Then
                    System.IO.File.Delete(gsDirReceived & lsExtensieSend)
                Else

                    ' The Finally removes the file from RECEIVED whether or not staging succeeded,
                    ' so a failed copy loses that update.
                    For liCountBestanden As Integer = 1 To lsfiles.Length
                        Try
                            Try
                                If System.IO.Directory.Exists(gsDirReceived & "ProgramUpd\") = False Then
                                    System.IO.Directory.CreateDirectory(gsDirReceived & "ProgramUpd\")
                                End If

                                System.IO.File.Copy(gsDirReceived & lsExtensieSend, gsDirReceived & "ProgramUpd\" & lsExtensieSend, True)

                                liNrProgramUpdates = liNrProgramUpdates + 1
                                ReDim lsProgramUpdates(liNrProgramUpdates - 1)
                                lsProgramUpdates(liNrProgramUpdates - 1) = gsDirReceived & "ProgramUpd\" & lsExtensieSend
                            Catch ex As Exception
                            End Try
                        Finally
                            If System.IO.File.Exists(gsDirReceived & lsExtensieSend) = True Then System.IO.File.Delete(gsDirReceived & lsExtensieSend)
                        End Try
                    Next
                End If
            End If
        Next

        ' The new main executable is looked for in RECEIVED, and in final-check mode also in
        ' ProgramUpd. That second search sits in a Try because GetFiles throws when the folder
        ' does not exist.
        If gsFlagEindcontrole = True Then
            lsfiles = System.IO.Directory.GetFiles(gsDirReceived, gsExecutableName2016)
            Try
                If lsfiles.Length = 0 Then lsfiles = System.IO.Directory.GetFiles(gsDirReceived & "ProgramUpd\", gsExecutableName2016)
            Catch ex As Exception
            End Try
        Else
            lsfiles = System.IO.Directory.GetFiles(gsDirReceived, gsExecutableName)
        End If

        ' Finding a new executable leads to a handover to the updater and an application exit.
        If Not IsNothing(lsfiles) AndAlso lsfiles.Length > 0 Then
            ' Without an installed updater, both executable names are deleted and nothing is
            ' launched.
            If System.IO.File.Exists(gsDirProgram & lsUpdateExe) = False Then
                System.IO.File.Delete(gsDirReceived & gsExecutableName)
                System.IO.File.Delete(gsDirReceived & gsExecutableName2016)
            Else
                ' The version shown to the user comes from the first UPDATE.INI line starting with
                ' "VERSION=", matched in any case. The text after the eight-character prefix keeps
                ' its own case, so "Version=abc" gives "abc".
                Dim lsVersie As String = ""
                If lbUpdateTDVersion = True Then
                    If lsUpdateIni.Length > 0 Then
                        For i = 1 To lsUpdateIni.Length
                            If lsUpdateIni(i - 1).ToUpper.StartsWith("VERSION=") = True Then
                                lsVersie = lsUpdateIni(i - 1).Substring("VERSION=".Length)
                                Exit For
                            End If
                        Next
                    End If
                End If
                If gbMakeDataDump = True Then ToDump("lsVersie=" & lsVersie)
                If gbMakeDataDump = True Then ToDump("WizardCommuniceren: Process.start 1")
                If gbMakeDataDump = True Then ToDump("WizardCommuniceren: liNrProgramUpdates=" & liNrProgramUpdates.ToString)
                If gbMakeDataDump = True Then ToDump("WizardCommuniceren: gsFlagEindcontrole=" & gsFlagEindcontrole.ToString)
                ' The version appears in the message only when one was found.
                If lsVersie <> "" Then
                    MessageBox.Show(TEKST(2017) & ", " & TEKST(2018) & " " & lsVersie & ", " & TEKST(2019), TEKST(2020), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show(TEKST(2017) & " " & TEKST(2019), TEKST(2020), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If


                ' The updater gets one "|"-separated argument: received executable, target
                ' executable, "1", the ProgramUpd folder, the program folder and the original
                ' command line. When nothing was staged, the ProgramUpd field is left empty,
                ' giving "…|1||<program folder>|…".
                If gsFlagEindcontrole = True Then
                    If liNrProgramUpdates > 0 Then
                        If gbMakeDataDump = True Then ToDump("Startup=" & gsDirReceived & gsExecutableName2016 & "|" & gsDirProgram & gsExecutableName2016 & "|" & "1" & "|" & gsDirReceived & "ProgramUpd\" & "|" & gsDirProgram & "|" & gsCommandLine & "|")
                        Dim resProcess As ProcessStartExecuteForUpdate_ResultCode = ProcessStartExecuteForUpdate(gsDirProgram, gsDirProgram & lsUpdateExe, gsDirReceived & gsExecutableName2016 & "|" & gsDirProgram & gsExecutableName2016 & "|" & "1" & "|" & gsDirReceived & "ProgramUpd\" & "|" & gsDirProgram & "|" & gsCommandLine & "|", False)

                        ' A cancelled or failed start shows a message and jumps to
                        ' VerbergModuleMetVerwijderingEnUpdate, which can still restart for new
                        ' configuration files.
                        If resProcess <> ProcessStartExecuteForUpdate_ResultCode.OK Then
                            If resProcess = ProcessStartExecuteForUpdate_ResultCode.Cancelled Then
                                MsgBox(TEKST(3942), MsgBoxStyle.Information, gsSoftwareNaam)
                            Else
                                MsgBox(TEKST(3943), MsgBoxStyle.Information, gsSoftwareNaam)
                            End If

                            GoTo VerbergModuleMetVerwijderingEnUpdate
                        End If
                    Else
                        If gbMakeDataDump = True Then ToDump("Startup=" & gsDirReceived & gsExecutableName2016 & "|" & gsDirProgram & gsExecutableName2016 & "|" & "1" & "||" & gsDirProgram & "|" & gsCommandLine & "|")
                        Dim resProcess As ProcessStartExecuteForUpdate_ResultCode = ProcessStartExecuteForUpdate(gsDirProgram, gsDirProgram & lsUpdateExe, gsDirReceived & gsExecutableName2016 & "|" & gsDirProgram & gsExecutableName2016 & "|" & "1" & "||" & gsDirProgram & "|" & gsCommandLine & "|", False)
                        If resProcess <> ProcessStartExecuteForUpdate_ResultCode.OK Then
                            If resProcess = ProcessStartExecuteForUpdate_ResultCode.Cancelled Then
                                MsgBox(TEKST(3942), MsgBoxStyle.Information, gsSoftwareNaam)
                            Else
                                MsgBox(TEKST(3943), MsgBoxStyle.Information, gsSoftwareNaam)
                            End If

                            GoTo VerbergModuleMetVerwijderingEnUpdate
                        End If
                    End If
                Else
                    If liNrProgramUpdates > 0 Then
                        If gbMakeDataDump = True Then ToDump("Startup=" & gsDirReceived & gsExecutableName & gsExecutableName & "|" & gsDirProgram & gsExecutableName & "|" & "1" & "|" & gsDirReceived & "ProgramUpd\" & "|" & gsDirProgram & "|" & gsCommandLine & "|")
                        Dim resProcess As ProcessStartExecuteForUpdate_ResultCode = ProcessStartExecuteForUpdate(gsDirProgram, gsDirProgram & lsUpdateExe, gsDirReceived & gsExecutableName & "|" & gsDirProgram & gsExecutableName & "|" & "1" & "|" & gsDirReceived & "ProgramUpd\" & "|" & gsDirProgram & "|" & gsCommandLine & "|", False)
                        If resProcess <> ProcessStartExecuteForUpdate_ResultCode.OK Then
                            If resProcess = ProcessStartExecuteForUpdate_ResultCode.Cancelled Then
                                MsgBox(TEKST(3942), MsgBoxStyle.Information, gsSoftwareNaam)
                            Else
                                MsgBox(TEKST(3943), MsgBoxStyle.Information, gsSoftwareNaam)
                            End If
                            GoTo VerbergModuleMetVerwijderingEnUpdate
                        End If
                    Else
                        If gbMakeDataDump = True Then ToDump("Startup=" & gsDirReceived & gsExecutableName & "|" & gsDirProgram & gsExecutableName & "|" & "1" & "||" & gsDirProgram & "|" & gsCommandLine & "|")
                        Dim resProcess As ProcessStartExecuteForUpdate_ResultCode = ProcessStartExecuteForUpdate(gsDirProgram, gsDirProgram & lsUpdateExe, gsDirReceived & gsExecutableName & "|" & gsDirProgram & gsExecutableName & "|" & "1" & "||" & gsDirProgram & "|" & gsCommandLine & "|", False)
                        If resProcess <> ProcessStartExecuteForUpdate_ResultCode.OK Then
                            If resProcess = ProcessStartExecuteForUpdate_ResultCode.Cancelled Then
                                MsgBox(TEKST(3942), MsgBoxStyle.Information, gsSoftwareNaam)
                            Else
                                MsgBox(TEKST(3943), MsgBoxStyle.Information, gsSoftwareNaam)
                            End If
                            GoTo VerbergModuleMetVerwijderingEnUpdate
                        End If
                    End If
                End If

                'Opmerking: de update is toegepast
                System.Windows.Forms.Application.DoEvents()

                ' The application exits once the updater has been started. Exit Function here
                ' skips the cleanup at Afsluiten.
                Application.Exit()
                Exit Function

            End If
        End If

        ' Staged program files without a new executable still go through the updater. It is
        ' started directly with a "RESTART|" argument naming the installed executable, the
        ' ProgramUpd folder and the program folder.
        If liNrProgramUpdates > 0 And System.IO.File.Exists(gsDirProgram & lsUpdateExe) = True Then
            '****************************************************
            'Update procedure
            '****************************************************
            If gbMakeDataDump = True Then ToDump("WizardCommuniceren: Process.start 2")
            If gbMakeDataDump = True Then ToDump("WizardCommuniceren: liNrProgramUpdates=" & liNrProgramUpdates.ToString)
            If gbMakeDataDump = True Then ToDump("WizardCommuniceren: gsFlagEindcontrole=" & gsFlagEindcontrole.ToString)
            MessageBox.Show(TEKST(2021), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


            If gsFlagEindcontrole = True Then
                Process.Start(gsDirProgram & lsUpdateExe, "RESTART|" & gsDirProgram & gsExecutableName2016 & "|" & "1" & "|" & gsDirReceived & "ProgramUpd\" & "|" & gsDirProgram & "|" & gsCommandLine & "|")
            Else
                Process.Start(gsDirProgram & lsUpdateExe, "RESTART|" & gsDirProgram & gsExecutableName & "|" & "1" & "|" & gsDirReceived & "ProgramUpd\" & "|" & gsDirProgram & "|" & gsCommandLine & "|")
            End If
            'Opmerking: de update is toegepast
            System.Windows.Forms.Application.DoEvents()

            ' Exits the application after starting the updater, so Afsluiten is not reached.
            Application.Exit()
            Exit Function
            '****************************************************
            'Einde Update procedure
            '****************************************************

        End If

' Reached in the normal flow and also from failed updater steps. New configuration files restart
' the program through the updater, with empty ProgramUpd and program folder fields ("|||"), but
' only when an updater is installed. List-only changes are reloaded in place below.
VerbergModuleMetVerwijderingEnUpdate:
        'Nieuwe configuratiebestanden: programma herstarten
        If lbSendConfigFiles = True And System.IO.File.Exists(gsDirProgram & lsUpdateExe) = True Then
            If gbMakeDataDump = True Then ToDump("WizardCommuniceren: Process.start 3")
            If gbMakeDataDump = True Then ToDump("WizardCommuniceren: gsFlagEindcontrole=" & gsFlagEindcontrole.ToString)
            MessageBox.Show(TEKST(2022), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If gsFlagEindcontrole = True Then
                Process.Start(gsDirProgram & lsUpdateExe, "RESTART|" & gsDirProgram & gsExecutableName2016 & "|" & "1" & "|||" & gsCommandLine & "|")
            Else
                Process.Start(gsDirProgram & lsUpdateExe, "RESTART|" & gsDirProgram & gsExecutableName & "|" & "1" & "|||" & gsCommandLine & "|")
            End If

            System.Windows.Forms.Application.DoEvents()

            Application.Exit()
            Exit Function
        End If

        'Update lijsten
        If lbSendLijsten = True Then
            ' Reloads the reference lists without a restart.
            ReadLijsten()
        End If

        ' Only a run that reached ExitCorrect and did not exit the application gets True.
        Communiceren = True

' Cleanup shared by the success and failure paths. It enables the buttons, clears the busy flag,
' resets the cursor, disposes the progress form and closes the connection.
Afsluiten:
        If gbMakeDataDump = True Then ToDump("btnNext: Einde communicatie")

        btnNext.Enabled = True
        btnQuit.Enabled = True
        gbNietReagerenComm = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        Try
            ' Disposal sits in a Try so a missing form does not stop the Disconnect below.
            frmTcpVoortgang.Dispose()
            frmTcpVoortgang = Nothing
        Catch ex As Exception

        End Try

        ' Runs on every path through Afsluiten, so on the success path the connection closed
        ' before the import is closed a second time.
        Disconnect()

    End Function

    ''' <summary>
    ''' True only when all three paths the import will touch for this name stay inside their
    ''' folders: the source in RECEIVED, the target in lsDoelMap and the archive copy in the receive
    ''' archive. AndAlso stops at the first failing check, so "sub\a.jpg" passes all three while
    ''' "..\a.jpg" fails at the first.
    ''' </summary>
    Private Function OntvangenBestandBinnenMappen(ByVal lsBestand As String, ByVal lsDoelMap As String) As Boolean
        Return IsPadBinnenMap(gsDirReceived, gsDirReceived & lsBestand) AndAlso
            IsPadBinnenMap(lsDoelMap, lsDoelMap & lsBestand) AndAlso
            IsPadBinnenMap(gsDirReceivedArchive, gsDirReceivedArchive & ArchiveDate() & "_" & lsBestand)
    End Function

    ''' <summary>
    ''' Resolves both paths with GetFullPath, which collapses "." and ".." and makes relative paths
    ''' absolute against the current directory. An empty value counts as ".". The full path must
    ''' then start with the base plus a separator, ignoring case, and the added separator keeps
    ''' "C:\Recv" from matching "C:\Received\a.jpg". Any exception, such as one for invalid path
    ''' characters, returns False.
    ''' </summary>
    Private Function IsPadBinnenMap(ByVal lsBasis As String, ByVal lsPad As String) As Boolean
        Try
            Dim lsBasisVol As String = Path.GetFullPath(If(String.IsNullOrEmpty(lsBasis), ".", lsBasis))
            If lsBasisVol.EndsWith(Path.DirectorySeparatorChar.ToString()) = False Then lsBasisVol = lsBasisVol & Path.DirectorySeparatorChar
            Dim lsPadVol As String = Path.GetFullPath(If(String.IsNullOrEmpty(lsPad), ".", lsPad))
            ' A path equal to the base itself, written without a trailing separator, does not
            ' pass.
            Return lsPadVol.StartsWith(lsBasisVol, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

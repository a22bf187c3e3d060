' Saves the in-memory project, held in module-level globals, to its project file as one
' pipe-delimited line per record, after rotating backup copies of the previous file. A full save
' keeps five numbered backups next to the file. An intermediate save ("OPSLAANDOORGAAN") counts
' calls instead, and every fourth call copies the file into a Backup subfolder that keeps ten
' generations. The file is unlocked through LockAsbFile before copying or writing and relocked on
' each return path, where the wait cursor is also restored. If the file cannot be created, the
' code retries, then switches to a timestamped .ASSAVE file, then to a folder the user picks; full
' saves can finish with an APEX XML export.
Imports System.IO
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports System.Text
Imports RALVORIA.Applications.Conversion

Partial Module Database

    '' -------------------------------------------------------------------------------------------
    '' Function - SchrijfASB
    '' Doel: Schrijven van het Asbestproject
    '' -------------------------------------------------------------------------------------------
    Public Function SchrijfASB(ByVal lsFilenaam As String, ByVal lsModus As String, Optional ByRef lsErrorRetour As String = "") As Boolean

        ' The writer and its stream are assigned only inside the open/retry loop below, so the
        ' error handler at the end tests both for Nothing before closing them.
        Dim toFile As StreamWriter
        Dim toFileStream As FileStream
        Dim lsMsg As String
        Dim lsdir As String
        Dim lsBackupExtensie As String
        Dim lsNaam As String
        Dim i As Integer
        Dim j As Int16
        ' Set when at least one loaded record with key "2" has an empty field 37, so
        ' RepairBronIndex runs at most once per save.
        Dim bRepair As Boolean = False
        Dim lsBoekhoudtitel As String

        Dim lsMyFilenaamEF As String

        ' The check walks FLDS from index 1 to its upper bound, while the write loop later uses
        ' NFLDS as the count; nothing is repaired when FLDS was never allocated.
        If FLDS IsNot Nothing Then
            For j = 1 To FLDS.Length - 1
                If KEYFLD(j) = "2" Then
                    If String.IsNullOrEmpty(GetField(FLDS(j), 37)) Then
                        bRepair = True                      'Zet repair op true wanneer velden leeg zijn
                    End If
                End If
            Next
            ' The repair runs before anything is written, so the records saved below already
            ' reflect it.
            If bRepair Then
                RepairBronIndex()
            End If
        End If

        ' Shows the wait cursor and pumps messages so the cursor change is painted before the slow
        ' copy and write work starts.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        ' The project file is unlocked first because the backup copies and the FileMode.Create
        ' below need access to it; every exit path after this point calls LockAsbFile("LOCK")
        ' again.
        LockAsbFile("UNLOCK", lsFilenaam)

        ' Backups made while gsFlagEindcontrole is set use a different extension, so they rotate
        ' separately from the normal ones.
        lsBackupExtensie = "back"
        If gsFlagEindcontrole Then
            lsBackupExtensie = "beck"
        End If

        ' Backup
        ' ------
        If lsModus <> "OPSLAANDOORGAAN" Then
            Dim lsBackup As String
            ' Strips a four-character extension, e.g. "C:\P\proj.asb" becomes "C:\P\proj", which
            ' is then the base for "proj.back1" to "proj.back5".
            lsBackup = lsFilenaam.Substring(0, lsFilenaam.Length - 4)

            ' Rotation runs from the oldest slot down: back4 to back5, back3 to back4, back2 to
            ' back3, back1 to back2, overwriting each target, so five generations remain and the
            ' old back5 is lost.
            For i = 5 To 2 Step -1
                Try
                    ' Missing generations are skipped, so a new project builds up its backups one
                    ' slot per save.
                    If File.Exists(lsBackup & "." & lsBackupExtensie & (i - 1).ToString) Then
                        File.Copy(lsBackup & "." & lsBackupExtensie & (i - 1).ToString,
                                  lsBackup & "." & lsBackupExtensie & i.ToString,
                                  True)
                    End If
                Catch ex As Exception
                    ' Copy failures are only logged when gbMakeDataDump is on; they never stop the
                    ' save.
                    If gbMakeDataDump Then
                        ToDump("Fout tijdens wegschrijven backups! " & lsBackup & "." & lsBackupExtensie & (i - 1).ToString & " naar " & lsBackup & "." & lsBackupExtensie & i.ToString() & ", reden: " & ex.Message)
                    End If
                End Try
            Next
            Try
                If File.Exists(lsFilenaam) Then
                    ' The current file is copied to slot 1 now because FileMode.Create further
                    ' down truncates it before the new content is written.
                    File.Copy(lsFilenaam, lsBackup & "." & lsBackupExtensie & "1", True)
                End If
            Catch ex As Exception
                If gbMakeDataDump Then
                    ToDump("Fout tijdens wegschrijven backups! " & lsFilenaam & " naar " & lsBackup & "." & lsBackupExtensie & "1" & ", reden: " & ex.Message)
                End If
            End Try

        End If


        ' Intermediate-save history copies use their own extensions, kept apart from the five
        ' full-save backups above.
        lsBackupExtensie = "bact"
        If gsFlagEindcontrole Then
            lsBackupExtensie = "bect"
        End If

        ' Historie backup 
        ' ---------------
        If lsModus = "OPSLAANDOORGAAN" Then

            ' Kijken of nr. tussentijds opslaan al bereikt
            ' ---------------------------------------------
            If giNrTussentijdsOpslaan = 3 Then            ' Als ja resetten en kopie van ASB maken.
                ' Resetting lsdir matters because the Substring below throws when the path has no
                ' backslash; the exception is swallowed and the empty lsdir then skips the whole
                ' history copy.
                lsdir = ""
                Try
                    ' Example: "C:\P\proj.asb" gives the directory "C:\P", which ProperPath turns
                    ' into the base for "C:\P\...Backup\".
                    lsdir = ProperPath(lsFilenaam.Substring(0, lsFilenaam.LastIndexOf("\"))) & "Backup\"
                Catch ex As Exception
                End Try
                If lsdir <> "" Then
                    ' A failed CreateDirectory is ignored here; the Directory.Exists test further
                    ' down then skips the copies instead of failing the save.
                    If Not Directory.Exists(lsdir) Then
                        Try
                            Directory.CreateDirectory(lsdir)
                        Catch ex As Exception
                        End Try
                    End If
                    lsBoekhoudtitel = ""
                    Try
                        ' Example: "C:\P\proj.asb" becomes "C:\P\proj" and then "proj", the base
                        ' name of the history copies in the Backup folder.
                        lsBoekhoudtitel = lsFilenaam.Substring(0, lsFilenaam.Length - 4)
                        lsBoekhoudtitel = lsBoekhoudtitel.Substring(lsBoekhoudtitel.LastIndexOf("\") + 1)
                    Catch ex As Exception
                    End Try

                    If lsBoekhoudtitel <> "" Then
                        If Directory.Exists(lsdir) Then
                            ' Same shifting scheme as the normal backups, but with ten slots, for
                            ' "Backup\proj.bact1" to "Backup\proj.bact10".
                            For i = 10 To 2 Step -1
                                Try
                                    If File.Exists(lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & (i - 1).ToString) Then
                                        File.Copy(lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & (i - 1).ToString,
                                                  lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & i.ToString,
                                                  True)
                                    End If
                                Catch ex As Exception
                                    If gbMakeDataDump Then
                                        ToDump("Fout tijdens wegschrijven backups! " & lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & (i - 1).ToString & " naar " & lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & i.ToString() & ", reden: " & ex.Message)
                                    End If
                                End Try
                            Next
                            Try
                                If File.Exists(lsFilenaam) Then
                                    ' The file on disk still holds the previous intermediate save
                                    ' at this point, and that content becomes history slot 1.
                                    File.Copy(lsFilenaam, lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & "1", True)
                                End If
                            Catch ex As Exception
                                If gbMakeDataDump Then
                                    ToDump("Fout tijdens wegschrijven backups! " & lsFilenaam & " naar " & lsdir & lsBoekhoudtitel & "." & lsBackupExtensie & "1" & ", reden: " & ex.Message)
                                End If
                            End Try

                        End If
                    End If

                End If

                ' The counter resets even when the directory or name could not be derived and no
                ' copy was made.
                giNrTussentijdsOpslaan = 0
            Else
                ' Starting from 0, calls one to three raise the counter to 1, 2 and 3; the fourth
                ' call sees 3, makes the history copy and resets to 0, so every fourth
                ' intermediate save is archived.
                giNrTussentijdsOpslaan = giNrTussentijdsOpslaan + 1
            End If
        End If


        ' The header record is built before the file is opened and is written as the first line.
        lsMsg = MaakRecord0()

        ' The original path is kept because lsFilenaam may be replaced by a fallback .ASSAVE path;
        ' the fallback name and the final message are both derived from this copy.
        lsMyFilenaamEF = lsFilenaam

        ' Up to six attempts to open the target. Failures 1 to 4 wait 500 ms each, about 2 s in
        ' total. Failure 5 either aborts an intermediate save or switches the target to a
        ' timestamped .ASSAVE file. Failure 6 asks the user for a folder.
        For i = 1 To 6

            Try
                ' FileMode.Create creates the file or truncates an existing one, which is why all
                ' backup copies are made before this point.
                toFileStream = New FileStream(lsFilenaam, FileMode.Create)
                toFile = New StreamWriter(toFileStream, System.Text.Encoding.Default)
                toFile.NewLine = vbCrLf
                ' Bestand aangemaakt in ANSI File format , WAARSCHUWING voor ISO-8859-1 file format nodig.
                Exit For
            Catch ex As Exception
                ' The fifth failure decides between giving up and redirecting, so the sixth
                ' attempt, if any, goes to a different file.
                If i = 5 Then
                    ' Meteen geopend met ASB projectname.ASSAVE aanmaken
                    If lsModus = "OPSLAANDOORGAAN" Then
                        ' An intermediate save gives up here: cursor restored, file relocked,
                        ' False returned, and lsErrorRetour is left unchanged.
                        Cursor.Current = Cursors.Default
                        Application.DoEvents()
                        LockAsbFile("LOCK", lsFilenaam)
                        SchrijfASB = False
                        Exit Function
                    Else
                        lsNaam = lsFilenaam.Substring(lsFilenaam.LastIndexOf("\") + 1)
                        ' Example: "proj.asb" becomes "proj_" plus a 14-digit timestamp from Now
                        ' plus ".ASSAVE", placed in the same directory as the original.
                        lsNaam = lsNaam.Substring(0, lsNaam.Length - 4) & "_" & Format(Now, "yyyyMMddHHmmss").ToString & ".ASSAVE"
                        lsdir = lsFilenaam.Substring(0, lsFilenaam.LastIndexOf("\"))
                        lsFilenaam = ProperPath(lsdir) & lsNaam
                    End If
                ElseIf i = 6 Then
                    ' Reached when even the .ASSAVE file in the original folder could not be
                    ' created.
                    MsgBox(TEKST(2980), MsgBoxStyle.Critical, gsSoftwareNaam)
                    Dim FBD As New FolderBrowserDialog
                    Dim lsBoodschap As String = TEKST(2981)     ' Selecteer de folder waar het bestand opgeslagen moet worden.
                    With FBD
                        ' The loop ends only through Exit Do after a stream opens; a cancelled
                        ' dialog sets another prompt text and shows the dialog again, and an
                        ' unwritable folder does the same.
                        Do
                            .Description = lsBoodschap
                            .SelectedPath = gsDirProject
                            If .ShowDialog = DialogResult.OK Then

                                ' The name is rebuilt from lsMyFilenaamEF because lsFilenaam now
                                ' holds the .ASSAVE path from the fifth attempt, and a fresh
                                ' timestamp is used.
                                lsNaam = lsMyFilenaamEF.Substring(lsMyFilenaamEF.LastIndexOf("\") + 1)
                                lsNaam = lsNaam.Substring(0, lsNaam.Length - 4) & "_" & Format(Now, "yyyyMMddHHmmss").ToString & ".ASSAVE"
                                lsdir = .SelectedPath
                                lsFilenaam = ProperPath(lsdir) & lsNaam
                                Try
                                    toFileStream = New FileStream(lsFilenaam, FileMode.Create)
                                    toFile = New StreamWriter(toFileStream, System.Text.Encoding.Default)
                                    toFile.NewLine = vbCrLf
                                    ' Bestand aangemaakt in ANSI File format , WAARSCHUWING voor ISO-8859-1 file format nodig.

                                    Exit Do
                                Catch exf As Exception
                                    lsBoodschap = TEKST(2982)   ' De nieuw opgegeven folder is op deze locatie ook niet schrijfbaar. Selecteer een andere folder.
                                End Try
                            Else
                                lsBoodschap = TEKST(2983)       ' Sla het bestand niet op en sluit Taldato af? Selecteer een andere folder.
                            End If
                        Loop
                    End With
                    ' Tells the user the folder and file name actually used and the original
                    ' folder, because the save succeeded at a different location.
                    MsgBox(TEKST(2984) & vbCrLf &                                       ' Het velsavia inspectie bestand is met succes opgeslagen in de folder:
                           "   " & lsdir & vbCrLf &
                           TEKST(2987) & vbCrLf &
                           "   " & lsNaam & vbCrLf &
                           TEKST(2985) & vbCrLf &                                       ' De originele folder met het velsavia projectbestand wijzigen in:
                           "   " & lsMyFilenaamEF.Substring(0, lsMyFilenaamEF.LastIndexOf("\")) & vbCrLf & vbCrLf &
                           TEKST(2986), MsgBoxStyle.Information, gsSoftwareNaam)
                    ' The dialog path leaves the retry loop directly with the writer open on the
                    ' user-chosen file.
                    Exit For
                Else
                    ' Short pause before the next attempt; this branch covers failures 1 to 4.
                    Threading.Thread.Sleep(500)
                End If
                ' Kan bestand niet aanmaken, na enige tijd nog 5 keer proberen en bericht Project kan niet weggeschreven worden.
            End Try
        Next

        Try

            ' Every record line below is passed through KEYWORD with the same two arguments,
            ' except the 80 and 90 records near the end.
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' Each line is the key from KEYFLD followed by "|" and the stored text; empty FLDS
            ' entries produce no line.
            If NFLDS > 0 Then
                For i = 1 To NFLDS
                    If FLDS(i) <> "" Then
                        If lsModus <> "OPSLAANDOORGAAN" Then
                            ' Only full saves assign pseudo numbers, and the result is stored back
                            ' into FLDS, so the in-memory record changes as well as the file.
                            If KEYFLD(i) = "2" Then
                                FLDS(i) = SetPseudoNummer(FLDS(i), "BRON")
                            End If
                        End If
                        lsMsg = KEYWORD("ARABAS", KEYFLD(i) & "|" & FLDS(i), "1")

                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' The numbered collections are 1-based and counted by their giNr globals. Each
            ' non-empty entry is written as one line in the order shown, which sets the record
            ' order in the file.
            If giNr3Records > 0 Then
                For i = 1 To giNr3Records
                    If gs3Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs3Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' The 4 record is a single string rather than an array and is written only when it is
            ' not empty.
            If gs4Records <> "" Then
                lsMsg = KEYWORD("ARABAS", gs4Records, "1")
                toFile.WriteLine(lsMsg)
            End If

            If giNr5Records > 0 Then
                For i = 1 To giNr5Records
                    If gs5Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs5Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            If giNr6Records > 0 Then
                For i = 1 To giNr6Records
                    If gs6Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs6Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            If giNr10Records > 0 Then
                For i = 1 To giNr10Records
                    If gs10Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs10Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Desk research and note/appointment records follow the 10 records; their arrays are
            ' walked like the others, with empty entries skipped.
            If giNrDeskresearchRecords > 0 Then
                For i = 1 To giNrDeskresearchRecords
                    If gsDeskresearchRecords(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gsDeskresearchRecords(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            If giNrNotitiesAfspraken > 0 Then
                For i = 1 To giNrNotitiesAfspraken
                    If gsNotitiesAfspraken(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gsNotitiesAfspraken(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Uitslagen van bepalingen
            If giNrUitslBepZBE > 0 Then
                For i = 1 To giNrUitslBepZBE
                    If gsUitslBepZBE(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gsUitslBepZBE(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Monsters - fotos
            ' ----------------
            If giNr14Records > 0 Then
                For i = 1 To giNr14Records
                    If gs14Records(i) <> "" Then
                        ' As with the key "2" records, only full saves give the 14 records a
                        ' pseudo number, and the array entry is updated in place.
                        If lsModus <> "OPSLAANDOORGAAN" Then
                            gs14Records(i) = SetPseudoNummer(gs14Records(i), "MONSTER")
                        End If
                        lsMsg = KEYWORD("ARABAS", gs14Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            If giNr15Records > 0 Then
                For i = 1 To giNr15Records
                    If gs15Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs15Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Werken onder 100% toezicht / OAP / Beschrijving
            ' -----------------------------------------------
            If giNr16Records > 0 Then
                ' The 16, 17, 18 and 19 record groups are plain copies of their arrays; nothing is
                ' rewritten before output.
                For i = 1 To giNr16Records
                    If gs16Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs16Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Monsters Olfactorisch - MON5
            ' ----------------------------
            If giNr17Records > 0 Then
                For i = 1 To giNr17Records
                    If gs17Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs17Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            If giNr18Records > 0 Then
                For i = 1 To giNr18Records
                    If gs18Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs18Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Vrijgavemeting - VM
            ' -------------------
            If giNr19Records > 0 Then
                For i = 1 To giNr19Records
                    If gs19Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs19Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' Records 21 to 28 are always written, even with empty text. ResolveCarigeReturns is
            ' applied to KEYWORD's result, unlike the array records above.
            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "21" & "|" & gsProjectSpecifiekeBeperkingen, "1"))
            toFile.WriteLine(lsMsg)

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "22" & "|" & gsLocatieOmschrijving, "1"))
            toFile.WriteLine(lsMsg)

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "23" & "|" & gsBouwgeschiedenis, "1"))
            toFile.WriteLine(lsMsg)

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "24" & "|" & gsAfwijkingen, "1"))
            toFile.WriteLine(lsMsg)

            '***************************************************************
            'Eerst uitgevoerd onderzoek opgeslagen
            'Vervolgens Onvolledig Onderzoek
            'wordt velden 26 uitgelezen, hierin zit OnderzoekAdvies niet meer

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "25" & "|" & gsOnvolledigOnderzoek, "1"))
            ' Record 25 holds the single text gsOnvolledigOnderzoek after its key.
            toFile.WriteLine(lsMsg)

            ' Onderzoeksopzet wijst nr. monsters vooraf aan. (reeds weggeschreven in 1e regel)
            ' Nr. - Omschrijving
            ' ------------------
            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "26" & "|" & gs0Onderzoek & "|" & gs0OnderzoekAdvies, "1"))
            ' Record 26 carries two fields, gs0Onderzoek and gs0OnderzoekAdvies, in that order.
            toFile.WriteLine(lsMsg)

            ' The flag is only raised to "1" here and is never cleared, so a value left over from
            ' earlier stays in the 27 record.
            If giNrEerderUitgevoerdOnderzoek > 0 Then
                gsEerderOnderzoekUitgevoerd = "1"
            End If

            ' The 27 record is positional: after the flag come six empty fields, which keep the
            ' document and interview fields at fixed positions, and the line ends with "|".
            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS",
                                             "27" &
                                            ("|" & gsControleStukken & "|" & gsControleOverige & "|" & gsControleOverigeTekst & "|" & gsMogelijkAanwezigeToepassingen & "|" & gsEerderOnderzoekUitgevoerd & "|" & "|" & "|" & "|" & "|" & "|") &      'EerderUitgevoerdOnderzoek verplaatst
                                             "|" & gsAangeleverdeDocumentenKadKaar &
                                             "|" & gsAangeleverdeDocumentenPlattegrond &
                                             "|" & gsAangeleverdeDocumentenRapporages &
                                             "|" & gsAangeleverdeDocumentenFotos &
                                             "|" & gsInterviewBewoners &
                                             "|" & gsInterviewGebruiker &
                                             "|" & gsInterviewAannemers &
                                             "|" & gsInterviewTechnischeDienst &
                                             "|" & gsInterviewOverige &
                                             "|", "1"))
            toFile.WriteLine(lsMsg)

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "28" & "|" & gsToekomstigGebruik, "1"))
            toFile.WriteLine(lsMsg)

            ' The stored earlier-research lines are written after record 28, each as its own line.
            If giNrEerderUitgevoerdOnderzoek > 0 Then
                For i = 1 To giNrEerderUitgevoerdOnderzoek
                    If gsEerderUitgevoerdOnderzoek(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gsEerderUitgevoerdOnderzoek(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "30" & "|" & gsVooronderzoekSamenvatting, "1"))
            toFile.WriteLine(lsMsg)

            ' Record 31 puts the explanation text before the yes/no style value.
            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "31" & "|" & gsDestructiefWerkUitgevoerdToelichting & "|" & gsDestructiefWerkUitgevoerd, "1"))
            toFile.WriteLine(lsMsg)


            ' The 35 record chains the end-check fields in a fixed order, including one empty
            ' field after the handbook code; new fields must be appended at the end so the
            ' existing positions stay valid.
            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS",
                                          "35" &
                                      ("|" & gsECDateStart & "|" & gsECDateEnd & "|" & gsECTimeStart & "|" & gsECTimeEnd & "|" & gsECRemediationCompany & "|" & gsECRemediationHandbookCode & "|") &              'Added
                                      "|" & gsECDocumentsApproved &
                                      "|" & gsECRemediationCompanyAddress &
                                      "|" & gsECRemediationCompanyTown &
                                      "|" & gsECRemediationCompanyContact &
                                      "|" & gsECRemediationRiskClass &
                                      "|" & gsECRemediationWeather &
                                      "|" & gsECRemediationVrijgaveDTA &
                                      "|" & gsECRemediationSloopmeldingAanwezig &
                                      "|" & gsECDecontaminationUnit &                                               'Added
                                      "|" & gsECMarks &                                                             'Added
                                      "|" & gsECStorageOfWaste &                                                    'Added
                                      "|" & gsCEOppervlakteInspectiegebied &                                        'Added
                                      "|" & gsCEWerkplanInOvereenstemming &                                         'Added
                                      "|" & gsECRemediationWeatherTemperature &                                     'Added
                                      "|" & gsECRemediationSituation &                                              'Added
                                      "|" & gsRemediationNotInspectedItems &                                        'Added
                                      "|" & gsCERemediationCompanySC530 &                                           'Added
                                      "|" & gsECRemediationDTAOnSite &                                              'Added
                                      "|", "1"))
            toFile.WriteLine(lsMsg)

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "36" & "|" & gsECRemediationExplanation, "1"))
            toFile.WriteLine(lsMsg)

            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "37" & "|" & gsECDocumentsRemarks, "1"))
            toFile.WriteLine(lsMsg)

            ' Record 38 stores three remark/value pairs side by side and ends with the handbook
            ' remarks.
            lsMsg = ResolveCarigeReturns(KEYWORD("ARABAS", "38" &
                                          "|" & gsSafetyPrecautionsRemarks & "|" & gsSafetyPrecautions & "|" & gsRemediationConclusionEndRemarks & "|" & gsRemediationConclusionEnd & "|" & gsECRemediationHandbookRemarks & "|", "1"))
            toFile.WriteLine(lsMsg)

            ' Lavs gegevens
            ' Toegevoegd gsLAVSOpnemenInComplex
            lsMsg = "40" & "|" & gsLAVSZaaknummer.ToUpper.Trim & "|" & gsLAVSExportFlag & "|" & gsLAVSStatusExport & "|" & gsLAVSDatumAcceptatie & "|" & gsLAVSDatumMelding & "|" & gsLAVSDatumExport & "|" & gsLAVSDatumoplevering & "|" & gsLAVSEindrapport & "|" &
                                             gsLAVSRecordIDInAPEX & "|" & gsLAVSProjectcode & "|" &
                                             gsLAVSActiveringscode & "|" & gsLAVSOpnemenInComplex & "|"

            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' Opdrachtgever gegevens
            lsMsg = "51" & "|" & gsOpdrachtgeverNaam & "|" & gsOpdrachtgeverAdres & "|" & gsOpdrachtgeverPostcode & "|" & gsOpdrachtgeverPlaats & "|" & gsOpdrachtgeverContTitel & "|" & gsOpdrachtgeverContVoorl & "|" & gsOpdrachtgeverContNaam & "|" & gsOpdrachtgeverTelefoon & "|" & gsOpdrachtgeverEmail & "|" & gsOpdrachtgeverKlantcode & "|" & gsOpdrachtgeverLogoNaam & "|"
            ' Client data goes in the 51 record: name and address fields, contact, phone, email,
            ' customer code and logo name, each followed by "|".
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' Eigenaar gegevens (gsEigenaarContTitel , gsEigenaarContVoorl en gsEigenaarContNaam)   niet meer meesturen.  Onbeheerde velden.  (Zie EigenaarIngevuld)
            lsMsg = "52" & "|" & gsEigenaarNaam & "|" & gsEigenaarAdres & "|" &
                         gsEigenaarPostcode & "|" & gsEigenaarPlaats & "||||" & gsEigenaarTelefoon & "|" & gsEigenaarEmail & "|" & gsEigenaarLogoNaam & "|"
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' 53-record Voorbereidend Onderzoek
            lsMsg = "53" & "|" & gsVooronderzoekVoldoet & "|" & gsVooronderzoekVoldoetToelichting & "|" & gsArbeidsmiddelenVoldoet & "|" &
                                         gsArbeidsmiddelenVoldoetToelichting & "|" & gsConformWerkplan & "|" & gsConformWerkplanToelichting & "|" &
                                         gsTechnischVerantwoordelijke & "|" & gsGeschiktheidOnderzoekToelichting & "|" & gsReikwijdteOnderzoekToelichting & "|" &
                                         gsReikwijdteOnderzoekNamelijk & "|" & gsReikwijdteOmvangInspectie & "|"
            ' The 53 record holds preparatory-research answers, mostly as value/explanation pairs.
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)
            ' Project drawings and exported milestones follow the 53 record as one line per
            ' non-empty entry.
            If giNrTekeningenProject > 0 Then
                For i = 1 To giNrTekeningenProject
                    If gsTekeningenProject(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gsTekeningenProject(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            If giNrMileStonesExported > 0 Then
                For i = 1 To giNrMileStonesExported
                    If gsMileStonesExported(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gsMileStonesExported(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' 60-record Planning
            lsMsg = "60" & "|" & gsPlanningStart & "|" & gsPlanningStartTijd & "|" & gsPlanningEindeVerwacht & "|" & gsPlanningEindeVerwachtTijd & "|" &
                    gsPlanningUitvoerenDoor & "|" & gsPlanningCalamiteit & "|"
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' 61-record locatie gegevens
            lsMsg = "61" & "|" & gsLocatieTelefoon & "|" & gsLocatieEmail & "|" & gsLocatieInGebruik & "|" & gsBouwwerk & "|" & gsBouwwerkOverige & "|" &
                                gsLocatieObject & "|" & gsLocatieOverig & "|" &
                                gsLocatieToegangsvoorwaarden & "|" & gsLocatieCalamiteiten & "|"
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' 62-record Inspectie
            If giNr62Records > 0 Then
                ' The 62, 63 and 64 groups follow in that order, each with empty entries skipped.
                For i = 1 To giNr62Records
                    If gs62Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs62Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If
            ' 63-record BemonsteringsOpSet gegevens
            If giNr63Records > 0 Then
                For i = 1 To giNr63Records
                    If gs63Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs63Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If
            ' weggeschreven ' 64-record EerderUitgevoerdOnderzoek gegevens
            If giNr64Records > 0 Then
                For i = 1 To giNr64Records
                    If gs64Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs64Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            '65-record TimeWax export gegevens
            lsMsg = "65" & "|" & gsTimewaxExport & "|"
            lsMsg = lsMsg & gsTimewaxAddReportDateTimeExport & "|"
            lsMsg = lsMsg & gsTimewaxAddReportDateTimeDatum & "|"
            lsMsg = lsMsg & gsTimewaxAddReportDateTimeDoor & "|"
            lsMsg = lsMsg & gsTimewaxAddReportDateTimeTijd & "|"
            lsMsg = lsMsg & gsTimewaxHardeBoeking & "|"
            lsMsg = lsMsg & gsTimewaxAddReportHardeBoeking & "|"
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' The 41 records are written after the 65 record rather than next to the 40 record.
            If giNr41Records > 0 Then
                For i = 1 To giNr41Records
                    If gs41Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs41Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            ' weggeschreven ' 78-record Foto
            lsMsg = gs78Record                      ''' Record staat ook in Camara record
            ' Unlike the array loops, the 78 record is written even when gs78Record is empty.
            lsMsg = KEYWORD("ARABAS", lsMsg, "1")
            toFile.WriteLine(lsMsg)

            ' weggeschreven ' 79-record Foto
            If giNr79Records > 0 Then
                ' The 79 records are written as one line per non-empty entry.
                For i = 1 To giNr79Records
                    If gs79Records(i) <> "" Then
                        lsMsg = KEYWORD("ARABAS", gs79Records(i), "1")
                        toFile.WriteLine(lsMsg)
                    End If
                Next
            End If

            'Leesrecord 80
            If gs80Record <> "" Then
                ' The 80 record is written as stored, without KEYWORD, and only when it is not
                ' empty.
                toFile.WriteLine(gs80Record)
            End If

            ' weggeschreven ' Aktielijst
            If giNrItemsAandachtNiet > 0 Then
                For i = 1 To giNrItemsAandachtNiet
                    ' Action-list lines are built directly: "90|0|item|" for gsItemsAandachtNiet
                    ' and "90|1|item|" for gsItemsAandacht. They bypass KEYWORD and are written
                    ' even for empty items.
                    lsMsg = "90" & "|" & "0" & "|" & gsItemsAandachtNiet(i) & "|"
                    toFile.WriteLine(lsMsg)
                Next
            End If

            ' weggeschreven ' Aktielijst
            If giNrItemsAandacht > 0 Then
                For i = 1 To giNrItemsAandacht
                    lsMsg = "90" & "|" & "1" & "|" & gsItemsAandacht(i) & "|"
                    toFile.WriteLine(lsMsg)
                Next
            End If


            ' Closing flushes the buffered writer and releases the stream; this is the only place
            ' the success path closes the file.
            toFile.Close()

        Catch ex As Exception
            ' Any failure while writing ends up here. The message is returned to the caller, and
            ' the file on disk may be truncated or partly written, with the earlier content kept
            ' only in the backup copies.
            lsErrorRetour = ex.Message
            Try
                ' Closing is guarded separately so an error during cleanup cannot hide the
                ' original failure.
                If toFile IsNot Nothing Then toFile.Close()
                If toFileStream IsNot Nothing Then toFileStream.Close()
            Catch
            End Try
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            ' Relocks whichever path was last targeted, which may be a fallback .ASSAVE file
            ' rather than the original project file.
            LockAsbFile("LOCK", lsFilenaam)
            SchrijfASB = False
            Exit Function
        End Try

        ' The APEX export runs only for full saves, and only in end-check mode or when
        ' gbMakeXMLWhenSaveASB is set.
        If lsModus <> "OPSLAANDOORGAAN" Then
            If gsFlagEindcontrole OrElse gbMakeXMLWhenSaveASB Then
                frmInspectie.Enabled = False
                Dim NrTeksten As Integer = 0
                ' NrTeksten is 0, so AdviesTeksten starts as a one-element array passed to
                ' WriteApexOfASB.
                Dim AdviesTeksten(NrTeksten) As String
                Dim lsErrorMSG As String
                ' When the export reports failure, any XML file it left beside the project is
                ' deleted.
                If False = WriteApexOfASB(lsFilenaam, "2", Nothing, False, "", NrTeksten, AdviesTeksten, lsErrorMSG) Then
                    ' Example: "C:\P\proj.asb" gives "C:\P\proj_APEX.xml".
                    Dim lsMyFilenaam As String = lsFilenaam.Substring(0, lsFilenaam.Length - 4) & "_APEX.xml"
                    Try
                        ' A failed delete is ignored; the project save itself has already
                        ' succeeded.
                        File.Delete(lsMyFilenaam)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If

        ' The final lock uses lsFilenaam as it stands now, so after a fallback it locks the
        ' .ASSAVE file that was actually written.
        LockAsbFile("LOCK", lsFilenaam)

        Cursor.Current = Cursors.Default
        Application.DoEvents()
        ' True means the project file was written and closed, even if the APEX export that
        ' followed failed.
        Return True

    End Function

End Module

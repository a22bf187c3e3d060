' Prepares selected projects for sending to an inspector and keeps the main menu in step with the
' selected project tab. The klaarzetten handler works through the selected grid rows. For each one
' it reads and validates the project, then copies every referenced photo, attachment and companion
' file into the inspector's send folder through CopyPhotoToSendFolder2. It then saves the project,
' unlocks it, copies it there, and records date and recipient in the project database and the
' grid. That send folder is built from the clicked menu item's Text, which SetMenusKlaarzetten
' fills with inspector names. FillComboLijst fills a combo box from a configuration list file, and
' the tab handler switches menu items between the archive tab and the other tabs.
Imports System.IO
Imports System.Net.Mail
Imports System.Reflection
Imports System.Windows.Forms.ToolStripItem
Imports IxdeRa.ModuleEDt13
Imports DalneRia.ModuleVisueleInspectie
Imports System.Windows.Forms.DataGridView
Imports RALVORIA.Asbestos
Imports RALVORIA.General.General

Imports RALVORIA.VelsaviaProjectenDB
Imports BRABEVIO
Imports BRABEVIO.General

Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

#Region "Menu Klaarzetten"
    ''' <summary>
    ''' Shared by all inspector menu items. The clicked item's Text names the inspector subfolder
    ''' under gsDirRALVORIAServerInspectors and is recorded as the recipient. Each selected project is
    ''' read, validated, has its attachments copied, is saved, unlocked, copied and recorded.
    ''' </summary>
    Private Sub mnKlaarzetten(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnKlaarzetten35.Click, mnKlaarzetten34.Click, mnKlaarzetten33.Click, mnKlaarzetten32.Click, mnKlaarzetten31.Click, mnKlaarzetten30.Click, mnKlaarzetten29.Click, mnKlaarzetten28.Click, mnKlaarzetten27.Click, mnKlaarzetten26.Click, mnKlaarzetten25.Click, mnKlaarzetten24.Click, mnKlaarzetten23.Click, mnKlaarzetten22.Click, mnKlaarzetten21.Click, mnKlaarzetten20.Click, mnKlaarzetten19.Click, mnKlaarzetten18.Click, mnKlaarzetten17.Click, mnKlaarzetten16.Click, mnKlaarzetten15.Click, mnKlaarzetten14.Click, mnKlaarzetten13.Click, mnKlaarzetten12.Click, mnKlaarzetten11.Click, mnKlaarzetten10.Click, mnKlaarzetten9.Click, mnKlaarzetten8.Click, mnKlaarzetten7.Click, mnKlaarzetten6.Click, mnKlaarzetten5.Click, mnKlaarzetten4.Click, mnKlaarzetten3.Click, mnKlaarzetten2.Click, mnKlaarzetten1.Click
        ' On change  also PropertyScreen - LabelControlEvents - LabelClickDelegate 
        Dim lsNaamBestand As String = ""
        Dim lsFilenaam As String
        Dim lsDirConfigVerzending As String
        Dim lsVerzondenAan As String = ""
        Dim lsProjectnaam As String = ""
        Dim lsInventarisatieFilenaam As String = ""
        Dim lsDirProject As String
        Dim i As Integer
        Dim myMenuItem As ToolStripMenuItem

        ' The cast expects a ToolStripMenuItem; its Text serves both as a folder segment of the
        ' target path and as the recipient stored in the database and the grid.
        myMenuItem = CType(sender, ToolStripMenuItem)

        ' With no selected rows nothing happens at all, so the send folder is not even created.
        If grdvProjects.SelectedRows.Count = 0 Then Exit Sub

        ' The global end-check flag picks the subfolder. For an item with Text "X", the target is
        ' gsDirRALVORIAServerInspectors & "X\VelsaviaEindcontrole\" or
        ' gsDirRALVORIAServerInspectors & "X\VelsaviaCE\". The base path is concatenated directly,
        ' so it must end with a separator.
        If gsFlagEindcontrole Then
            lsDirConfigVerzending = gsDirRALVORIAServerInspectors & myMenuItem.Text & "\VelsaviaEindcontrole\"
        Else
            lsDirConfigVerzending = gsDirRALVORIAServerInspectors & myMenuItem.Text & "\VelsaviaCE\"
        End If

        ' Errors while creating the folder are swallowed here; the second Directory.Exists test
        ' below reports the failure and stops before any project is read.
        If Directory.Exists(lsDirConfigVerzending) = False Then
            On Error Resume Next
            Directory.CreateDirectory(lsDirConfigVerzending)
            On Error GoTo 0
        End If

        Dim i_end_selected As Integer
        Dim i_start_selected As Integer
        Dim liStatus As Integer

        If Directory.Exists(lsDirConfigVerzending) = False Then
            MsgBox(TEKST(3398) & " " & lsDirConfigVerzending, MsgBoxStyle.Critical, gsSoftwareNaam)
            Exit Sub
        End If

        ' SelectedRows is indexed from 0, hence the shift of the 1-based counter. i is the grid
        ' row index, used both for the project lookup and later for writing VerzondenOp and
        ' VerzondenAan back into that same row.
        i_end_selected = grdvProjects.SelectedRows.Count
        For i_start_selected = 1 To i_end_selected
            ' Zoek de geselecteerde regels op in de Database
            i = grdvProjects.SelectedRows(i_start_selected - 1).Index

            ' Globals are cleared per project, so records and counters from the previously
            ' processed selection cannot leak into this one.
            Call EmptyGlobalVariables()

            ' A failed lookup leaves the whole handler at once. Later selected rows are then not
            ' processed and no summary message appears.
            If Not CheckAndGetProjectInfoSelectedRow(lsDirProject,
                                       lsProjectnaam,
                                       lsNaamBestand,
                                       i,
                                       Me.grdvProjects, "OPEN",
                                       lsInventarisatieFilenaam) Then
                Exit Sub
            End If

            ' gsProjnaam keeps the bare project name; further down it forms the file pattern
            ' O_<name>_*.XML.
            gsProjnaam = lsNaamBestand
            ' A positive status unlocks the project file and jumps to EndProgress, which ends the
            ' run for all remaining selected rows as well.
            Call READASBASC(liStatus, lsDirProject & lsProjectnaam, True, TEKST(2991))
            If liStatus > 0 Then
                LockAsbFile("UNLOCK", lsDirProject & lsProjectnaam)
                GoTo EndProgress
            End If
            ' The current project folder and full project file path are kept in globals for the
            ' calls that follow.
            gsDirProjectAktueel = lsDirProject
            gsASBFilenaam = lsDirProject & lsProjectnaam

            ' gsValidateHard is set to "1" for this validation and reset to "0" once it passes.
            gsRALVORIAAlgemeen.gsValidateHard = "1"
            If Not ValidateControlsInvoerShowHide(frmInspectie) Then
                LockAsbFile("UNLOCK", lsDirProject & lsProjectnaam)
                GoTo EndProgress
            End If
            gsRALVORIAAlgemeen.gsValidateHard = "0"

            ' Only status 0 goes on to copy and save; any other status that reaches this point
            ' skips the project without a message and the loop moves on.
            If liStatus = 0 Then

                ' The archive location is captured here because lsInventarisatieFilenaam is reused
                ' as a scratch variable in the copy loops below; the captured value ends up in
                ' field 3 of gs78Record.
                Dim lsArchiefLocatie As String = lsInventarisatieFilenaam
                ' A non-empty list of missing attachments asks whether to continue; answering No
                ' unlocks the file and ends the whole run.
                Dim lsRet As String = BepaalOntbrekendeBijlageFiles(lsDirProject)
                If lsRet <> "" Then
                    ' Substring(0, Length - 4) strips a four-character extension such as a dot and
                    ' three letters, so "Pand12.abc" gives "Pand12".
                    If MsgBox(TEKST(3019) & " " & lsProjectnaam.Substring(0, lsProjectnaam.Length - 4) & " " & TEKST(3020) & vbCrLf &
                           lsRet & vbCrLf & vbCrLf &
                           TEKST(3021), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
                        LockAsbFile("UNLOCK", lsDirProject & lsProjectnaam)
                        GoTo EndProgress
                    End If
                End If


                Dim lflagAPEX As Boolean = False

                ' lflagAPEX becomes True only when an end check is running and a <name>_APEX.xml
                ' file lies next to the project file; only then are the 10-record photos filtered
                ' below.
                lsFilenaam = lsProjectnaam.Substring(0, lsProjectnaam.Length - 4) & "_APEX.xml"
                If File.Exists(lsDirProject & lsFilenaam) And gsFlagEindcontrole Then
                    lflagAPEX = True
                End If


                ' The code in field 2 of each 10-record decides whether its photo is copied. Code
                ' "0" always qualifies. Any other code must equal field 5 of a field whose KEYFLD
                ' is "1", or field 37 of any other field in FLDS.
                If giNr10Records > 0 Then
                    For j As Integer = 1 To giNr10Records
                        lsFilenaam = GetField(gs10Records(j), 2) 'VERICHTE CODE
                        Dim lbFilenaamKeyFld As Boolean = False
                        If lsFilenaam = "0" Then
                            lbFilenaamKeyFld = True
                        End If
                        If Not lbFilenaamKeyFld And NFLDS > 0 Then
                            ' For example, a code "K7" with KEYFLD(3) = "1" and field 5 of FLDS(3)
                            ' equal to "K7" sets the flag and stops the search at k = 3.
                            For k As Integer = 1 To NFLDS
                                If KEYFLD(k) = "1" Then
                                    If GetField(FLDS(k), 5) = lsFilenaam Then
                                        lbFilenaamKeyFld = True
                                    End If
                                Else
                                    If GetField(FLDS(k), 37) = lsFilenaam Then
                                        lbFilenaamKeyFld = True
                                    End If
                                End If
                                If lbFilenaamKeyFld Then Exit For
                            Next
                        End If

                        ' Without the APEX condition every 10-record qualifies, so the field
                        ' search above only matters during an end check with an APEX file present.
                        If lflagAPEX = False Then
                            lbFilenaamKeyFld = True
                        End If

                        If lbFilenaamKeyFld Then
                            ' The photo is copied by the file name in field 3. Its base name,
                            ' everything before the last dot, then yields the companions. .GDT and
                            ' .JHT come from the project folder, and _Thumb.JHT and _Thumb.JPG
                            ' from its Thumb subfolder. "P001.jpg" thus gives P001.GDT, P001.JHT,
                            ' P001_Thumb.JHT and P001_Thumb.JPG.
                            lsFilenaam = CopyPhotoToSendFolder2(GetField(gs10Records(j), 3), lsDirProject, lsDirConfigVerzending)
                            lsInventarisatieFilenaam = GetField(gs10Records(j), 3)
                            ' A name without a dot is used whole as the base, so "P001" stays
                            ' "P001".
                            If lsInventarisatieFilenaam.LastIndexOf(".") > -1 Then
                                lsInventarisatieFilenaam = lsInventarisatieFilenaam.Substring(0, lsInventarisatieFilenaam.LastIndexOf("."))
                            End If
                            ' The return values are overwritten each time; a companion that cannot
                            ' be found makes CopyPhotoToSendFolder2 return an empty string, so it
                            ' is simply skipped.
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".GDT", lsDirProject, lsDirConfigVerzending)
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".JHT", lsDirProject, lsDirConfigVerzending)
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & "_Thumb.JHT", lsDirProject & "Thumb\", lsDirConfigVerzending)
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & "_Thumb.JPG", lsDirProject & "Thumb\", lsDirConfigVerzending)
                        End If
                    Next
                End If

                ' 18-records copy their photo and the same four companions for every record,
                ' without the APEX filter applied to 10-records.
                If giNr18Records > 0 Then
                    For j As Integer = 1 To giNr18Records
                        lsFilenaam = CopyPhotoToSendFolder2(GetField(gs18Records(j), 3), lsDirProject, lsDirConfigVerzending)

                        lsInventarisatieFilenaam = GetField(gs18Records(j), 3)
                        If lsInventarisatieFilenaam.LastIndexOf(".") > -1 Then
                            lsInventarisatieFilenaam = lsInventarisatieFilenaam.Substring(0, lsInventarisatieFilenaam.LastIndexOf("."))
                        End If
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".GDT", lsDirProject, lsDirConfigVerzending)
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".JHT", lsDirProject, lsDirConfigVerzending)
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & "_Thumb.JHT", lsDirProject & "Thumb\", lsDirConfigVerzending)
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & "_Thumb.JPG", lsDirProject & "Thumb\", lsDirConfigVerzending)
                    Next
                End If

                ' 19-records follow the same unconditional copy as 18-records.
                If giNr19Records > 0 Then
                    For j As Integer = 1 To giNr19Records
                        lsFilenaam = CopyPhotoToSendFolder2(GetField(gs19Records(j), 3), lsDirProject, lsDirConfigVerzending)
                        lsInventarisatieFilenaam = GetField(gs19Records(j), 3)
                        If lsInventarisatieFilenaam.LastIndexOf(".") > -1 Then
                            lsInventarisatieFilenaam = lsInventarisatieFilenaam.Substring(0, lsInventarisatieFilenaam.LastIndexOf("."))
                        End If
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".GDT", lsDirProject, lsDirConfigVerzending)
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".JHT", lsDirProject, lsDirConfigVerzending)
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & "_Thumb.JHT", lsDirProject & "Thumb\", lsDirConfigVerzending)
                        lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & "_Thumb.JPG", lsDirProject & "Thumb\", lsDirConfigVerzending)
                    Next
                End If

                ' Desk research files from field 5 are copied with File.Copy rather than
                ' CopyPhotoToSendFolder2, and only .GDT and .JHT companions follow, no thumbnails.
                If giNrDeskresearchRecords > 0 Then
                    For j As Integer = 1 To giNrDeskresearchRecords
                        If GetField(gsDeskresearchRecords(j), 5) <> "" Then
                            Dim lsTemp As String
                            lsFilenaam = GetField(gsDeskresearchRecords(j), 5) 'DrwFileName
                            lsTemp = lsFilenaam
                            ' A name that exists as given is treated as a full path and is copied
                            ' under its last path segment, so an existing "C:\Docs\plan.pdf"
                            ' arrives as "plan.pdf". Otherwise the name is looked up in the
                            ' project folder and copied under its stored name. A name found in
                            ' neither place is skipped without a message.
                            If Not File.Exists(lsFilenaam) Then
                                If File.Exists(lsDirProject & lsFilenaam) Then
                                    lsFilenaam = lsDirProject & lsFilenaam
                                End If
                            Else
                                If lsFilenaam.LastIndexOf("\") > -1 Then lsTemp = lsFilenaam.Substring(lsFilenaam.LastIndexOf("\") + 1)
                            End If
                            If File.Exists(lsFilenaam) Then
                                ' A failure of this File.Copy goes to BijlageFout, unlike the
                                ' CopyPhotoToSendFolder2 calls.
                                On Error GoTo BijlageFout
                                File.Copy(lsFilenaam, lsDirConfigVerzending & lsTemp, True)
                                On Error GoTo 0
                            End If
                            ' The companion base name comes from the field value as stored, not
                            ' from the path resolved above.
                            lsInventarisatieFilenaam = GetField(gsDeskresearchRecords(j), 5) 'DrwFileName
                            If lsInventarisatieFilenaam.LastIndexOf(".") > -1 Then
                                lsInventarisatieFilenaam = lsInventarisatieFilenaam.Substring(0, lsInventarisatieFilenaam.LastIndexOf("."))
                            End If
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".GDT", lsDirProject, lsDirConfigVerzending)
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".JHT", lsDirProject, lsDirConfigVerzending)
                        End If
                    Next
                End If

                ' Notes and agreements use field 4 and are handled exactly like the desk research
                ' files.
                If giNrNotitiesAfspraken > 0 Then
                    For j As Integer = 1 To giNrNotitiesAfspraken
                        If GetField(gsNotitiesAfspraken(j), 4) <> "" Then
                            Dim lsTemp As String
                            lsFilenaam = GetField(gsNotitiesAfspraken(j), 4) 'DutFileName
                            lsTemp = lsFilenaam
                            If Not File.Exists(lsFilenaam) Then
                                If File.Exists(lsDirProject & lsFilenaam) Then
                                    lsFilenaam = lsDirProject & lsFilenaam
                                End If
                            Else
                                If lsFilenaam.LastIndexOf("\") > -1 Then lsTemp = lsFilenaam.Substring(lsFilenaam.LastIndexOf("\") + 1)
                            End If
                            If File.Exists(lsFilenaam) Then
                                On Error GoTo BijlageFout
                                File.Copy(lsFilenaam, lsDirConfigVerzending & lsTemp, True)
                                On Error GoTo 0
                            End If
                            lsInventarisatieFilenaam = GetField(gsNotitiesAfspraken(j), 4) 'DutFileName
                            If lsInventarisatieFilenaam.LastIndexOf(".") > -1 Then
                                lsInventarisatieFilenaam = lsInventarisatieFilenaam.Substring(0, lsInventarisatieFilenaam.LastIndexOf("."))
                            End If
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".GDT", lsDirProject, lsDirConfigVerzending)
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".JHT", lsDirProject, lsDirConfigVerzending)
                        End If
                    Next
                End If

                ' Project drawings use field 3 and are handled like the desk research files.
                If giNrTekeningenProject > 0 Then
                    For j As Integer = 1 To giNrTekeningenProject
                        If GetField(gsTekeningenProject(j), 3) <> "" Then
                            Dim lsTemp As String
                            lsFilenaam = GetField(gsTekeningenProject(j), 3) 'TekFileName
                            lsTemp = lsFilenaam
                            If Not File.Exists(lsFilenaam) Then
                                If File.Exists(lsDirProject & lsFilenaam) Then
                                    lsFilenaam = lsDirProject & lsFilenaam
                                End If
                            Else
                                If lsFilenaam.LastIndexOf("\") > -1 Then lsTemp = lsFilenaam.Substring(lsFilenaam.LastIndexOf("\") + 1)
                            End If
                            If File.Exists(lsFilenaam) Then
                                On Error GoTo BijlageFout
                                File.Copy(lsFilenaam, lsDirConfigVerzending & lsTemp, True)
                                On Error GoTo 0
                            End If

                            lsInventarisatieFilenaam = GetField(gsTekeningenProject(j), 3) 'TekFileName
                            If lsInventarisatieFilenaam.LastIndexOf(".") > -1 Then
                                lsInventarisatieFilenaam = lsInventarisatieFilenaam.Substring(0, lsInventarisatieFilenaam.LastIndexOf("."))
                            End If
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".GDT", lsDirProject, lsDirConfigVerzending)
                            lsFilenaam = CopyPhotoToSendFolder2(lsInventarisatieFilenaam & ".JHT", lsDirProject, lsDirConfigVerzending)
                        End If
                    Next
                End If

                'Kopieren om te zendasbestorders bestanden
                'O_filenaam_*.XML 
                Dim lsDir As String
                Dim di As System.IO.DirectoryInfo
                Dim aFiles As System.IO.FileInfo()

                ' Setting the directoryInfo object.
                lsDir = System.IO.Path.GetDirectoryName(lsDirProject)
                di = New System.IO.DirectoryInfo(lsDir)

                ' Getting files having specific pattern by using the GetFiles method.
                aFiles = di.GetFiles("O_" & gsProjnaam & "_*.XML", System.IO.SearchOption.TopDirectoryOnly)
                If aFiles.Length > 0 Then
                    For j As Integer = 0 To aFiles.Length - 1
                        Dim lsTemp As String
                        lsTemp = aFiles(j).FullName
                        lsFilenaam = aFiles(j).Name
                        If File.Exists(lsTemp) Then
                            File.Copy(lsTemp, lsDirConfigVerzending & lsFilenaam, True)
                        End If
                    Next
                End If

                ' Fields 2 and 3 of gs78Record get the project folder and the archive location
                ' captured earlier. gs80Record is rebuilt as "80|<folder>|", for example
                ' "80|D:\Proj\A12\|", before the save runs.
                gsRALVORIAGeneral.SetField(gs78Record, 2, lsDirProject)
                gsRALVORIAGeneral.SetField(gs78Record, 3, lsArchiefLocatie)
                gs80Record = "80|" & lsDirProject & "|" 'Geeft de laatse opslaglocatie van het project aan
                ' Cloud mode saves through SaveASBToDB and SaveNewProjecttoCloud instead of
                ' writing the project file. Either way, the save comes before the project file is
                ' copied to the send folder.
                If (gbrapportagesFromCloud) Then
                    SaveASBToDB(frmInspectie)
                    SaveNewProjecttoCloud()

                Else
                    SchrijfASB(lsDirProject & lsProjectnaam,
                    "OPSLAANDOORGAAN", "")
                End If

                ' The APEX XML, when present, receives the same gs80Record location as the
                ' project.
                lsFilenaam = lsProjectnaam.Substring(0, lsProjectnaam.Length - 4) & "_APEX.xml"
                If File.Exists(lsDirProject & lsFilenaam) Then
                    SetDataLocationToAPEXXML(lsDirProject & lsFilenaam, gs80Record)
                End If

                ' Unlocking comes after the save and before the copies, so the copy placed in the
                ' send folder is the saved project file.
                LockAsbFile("UNLOCK", lsDirProject & lsProjectnaam)


                lsFilenaam = lsProjectnaam.Substring(0, lsProjectnaam.Length - 4) & "_APEX.xml"
                If System.IO.File.Exists(lsDirProject & lsFilenaam) Then
                    System.IO.File.Copy(lsDirProject & lsFilenaam, lsDirConfigVerzending & lsFilenaam, True)
                End If
                ' Copies overwrite files already present in the send folder (overwrite True), so
                ' preparing a project twice replaces the earlier copy.
                File.Copy(lsDirProject & lsProjectnaam, lsDirConfigVerzending & lsProjectnaam, True)

                ' The project database stores today's date without time and the menu text as
                ' recipient. Grid row i is then updated to match, with any grid error ignored.
                ChangeRecordOfProjectDatabaseKlaarzetten(gsDirDatabase & gsProjectDatabase, DateTime.Now.Date, myMenuItem.Text)

                On Error Resume Next
                grdvProjects.Item("VerzondenOp", i).Value = DateTime.Now.Date
                grdvProjects.Item("VerzondenAan", i).Value = myMenuItem.Text
                On Error GoTo 0

                '==== Als laatste het informatiebericht gereedmaken ==
                If lsVerzondenAan <> "" Then
                    lsVerzondenAan = lsVerzondenAan & "|"
                End If
                lsVerzondenAan = lsVerzondenAan & lsNaamBestand
            End If

        Next
        '====== Informatiebericht weergeven
        If lsVerzondenAan <> "" Then
            ' The last separator becomes " en " and the others become ", ", so "A|B|C" gives "A, B
            ' en C"; a single name contains no pipe and is shown as is.
            If (lsVerzondenAan.LastIndexOf("|") > 0) Then
                lsVerzondenAan = lsVerzondenAan.Substring(0, lsVerzondenAan.LastIndexOf("|")) & " en " & lsVerzondenAan.Substring(lsVerzondenAan.LastIndexOf("|") + 1)
                lsVerzondenAan = lsVerzondenAan.Replace("|", ", ")
            End If
            ' The message appears only when at least one project was prepared; aborted runs reach
            ' EndProgress before this point.
            MsgBox(TEKST(2202) & " " & lsVerzondenAan & " " & TEKST(3928) & " " & myMenuItem.ToString & ". " & TEKST(3929), MsgBoxStyle.Information, gsSoftwareNaam)
        End If
        ' Exit Sub keeps the normal path out of the error and exit labels below.
        Exit Sub
' A failed attachment copy shows the error, unlocks the project file and ends the run, like the
' failures above.
BijlageFout:
        MsgBox(Err.Description, MsgBoxStyle.Critical, gsSoftwareNaam)
        LockAsbFile("UNLOCK", lsDirProject & lsProjectnaam)
' EndProgress is the shared exit for every aborted project; reaching it ends the handler, so any
' remaining selected rows are not processed.
EndProgress:
    End Sub

    ''' <summary>
    ''' Looks for the file first in lsDir. Failing that, it looks in the global gsDirProject as
    ''' given, then with .jpg, .bmp and .gif appended, and takes the first that exists. The copy
    ''' keeps the name as passed, so "P001" found as P001.jpg in gsDirProject is copied to the send
    ''' folder as "P001". Copy errors are swallowed, yet the found source path is still returned. An
    ''' empty name, or no match anywhere, returns an empty string.
    ''' </summary>
    Public Function CopyPhotoToSendFolder2(ByVal lsFilenaam As String, ByVal lsDir As String, ByVal lsDirInspecteur As String) As String
        ' vul file naar Send-folder
        CopyPhotoToSendFolder2 = ""
        If lsFilenaam = "" Then
            Exit Function
        End If
        Dim sourceFile As String
        sourceFile = ""
        If File.Exists(lsDir & lsFilenaam) Then
            sourceFile = lsDir & lsFilenaam
        Else
            If File.Exists(gsDirProject & lsFilenaam) Then
                sourceFile = gsDirProject & lsFilenaam
            Else
                If File.Exists(gsDirProject & lsFilenaam & ".jpg") Then
                    sourceFile = gsDirProject & lsFilenaam & ".jpg"
                Else
                    If File.Exists(gsDirProject & lsFilenaam & ".bmp") Then
                        sourceFile = gsDirProject & lsFilenaam & ".bmp"
                    Else
                        If File.Exists(gsDirProject & lsFilenaam & ".gif") Then sourceFile = gsDirProject & lsFilenaam & ".gif"
                    End If
                End If
            End If
        End If
        If sourceFile <> "" Then
            Try
                File.Copy(sourceFile, ProperPath(lsDirInspecteur) & lsFilenaam, True)
            Catch ex As Exception
            End Try
            CopyPhotoToSendFolder2 = sourceFile
        End If
        Exit Function
    End Function


    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The items 1-35 of the three klaarzetten menus (projects, configuration, program) take the
    ''' names of the inspectors in service, in the order of INSPECTEURS.DAT; the rest are
    ''' "###Hidden" and not shown. "Alle" takes the text that mnKlaarzettenConfig compares.
    ''' </summary>
    Public Sub SetMenusKlaarzetten()
        mnKlaarzettenConfigAlle.Text = TEKST(3000)
        mnKlaarzettenProgramAlle.Text = TEKST(3000)
        ' Inspectors with gsInspecteursUitDienst(i) = "1" are left out, so menu position n is the
        ' n-th inspector still in service. With inspectors A, B (out of service) and C, item 1
        ' becomes A and item 2 becomes C.
        Dim lsNamen As New List(Of String)
        For i As Integer = 1 To giNrInspecteurs
            If gsInspecteursUitDienst(i) <> "1" Then lsNamen.Add(gsInspecteurs(i))
        Next
        ' The same name goes to position n of all three menus, so one click target per inspector
        ' exists in each; in-service names beyond the 35th get no menu item.
        For n As Integer = 1 To 35
            For Each lvItem As ToolStripItem In {mnProjectKlaarzettenVoorVerzending.DropDownItems("mnKlaarzetten" & n), mnConfiguratieKlaarzettenVoorVerzending.DropDownItems("mnKlaarzettenConfig" & n), mnProgrammaKlaarzettenVoorVerzending.DropDownItems("mnKlaarzettenProgram" & n)}
                ' Unused positions are both renamed to "###Hidden" and made invisible.
                lvItem.Text = If(n <= lsNamen.Count, lsNamen(n - 1), "###Hidden")
                lvItem.Visible = n <= lsNamen.Count
            Next
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Field &gt; 0 takes that field through gsRALVORIAGeneral.GetField. Field = 0 keeps the whole line.
    ''' The default -1 takes field 1. Items are cleared first, so a missing list file leaves the
    ''' combo empty.
    ''' </summary>
    Public Sub FillComboLijst(ByRef lsCombo As ComboBox, ByVal lsKeuzelijst As String, Optional ByVal Field As Integer = -1)
        '25-04-2016 Nieuwe lijsten worden anders gevuld, via veld 1 of via veld field uit RALVORIA.general (zie cmbFISProjectNummer)
        Dim i As Integer
        Dim bestand As String
        Dim strLijn As String
        Dim ABB As System.Windows.Forms.ComboBox.ObjectCollection

        'Lijst
        ABB = lsCombo.Items
        ABB.Clear()

        '    Combo vullen met inhoud uit de keuzelijst
        If Not (File.Exists(gsDirConfigCentraal & lsKeuzelijst) Or File.Exists(gsDirConfig & lsKeuzelijst)) Then
            ABB = Nothing
            Exit Sub
        End If
        '    Lijst bestaat. Openen en aan de lijst toevoegen
        i = 0
        ' FreeFile supplies an unused file number for the VB FileOpen, LineInput and EOF functions
        ' used below.
        Dim y As Integer = FreeFile()
        ' From here on, errors go to ErrHandler, which sets i and resumes at the statement after
        ' the failing one.
        On Error GoTo ErrHandler
        bestand = Opstarten.CheckCfgMap(lsKeuzelijst)
        'FILE_OPEN
        FileOpen(y, bestand, OpenMode.Input)
        Do Until EOF(y)
            strLijn = ""
            ' Reading and field extraction run under Resume Next, so a line that fails leaves
            ' strLijn empty, and the empty check below drops it.
            On Error Resume Next
            'FILE_GET
            strLijn = LineInput(y)
            ' Field = 3 keeps field 3 via gsRALVORIAGeneral.GetField. Field = 0 keeps the whole
            ' line unchanged. The default -1, like any other negative value, keeps field 1.
            If Field > 0 Then
                strLijn = gsRALVORIAGeneral.GetField(strLijn, Field)
            ElseIf Field = 0 Then
            Else
                strLijn = GetField(strLijn, 1)
            End If
            On Error GoTo 0

            ' Empty results, such as blank lines or lines with an empty chosen field, are not
            ' added, and every "Â" character is removed from an entry before it is added.
            If strLijn <> "" Then
                If strLijn.IndexOf("Â") > -1 Then
                    strLijn = strLijn.Replace("Â", "")
                End If
                ABB.Add(strLijn)
            End If
        Loop
        ' Errors while closing are ignored. ABB only refers to lsCombo.Items, so setting it to
        ' Nothing leaves the added items in place.
        On Error Resume Next
        FileClose(y)
        On Error GoTo 0
        ABB = Nothing
        Exit Sub
ErrHandler:
        i = 1
        Resume Next
    End Sub

    Private Sub tabSelectieProjecten_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSelectieProjecten.SelectedIndexChanged
        ' The selected tab's Name decides the layout. The archive tab hides creation, sending,
        ' communication and APEX items and shows de-archiving. Any other tab restores them,
        ' several depending on user rights, global flags and ini settings. Any exception ends the
        ' updates silently.
        Dim lsTabName As String = tabSelectieProjecten.SelectedTab.Name

        SearchWindowCheckAndClose()
        Try
            If lsTabName = tabpageProjectenArchief.Name Then
                ' RALVORIA 5.x 15-06-2011 Inspectiegegevens
                mnFileDefinitiefVerwijderenVerwijderdeProjecten.Visible = False
                mnFileSeparator1.Visible = False
                mnFileOverzichtControleren.Visible = False
                mnProjectOpenen.Visible = False
                mnProjectNieuw.Visible = False
                tstrpMnProjectOpenen.Visible = False
                mnProjectNieuwUitEigenDatabase.Visible = False

                tstrpMnProjectToevoegen.Visible = False

                mnProjectDeArchiveren.Visible = True
                mnProjectToonDetails.Visible = True

                SetCaptionsVerwijderen("ARCHIEF")

                tstrpMnProjectKopieren.Visible = True
                mnProjectKopieren.Visible = True
                mnProjectKlaarzettenVoorVerzending.Visible = False
                ' RALVORIA 4.0 01-02-2012 Begin
                mnConfiguratieKlaarzettenVoorVerzending.Visible = False
                mnProgrammaKlaarzettenVoorVerzending.Visible = False
                sepConfiguratieKlaarzettenVoorVerzending.Visible = False
                ' RALVORIA 4.0 01-02-2012 End
                mnMelding.Visible = False
                tstrpMnMeldingsformulier.Visible = False
                mnProjectCommuniceren.Visible = False
                mnProjectCommunicerenAlleenOntvangen.Visible = False
                mnProjectScheidingComm.Visible = False
                tstrpProjectCommuniceren.Visible = False
                tstrpProjectCommunicerenAlleenOntvangen.Visible = False
                tstrpSepSendReceive.Visible = False
                mnLabopdrachten.Visible = False
                tstrpLabopdrachtenOverzichtNietVerzonden.Visible = False
                mnProjectOphalenAPEX.Visible = False
                mnProjectImporterenAPEX.Visible = False
                mnProjectmapVerplaatsen.Visible = False
                mnProjectOpenProjectfolder.Enabled = True
                ' Opening a project folder only works for a single selection, so the item is
                ' disabled when more than one archive row is selected.
                If grdvInventarisatiesArchief.SelectedRows.Count > 1 Then mnProjectOpenProjectfolder.Enabled = False
            Else
                ' RALVORIA 5.x 15-06-2011 Inspectiegegevens
                mnFileDefinitiefVerwijderenVerwijderdeProjecten.Visible = True
                mnFileSeparator1.Visible = True
                mnProjectOpenProjectfolder.Enabled = True
                ' The same single-selection rule applies to the active projects grid.
                If grdvProjects.SelectedRows.Count > 1 Then mnProjectOpenProjectfolder.Enabled = False

                mnFileOverzichtControleren.Visible = True
                mnProjectOpenen.Visible = True
                mnProjectNieuw.Visible = True


                ' 20-05-2010 Menu opties zijn afhankelijk gemaakt van userrecht. Keuze in UserRechten in Beheer
                If gsProjectNieuwEigenDatabase = "1" Then
                    mnProjectNieuwUitEigenDatabase.Visible = True
                    gsRALVORIAAlgemeen.SetMenuCommon("AanmakenUitEigenDatabase", gsShowHideMenusDefault(5), frmHoofdmenu.mnProjectNieuwUitEigenDatabase)
                End If
                tstrpMnProjectOpenen.Visible = True
                tstrpMnProjectToevoegen.Visible = True
                ' RALVORIA 5.x 15-06-2011 Inspectiegegevens
                mnProjectDeArchiveren.Visible = False

                SetCaptionsVerwijderen("STARTUP")
                mnProjectToonDetails.Visible = True

                mnProjectKopieren.Visible = True
                tstrpMnProjectKopieren.Visible = True
                ' RALVORIA 4.0 01-02-2012 Begin
                mnProjectKlaarzettenVoorVerzending.Visible = gbmnProjectKlaarzettenVoorVerzending
                mnConfiguratieKlaarzettenVoorVerzending.Visible = gbmnProjectKlaarzettenConfigprogram
                mnProgrammaKlaarzettenVoorVerzending.Visible = gbmnProjectKlaarzettenConfigprogram
                sepConfiguratieKlaarzettenVoorVerzending.Visible = gbmnProjectKlaarzettenConfigprogram
                ' RALVORIA 4.0 01-02-2012 End
                If gsLAVSExportFlag <> "1" Then
                    ' The report form items are shown only without LAVS export and when the ini
                    ' key MeldingsformulierAanmaken under MENUS is "1" (default
                    ' gsShowHideMenusDefault(1)); otherwise their visibility is left unchanged.
                    If IniFileShowHide.GetString("MENUS", "MeldingsformulierAanmaken", gsShowHideMenusDefault(1)) = "1" Then
                        mnMelding.Visible = True
                        tstrpMnMeldingsformulier.Visible = True
                    End If
                    ' RALVORIA 4.0 01-02-2012 Einde
                End If
                ' lbmnProjectScheidingComm starts as False and is passed to SetMenuCommuniceren;
                ' its value afterwards decides whether the communication separator is shown.
                Dim lbmnProjectScheidingComm As Boolean

                SetMenuCommuniceren(lbmnProjectScheidingComm)
                mnProjectScheidingComm.Visible = lbmnProjectScheidingComm

                ' APEX items are hidden first and shown only when gsFlagAPEX is "1" or "2" in
                ' preparation mode. gsFlagAPEX "2" with gbModusVoorbereiding False therefore keeps
                ' both hidden.
                mnProjectOphalenAPEX.Visible = False
                mnProjectImporterenAPEX.Visible = False

                If (gsFlagAPEX = "1" Or gsFlagAPEX = "2") And (gbModusVoorbereiding) Then
                    mnProjectOphalenAPEX.Visible = True
                    mnProjectImporterenAPEX.Visible = True

                    gsRALVORIAAlgemeen.SetMenuCommon("OphalenProjectenApeX", gsShowHideMenusDefault(6), frmHoofdmenu.mnProjectOphalenAPEX)
                    gsRALVORIAAlgemeen.SetMenuCommon("ImporterenProjectenApeX", gsShowHideMenusDefault(11), frmHoofdmenu.mnProjectImporterenAPEX)
                End If


                ' Moving project folders requires both preparation mode and
                ' SaveLocationMoveProjectFolders = "1"; otherwise this item's visibility is not
                ' changed here.
                If gbModusVoorbereiding Then
                    If gsRALVORIAAlgemeen.SaveLocationMoveProjectFolders = "1" Then
                        mnProjectmapVerplaatsen.Visible = True
                    End If
                End If
                SetButtonMenuNogNietVerzondenOpdrachten()
            End If
        Catch
        End Try

    End Sub


End Class

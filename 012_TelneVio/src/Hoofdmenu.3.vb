Imports System.IO

Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler runs on both Click and SelectionChanged of grdvProjects, and Load,
    ''' OpenSelectedProject, the copy and the archive actions also call it directly after they
    ''' reload the list, so the buttons follow the new selection.
    ''' </summary>
    Private Sub grdvInventarisaties_Click(sender As Object, e As EventArgs) Handles grdvProjects.Click, grdvProjects.SelectionChanged
        ' Any error in this handler is skipped, and execution carries on with the next statement.
        On Error Resume Next
        ' Disables single-project actions when several rows are selected, or when the one selected
        ' row is not the current row. Zero selected rows falls to the Else branch and enables
        ' everything.
        If grdvProjects.SelectedRows.Count > 1 Or (grdvProjects.SelectedRows.Count = 1 AndAlso grdvProjects.SelectedRows(0).Index <> grdvProjects.CurrentRow.Index) Then
            ' The delete actions are not disabled here, so they stay enabled for a multi-row
            ' selection.
            btnOpenen.Enabled = False
            mnProjectOpenen.Enabled = False
            tstrpMnProjectOpenen.Enabled = False
            tstrpMnProjectKopieren.Enabled = False
            tstrpMnMeldingsformulier.Enabled = False
            mnProjectKopieren.Enabled = False
            mnMelding.Enabled = False
            mnProjectOpenProjectfolder.Enabled = False
            mnProjectToonDetails.Enabled = False
        Else
            ' This branch also enables the two delete actions, which the other branch leaves as
            ' they were, so a multi-row selection can still be deleted or archived.
            btnOpenen.Enabled = True
            mnProjectOpenen.Enabled = True
            tstrpMnProjectOpenen.Enabled = True
            tstrpMnProjectKopieren.Enabled = True
            tstrpMnProjectVerwijderen.Enabled = True
            tstrpMnMeldingsformulier.Enabled = True
            mnProjectKopieren.Enabled = True
            mnProjectVerwijderen.Enabled = True
            mnMelding.Enabled = True
            mnProjectOpenProjectfolder.Enabled = True
            mnProjectToonDetails.Enabled = True
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' This uses the same path as the Open button, so a double-clicked row is opened through
    ''' OpenSelectedProject with its row checks.
    ''' </summary>
    Private Sub grdvInventarisaties_DoubleClick(sender As Object, e As EventArgs) Handles grdvProjects.DoubleClick
        ' This calls the handler directly, so it runs even while btnOpenen is disabled.
        btnOpenen_Click(sender, e)
    End Sub

    ''' <summary>
    ''' No action is taken here; a click on a row header still changes the selection, which reaches
    ''' grdvInventarisaties_Click through SelectionChanged.
    ''' </summary>
    Public Sub grdvInventarisaties_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdvProjects.RowHeaderMouseClick

    End Sub


    ''' <summary>
    ''' Fills both project lists, sets the menus of the tab shown, then those of the licence flags
    ''' and ShowHide.ini and, for a project named at the start (mode "1" open, mode "2" new), goes
    ''' on with it once the window is shown.
    ''' </summary>
    Private Sub Hoofdmenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both grids are filled from the same project database: "0" gives the active list and "1"
        ' the archive list, the same flags the record changes below write. The name argument is
        ' empty here, while later reloads pass gsProjnaam.
        LoadDbItems(gsDirDatabase & gsProjectDatabase, "", grdvProjects, "0", "")
        LoadDbItems(gsDirDatabase & gsProjectDatabase, "", grdvInventarisatiesArchief, "1", "")
        ' The tab handler is called once by hand, so the menus match the tab that is shown at
        ' start-up before any tab change happens.
        tabSelectieProjecten_SelectedIndexChanged(sender, e)
        ' The button states are set for the selection the freshly filled grid starts with.
        grdvInventarisaties_Click(sender, e)
        SetControlsMainForm()
    End Sub

    ''' <summary>
    ''' Shown fires after Load, once the window is on screen, so the splash goes away before any
    ''' start-up project is opened or made.
    ''' </summary>
    Private Sub Hoofdmenu_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HideSplash()
        ' OpenSelectedProject clears gsyriLinrMode after it has taken the path, so the mode "2"
        ' check on the next line is then false and a later Open uses the grid selection.
        If gsyriLinrMode = "1" Then OpenSelectedProject()
        If gsyriLinrMode = "2" Then btnNieuw_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the selected project (or the one named at the start) in the inspection form.
    ''' </summary>
    Private Sub btnOpenen_Click(sender As Object, e As EventArgs) Handles btnOpenen.Click, mnProjectOpenen.Click, tstrpMnProjectOpenen.Click
        OpenSelectedProject()
    End Sub

    ''' <summary>
    ''' The project path comes from the start-up argument or the selected row, READASBASC reads it
    ''' into the globals, and only a status of 0 sets the project globals and fills the inspection
    ''' form. A filled form then updates the project's record and reloads the active list with it
    ''' selected.
    ''' </summary>
    Public Sub OpenSelectedProject()
        SearchWindowCheckAndClose()
        ' With cloud reports the project loads through LoadASBFromDB and none of the file steps
        ' below run, including the button refresh at the end.
        If gbrapportagesFromCloud Then
            LoadASBFromDB(frmInspectie)
            Exit Sub
        End If
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        If gsyriLinrMode = "1" Then
            ' For a start-up name such as C:\Proj\P123 followed by a dot and a three-letter
            ' extension, lsDir is ProperPath("C:\Proj"), lsFile is the part after the last
            ' backslash, and lsNaam drops its last four characters, giving P123. The name must
            ' hold a backslash for these Substring calls to work.
            lsDir = ProperPath(gsyriLinrAsbName.Substring(0, gsyriLinrAsbName.LastIndexOf("\")))
            lsFile = gsyriLinrAsbName.Substring(gsyriLinrAsbName.LastIndexOf("\") + 1)
            lsNaam = lsFile.Substring(0, lsFile.Length - 4)
            gsyriLinrMode = ""
        ElseIf Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, grdvProjects, "OPEN", lsArchief) Then
            Exit Sub
        End If
        ' The main window is disabled while the file is read and the form is filled, so no second
        ' action can start in between; DoEvents lets the disabled state paint before the work
        ' begins.
        Me.Enabled = False
        Application.DoEvents()
        Dim liStatus As Short
        ' Every READASBASC in this class is preceded by this call with False, so the next project
        ' is read into emptied globals.
        Call EmptyGlobalVariables(False)
        ' liStatus 0 means the read succeeded; the open and note paths pass True as the last
        ' argument, while the copy and move paths pass False.
        Call READASBASC(liStatus, lsDir & lsFile, True)
        If liStatus = 0 Then
            gsProjnaam = lsNaam
            gsDirProjectAktueel = lsDir
            gsDirArchiefLocatieAktueel = lsArchief
            gsASBFilenaam = lsDir & lsFile
            ' Only a form that FillInspectieForm reports as filled leads to the record update
            ' ("0", the project stays active) and to the reload that reselects gsProjnaam.
            If FillInspectieForm() Then
                ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "")
                LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, grdvProjects, "0", "")
            End If
        Else
            ' A failed read releases the file's lock here, so the project can be tried again.
            LockAsbFile("UNLOCK", lsDir & lsFile)
        End If
        ' The window is enabled again on both the success and the failure path.
        Me.Enabled = True
        ' An order that Inspectie could not send waits now: its menu shows, as LoadASBFromDB ends.
        SetButtonMenuNogNietVerzondenOpdrachten()
        ' Me and EventArgs.Empty are passed because no grid event triggered this refresh.
        Call grdvInventarisaties_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The tabs are compared by Name; any tab other than the archive page gives grdvProjects, so
    ''' the menu actions fall back to the active list.
    ''' </summary>
    Private Function ActieveGrid() As DataGridView
        If tabSelectieProjecten.SelectedTab.Name = tabpageProjectenArchief.Name Then Return grdvInventarisatiesArchief
        Return grdvProjects
    End Function

    ''' <summary>
    ''' The archive grid's counterpart of grdvInventarisaties_Click: one-project actions only for
    ''' a single selected row.
    ''' </summary>
    Private Sub grdvInventarisatiesArchief_SelectionChanged(sender As Object, e As EventArgs) Handles grdvInventarisatiesArchief.SelectionChanged, grdvInventarisatiesArchief.Click
        ' Zero selected rows counts as one here, so an empty selection leaves these items enabled;
        ' btnOpenen and the delete items are not touched.
        Dim lbEen As Boolean = grdvInventarisatiesArchief.SelectedRows.Count <= 1
        tstrpMnProjectKopieren.Enabled = lbEen
        mnProjectKopieren.Enabled = lbEen
        mnProjectOpenProjectfolder.Enabled = lbEen
        mnProjectToonDetails.Enabled = lbEen
    End Sub

    ''' <summary>
    ''' Copies the selected project, active or archived, under a new code asked in the new-project
    ''' dialog (copy mode); with "copy photos" the other files of its folder go along.
    ''' </summary>
    Private Sub mnProjectKopieren_Click(sender As Object, e As EventArgs) Handles mnProjectKopieren.Click, tstrpMnProjectKopieren.Click
        ' The copy works on the grid of the shown tab, so both active and archived projects can be
        ' copied.
        Dim lvGrid As DataGridView = ActieveGrid()
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, lvGrid, "COPY", lsArchief) Then Exit Sub
        ' When the project file is not in its project folder and an archive location is recorded,
        ' the copy is taken from the archive location; lsFile stays the same.
        If Not File.Exists(lsDir & lsFile) AndAlso lsArchief <> "" Then lsDir = ProperPath(lsArchief)
        SearchWindowCheckAndClose()
        Dim lsNieuw As String = "", lsNieuwDir As String = ""
        Dim lbFotos As Boolean
        ' The Using block disposes the dialog, but its controls are still read at the end of the
        ' loop, before the block ends.
        Using lvForm As New InputbNewProject
            With lvForm
                .lblCallingMode.Text = "COPYPROJECT"
                .Text = TEKST(111)
                .txtNaamproject.Text = ""
                .txtLocatieOpslag.Text = gsDirProject
                .lblOpslaglocatiePad.Text = ProperPath(gsDirProject)
                .lblOpslaglocatiePadAchtervoegsel.Text = ""
                .txtArchieflocatie.Text = ProperPath(gsDirProject)
                .lblArchieflocatiePad.Text = ProperPath(gsDirProject)
                .lblArchieflocatiePadAchtervoegsel.Text = ""
                .optTypeInventoryAdress.Checked = True
                .chkCopyPhotos.Checked = True
                ' The dialog is shown again until a non-empty code passes CheckNewProjectName for
                ' the chosen folder; Cancel leaves without copying anything. The folder is created
                ' before the check, so it stays even when the code is refused.
                Do
                    If .ShowDialog() <> DialogResult.OK Then Exit Sub
                    lsNieuw = .txtNaamproject.Text.Trim
                    lsNieuwDir = ProperPath(.txtLocatieOpslag.Text)
                    If lsNieuw <> "" Then
                        If Not Directory.Exists(lsNieuwDir) Then Directory.CreateDirectory(lsNieuwDir)
                        If CheckNewProjectName(lsNieuw, lsNieuwDir, True) Then Exit Do
                    End If
                Loop
                lbFotos = .chkCopyPhotos.Checked
            End With
        End Using
        ' A code of P200 becomes "P200." followed by gsASBExtension, in the folder chosen in the
        ' dialog.
        Dim lsNieuwFile As String = lsNieuw & "." & gsASBExtension
        ' File.Copy without overwrite raises an exception if the target exists;
        ' CheckNewProjectName has already been passed for this code and folder.
        File.Copy(lsDir & lsFile, lsNieuwDir & lsNieuwFile)
        If lbFotos Then
            ' Only the files directly in the source folder are copied, not its subfolders; the
            ' source project file itself and any name already present in the target are skipped,
            ' with names compared case-insensitively.
            For Each lsBestand As String In Directory.GetFiles(lsDir)
                Dim lsNaamBestand As String = Path.GetFileName(lsBestand)
                If Not lsNaamBestand.Equals(lsFile, StringComparison.OrdinalIgnoreCase) AndAlso Not File.Exists(lsNieuwDir & lsNaamBestand) Then File.Copy(lsBestand, lsNieuwDir & lsNaamBestand)
            Next
        End If
        Dim liStatus As Short
        Call EmptyGlobalVariables(False)
        ' The new file is read back so that the following globals and SchrijfASB work on its
        ' contents under the new code.
        Call READASBASC(liStatus, lsNieuwDir & lsNieuwFile, False)
        gsProjnaam = lsNieuw
        gsDirProjectAktueel = lsNieuwDir
        ' The copy starts without an archive location, even when it was taken from an archived
        ' project.
        gsDirArchiefLocatieAktueel = ""
        gsASBFilenaam = lsNieuwDir & lsNieuwFile
        ' The read contents are written back to the new file, so it is saved with the new project
        ' name in the globals.
        SchrijfASB(gsASBFilenaam, "OPSLAANDOORGAAN", "")
        ' SchrijfASB leaves the file locked; the main window holds no project open.
        LockAsbFile("UNLOCK", gsASBFilenaam)
        ' The record is built from the globals set just above, so they must be in place before
        ' this call.
        AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase)
        ' The active list is reloaded with the new project selected, and the button states are
        ' then refreshed for that selection.
        LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, grdvProjects, "0", "")
        Call grdvInventarisaties_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Active tab: the selected projects go to the archive ("archiveren/verwijderen").
    ''' Archive tab: they are deleted for good, list entry and files.
    ''' </summary>
    Private Sub mnProjectVerwijderen_Click(sender As Object, e As EventArgs) Handles mnProjectVerwijderen.Click, tstrpMnProjectVerwijderen.Click
        ' On the active tab this only forwards to archiving; the permanent delete below runs only
        ' for the archive grid.
        Dim lvGrid As DataGridView = ActieveGrid()
        If lvGrid Is grdvProjects Then
            mnProjectArchiveren_Click(sender, e)
            Exit Sub
        End If
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        ' The first call with -1 checks the selection and gives the name used in the question;
        ' with several rows selected, the question still names this one project.
        If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, lvGrid, "DELETEARCHIVE", lsArchief) Then Exit Sub
        If MsgBox(TEKST(214) & " '" & lsNaam & "' " & TEKST(2222), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
        Dim lsMsg As String = ""
        ' Each selected row is fetched again by its Index; a row the helper rejects stops the
        ' loop, but the rows already done stay deleted and the list is still reloaded.
        For Each lvRow As DataGridViewRow In lvGrid.SelectedRows
            If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, lvRow.Index, lvGrid, "DELETEARCHIVE", lsArchief) Then Exit For
            gsProjnaam = lsNaam
            ' DeleteRecordOfProjectDatabase works on gsProjnaam, which is why it is set just
            ' before this call for every row.
            DeleteRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "1")
            ' Files are removed from the project folder and from the archive location, each only
            ' where that folder exists; messages from both calls collect in lsMsg and are shown
            ' once after the loop.
            If Directory.Exists(lsDir) Then DefinitiefVerwijderenVerwijderdeProjectenSub(lsDir, lsNaam, lsMsg)
            If lsArchief <> "" AndAlso Directory.Exists(lsArchief) Then DefinitiefVerwijderenVerwijderdeProjectenSub(lsArchief, lsNaam, lsMsg)
        Next
        LoadDbItems(gsDirDatabase & gsProjectDatabase, "", grdvInventarisatiesArchief, "1", "")
        If lsMsg <> "" Then MsgBox(lsMsg, MsgBoxStyle.Information, gsSoftwareNaam)
    End Sub

    ''' <summary>
    ''' Puts the selected projects in the archive; the mirror of mnProjectDeArchiveren.
    ''' </summary>
    Private Sub mnProjectArchiveren_Click(sender As Object, e As EventArgs) Handles mnProjectArchiveren.Click, tstrpProjectArchiveren.Click
        ' With cloud reports the archiving goes through ArchiveProject with "1", and no file-based
        ' question or record change runs.
        If gbrapportagesFromCloud Then
            ArchiveProject(grdvProjects, "1")
            Exit Sub
        End If
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, grdvProjects, "DELETE", lsArchief) Then Exit Sub
        ' Several rows get one general question, while a single row gets a question that names the
        ' project.
        If grdvProjects.SelectedRows.Count > 1 Then
            If MsgBox(TEKST(4214), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
        ElseIf MsgBox(TEKST(214) & " '" & lsNaam & "' " & TEKST(215), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then
            Exit Sub
        End If
        For Each lvRow As DataGridViewRow In grdvProjects.SelectedRows
            If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, lvRow.Index, grdvProjects, "DELETE", lsArchief) Then Exit For
            gsProjnaam = lsNaam
            ' Each row's record gets "1" with "ARCHIVE", the archive flag that the archive list is
            ' loaded with.
            ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "1", "ARCHIVE")
        Next
        ' Both lists are reloaded; gsProjnaam then holds the last project of the loop, which
        ' becomes the selected row of the archive list.
        LoadDbItems(gsDirDatabase & gsProjectDatabase, "", grdvProjects, "0", "")
        LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, grdvInventarisatiesArchief, "1", "")
        Call grdvInventarisaties_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Makes the notification form of the selected project; a note it asks for is saved with the
    ''' project.
    ''' </summary>
    Private Sub mnMeldingsformulierAanmaken_Click(sender As Object, e As EventArgs) Handles mnMeldingsformulierAanmaken.Click, tstrpMnMeldingsformulier.Click
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        ' The notification form is made only for a row of the active list, whichever tab is shown.
        If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, grdvProjects, "OPEN", lsArchief) Then Exit Sub
        Dim liStatus As Short
        Call EmptyGlobalVariables(False)
        Call READASBASC(liStatus, lsDir & lsFile, True)
        If liStatus = 0 Then
            gsProjnaam = lsNaam
            gsDirProjectAktueel = lsDir
            gsASBFilenaam = lsDir & lsFile
            ' MaakMeldingsformulier can set lsAddNotitie to "1" and fill lsNotitie; with the
            ' default "0" nothing is added or saved.
            Dim lsAddNotitie As String = "0", lsNotitie As String = ""
            MaakMeldingsformulier("MAIN", lsAddNotitie, lsNotitie)
            If lsAddNotitie = "1" Then
                ' The count goes up first and the array is resized to it: with 3 notes the count
                ' becomes 4, ReDim Preserve keeps elements 0 to 3, and the new note goes at 4.
                giNrNotitiesAfspraken += 1
                ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
                gsNotitiesAfspraken(giNrNotitiesAfspraken) = lsNotitie
                ' The project file is written only when a note was added.
                SchrijfASB(gsASBFilenaam, "OPSLAANDOORGAAN", "")
            End If
        End If
        ' The file is unlocked in every case, including a failed read, since the main window keeps
        ' no project open.
        LockAsbFile("UNLOCK", lsDir & lsFile)
    End Sub

    Private Sub mnProjectOpenProjectfolder_Click(sender As Object, e As EventArgs) Handles mnProjectOpenProjectfolder.Click
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        ' The folder can be opened for the shown tab's grid; the selection is checked with the
        ' "DELETE" mode.
        If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, ActieveGrid(), "DELETE", lsArchief) Then Exit Sub
        ' When the project folder is gone, the archive location is opened instead, if one is
        ' recorded.
        If Not Directory.Exists(lsDir) AndAlso lsArchief <> "" Then lsDir = lsArchief
        Try
            ' Process.Start with a folder path asks the shell to open that folder; any failure
            ' shows a message with the path instead of an error.
            Process.Start(lsDir)
        Catch ex As Exception
            MsgBox(TEKST(209) & " " & lsDir, MsgBoxStyle.Information, gsSoftwareNaam)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the list columns of the selected project.
    ''' </summary>
    Private Sub mnProjectToonDetails_Click(sender As Object, e As EventArgs) Handles mnProjectToonDetails.Click
        ' The details come from the current row, not from the selection, so with several rows
        ' selected only one project is shown.
        Dim lvGrid As DataGridView = ActieveGrid()
        If IsNothing(lvGrid.CurrentRow) Then
            MsgBox(TEKST(208), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Dim lsDetails As String = ""
        For Each lvCell As DataGridViewCell In lvGrid.CurrentRow.Cells
            ' Each cell gives "header: value" on its own line; an empty cell shows as an empty
            ' value.
            lsDetails &= lvGrid.Columns(lvCell.ColumnIndex).HeaderText & ": " & If(lvCell.Value, "").ToString & vbCrLf
        Next
        MsgBox(lsDetails, MsgBoxStyle.Information, gsSoftwareNaam)
    End Sub

    ''' <summary>
    ''' Moves the folder of the selected project to a folder chosen in FolderBrowserDialog1.
    ''' </summary>
    Private Sub mnProjectmapVerplaatsen_Click(sender As Object, e As EventArgs) Handles mnProjectmapVerplaatsen.Click
        Dim lsDir As String = "", lsFile As String = "", lsNaam As String = "", lsArchief As String = ""
        ' Only a row of the active list can be moved, whichever tab is shown.
        If Not CheckAndGetProjectInfoSelectedRow(lsDir, lsFile, lsNaam, -1, grdvProjects, "OPEN", lsArchief) Then Exit Sub
        FolderBrowserDialog1.SelectedPath = lsDir
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim lsNieuwDir As String = ProperPath(FolderBrowserDialog1.SelectedPath)
        ' Both paths went through ProperPath and are compared case-insensitively, so choosing the
        ' same folder does nothing.
        If lsNieuwDir.ToLower = lsDir.ToLower Then Exit Sub
        Try
            If Not Directory.Exists(lsNieuwDir) Then Directory.CreateDirectory(lsNieuwDir)
            ' Only the files directly in the folder move, not its subfolders, and the old folder
            ' itself stays. If a move fails part way, the files already moved stay in the new
            ' folder and the record keeps the old one.
            For Each lsBestand As String In Directory.GetFiles(lsDir)
                File.Move(lsBestand, lsNieuwDir & Path.GetFileName(lsBestand))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End Try
        Dim liStatus As Short
        Call EmptyGlobalVariables(False)
        ' The file is read at its new place, so the record change below uses the project's
        ' contents from there.
        Call READASBASC(liStatus, lsNieuwDir & lsFile, False)
        ' A conversion save while reading locks the file.
        LockAsbFile("UNLOCK", lsNieuwDir & lsFile)
        ' An unread project (READASBASC said why) leaves its record as it was.
        If liStatus <> 0 Then Exit Sub
        gsProjnaam = lsNaam
        gsDirProjectAktueel = lsNieuwDir
        ' The record update uses gsProjnaam and gsDirProjectAktueel, set just above, and then the
        ' list is reloaded with the moved project selected.
        ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "")
        LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, grdvProjects, "0", "")
    End Sub

    Private Sub LicentieToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LicentieToolStripMenuItem.Click
        frmLicInfo.ShowDialog()
    End Sub

    Private Sub InformatieToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformatieToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub mnLAVSConfiguratie_Click(sender As Object, e As EventArgs) Handles mnLAVSConfiguratie.Click
        Using lvForm As New BRABEVIO.LAVSExportConfiguratie
            lvForm.Activation = "YOUR_LAVS_LICENSE_KEY"
            lvForm.SoftwareNaam = gsSoftwareNaam
            lvForm.ConfigCentraal = gsDirConfigCentraal
            lvForm.Config = gsDirConfig
            lvForm.ShowDialog()
            ' A message is shown only when the dialog returns a non-empty result text.
            If lvForm.GetResult.Result <> "" Then MsgBox(lvForm.GetResult.Result, MsgBoxStyle.Information, gsSoftwareNaam)
        End Using
    End Sub

    ''' <summary>
    ''' Lists the lab orders of "Niet verzonden opdrachten" (O_project_order_lab.OINF) to send
    ''' again or delete.
    ''' </summary>
    Private Sub mnLabopdrachtenOverzichtNietVerzonden_Click(sender As Object, e As EventArgs) Handles mnLabopdrachtenOverzichtNietVerzonden.Click, tstrpLabopdrachtenOverzichtNietVerzonden.Click
        ' The unsent orders live in one central folder; when it is missing, the dialog opens with
        ' an empty list.
        Dim lsMap As String = gsDirConfigCentraal & "Niet verzonden opdrachten\"
        Using lvForm As New OverzichtNietVerzondenOpdrachten
            lvForm.dgvNietVerzondenOpdrachten.AllowUserToAddRows = False
            If Directory.Exists(lsMap) Then
                For Each lvFile As FileInfo In New DirectoryInfo(lsMap).GetFiles("O_*.OINF")
                    ' Underscores in the file name become field separators: O_P123_X becomes
                    ' O|P123|X, and GetField takes its field 2 as the project code.
                    Dim lsVelden As String = Path.GetFileNameWithoutExtension(lvFile.Name).Replace("_", "|")
                    Dim lsProject As String = GetField(lsVelden, 2)
                    Dim lsProjectmap As String = "", lsLocatie As String = ""
                    ' The project is looked up in the active list only, with codes compared
                    ' case-insensitively; the last match wins, and no match leaves the folder and
                    ' location empty.
                    For Each lvRow As DataGridViewRow In grdvProjects.Rows
                        If CStr(lvRow.Cells("ProjectCode").Value).ToLower = lsProject.ToLower Then
                            lsProjectmap = ProperPath(CStr(lvRow.Cells("AsbFileLocation").Value))
                            lsLocatie = CStr(lvRow.Cells("Locatie").Value)
                        End If
                    Next
                    ' The lab and the samples as 008 wrote them (frmLabOpdracht.6.vb): line 5 and line 11.
                    Dim lsInfo() As String = File.ReadAllLines(lvFile.FullName, System.Text.Encoding.Default)
                    ' Each file must have at least eleven lines for lsInfo(4) and lsInfo(10) to
                    ' exist; the file name and project folder go into the last two columns of the
                    ' row.
                    lvForm.dgvNietVerzondenOpdrachten.Rows.Add(lvFile.LastWriteTime.ToString, lsProject, lsLocatie, lsInfo(4), lsInfo(10), TEKST(2371), TEKST(2372), lvFile.Name, lsProjectmap)
                Next
            End If
            ' With no orders the grid is hidden and the question text is changed to the empty-list
            ' text.
            lvForm.dgvNietVerzondenOpdrachten.Visible = lvForm.dgvNietVerzondenOpdrachten.Rows.Count > 0
            lvForm.lblQuestion.Text = If(lvForm.dgvNietVerzondenOpdrachten.Rows.Count = 0, TEKST(2312), TEKST(2332))
            lvForm.ShowDialog()
        End Using
        ' The menu state is refreshed after the dialog closes, since orders may have been sent or
        ' deleted in it.
        SetButtonMenuNogNietVerzondenOpdrachten()
    End Sub


    ''' <summary>
    ''' Project files in the project folder that the project list no longer holds (deleted
    ''' projects): the chosen ones are removed for good.
    ''' </summary>
    Private Sub mnFileDefinitiefVerwijderenVerwijderdeProjecten_Click(sender As Object, e As EventArgs) Handles mnFileDefinitiefVerwijderenVerwijderdeProjecten.Click
        ' The codes of both lists are gathered in lower case, so a file counts as known no matter
        ' how its name is cased.
        Dim lvBekend As New List(Of String)
        For Each lvGrid As DataGridView In {grdvProjects, grdvInventarisatiesArchief}
            For Each lvRow As DataGridViewRow In lvGrid.Rows
                lvBekend.Add(CStr(lvRow.Cells("ProjectCode").Value).ToLower)
            Next
        Next
        Using lvForm As New KeuzelijstDefinitiefVerwijderenData
            ' All subfolders of the project folder are searched; lstShadow holds each file's
            ' folder at the same index as its code in lstKeuzelijst, so a selected index finds
            ' both.
            For Each lsBestand As String In Directory.GetFiles(ProperPath(gsDirProject), "*." & gsASBExtension, SearchOption.AllDirectories)
                Dim lsCode As String = Path.GetFileNameWithoutExtension(lsBestand)
                If Not lvBekend.Contains(lsCode.ToLower) Then
                    lvForm.lstKeuzelijst.Items.Add(lsCode)
                    lvForm.lstShadow.Items.Add(ProperPath(Path.GetDirectoryName(lsBestand)))
                End If
            Next
            If lvForm.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim lsMsg As String = ""
            For Each liIndex As Integer In lvForm.lstKeuzelijst.SelectedIndices
                ' Each chosen project is removed from the folder its file was found in, and
                ' messages collect in lsMsg for one notice.
                DefinitiefVerwijderenVerwijderdeProjectenSub(lvForm.lstShadow.Items(liIndex), lvForm.lstKeuzelijst.Items(liIndex), lsMsg)
            Next
            If lsMsg <> "" Then MsgBox(lsMsg, MsgBoxStyle.Information, gsSoftwareNaam)
        End Using
    End Sub

    ''' <summary>
    ''' A new project from an e-mail order: the order form, then the project made from it.
    ''' </summary>
    Private Sub mnProjectNieuwUitEmail_Click(sender As Object, e As EventArgs) Handles mnProjectNieuwUitEmail.Click
        SearchWindowCheckAndClose()
        ' Not disposed: Mono's grid clears its selection on Dispose, and the form's selection
        ' handler then finds no selected order.
        Dim lvForm As New frmNieuwProjectFromPDF
        ' The project is made only when the order form returns OK.
        If lvForm.ShowDialog() = DialogResult.OK Then NieuwProjectUitPDF.CreateProjectfromPDF(lvForm, True)
    End Sub

    ''' <summary>
    ''' A new project from the own project database: its rows to choose from; OK makes the project.
    ''' </summary>
    Private Sub mnProjectNieuwUitEigenDatabase_Click(sender As Object, e As EventArgs) Handles mnProjectNieuwUitEigenDatabase.Click
        SearchWindowCheckAndClose()
        ' This form is shown modally and disposed after it closes.
        Dim lvForm As New SelectProjectKoppelEigenDatabase
        lvForm.ShowDialog()
        lvForm.Dispose()
    End Sub

    ''' <summary>
    ''' The search window: the first row of the shown list that holds the typed text is selected.
    ''' </summary>
    Private Sub tstrpSearchrecord_Click(sender As Object, e As EventArgs) Handles tstrpSearchrecord.Click
        ' An earlier search window is closed first, so only one is open at a time.
        SearchWindowCheckAndClose()
        ' The grid is taken when the window opens; a later change of tab leaves the search on this
        ' grid.
        Dim lvGrid As DataGridView = ActieveGrid()
        Dim txtZoek As New TextBox With {.Dock = DockStyle.Fill}
        mvSearchWindow = New Form With {.Text = tstrpSearchrecord.ToolTipText, .Owner = Me, .Width = 300, .Height = 70, .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterParent}
        mvSearchWindow.Controls.Add(txtZoek)
        ' Each change of the text searches again from the top, row by row and cell by cell, for a
        ' case-insensitive substring: typing 12 finds P1234. The first hit becomes the current
        ' cell and the only selected row; an empty text changes nothing.
        AddHandler txtZoek.TextChanged, Sub()
                                            If txtZoek.Text = "" Then Exit Sub
                                            For Each lvRow As DataGridViewRow In lvGrid.Rows
                                                For Each lvCell As DataGridViewCell In lvRow.Cells
                                                    If If(lvCell.Value, "").ToString.IndexOf(txtZoek.Text, StringComparison.OrdinalIgnoreCase) >= 0 Then
                                                        lvGrid.ClearSelection()
                                                        lvGrid.CurrentCell = lvRow.Cells(lvCell.ColumnIndex)
                                                        lvRow.Selected = True
                                                        Exit Sub
                                                    End If
                                                Next
                                            Next
                                        End Sub
        ' The window is not modal and is owned by the main window, so it stays above it while the
        ' grid can still be used.
        mvSearchWindow.Show()
    End Sub

    ''' <summary>
    ''' This holds the open search window, or Nothing when none is open.
    ''' </summary>
    Private mvSearchWindow As Form

    ''' <summary>
    ''' The open, copy, new-project and search actions call this first, so the search window is
    ''' closed before they start.
    ''' </summary>
    Public Sub SearchWindowCheckAndClose()
        If Not IsNothing(mvSearchWindow) Then
            mvSearchWindow.Close()
            mvSearchWindow = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The program's counterpart of mnKlaarzettenConfig: the program files (the .exe, .dll and
    ''' .config files of the program folder, less [UitsluitenProgrammabestand] and plus
    ''' [ExtraProgrammabestand] BestandN of UitwisselenConfiguratieProgrammaUpdates.ini) go as
    ''' PROGRAM.ZIP to the communication folder of the chosen inspector, or of every one.
    ''' </summary>
    Private Sub mnKlaarzettenProgram_Click(sender As Object, e As EventArgs) Handles mnKlaarzettenProgramAlle.Click, mnKlaarzettenProgram1.Click, mnKlaarzettenProgram2.Click, mnKlaarzettenProgram3.Click, mnKlaarzettenProgram4.Click, mnKlaarzettenProgram5.Click, mnKlaarzettenProgram6.Click, mnKlaarzettenProgram7.Click, mnKlaarzettenProgram8.Click, mnKlaarzettenProgram9.Click, mnKlaarzettenProgram10.Click,
            mnKlaarzettenProgram11.Click, mnKlaarzettenProgram12.Click, mnKlaarzettenProgram13.Click, mnKlaarzettenProgram14.Click, mnKlaarzettenProgram15.Click, mnKlaarzettenProgram16.Click, mnKlaarzettenProgram17.Click, mnKlaarzettenProgram18.Click, mnKlaarzettenProgram19.Click, mnKlaarzettenProgram20.Click,
            mnKlaarzettenProgram21.Click, mnKlaarzettenProgram22.Click, mnKlaarzettenProgram23.Click, mnKlaarzettenProgram24.Click, mnKlaarzettenProgram25.Click, mnKlaarzettenProgram26.Click, mnKlaarzettenProgram27.Click, mnKlaarzettenProgram28.Click, mnKlaarzettenProgram29.Click, mnKlaarzettenProgram30.Click,
            mnKlaarzettenProgram31.Click, mnKlaarzettenProgram32.Click, mnKlaarzettenProgram33.Click, mnKlaarzettenProgram34.Click, mnKlaarzettenProgram35.Click
        ' The extra and excluded files are read from this central ini before the zip is made.
        Dim lvIni As New iniFile(gsDirConfigCentraal & "UitwisselenConfiguratieProgrammaUpdates.ini")
        Dim lsProgramma As String = ProperPath(Application.StartupPath)
        Dim lvBestanden As New List(Of String)
        ' Only files directly in the program folder are taken, with their extensions compared
        ' case-insensitively.
        For Each lsBestand As String In Directory.GetFiles(lsProgramma)
            If {".exe", ".dll", ".config"}.Contains(Path.GetExtension(lsBestand).ToLower) Then lvBestanden.Add(lsBestand)
        Next
        Dim k As Integer = 1
        ' Keys are read from Bestand1 upwards until the first empty one, so with Bestand1 and
        ' Bestand2 set and Bestand3 missing, Bestand4 is never read. Extras are paths relative to
        ' the program folder and are added only if they exist and are not already listed.
        Do While lvIni.GetString("ExtraProgrammabestand", "Bestand" & k.ToString, "") <> ""
            Dim lsExtra As String = lsProgramma & lvIni.GetString("ExtraProgrammabestand", "Bestand" & k.ToString, "")
            If File.Exists(lsExtra) AndAlso Not lvBestanden.Contains(lsExtra) Then lvBestanden.Add(lsExtra)
            k += 1
        Loop
        k = 1
        ' Exclusions are applied after the extras, so a listed exclusion removes an extra file
        ' too; they match by file name only, case-insensitively.
        Do While lvIni.GetString("UitsluitenProgrammabestand", "Bestand" & k.ToString, "") <> ""
            Dim lsUit As String = lvIni.GetString("UitsluitenProgrammabestand", "Bestand" & k.ToString, "").ToLower
            lvBestanden.RemoveAll(Function(b) Path.GetFileName(b).ToLower = lsUit)
            k += 1
        Loop
        ' The temporary zip name carries the time to the second, for example PROGRAM_ followed by
        ' the year, month, day, hour, minute and second.
        Dim lsZip As String = Path.GetTempPath() & "PROGRAM_" & Format(Now, "yyyyMMddHHmmss") & ".ZIP"
        Dim liResult As Integer
        Using lvTransfer As New WizardCommuniceren
            lvTransfer.Zip(lsZip, lvBestanden.ToArray, liResult)
        End Using
        ' A Zip result of 1 or an empty file list stops the handout with a message before anything
        ' is copied.
        If liResult = 1 OrElse lvBestanden.Count = 0 Then
            MsgBox(TEKST(3005), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        ' The "Alle" item sends the zip to every inspector; any other item sends it only to the
        ' inspector of the item that was clicked.
        Dim lbAlle As Boolean = sender Is mnKlaarzettenProgramAlle
        Dim lsFouten As String = ""
        For Each lvItem As ToolStripItem In mnProgrammaKlaarzettenVoorVerzending.DropDownItems
            ' The "Alle" item itself, items that are not menu items and items whose text is
            ' "###hidden" in any casing are never targets.
            If lvItem Is mnKlaarzettenProgramAlle OrElse Not TypeOf lvItem Is ToolStripMenuItem OrElse lvItem.Text.ToLower = "###hidden" Then Continue For
            If Not lbAlle AndAlso lvItem IsNot sender Then Continue For
            ' The item's text names the inspector's folder; gsFlagEindcontrole chooses which
            ' subfolder receives the zip.
            Dim lsMap As String = gsDirRALVORIAServerInspectors & lvItem.Text & If(gsFlagEindcontrole, "\VelsaviaEindcontrole\", "\VelsaviaCE\")
            Try
                Directory.CreateDirectory(lsMap)
                ' CreateDirectory does nothing when the folder exists, and the copy overwrites an
                ' earlier PROGRAM.ZIP; an error is noted for that inspector and the loop goes on.
                File.Copy(lsZip, lsMap & "PROGRAM.ZIP", True)
            Catch ex As Exception
                lsFouten &= vbCrLf & "   >  " & lvItem.Text & " " & ex.Message
            End Try
        Next
        ' The temporary zip is removed after all copies, and the errors collected for the
        ' inspectors are shown in one message.
        File.Delete(lsZip)
        If lsFouten <> "" Then MsgBox(TEKST(3012) & lsFouten, MsgBoxStyle.Information, gsSoftwareNaam)
    End Sub
End Class

#Region "Imports"

Imports RALVORIA
Imports AxAcroPDFLib
Imports AxLogicNP
Imports System
Imports System.Data
Imports System.Object
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System.Threading.Thread
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports System.Drawing.Imaging
Imports DalneRia
Imports AxTx4oleLib

#End Region

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region "Toolstrip bovenste deel"

    ''' <summary>
    ''' Importeer project uit een ander project
    ''' </summary>
    Private Sub tstrImportUitProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrImportUitProject.Click, mnProjectImportUitProject.Click
        ' Project importeren van een bestaand project.
        ' - Selecteer te importeren project
        ' - Kopieren van de gegevens uit het andere project (stamgegevens,
        '   metingen en objecten erin overnemen met de projectnummers van het
        '   huidige project)
        ' - Door gebruiker te kiezen items: Fotos, formulieren

        Dim sRet As String
        ' Holds the sort expression for the project grid. It starts as "projectcode asc", is
        ' replaced by the value stored under Last/ImportUitBestaandSort when there is one, and is
        ' then passed to LoadDbItemsImport. The value written back after the dialog closes comes
        ' from BepaalSortColumn, so the next opening reads the sort the grid had.
        Dim sPutProjectXMLData As String
        ' Row index of the chosen project in grdvProjects. The value -1 stands for no selection
        ' and leads to the no-selection message. Further down, the same variable holds indexes of
        ' photo lines in the source file.
        Dim iProjectIndex As Integer = -1
        ' Also reused as the counter for "_n" suffixes when names clash; it is reset to 0 before
        ' each such use.
        Dim iNrFormulierenGekozen As Integer = 0
        ' Collects notices about renamed rooms and measurements during the import. They are shown
        ' only when the confirmed import loop runs to its end. A jump to Einde part way leaves
        ' them unshown, while records already added to the global arrays in that pass remain.
        Dim sTekstMessage As String = ""

        ' Trace lines go to ToDump only when gbMakeDataDump is set. They mark the start, each
        ' error branch, the chosen file, each source line index during the import and the end, so
        ' a run through the nested branches below can be followed afterwards.
        If gbMakeDataDump Then ToDump("ImportUitProject_Click Start")
        ' The main form stays disabled while either dialog is open and while the import runs. Each
        ' early exit re-enables it just before its own message box, so the user can read and close
        ' the message on a working form.
        frmInspectie.Enabled = False
        ' Cursor.Current and Application.UseWaitCursor are always switched as a pair. They go off
        ' just before any dialog, message box or input box that waits for the user, and come back
        ' on as soon as it returns, so the wait cursor shows only while the code itself is busy.
        Cursor.Current = Cursors.WaitCursor
        Application.UseWaitCursor = True

        ' frmImport lists the projects the user can choose from. frmSelectie is created later,
        ' only after a project file has been read, and shows a tree of that file's content with
        ' tick boxes. Both are disposed at Einde inside Try blocks.
        Dim frmImport As ImportUitBestaandProject
        Dim frmSelectie As ImportUitBestaandProjectSelectie
        frmImport = New ImportUitBestaandProject
        With frmImport
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.CenterParent
            ' 650 by 350 is the fallback size. It stays only when no screen in Screen.AllScreens
            ' has the same device name as the screen that shows frmInspectie.
            .Width = 650
            .Height = 350
            ' Screens are matched by device name, which finds the AllScreens entry for the monitor
            ' that Screen.FromControl reports for the main form. The loop stops at the first
            ' match.
            For ix As Integer = 0 To Screen.AllScreens.Length() - 1
                ' Sizes the dialog to 90% of the working area of the monitor that shows the
                ' inspection form; a 1920 x 1040 area gives 1728 x 936. The last StartPosition
                ' set, CenterScreen, is the one in force when the dialog opens.
                If Screen.AllScreens(ix).DeviceName.ToString = Screen.FromControl(frmInspectie).DeviceName.ToString Then 'Primary zit gewoon in de eerste één.
                    ' WorkingArea leaves out the taskbar, so the dialog fits the usable part of
                    ' the monitor. The multiplication gives a Double, which is converted
                    ' implicitly to the Integer Width and Height.
                    .Width = Screen.AllScreens(ix).WorkingArea.Width * 0.9
                    .Height = Screen.AllScreens(ix).WorkingArea.Height * 0.9
                    .StartPosition = FormStartPosition.Manual
                    .Location = Screen.AllScreens(ix).Bounds.Location
                    .StartPosition = FormStartPosition.CenterScreen
                    Exit For
                End If
            Next
            .Icon = Me.Icon
            ' Every caption, label and tooltip of this dialog comes from TEKST by number. The only
            ' literal text is the " - " between the software name and the title.
            .Text = gsSoftwareNaam & " - " & TEKST(4506)
            .btnSelecteer.Text = TEKST(4507)
            .btnQuit.Text = TEKST(4508)
            .lblFilteren.Text = TEKST(4509)
            .btnFilteren.Text = TEKST(4510)
            .chkFilterenArchief.Text = TEKST(4511)
            ' A new ToolTip component is created on each call and attached to controls of
            ' frmImport, so its tips belong to this dialog instance only.
            Dim ttip As New ToolTip
            ttip.SetToolTip(.btnFilteren, TEKST(4512))
            ttip.SetToolTip(.txtFilteren, TEKST(4513))
            ttip.SetToolTip(.chkFilterenArchief, TEKST(4514))
            ' The free-text filter is emptied on every opening. Of the filter settings, only the
            ' archive tick box is remembered between uses.
            .txtFilteren.Text = ""
            Dim sPuttekst As String = "0"
            ' The archive filter is remembered in the ini file from the previous use, with "0"
            ' (unticked) as the default.
            sPuttekst = IniFileVelsaviaIni.GetAppSetting("Last", "ImportUitBestaandShowArchive", sPuttekst)
            'Sort standaard op volgorde Projectcode, dit moet wel gezet worden want 
            'anders gaat projectcode alsnog verkeerd.
            sPutProjectXMLData = "projectcode asc"
            sPutProjectXMLData = IniFileVelsaviaIni.GetAppSetting("Last", "ImportUitBestaandSort", sPutProjectXMLData)
            ' LoadDbItemsImport fills grdvProjects from the project database in gsDirDatabase,
            ' using the sort expression read above, and returns "OK" on success. Any other return
            ' value is handled as an error code by the Select Case below, and the list dialog is
            ' then not shown at all.
            sRet = .LoadDbItemsImport(gsDirDatabase, gsProjectDatabase, .grdvProjects, gsProjnaam, sPutProjectXMLData)
            If sRet <> "OK" Then
                If gbMakeDataDump Then ToDump("ImportUitProject_Click Error=" & sRet)
                Dim sMessage As String = ""
                ' Result codes are compared case-insensitively. A result starting with "error#"
                ' carries its own text after the prefix, so "Error#Timeout" shows "Timeout". With
                ' nothing after the prefix, no message is shown.
                Select Case sRet.ToLower
                    ' Both sides of each Case are lower-cased, so "erroropendatabase" and
                    ' "ErrorOpenDatabase" give the same message.
                    Case "ErrorOpenDatabase".ToLower
                        sMessage = TEKST(4523)
                    Case "ErrorOpenDataset".ToLower
                        sMessage = TEKST(4524)
                    Case "ErrorNoTablesInDatabase".ToLower
                        sMessage = TEKST(4525)
                    Case Else
                        If sRet.ToLower.StartsWith("error#") Then
                            sMessage = sRet.Substring(("error#").Length)
                        Else
                            sMessage = TEKST(4526)
                        End If
                End Select
                ' An empty sMessage skips the message box, so the form and cursor are then
                ' restored only at Einde.
                If sMessage <> "" Then
                    frmInspectie.Enabled = True
                    Cursor.Current = Cursors.Default
                    Application.UseWaitCursor = False
                    MsgBox(TEKST(4527) & " " & sMessage, MsgBoxStyle.Information, gsSoftwareNaam)
                End If
            Else
                ' Restores the remembered archive setting. Only the unticked case calls Filteren
                ' directly here.
                If sPuttekst = "1" Then
                    .chkFilterenArchief.Checked = True
                Else
                    .chkFilterenArchief.Checked = False
                    .Filteren(sender, e)
                End If
                Cursor.Current = Cursors.Default
                Application.UseWaitCursor = False

                ' ShowDialog is modal with frmInspectie as owner, so execution waits here until
                ' the list dialog is closed. The wait cursor was switched off just before, so the
                ' user can work in the dialog.
                Dim sDRet As DialogResult = .ShowDialog(frmInspectie)
                Cursor.Current = Cursors.WaitCursor
                Application.UseWaitCursor = True
                ' The filter and sort choices are saved even when the dialog was cancelled.
                sPuttekst = "0"
                If .chkFilterenArchief.Checked = True Then
                    sPuttekst = "1"
                End If
                IniFileVelsaviaIni.WriteString("Last", "ImportUitBestaandShowArchive", sPuttekst)
                ' BepaalSortColumn returns the grid's sort at the moment the dialog closed. It is
                ' stored under the same ini key that is read before LoadDbItemsImport, so the next
                ' opening sorts the list the same way.
                sPuttekst = .BepaalSortColumn
                IniFileVelsaviaIni.WriteString("Last", "ImportUitBestaandSort", sPuttekst)

                ' Any result other than Cancel counts as a selection. The selected grid row then
                ' decides which project is imported.
                If sDRet <> DialogResult.Cancel Then
                    iProjectIndex = -1
                    ' A failed read of the selected row leaves -1, which is handled as "nothing
                    ' selected".
                    If .grdvProjects.SelectedRows.Count > 0 Then
                        Try
                            ' Only the first selected row is used, so selecting several projects
                            ' imports just one of them.
                            iProjectIndex = .grdvProjects.SelectedRows(0).Index
                        Catch
                        End Try
                    End If
                    ' Reached when no row was selected or reading its index failed. After the
                    ' message, nothing else in this branch runs and control moves on to Einde.
                    If iProjectIndex = -1 Then
                        If gbMakeDataDump Then ToDump("ImportUitProject_Click Geen projecten geselecteerd voor import")
                        frmInspectie.Enabled = True
                        Cursor.Current = Cursors.Default
                        Application.UseWaitCursor = False
                        MsgBox(TEKST(4528), MsgBoxStyle.Information, gsSoftwareNaam)
                    Else
                        Dim sProjectName As String
                        Dim sProjectLocation As String
                        Dim sProjectArchiefFolder As String
                        Dim sProjectArchief As String
                        Dim sProjectCode As String
                        Try
                            ' Each value is read by column name from the chosen row. A failure in
                            ' any of the five reads shows the exception text and jumps to Einde
                            ' without importing anything.
                            sProjectName = .GetDataFieldGrid(.grdvProjects, "AsbFile", iProjectIndex)
                            ' The two folder values pass through ProperPath before the project
                            ' file name is appended to them directly in the lookup below.
                            sProjectLocation = ProperPath(.GetDataFieldGrid(.grdvProjects, "AsbFileLocation", iProjectIndex))
                            sProjectArchiefFolder = ProperPath(.GetDataFieldGrid(.grdvProjects, "ArchiefFolder", iProjectIndex))
                            sProjectArchief = .GetDataFieldGrid(.grdvProjects, "Archief", iProjectIndex)
                            sProjectCode = .GetDataFieldGrid(.grdvProjects, "ProjectCode", iProjectIndex)
                        Catch ex As Exception
                            If gbMakeDataDump Then ToDump("ImportUitProject_Click Fout bij bepalen gegevens van geselecteerde item")
                            frmInspectie.Enabled = True
                            Cursor.Current = Cursors.Default
                            Application.UseWaitCursor = False
                            MsgBox(TEKST(4527) & " " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
                            GoTo Einde
                        End Try
                        ' The list dialog is disposed as soon as its row data has been read. Einde
                        ' tries again and ignores the error from the Nothing reference.
                        Try
                            frmImport.Dispose()
                            frmImport = Nothing
                        Catch ex As Exception
                        End Try
                        Dim sImportFile As String = ""
                        ' Lookup order for the project file. The archive folder is used when the
                        ' project is flagged archived and the file is there. Otherwise the order
                        ' is: the stored location, the archive folder, gsDirProject plus the
                        ' project code, and finally each folder listed in
                        ' AlternativeProjectLocations.dat. The first existing file wins.
                        If sProjectArchief = "1" AndAlso Not IsNothing(sProjectArchiefFolder) AndAlso sProjectArchiefFolder <> "" AndAlso _
                            System.IO.File.Exists(sProjectArchiefFolder & sProjectName) Then
                            ' An archived project is taken from its archive folder only when the
                            ' file really is there. Otherwise the full fallback chain in the Else
                            ' branch runs, and its first step is the stored location, even for an
                            ' archived project.
                            sImportFile = sProjectArchiefFolder & sProjectName
                        Else
                            'Regular check same project location, if alternative is needed then check change in locations,
                            ' due parallel project later.
                            sImportFile = sProjectLocation & sProjectName
                            If Not File.Exists(sImportFile) Then
                                'If not in default location, then try in other default location (project storage or archive folder?)
                                sImportFile = sProjectArchiefFolder & sProjectName
                            End If
                            If Not File.Exists(sImportFile) Then
                                ' Here the project code is used as a subfolder under gsDirProject.
                                ' The alternative folders below expect the same layout of code
                                ' subfolder plus file name.
                                sImportFile = gsDirProject & sProjectCode & "\" & sProjectName
                            End If
                            If Not File.Exists(sImportFile) Then
                                'Add check on other possible alternative project locations.
                                If File.Exists(gsDirConfigCentraal & "AlternativeProjectLocations.dat") Then
                                    Dim sLocaties() As String
                                    Try
                                        ' FileShare.ReadWrite lets the list be read even while
                                        ' another process has it open for writing. The whole list
                                        ' is read into memory before any folder is checked.
                                        Dim fsinput As FileStream = New FileStream(gsDirConfigCentraal & "AlternativeProjectLocations.dat", FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                                        Dim finput As StreamReader = New StreamReader(fsinput, System.Text.Encoding.Default)
                                        ' The list holds one folder per line, split on CR LF.
                                        ' Empty lines and folders that do not exist are skipped,
                                        ' and any read error leaves sImportFile as it was.
                                        sLocaties = Split(finput.ReadToEnd, vbCrLf)
                                        finput.Close()
                                        fsinput.Close()
                                        If Not IsNothing(sLocaties) AndAlso sLocaties.Length > 0 Then
                                            For iy As Integer = 0 To sLocaties.Length - 1
                                                If Not IsNothing(sLocaties(iy)) AndAlso sLocaties(iy) <> "" AndAlso _
                                                    Directory.Exists(gsRALVORIAGeneral.ProperPath(sLocaties(iy))) Then
                                                    Dim sLocatie As String = gsRALVORIAGeneral.ProperPath(sLocaties(iy))
                                                    If File.Exists(sLocatie & sProjectCode & "\" & sProjectName) Then
                                                        sImportFile = sLocatie & sProjectCode & "\" & sProjectName
                                                        ' The first listed folder that holds the project
                                                        ' file wins, and the remaining lines are not
                                                        ' checked.
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                        If gbMakeDataDump Then ToDump("ImportUitProject_Click Importeer: " & sImportFile)
                        ' This single test covers every lookup route. When none of them found the
                        ' file, sImportFile holds the last candidate tried, which is the path the
                        ' trace line above records.
                        If Not File.Exists(sImportFile) Then
                            If gbMakeDataDump Then ToDump("ImportUitProject_Click Fout Projectbestand niet gevonden " & sImportFile)
                            frmInspectie.Enabled = True
                            Cursor.Current = Cursors.Default
                            Application.UseWaitCursor = False
                            MsgBox(TEKST(4529), MsgBoxStyle.Information, gsSoftwareNaam)
                        Else
                            Dim sProjectenAbsestUinput() As String
                            Try
                                ' The whole project file is read into memory at once. Everything
                                ' below works on the resulting array of lines; the source file
                                ' itself is not opened again or written in this method.
                                Dim fsinput As New FileStream(sImportFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                                Dim finput As New StreamReader(fsinput, System.Text.Encoding.Default)
                                ' The project file is read with the system's default code page and
                                ' split on CR LF. Each line is one record whose first field is its
                                ' numeric type, for example "11|" for desk research.
                                sProjectenAbsestUinput = Split(finput.ReadToEnd, vbCrLf)
                                finput.Close()
                                fsinput.Close()
                            Catch ex As Exception
                                If gbMakeDataDump Then ToDump("ImportUitProject_Click Fout Projectbestand niet in te lezen " & ex.Message.ToString)
                                frmInspectie.Enabled = True
                                Cursor.Current = Cursors.Default
                                Application.UseWaitCursor = False
                                MsgBox(TEKST(4530) & " " & ex.Message.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                                GoTo Einde
                            End Try
                            ' Splitting an empty file gives one element, so a file with fewer than
                            ' two lines is rejected.
                            If IsNothing(sProjectenAbsestUinput) OrElse sProjectenAbsestUinput.Length < 2 Then
                                If gbMakeDataDump Then ToDump("ImportUitProject_Click Fout Projectbestand bevat geen of onvoldoende data")
                                frmInspectie.Enabled = True
                                Cursor.Current = Cursors.Default
                                Application.UseWaitCursor = False
                                MsgBox(TEKST(4531), MsgBoxStyle.Information, gsSoftwareNaam)
                            Else
                                ' The selection dialog is created only here, once a project file
                                ' with at least two lines has been read.
                                frmSelectie = New ImportUitBestaandProjectSelectie
                                With frmSelectie
                                    .WindowState = FormWindowState.Normal
                                    .StartPosition = FormStartPosition.CenterParent
                                    .Width = 650
                                    .Height = 350
                                    For ix As Integer = 0 To Screen.AllScreens.Length() - 1
                                        If Screen.AllScreens(ix).DeviceName.ToString = Screen.FromControl(frmInspectie).DeviceName.ToString Then 'Primary zit gewoon in de eerste één.
                                            ' Width becomes 70% of that working area only when
                                            ' this exceeds 350 pixels; otherwise the 650 set above
                                            ' stays. A working area 1920 wide gives 1344.
                                            If Screen.AllScreens(ix).WorkingArea.Width * 0.7 > 350 Then .Width = Screen.AllScreens(ix).WorkingArea.Width * 0.7
                                            ' Height is always 90% of the matched working area,
                                            ' while width follows the 70% rule above.
                                            .Height = Screen.AllScreens(ix).WorkingArea.Height * 0.9
                                            .StartPosition = FormStartPosition.Manual
                                            .Location = Screen.AllScreens(ix).Bounds.Location
                                            .StartPosition = FormStartPosition.CenterScreen
                                            Exit For
                                        End If
                                    Next
                                    .Icon = Me.Icon
                                    .Text = gsSoftwareNaam & " - " & TEKST(4541)
                                    .btnSelecteer.Text = TEKST(4542)
                                    .btnQuit.Text = TEKST(4543)
                                    .lblHeader.Text = TEKST(4544)
                                    Dim ttipSelectie As New ToolTip
                                    ttipSelectie.SetToolTip(.treeProject, TEKST(4545))

                                    'Bepalen vinkjes toekenning
                                    Dim bHasDeskresearch As Boolean = True
                                    Dim sTempPuts As String
                                    sTempPuts = IniFileVelsaviaIni.GetAppSetting("Last", "CheckBronnenDeskresearch", "1")
                                    If sTempPuts = "0" Then
                                        bHasDeskresearch = False
                                    End If
                                    Dim bHasLocatiegegevens As Boolean = True
                                    sTempPuts = IniFileVelsaviaIni.GetAppSetting("Last", "CheckLocatiegegevens", "1")
                                    If sTempPuts = "0" Then
                                        bHasLocatiegegevens = False
                                    End If
                                    Dim bHasGebruik As Boolean = True
                                    sTempPuts = IniFileVelsaviaIni.GetAppSetting("Last", "CheckGebruik", "1")
                                    If sTempPuts = "0" Then
                                        bHasGebruik = False
                                    End If
                                    Dim bHasProjectphotos As Boolean = True
                                    ' Project photos use two flags. bHasProjectphotos is the
                                    ' user's choice, remembered in the ini file, and
                                    ' bProjectphotosAvaible records whether the file holds any
                                    ' project photo. The import needs both. Forms use their
                                    ' availability flag together with the ticked form nodes
                                    ' instead.
                                    Dim bProjectphotosAvaible As Boolean = True
                                    sTempPuts = IniFileVelsaviaIni.GetAppSetting("Last", "CheckProjectfotos", "1")
                                    If sTempPuts = "0" Then
                                        bHasProjectphotos = False
                                    End If
                                    Dim bHasFormuliers As Boolean = True
                                    Dim bFormuliersAvaible As Boolean = True
                                    sTempPuts = IniFileVelsaviaIni.GetAppSetting("Last", "CheckFormulieren", "1")
                                    If sTempPuts = "0" Then
                                        bHasFormuliers = False
                                    End If
                                    'Vullen Project, Sublocaties (ook ruimtes) en objecten.
                                    With .treeProject
                                        'Lets give this a font that does not crash the itextsharp
                                        If Not gbModusVoorbereiding And ShowHide.gbSetAlternativeFontInventarisatie Then
                                            .Font = ShowHide.gfFontInventarisatieTreeview
                                        End If
                                        ' The tree is cleared first, so it holds only nodes for
                                        ' the file just read. The keys added below (N0, N1, N1S1
                                        ' to N1S3, N2, N3, N4 and their children) are read back by
                                        ' key after the dialog closes, so building and reading
                                        ' must use identical keys.
                                        .Nodes.Clear()
                                        ' The root text is a TEKST label followed by the project
                                        ' code of the chosen project. The root starts ticked.
                                        .Nodes.Add("N0", TEKST(4535) & " " & sProjectCode)
                                        .Nodes("N0").Checked = True
                                        .Nodes("N0").Nodes.Add("N1", TEKST(4536))
                                        ' The general node is ticked unless desk research,
                                        ' location data and use were all switched off the last
                                        ' time.
                                        If bHasDeskresearch = False And bHasGebruik = False And bHasLocatiegegevens = False Then
                                            .Nodes("N0").Nodes("N1").Checked = False
                                        Else
                                            .Nodes("N0").Nodes("N1").Checked = True
                                        End If
                                        .Nodes("N0").Nodes("N1").Nodes.Add("N1S1", TEKST(4537))
                                        .Nodes("N0").Nodes("N1").Nodes("N1S1").Checked = bHasDeskresearch
                                        Dim bFound As Boolean
                                        ' Each 11| line becomes a child of N1S1 that shows field
                                        ' 2. The key includes the line index, so two entries with
                                        ' the same text still get different keys.
                                        For ix As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                            If Not IsNothing(sProjectenAbsestUinput(ix)) Then
                                                If sProjectenAbsestUinput(ix).StartsWith("11|") Then
                                                    .Nodes("N0").Nodes("N1").Nodes("N1S1").Nodes.Add("N1S1D" & ix.ToString, GetField(sProjectenAbsestUinput(ix), 2))
                                                End If
                                            End If
                                        Next
                                        ' The location and use nodes get no children; only their
                                        ' own tick is read after the dialog.
                                        .Nodes("N0").Nodes("N1").Nodes.Add("N1S2", TEKST(4538))
                                        .Nodes("N0").Nodes("N1").Nodes("N1S2").Checked = bHasLocatiegegevens
                                        .Nodes("N0").Nodes("N1").Nodes.Add("N1S3", TEKST(4539))
                                        .Nodes("N0").Nodes("N1").Nodes("N1S3").Checked = bHasGebruik

                                        ' The search stops at the first project photo line,
                                        ' because only presence matters here. The photos
                                        ' themselves are read again during the import loop.
                                        bFound = False
                                        For ix As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                            If Not IsNothing(sProjectenAbsestUinput(ix)) Then
                                                If sProjectenAbsestUinput(ix).StartsWith("10|0|") Then
                                                    bFound = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                        ' The project photo node N4 exists only when a 10| record
                                        ' with owner 0 is present. bProjectphotosAvaible records
                                        ' this, and later code reads N4 only when it is set.
                                        bProjectphotosAvaible = bFound
                                        If bFound Then
                                            ' Root children are added in the order N1, N4, N2, N3,
                                            ' which is the order the user sees them in the tree.
                                            .Nodes("N0").Nodes.Add("N4", TEKST(4540))
                                            .Nodes("N0").Nodes("N4").Checked = bHasProjectphotos
                                        End If

                                        Dim aFotoItems As New List(Of String)
                                        bFound = False
                                        bFormuliersAvaible = False
                                        ' Starting with a single pipe gives the first collected
                                        ' name a pipe on both sides as well.
                                        Dim sFotoRelevant As String = "|"

                                        For ix As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                            If Not IsNothing(sProjectenAbsestUinput(ix)) Then
                                                ' Names of forms with a non-empty answer are
                                                ' gathered into a pipe-delimited string such as
                                                ' "|Form A|Form B|". Wrapping each name in pipes
                                                ' keeps a name from matching inside a longer one.
                                                If sProjectenAbsestUinput(ix).StartsWith("16|") AndAlso _
                                                gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 3) <> "" Then
                                                    sFotoRelevant &= gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 2) & "|"
                                                    bFound = True
                                                End If
                                                ' Measurements of type "5" or without a name (field
                                                ' 4) are left out. Each entry is "owner
                                                ' key|name|line number", for example "17|M1|40". The
                                                ' owner is compared with field 38 of an object, and
                                                ' the line number goes into the node key.
                                                If sProjectenAbsestUinput(ix).StartsWith("14|") AndAlso _
                                                    gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 3) <> "5" AndAlso _
                                                    gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 4) <> "" Then
                                                    'Alleen maar de metingen kunnen uiteindelijk van belang zijn.
                                                    aFotoItems.Add(gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 2) & "|" & gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 4) & "|" & ix.ToString)
                                                End If
                                            End If
                                        Next
                                        ' bFound is True here when at least one 16| line has a
                                        ' non-empty answer. Without such a line no form node is
                                        ' offered, and bFormuliersAvaible stays False.
                                        If bFound Then
                                            iNrFormulierenGekozen = 0
                                            ' Forms are loaded only when none are in memory.
                                            ' gsFormulierData and its Data are 1-based. A form is
                                            ' offered as soon as one of its entries (field 2)
                                            ' matches an answered form name, and the N2 node is
                                            ' created together with the first such form.
                                            If giNrFormulierData = 0 Then ReadOwnForms()
                                            ' ReadOwnForms may still leave the count at 0. In that
                                            ' case no form node is added, even though answers
                                            ' exist in the file.
                                            If giNrFormulierData > 0 Then
                                                For ix As Integer = 1 To giNrFormulierData
                                                    ' A form without entries cannot match and is
                                                    ' skipped.
                                                    If gsFormulierData(ix).nrData > 0 Then
                                                        Dim li11 As Integer = gsFormulierData(ix).nrData
                                                        For ial As Integer = 1 To li11
                                                            'Check of formulier gekozen is.
                                                            If sFotoRelevant.ToLower.IndexOf("|" & gsRALVORIAGeneral.GetField(gsFormulierData(ix).Data(ial), 2).ToLower & "|") > -1 Then
                                                                bFormuliersAvaible = True
                                                                iNrFormulierenGekozen += 1
                                                                If iNrFormulierenGekozen = 1 Then
                                                                    ' N2 is added only together with the first matching
                                                                    ' form, so an empty forms node never appears.
                                                                    .Nodes("N0").Nodes.Add("N2", TEKST(4534))
                                                                    .Nodes("N0").Nodes("N2").Checked = bHasFormuliers
                                                                End If
                                                                ' The key is "N2F" plus the form's index in
                                                                ' gsFormulierData. After the dialog it is turned
                                                                ' back into that index.
                                                                .Nodes("N0").Nodes("N2").Nodes.Add("N2F" & ix.ToString, gsFormulierData(ix).Naam)
                                                                .Nodes("N0").Nodes("N2").Nodes("N2F" & ix.ToString).Checked = bHasFormuliers
                                                                ' Leaving the entry loop after the first match adds
                                                                ' each form at most once, however many of its
                                                                ' entries were answered.
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                Next
                                            End If
                                        End If
                                        ' N3 is created only when the file holds at least one 2|
                                        ' object line, so a file whose rooms all lack objects
                                        ' shows no rooms node.
                                        bFound = False
                                        For ix As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                            If Not IsNothing(sProjectenAbsestUinput(ix)) Then
                                                If sProjectenAbsestUinput(ix).StartsWith("2|") Then
                                                    bFound = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                        If bFound Then
                                            ' The rooms node and every room, object, photo and
                                            ' measurement node below it start ticked, so by
                                            ' default the whole structure is imported.
                                            .Nodes("N0").Nodes.Add("N3", TEKST(4533))
                                            .Nodes("N0").Nodes("N3").Checked = True
                                            Dim sRuimteTemp As String
                                            Dim sSublocatiekey As String = ""
                                            Dim sLeidingId As String = ""
                                            Dim sLeidingObjectKey As String = ""
                                            Dim sObjectkey As String = ""
                                            Dim bSaveRuimte As Boolean = False
                                            ' Lines are grouped by their order in the file. A 1|
                                            ' line starts a room, and the 2| lines that follow it
                                            ' belong to that room until the next 1| line. 2| lines
                                            ' before the first 1| line are skipped because
                                            ' sSublocatiekey is still empty.
                                            For ix As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                                If Not IsNothing(sProjectenAbsestUinput(ix)) Then
                                                    If sProjectenAbsestUinput(ix).StartsWith("1|") Then
                                                        ' The room key is "N3R" plus the index of its 1|
                                                        ' line. The import loop builds the same key from the
                                                        ' same index to find this node again.
                                                        sSublocatiekey = "N3R" & ix.ToString
                                                        sLeidingId = gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 2)
                                                        sLeidingObjectKey = gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 6)
                                                        ' bSaveRuimte is reset for every room, so the room
                                                        ' node is added when the room's first object is met,
                                                        ' and only once.
                                                        bSaveRuimte = False
                                                    ElseIf sSublocatiekey <> "" AndAlso sProjectenAbsestUinput(ix).StartsWith("2|") Then
                                                        If bSaveRuimte = False AndAlso sSublocatiekey <> "" Then
                                                            ' The room node shows field 2 of the 1| line, kept
                                                            ' in sLeidingId.
                                                            .Nodes("N0").Nodes("N3").Nodes.Add(sSublocatiekey, sLeidingId)
                                                            .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Checked = True
                                                            'De gevonden ruimtes kunnen ook foto's hebben.
                                                            bFound = False
                                                            sRuimteTemp = sLeidingObjectKey
                                                            ' iProjectIndex no longer holds the grid row from
                                                            ' here on. It is reused to store the line number of
                                                            ' the photo record, which becomes part of the node
                                                            ' key.
                                                            iProjectIndex = -1
                                                            For ix2 As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                                                If Not IsNothing(sProjectenAbsestUinput(ix2)) Then
                                                                    ' The trailing pipe in the prefix keeps owner 1 from
                                                                    ' matching lines whose owner is 12.
                                                                    If sProjectenAbsestUinput(ix2).StartsWith("10|" & sRuimteTemp & "|") Then
                                                                        bFound = True
                                                                        iProjectIndex = ix2
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            Next
                                                            If bFound Then
                                                                ' Example: a room at line index 12 with a photo line
                                                                ' at index 30 gets the key "N3R12Photo_30".
                                                                .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes.Add(sSublocatiekey & "Photo_" & iProjectIndex.ToString, TEKST(4532))
                                                                .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes(sSublocatiekey & "Photo_" & iProjectIndex.ToString).Checked = True
                                                            End If
                                                            bSaveRuimte = True
                                                        End If
                                                        ' Object node key: the room key plus "B" plus the
                                                        ' object's line number. Field 38 of the object line
                                                        ' is the key that its photos and measurements refer
                                                        ' to.
                                                        sObjectkey = sSublocatiekey & "B" & ix.ToString
                                                        ' Example: an object at line index 15 under the room
                                                        ' at index 12 gets the key "N3R12B15"; its text is
                                                        ' field 2 of the object line.
                                                        .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes.Add(sObjectkey, gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 2))
                                                        .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes(sObjectkey).Checked = True
                                                        ' bFound and iProjectIndex are reset before the
                                                        ' object photo search, so a photo found for the room
                                                        ' is not carried over to the object.
                                                        bFound = False
                                                        iProjectIndex = -1
                                                        sRuimteTemp = gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 38)
                                                        For ix2 As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                                            If Not IsNothing(sProjectenAbsestUinput(ix2)) Then
                                                                ' Object photos also require field 13 of the 10|
                                                                ' line to be empty; the room photo search above has
                                                                ' no such test. Only the first matching line is used
                                                                ' for the node.
                                                                If gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix2), 13) = "" AndAlso sProjectenAbsestUinput(ix2).StartsWith("10|" & sRuimteTemp & "|") Then
                                                                    bFound = True
                                                                    iProjectIndex = ix2
                                                                    Exit For
                                                                End If
                                                            End If
                                                        Next
                                                        If bFound Then
                                                            .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes(sObjectkey).Nodes.Add(sObjectkey & "Photo_" & iProjectIndex.ToString, TEKST(4532))
                                                            .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes(sObjectkey).Nodes(sObjectkey & "Photo_" & iProjectIndex.ToString).Checked = True
                                                        End If

                                                        'De gevonden objecten kunnen ook metingen hebben.
                                                        If aFotoItems.Count > 0 Then
                                                            ' Adds one node per measurement whose owner matches
                                                            ' this object's field 38. The node key ends in "M"
                                                            ' plus the source line number, and the node text is
                                                            ' the measurement name.
                                                            For ianm As Integer = 0 To aFotoItems.Count - 1
                                                                ' Owner and separator are compared together, so
                                                                ' owner 1 does not match an entry that starts with
                                                                ' "17|".
                                                                If aFotoItems(ianm).StartsWith(gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 38) & "|") Then
                                                                    .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes(sObjectkey).Nodes.Add(sObjectkey & "M" & gsRALVORIAGeneral.GetField(aFotoItems(ianm), 3), gsRALVORIAGeneral.GetField(aFotoItems(ianm), 2))
                                                                    .Nodes("N0").Nodes("N3").Nodes(sSublocatiekey).Nodes(sObjectkey).Nodes(sObjectkey & "M" & gsRALVORIAGeneral.GetField(aFotoItems(ianm), 3)).Checked = True
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' The whole tree is expanded, the selection stays
                                        ' highlighted when the tree loses focus, and the root is
                                        ' scrolled into view.
                                        .ExpandAll()
                                        .HideSelection = False
                                        Dim aFoundNodes() As TreeNode = .Nodes.Find("N0", True)
                                        If aFoundNodes.Length > 0 Then
                                            aFoundNodes(0).EnsureVisible()
                                            aFoundNodes(0).Expand()
                                        End If
                                    End With
                                    Cursor.Current = Cursors.Default
                                    Application.UseWaitCursor = False
                                    'Show check dialog
                                    Dim sDRetSelectie As DialogResult = .ShowDialog(frmInspectie)
                                    Cursor.Current = Cursors.WaitCursor
                                    Application.UseWaitCursor = True
                                    bHasDeskresearch = True
                                    ' Each general choice is read from its fixed node key and
                                    ' written as "1" or "0" to the same ini key that was read
                                    ' before the tree was built, so the next import starts with
                                    ' these ticks.
                                    sPuttekst = "1"
                                    If .treeProject.Nodes("N0").Nodes("N1").Nodes("N1S1").Checked = False Then
                                        bHasDeskresearch = False
                                        sPuttekst = "0"
                                    End If
                                    With .treeProject.Nodes("N0").Nodes("N1").Nodes("N1S1").Nodes
                                        ' Controleren formulieren, wordt alleen als check nog gedaan.
                                    End With
                                    IniFileVelsaviaIni.WriteString("Last", "CheckBronnenDeskresearch", sPuttekst)
                                    bHasLocatiegegevens = True
                                    sPuttekst = "1"
                                    If .treeProject.Nodes("N0").Nodes("N1").Nodes("N1S2").Checked = False Then
                                        bHasLocatiegegevens = False
                                        sPuttekst = "0"
                                    End If
                                    IniFileVelsaviaIni.WriteString("Last", "CheckLocatiegegevens", sPuttekst)
                                    bHasGebruik = True
                                    sPuttekst = "1"
                                    If .treeProject.Nodes("N0").Nodes("N1").Nodes("N1S3").Checked = False Then
                                        bHasGebruik = False
                                        sPuttekst = "0"
                                    End If
                                    IniFileVelsaviaIni.WriteString("Last", "CheckGebruik", sPuttekst)
                                    ' N4 exists only when project photos were found, so its state
                                    ' is read and saved only in that case.
                                    If bProjectphotosAvaible Then
                                        bHasProjectphotos = True
                                        sPuttekst = "1"
                                        If .treeProject.Nodes("N0").Nodes("N4").Checked = False Then
                                            bHasProjectphotos = False
                                            sPuttekst = "0"
                                        End If
                                        IniFileVelsaviaIni.WriteString("Last", "CheckProjectfotos", sPuttekst)
                                    End If
                                    'check formulieren
                                    Dim iFormuliersGekozen As Integer() = New Integer() {}
                                    Dim iNrGekozen As Integer = 0
                                    ' Forms are saved as ticked when at least one form node is
                                    ' ticked; the state of the N2 node itself is not looked at.
                                    If bFormuliersAvaible Then
                                        bHasFormuliers = False
                                        sPuttekst = "0"

                                        With .treeProject.Nodes("N0").Nodes("N2")
                                            ' The nodes are walked as Object through late binding,
                                            ' which needs Option Strict Off.
                                            For Each nodeF As Object In .Nodes
                                                ' The scan stops at the first ticked form node,
                                                ' since one is enough to store "1".
                                                If nodeF.checked = True Then
                                                    bHasFormuliers = True
                                                    sPuttekst = "1"
                                                    Exit For
                                                End If
                                            Next
                                        End With
                                        IniFileVelsaviaIni.WriteString("Last", "CheckFormulieren", sPuttekst)

                                        With .treeProject.Nodes("N0").Nodes("N2")
                                            For Each nodeFormulier As Object In .Nodes
                                                If nodeFormulier.checked = True Then
                                                    'Fetch number of formulier
                                                    sPuttekst = nodeFormulier.name.ToString
                                                    Dim iItemnumber As Integer = -1

                                                    Try
                                                        ' The node name is "N2F" plus the form index, so
                                                        ' Substring(3) of "N2F7" gives 7. A name that does
                                                        ' not convert leaves -1, and the node is ignored.
                                                        iItemnumber = sPuttekst.Substring(3)
                                                    Catch ex As Exception
                                                    End Try
                                                    If iItemnumber > -1 Then
                                                        iNrGekozen += 1
                                                        ' iFormuliersGekozen is filled from index 1; element
                                                        ' 0 stays unused, which matches the 1-based loop
                                                        ' that reads it.
                                                        ReDim Preserve iFormuliersGekozen(iNrGekozen)
                                                        iFormuliersGekozen(iNrGekozen) = iItemnumber
                                                    End If
                                                End If
                                            Next
                                        End With
                                    End If
                                    ' Everything above, including the ini updates, runs whether or
                                    ' not the user cancelled; the import itself runs only on
                                    ' confirm.
                                    If sDRetSelectie <> DialogResult.Cancel Then
                                        'Doing the actual work.
                                        Dim sImportDir As String = sImportFile.Substring(0, sImportFile.LastIndexOf("\") + 1)
                                        'Wijzigingen: 1 = deskresearch, 2 = projectfoto's, 3 = formulieren
                                        Dim sChanges(10) As String
                                        sChanges(1) = "0"
                                        sChanges(2) = "0"
                                        sChanges(3) = "0"
                                        ' One pass over the source lines handles every selected
                                        ' part. The same line is tested in turn as a room, desk
                                        ' research, location, use, project photo and form record.
                                        For ix As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                            If gbMakeDataDump Then ToDump("- =" & (ix).ToString)
                                            If IsNothing(sProjectenAbsestUinput(ix)) = False Then
                                                ' A 1| line is handled only when its room node was
                                                ' offered in the tree. Rooms without objects have no
                                                ' node and are skipped.
                                                If sProjectenAbsestUinput(ix).StartsWith("1|") AndAlso .treeProject.Nodes("N0").Nodes.ContainsKey("N3") AndAlso _
                                                    .treeProject.Nodes("N0").Nodes("N3").Nodes.ContainsKey("N3R" & ix.ToString) Then
                                                    With .treeProject.Nodes("N0").Nodes("N3").Nodes("N3R" & ix.ToString)
                                                        Dim bAdd As Boolean = False 'Must be done because root item gives True by default.
                                                        If .Checked = True Then
                                                            bAdd = True
                                                        Else
                                                            For Each nodeN3Sub As Object In .Nodes
                                                                If nodeN3Sub.checked = True Then
                                                                    bAdd = True
                                                                End If
                                                            Next
                                                        End If
                                                        If bAdd Then
                                                            ' Field 2 of the raw 1| line is the room name.
                                                            ' sHoofdcodeChecked keeps the original, so a rename
                                                            ' can be reported.
                                                            Dim sHoofdcode As String = GetField(sProjectenAbsestUinput(ix), 2)
                                                            Dim sHoofdcodeChecked As String = sHoofdcode
                                                            Dim sNewItemkey As String = ""
                                                            Dim sItemNode As String = ""
                                                            ' Only a ticked room creates a new room record. When
                                                            ' just some of its children are ticked, the objects
                                                            ' are still imported, but into an existing room
                                                            ' chosen below.
                                                            If .Checked = True Then
                                                                'Bestaat de ruimtenaam al, dan een andere naam laten kiezen.
                                                                Do
                                                                    ' The name check starts again from the first record
                                                                    ' after every rename, so the final name differs
                                                                    ' case-insensitively from field 1 of every existing
                                                                    ' room record. Field 1 is the name there because
                                                                    ' stored records have their type prefix removed.
                                                                    For iys As Integer = 1 To NFLDS
                                                                        If KEYFLD(iys) = "1" Then
                                                                            If sHoofdcode.ToLower = GetField(FLDS(iys), 1).ToLower Then
                                                                                'Double entry in array
                                                                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                                                System.Windows.Forms.Application.UseWaitCursor = False
                                                                                ' The user picks or types a new name. The suggestion
                                                                                ' is the clashing name, and the length is capped at
                                                                                ' liRuimtenaamLengte. An empty answer ends the whole
                                                                                ' import at Einde, and records added earlier in this
                                                                                ' run stay.
                                                                                sHoofdcode = RALVORIAInputboxKeuzelijst(TEKST(4546), TEKST(4547), sHoofdcode, "StandaardNamenRuimteToevoegen.dat", "", gsRALVORIAAlgemeen.liRuimtenaamLengte)
                                                                                If sHoofdcode = "" Then
                                                                                    GoTo Einde
                                                                                End If
                                                                                Cursor.Current = Cursors.WaitCursor
                                                                                Application.UseWaitCursor = True
                                                                                Continue Do
                                                                            End If
                                                                        End If
                                                                    Next
                                                                    Exit Do
                                                                Loop
                                                                If sHoofdcode <> sHoofdcodeChecked Then
                                                                    ' Each rename is stored as one message line ending
                                                                    ' with "|", and all of them are shown together after
                                                                    ' the import.
                                                                    sTekstMessage &= (TEKST(4562) & " " & TEKST(4561) & " " & sHoofdcodeChecked & " " & TEKST(4560) & " " & sHoofdcode & "|").Trim
                                                                End If
                                                                Dim shoofdcodetemp As String = ""
                                                                Dim shoofdcodeTempCode As String = ""
                                                                ' The short code is cut to
                                                                ' liComplexOverzichtCodeLengte and trimmed, then two
                                                                ' more characters are dropped to leave room for a
                                                                ' "_n" suffix. With a length of 10, "Kelderruimte A"
                                                                ' gives "Kelderruim" and the base "Kelderru", so
                                                                ' clashes become "Kelderru_1", "Kelderru_2". A code
                                                                ' within the length is tried as it is first and then
                                                                ' serves as the full base.
                                                                If sHoofdcode.Length > gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte Then
                                                                    shoofdcodetemp = sHoofdcode.Substring(0, gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte).Trim
                                                                    shoofdcodeTempCode = shoofdcodetemp.Substring(0, shoofdcodetemp.Length - 2)
                                                                Else
                                                                    shoofdcodetemp = sHoofdcode
                                                                    shoofdcodeTempCode = shoofdcodetemp
                                                                End If
                                                                ' iNrFormulierenGekozen is reused here as the suffix
                                                                ' counter. Its earlier role, counting the offered
                                                                ' forms, ended when the tree was built.
                                                                iNrFormulierenGekozen = 0
                                                                ' Retries until the short code differs,
                                                                ' case-insensitively, from field 29 of every room
                                                                ' record. The suffix grows by one per clash and is
                                                                ' always built on the same base, never on the
                                                                ' previous attempt.
                                                                Do
                                                                    'Check of FLD al bestaat anders een volgnummer toevoegen
                                                                    For iys As Integer = 1 To NFLDS
                                                                        If KEYFLD(iys) = "1" Then
                                                                            If shoofdcodetemp.ToLower = GetField(FLDS(iys), 29).ToLower Then
                                                                                'Double entry in array
                                                                                iNrFormulierenGekozen += 1
                                                                                shoofdcodetemp = shoofdcodeTempCode & "_" & iNrFormulierenGekozen.ToString
                                                                                Continue Do
                                                                            End If
                                                                        End If
                                                                    Next
                                                                    Exit Do
                                                                Loop
                                                                ' KEYFLD, FLDS and gsFldsTreeviewIndex are parallel,
                                                                ' 1-based arrays of NFLDS entries and must always
                                                                ' grow together. KEYFLD "1" marks a room and "2" an
                                                                ' object. giFldsTreeviewIndex only ever increases,
                                                                ' so each new entry gets a node key that has not
                                                                ' been used before.
                                                                NFLDS = NFLDS + 1
                                                                giFldsTreeviewIndex = giFldsTreeviewIndex + 1
                                                                ReDim Preserve KEYFLD(NFLDS)
                                                                ReDim Preserve FLDS(NFLDS)
                                                                ReDim Preserve gsFldsTreeviewIndex(NFLDS)
                                                                KEYFLD(NFLDS) = "1" 'sleutel voor de Forms_KeysFiels.dat
                                                                gsFldsTreeviewIndex(NFLDS) = giFldsTreeviewIndex
                                                                ' sPuttekst is reused as the work buffer for the new
                                                                ' room record.
                                                                sPuttekst = sProjectenAbsestUinput(ix)
                                                                ' Substring(2) drops the two-character type prefix
                                                                ' "1|", so every field number moves down by one
                                                                ' against the raw line. Raw field 6, the room key
                                                                ' that 10| photo records point to, is field 5 here
                                                                ' and receives the new giRuimteObjectIndex. Raw
                                                                ' field 30 is field 29 here. This only works while
                                                                ' the record type is a single digit.
                                                                sPuttekst = sPuttekst.Substring(2)
                                                                ' giRuimteObjectIndex is one counter shared by rooms
                                                                ' and objects, so each new room or object gets a
                                                                ' number not used before in the current data.
                                                                giRuimteObjectIndex += 1
                                                                gsRALVORIAGeneral.SetField(sPuttekst, 5, giRuimteObjectIndex.ToString)
                                                                ' Field 1 takes the possibly renamed name, and field
                                                                ' 29 the unique short code computed above.
                                                                gsRALVORIAGeneral.SetField(sPuttekst, 1, sHoofdcode)
                                                                gsRALVORIAGeneral.SetField(sPuttekst, 29, shoofdcodetemp)
                                                                Dim sPutSub As String = sPuttekst
                                                                Dim iTempTreeviewIndex As Integer = giFldsTreeviewIndex
                                                                FLDS(NFLDS) = sPuttekst
                                                                ' sItemNode is the key of the new room in the main
                                                                ' tree; the objects of this room are added under it
                                                                ' below.
                                                                sItemNode = "N2R" & gsFldsTreeviewIndex(NFLDS)
                                                                ' treeProject without a leading dot is the
                                                                ' inspection form's own tree, not the selection
                                                                ' dialog's tree reached through the With block. The
                                                                ' new room appears there under N2/N2T3, keyed "N2R"
                                                                ' plus its treeview index.
                                                                treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes.Add(sItemNode, sHoofdcode)
                                                                If gbMakeDataDump Then ToDump("+ Ruimte " & sHoofdcode)
                                                                ' Setting sNewItemkey to the source room key marks
                                                                ' that a new room was made, which skips the room
                                                                ' picker below. It is also the prefix used to find
                                                                ' this room's photo and object nodes.
                                                                sNewItemkey = "N3R" & ix
                                                                'photo's ook overzetten
                                                                For Each nodeN3Photo As Object In .Nodes
                                                                    If nodeN3Photo.name.ToString.ToLower.StartsWith((sNewItemkey & "Photo_").ToLower) Then
                                                                        If nodeN3Photo.Checked = True Then
                                                                            For ixphoto As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                                                                If Not IsNothing(sProjectenAbsestUinput(ixphoto)) Then
                                                                                    ' Every 10| line whose owner equals the room key
                                                                                    ' (raw field 6) is copied, not only the one shown in
                                                                                    ' the tree.
                                                                                    If sProjectenAbsestUinput(ixphoto).StartsWith("10|" & gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 6) & "|") Then
                                                                                        'foto
                                                                                        Dim sAFoto As String = frmSelectie.CheckAndChangeFile(gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ixphoto), 3), sImportDir, sProjectCode, gsDirProjectAktueel, gsProjnaam)
                                                                                        If sAFoto <> "" Then
                                                                                            sPuttekst = sProjectenAbsestUinput(ixphoto)
                                                                                            ' Field 2 is the owner. It is set to the same index
                                                                                            ' that was written into the new room record, so the
                                                                                            ' copied photo belongs to the new room.
                                                                                            gsRALVORIAGeneral.SetField(sPuttekst, 2, giRuimteObjectIndex.ToString)
                                                                                            gsRALVORIAGeneral.SetField(sPuttekst, 3, sAFoto)
                                                                                            giNr10Records += 1
                                                                                            ReDim Preserve gs10Records(giNr10Records)
                                                                                            gs10Records(giNr10Records) = sPuttekst
                                                                                            If gbMakeDataDump Then ToDump("+ Foto " & sAFoto)
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            Next
                                                                        End If
                                                                        ' A room has at most one photo node, so the search
                                                                        ' stops after the first one, ticked or not.
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If
                                                            ' iTempIndex stays -1 when a new room was made, and
                                                            ' its objects are then appended at the end of FLDS.
                                                            Dim iTempIndex As Integer = -1
                                                            ' Reached only when the room itself was not ticked.
                                                            ' This builds a list of all existing rooms. For each
                                                            ' one, aTotaalPlace holds the FLDS index of the next
                                                            ' room after it, or 9999 for the last room. The
                                                            ' objects can then be inserted just before the next
                                                            ' room, which puts them at the end of the chosen
                                                            ' room's entries.
                                                            If sNewItemkey = "" Then
                                                                Dim iNrTotaalItems As Integer = 0
                                                                Dim aTotaalritems() As String = New String() {}
                                                                Dim aTotaalkeys() As String = New String() {}
                                                                Dim aTotaalNode() As String = New String() {}
                                                                Dim aTotaalPlace() As Integer = New Integer() {}
                                                                ' Only room entries (KEYFLD "1") are listed, in FLDS
                                                                ' order, including any room created earlier in this
                                                                ' same import.
                                                                For ian As Integer = 1 To NFLDS
                                                                    If KEYFLD(ian) = "1" Then
                                                                        iNrTotaalItems += 1
                                                                        ReDim Preserve aTotaalritems(iNrTotaalItems - 1)
                                                                        ReDim Preserve aTotaalkeys(iNrTotaalItems - 1)
                                                                        ReDim Preserve aTotaalNode(iNrTotaalItems - 1)
                                                                        ReDim Preserve aTotaalPlace(iNrTotaalItems - 1)
                                                                        aTotaalritems(iNrTotaalItems - 1) = GetField(FLDS(ian), 1)
                                                                        ' Every entry gets the same key, the source room's
                                                                        ' "N3R" node, which is later used to find its ticked
                                                                        ' object nodes. Only the name, the target node and
                                                                        ' the insert place differ per room.
                                                                        aTotaalkeys(iNrTotaalItems - 1) = "N3R" & ix
                                                                        aTotaalNode(iNrTotaalItems - 1) = "N2R" & gsFldsTreeviewIndex(ian)
                                                                        aTotaalPlace(iNrTotaalItems - 1) = -1
                                                                        ' Searches forward for the next room entry. Example:
                                                                        ' rooms at FLDS 1, 4 and 9 with NFLDS 12 give the
                                                                        ' places 4, 9 and 9999.
                                                                        If NFLDS > ian Then
                                                                            For ian2 As Integer = (ian + 1) To NFLDS
                                                                                If KEYFLD(ian2) = "1" Then
                                                                                    aTotaalPlace(iNrTotaalItems - 1) = ian2
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        End If
                                                                        If aTotaalPlace(iNrTotaalItems - 1) = -1 Then
                                                                            aTotaalPlace(iNrTotaalItems - 1) = 9999
                                                                        End If
                                                                    End If
                                                                Next
                                                                ' With no existing room, the import ends with a
                                                                ' message. With exactly one room, it is used without
                                                                ' asking. With more, the user picks by name,
                                                                ' case-insensitively, and the first match wins. An
                                                                ' empty choice ends the import.
                                                                If iNrTotaalItems = 0 Then
                                                                    frmInspectie.Enabled = True
                                                                    Cursor.Current = Cursors.Default
                                                                    Application.UseWaitCursor = False
                                                                    MsgBox(TEKST(4563), MsgBoxStyle.Information, gsSoftwareNaam)
                                                                    ' With no room to receive the objects, the import
                                                                    ' stops here; records added earlier in this pass
                                                                    ' stay in place.
                                                                    GoTo Einde
                                                                ElseIf iNrTotaalItems = 1 Then
                                                                    'Place here.
                                                                    sNewItemkey = aTotaalkeys(0)
                                                                    sItemNode = aTotaalNode(0)
                                                                    iTempIndex = aTotaalPlace(0)
                                                                Else
                                                                    Cursor.Current = Cursors.Default
                                                                    Application.UseWaitCursor = False
                                                                    ' The list shows every existing room name, with the
                                                                    ' first as the default. The prompt includes the
                                                                    ' source room name.
                                                                    sPuttekst = gsRALVORIAGeneral.InputBoxSelectionList(aTotaalritems, aTotaalritems(0), TEKST(4555), TEKST(4556) & " '" & sHoofdcode & "' " & TEKST(4557), "0", "", True, Nothing, Me)
                                                                    If sPuttekst = "" Then
                                                                        GoTo Einde
                                                                    End If
                                                                    Cursor.Current = Cursors.WaitCursor
                                                                    Application.UseWaitCursor = True
                                                                    For iant As Integer = 0 To iNrTotaalItems - 1
                                                                        ' Names are compared case-insensitively and the
                                                                        ' first match is taken, so with two rooms of the
                                                                        ' same name the earlier one in FLDS receives the
                                                                        ' objects.
                                                                        If sPuttekst.ToLower = aTotaalritems(iant).ToLower Then
                                                                            sNewItemkey = aTotaalkeys(iant)
                                                                            sItemNode = aTotaalNode(iant)
                                                                            iTempIndex = aTotaalPlace(iant)
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                End If
                                                                ' If the returned text matches no room name,
                                                                ' sNewItemkey is still empty and the import stops
                                                                ' with a message.
                                                                If sNewItemkey = "" Then
                                                                    frmInspectie.Enabled = True
                                                                    Cursor.Current = Cursors.Default
                                                                    Application.UseWaitCursor = False
                                                                    MsgBox(TEKST(4564), MsgBoxStyle.Information, gsSoftwareNaam)
                                                                    GoTo Einde
                                                                End If
                                                            End If
                                                            If sNewItemkey <> "" Then
                                                                'items overzetten
                                                                For Each nodeN3Object As Object In .Nodes
                                                                    If nodeN3Object.name.ToString.ToLower.StartsWith((sNewItemkey & "B").ToLower) Then
                                                                        If nodeN3Object.Checked = True Then
                                                                            'Import object
                                                                            sPuttekst = nodeN3Object.name.ToString
                                                                            Dim iObjectIndex As Integer = -1
                                                                            Try
                                                                                ' Example: with sNewItemkey "N3R12", the prefix
                                                                                ' "N3R12B" has 6 characters, so "N3R12B15" yields
                                                                                ' 15, the source line of the object. A rest that is
                                                                                ' not a number leaves -1, and the object is skipped.
                                                                                iObjectIndex = CInt(sPuttekst.Substring((sNewItemkey & "B").Length))
                                                                            Catch ex As Exception
                                                                            End Try
                                                                            If iObjectIndex > -1 Then
                                                                                sPuttekst = sProjectenAbsestUinput(iObjectIndex)
                                                                                ' The same two-character strip for "2|". Raw field
                                                                                ' 38, the object key used by 10| and 14| records, is
                                                                                ' field 37 here and gets the new index. Raw field 70
                                                                                ' is field 69, the short code that is checked for
                                                                                ' duplicates below.
                                                                                sPuttekst = sPuttekst.Substring(2)
                                                                                ' The name comes from the raw line, where field 2 is
                                                                                ' the name.
                                                                                Dim sObjectcode As String = GetField(sProjectenAbsestUinput(iObjectIndex), 2)
                                                                                Dim sObjectcodeTemp As String = ""
                                                                                Dim sObjectcodeTempCode As String = ""
                                                                                If sObjectcode.Length > gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte Then
                                                                                    sObjectcodeTemp = sObjectcode.Substring(0, gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte).Trim
                                                                                    sObjectcodeTempCode = sObjectcodeTemp.Substring(0, sObjectcodeTemp.Length - 2)
                                                                                Else
                                                                                    sObjectcodeTemp = sObjectcode
                                                                                    sObjectcodeTempCode = sObjectcodeTemp
                                                                                End If
                                                                                ' The suffix counter is reset for each object. The
                                                                                ' short code is compared with field 69 of every
                                                                                ' existing object entry, and "_1", "_2" and so on
                                                                                ' are appended to the base until the code is unique.
                                                                                iNrFormulierenGekozen = 0
                                                                                Do
                                                                                    'Check of FLD al bestaat anders een volgnummer toevoegen
                                                                                    For iys As Integer = 1 To NFLDS
                                                                                        If KEYFLD(iys) = "2" Then
                                                                                            If sObjectcodeTemp.ToLower = GetField(FLDS(iys), 69).ToLower Then
                                                                                                'Double entry in array
                                                                                                iNrFormulierenGekozen += 1
                                                                                                sObjectcodeTemp = sObjectcodeTempCode & "_" & iNrFormulierenGekozen.ToString
                                                                                                Continue Do
                                                                                            End If
                                                                                        End If
                                                                                    Next
                                                                                    Exit Do
                                                                                Loop
                                                                                ' The photos and measurements copied below use this
                                                                                ' same new index as their owner.
                                                                                giRuimteObjectIndex = giRuimteObjectIndex + 1
                                                                                gsRALVORIAGeneral.SetField(sPuttekst, 37, giRuimteObjectIndex.ToString)
                                                                                gsRALVORIAGeneral.SetField(sPuttekst, 1, sObjectcode)
                                                                                gsRALVORIAGeneral.SetField(sPuttekst, 69, sObjectcodeTemp)
                                                                                'af-ID, mater.m2 e.d. hier wissen
                                                                                gsRALVORIAGeneral.SetField(sPuttekst, 51, Now.ToString("yyyyMMddHHmmss"))
                                                                                gsRALVORIAGeneral.SetField(sPuttekst, 52, "")
                                                                                'Controle bronnummer
                                                                                Dim sBronNummerGehad As String = BronnummerMaakAutoAan(frmInspectie.GetBronnummersAlGehad(""))
                                                                                If sBronNummerGehad <> "-1" And sBronNummerGehad <> "" Then
                                                                                    gsRALVORIAGeneral.SetField(sPuttekst, 40, sBronNummerGehad)
                                                                                    ' When gsProjectNEN2991 is "1", a different TEKST
                                                                                    ' label is used for the number suffix in the tree
                                                                                    ' text.
                                                                                    If gsProjectNEN2991 = "1" Then
                                                                                        sObjectcode = sObjectcode & " (" & TEKST(4049) & " " & sBronNummerGehad & ")"
                                                                                    Else
                                                                                        sObjectcode = sObjectcode & " (" & TEKST(252) & ": " & sBronNummerGehad & ")"
                                                                                    End If
                                                                                End If
                                                                                Dim itempplace As Integer = NFLDS
                                                                                ' Insert before the next room: the arrays grow by
                                                                                ' one and every entry from iTempIndex up moves one
                                                                                ' place. Example: NFLDS 10 and iTempIndex 8 give
                                                                                ' NFLDS 11; entries 10, 9 and 8 move to 11, 10 and
                                                                                ' 9; the object is written to 8; and iTempIndex
                                                                                ' becomes 9, so the next object keeps its order
                                                                                ' behind it. A value of -1 (room was ticked) or 9999
                                                                                ' (last room) appends at the end instead.
                                                                                If iTempIndex > -1 AndAlso iTempIndex <> 9999 Then
                                                                                    NFLDS = NFLDS + 1
                                                                                    giFldsTreeviewIndex = giFldsTreeviewIndex + 1
                                                                                    ReDim Preserve KEYFLD(NFLDS)
                                                                                    ReDim Preserve FLDS(NFLDS)
                                                                                    ReDim Preserve gsFldsTreeviewIndex(NFLDS)
                                                                                    'Schuiven 
                                                                                    For ians As Integer = NFLDS - 1 To iTempIndex Step -1
                                                                                        KEYFLD(ians + 1) = KEYFLD(ians)
                                                                                        FLDS(ians + 1) = FLDS(ians)
                                                                                        gsFldsTreeviewIndex(ians + 1) = gsFldsTreeviewIndex(ians)
                                                                                    Next
                                                                                    itempplace = iTempIndex
                                                                                    iTempIndex += 1
                                                                                Else
                                                                                    ' Appending at the end needs no shift. This covers
                                                                                    ' objects of a newly made room and objects of the
                                                                                    ' last room in FLDS.
                                                                                    NFLDS = NFLDS + 1
                                                                                    giFldsTreeviewIndex = giFldsTreeviewIndex + 1
                                                                                    ReDim Preserve KEYFLD(NFLDS)
                                                                                    ReDim Preserve FLDS(NFLDS)
                                                                                    ReDim Preserve gsFldsTreeviewIndex(NFLDS)
                                                                                    itempplace = NFLDS
                                                                                End If
                                                                                KEYFLD(itempplace) = "2" 'sleutel voor de Forms_KeysFiels.dat
                                                                                FLDS(itempplace) = sPuttekst
                                                                                gsFldsTreeviewIndex(itempplace) = giFldsTreeviewIndex
                                                                                ' The tree key is the target room key, "B" and the
                                                                                ' new treeview index, for example "N2R5B23". The
                                                                                ' text is the object name with any source-number
                                                                                ' suffix.
                                                                                sPuttekst = sItemNode & "B" & gsFldsTreeviewIndex(itempplace)
                                                                                ' The object is added under the target room in the
                                                                                ' main tree, found by sItemNode, whether that room
                                                                                ' was just created or picked.
                                                                                treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes(sItemNode).Nodes.Add(sPuttekst, sObjectcode)
                                                                                'check meet 8 punten
                                                                                For Each nodeM8 As Object In nodeN3Object.Nodes
                                                                                    ' Photo node of the object. When it is ticked, every
                                                                                    ' 10| line owned by the object's old key (field 38)
                                                                                    ' is copied, each with its owner set to the new
                                                                                    ' object index.
                                                                                    If nodeM8.name.ToString.ToLower.StartsWith((sNewItemkey & "B").ToLower) AndAlso _
                                                                                        nodeM8.name.ToString.ToLower.IndexOf("photo_".ToLower) > 0 Then
                                                                                        If nodeM8.Checked = True Then
                                                                                            For ixphoto As Integer = 0 To sProjectenAbsestUinput.Length - 1
                                                                                                If Not IsNothing(sProjectenAbsestUinput(ixphoto)) Then
                                                                                                    If sProjectenAbsestUinput(ixphoto).StartsWith("10|" & gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(iObjectIndex), 38) & "|") Then
                                                                                                        'foto
                                                                                                        Dim sAFoto As String = frmSelectie.CheckAndChangeFile(gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ixphoto), 3), sImportDir, sProjectCode, gsDirProjectAktueel, gsProjnaam)
                                                                                                        If sAFoto <> "" Then
                                                                                                            sPuttekst = sProjectenAbsestUinput(ixphoto)
                                                                                                            ' Each copied photo line gets the new object index
                                                                                                            ' as owner and the name returned by
                                                                                                            ' CheckAndChangeFile as file. A photo for which that
                                                                                                            ' call returns an empty string is left out.
                                                                                                            gsRALVORIAGeneral.SetField(sPuttekst, 2, giRuimteObjectIndex.ToString)
                                                                                                            gsRALVORIAGeneral.SetField(sPuttekst, 3, sAFoto)
                                                                                                            giNr10Records += 1
                                                                                                            ReDim Preserve gs10Records(giNr10Records)
                                                                                                            gs10Records(giNr10Records) = sPuttekst
                                                                                                        End If
                                                                                                    End If
                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                    End If
                                                                                    ' The first capital "M" in the name marks a
                                                                                    ' measurement node. In "N3R12B15M40", the text after
                                                                                    ' that M is "40", the source line number. Photo node
                                                                                    ' names hold no capital M. This test is
                                                                                    ' case-sensitive, unlike the lower-cased photo test
                                                                                    ' above.
                                                                                    If nodeM8.name.ToString.ToLower.StartsWith((sNewItemkey & "B").ToLower) AndAlso _
                                                                                        nodeM8.name.ToString.IndexOf("M") > 0 Then
                                                                                        ' Only a ticked measurement node is copied; its tick
                                                                                        ' does not depend on the tick of the object's photo
                                                                                        ' node.
                                                                                        If nodeM8.Checked = True Then
                                                                                            Dim iM8 As Integer = -1
                                                                                            Try
                                                                                                ' The text after the first "M" is assigned to an
                                                                                                ' Integer through implicit conversion. Text that is
                                                                                                ' not a number throws, and iM8 stays -1.
                                                                                                iM8 = nodeM8.name.Substring(nodeM8.name.ToString.IndexOf("M") + 1)
                                                                                            Catch ex As Exception
                                                                                            End Try
                                                                                            If iM8 > -1 Then
                                                                                                Dim sM8Line As String = sProjectenAbsestUinput(iM8)
                                                                                                'Add meet 8
                                                                                                Dim sM8naam As String = GetField(sM8Line, 4)
                                                                                                Dim sM8tekst As String = GetField(sM8Line, 3)
                                                                                                Dim sM8code As String = sM8naam
                                                                                                'Checken of meetnummer al bestaat om dubbele te voorkomen
                                                                                                iNrFormulierenGekozen = 0
                                                                                                ' Measurement names must be unique over field 4 of
                                                                                                ' gs14Records, case-insensitively. Clashes get "_1",
                                                                                                ' "_2" and so on, appended to the original name, and
                                                                                                ' each rename is added to the message shown at the
                                                                                                ' end.
                                                                                                Do
                                                                                                    ' With no measurement records yet, the check is
                                                                                                    ' skipped and the name is kept.
                                                                                                    If giNr14Records > 0 Then
                                                                                                        'Check of 14 al bestaat anders een volgnummer toevoegen
                                                                                                        For iys As Integer = 1 To giNr14Records
                                                                                                            If gsRALVORIAGeneral.GetField(gs14Records(iys), 4).ToLower = sM8naam.ToLower Then
                                                                                                                'Double entry in array
                                                                                                                iNrFormulierenGekozen += 1
                                                                                                                sM8naam = sM8code & "_" & iNrFormulierenGekozen.ToString
                                                                                                                Continue Do
                                                                                                            End If
                                                                                                        Next
                                                                                                    End If
                                                                                                    Exit Do
                                                                                                Loop
                                                                                                ' Renamed measurements are reported with their old
                                                                                                ' and new name, using a different TEKST label than
                                                                                                ' room renames.
                                                                                                If sM8naam <> sM8code Then
                                                                                                    sTekstMessage &= (TEKST(4562) & " " & TEKST(4549) & " " & sM8code & " " & TEKST(4560) & " " & sM8naam & "|").Trim
                                                                                                End If
                                                                                                ' gs14Records keep the full line including "14|", so
                                                                                                ' field numbers match the source file. Field 2 now
                                                                                                ' points to the new object index, and field 5
                                                                                                ' becomes the record's position in the array.
                                                                                                giNr14Records += 1
                                                                                                ReDim Preserve gs14Records(giNr14Records)
                                                                                                ' Field 2 now holds the new object index, the same
                                                                                                ' owner value the object's copied photos received,
                                                                                                ' so the measurement belongs to the copied object.
                                                                                                gsRALVORIAGeneral.SetField(sM8Line, 2, giRuimteObjectIndex.ToString)
                                                                                                gsRALVORIAGeneral.SetField(sM8Line, 4, sM8naam)
                                                                                                gsRALVORIAGeneral.SetField(sM8Line, 5, giNr14Records.ToString)
                                                                                                gs14Records(giNr14Records) = sM8Line
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Next
                                                            End If
                                                        End If
                                                    End With
                                                End If
                                                'Bronnen
                                                If bHasDeskresearch Then
                                                    ' This and the following blocks run for every line,
                                                    ' whether or not it was handled as a room above;
                                                    ' each one tests its own record type.
                                                    If sProjectenAbsestUinput(ix).StartsWith("11|") Then
                                                        Dim bAddDeskresearch As Boolean = True
                                                        Dim sNewItem As String = sProjectenAbsestUinput(ix)
                                                        ' sNewItem is a copy with field 5 blanked, used only
                                                        ' for the comparison. The record that is stored is
                                                        ' built from the original line.
                                                        gsRALVORIAGeneral.SetField(sNewItem, 5, "")
                                                        ' Duplicates are found by comparing whole lines
                                                        ' case-insensitively, with field 5 blanked on both
                                                        ' sides, so the same entry with a different file
                                                        ' name still counts as present. sCheck is a local
                                                        ' copy of the string, so blanking it leaves the
                                                        ' stored record unchanged.
                                                        If giNrDeskresearchRecords > 0 Then
                                                            ' The check covers all existing desk research
                                                            ' records, including those added earlier in this
                                                            ' loop, so two source lines that differ only in
                                                            ' field 5 give one record.
                                                            For iy As Integer = 1 To giNrDeskresearchRecords
                                                                Dim sCheck As String = gsDeskresearchRecords(iy)
                                                                gsRALVORIAGeneral.SetField(sCheck, 5, "")
                                                                If sCheck.ToLower = sNewItem.ToLower Then
                                                                    bAddDeskresearch = False
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                        If bAddDeskresearch Then
                                                            sPuttekst = gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 5)
                                                            Dim sNewFile As String = ""
                                                            ' An entry with a file is passed through
                                                            ' CheckAndChangeFile and gets field 5 set to the
                                                            ' returned name; an empty result drops the entry. An
                                                            ' entry without a file is taken as it is; "GO" only
                                                            ' serves to make sNewFile non-empty.
                                                            If sPuttekst <> "" Then
                                                                ' Here the dot refers to frmSelectie. The file named
                                                                ' in field 5 goes to CheckAndChangeFile, and the
                                                                ' returned name replaces field 5 in the stored line.
                                                                sNewFile = .CheckAndChangeFile(sPuttekst, sImportDir, sProjectCode, gsDirProjectAktueel, gsProjnaam)
                                                                If sNewFile <> "" Then
                                                                    sPuttekst = sProjectenAbsestUinput(ix)
                                                                    gsRALVORIAGeneral.SetField(sPuttekst, 5, sNewFile)
                                                                End If
                                                            Else
                                                                sNewFile = "GO"
                                                                sPuttekst = sProjectenAbsestUinput(ix)
                                                            End If
                                                            If sNewFile <> "" Then
                                                                giNrDeskresearchRecords += 1
                                                                ReDim Preserve gsDeskresearchRecords(giNrDeskresearchRecords)
                                                                gsDeskresearchRecords(giNrDeskresearchRecords) = sPuttekst
                                                                ' Marks desk research as changed, so its list is
                                                                ' rebuilt after the loop.
                                                                sChanges(1) = "1"
                                                            End If
                                                        End If
                                                    End If
                                                    'Samenvatting vooronderzoek
                                                    .AddToTextbox(txtSamenvattingVooronderzoek, sProjectenAbsestUinput(ix), "30", 2, True)
                                                    If sProjectenAbsestUinput(ix).StartsWith("53|") Then
                                                        'Voldoet aan eisen vooronderzoek
                                                        sPuttekst = sProjectenAbsestUinput(ix)
                                                        sPuttekst = gsRALVORIAGeneral.GetField(sPuttekst, 2)
                                                        ' Field 2 "0" selects No; any other value, including
                                                        ' empty, selects Yes.
                                                        If sPuttekst = "0" Then
                                                            optVooronderzoekVoldoetNee.Checked = True
                                                        Else
                                                            optVooronderzoekVoldoetJa.Checked = True
                                                        End If
                                                        ' The remark for the 53| record is taken from field
                                                        ' 3.
                                                        .AddToTextbox(txtVooronderzoekVoldoetToel, sProjectenAbsestUinput(ix), "53", 3, True)
                                                    End If
                                                End If
                                                If bHasLocatiegegevens = True Then

                                                    ' Field 4 "0" means not in use; any other value
                                                    ' means in use. Field 5 holds one character per
                                                    ' building type in this order: utility, housing,
                                                    ' agricultural, flats, office, school, other, and
                                                    ' "1" ticks the box. "0100001" ticks housing and
                                                    ' other. A shorter string leaves the remaining boxes
                                                    ' unticked.
                                                    If sProjectenAbsestUinput(ix).StartsWith("61|") Then
                                                        sPuttekst = sProjectenAbsestUinput(ix)
                                                        sPuttekst = gsRALVORIAGeneral.GetField(sPuttekst, 4)
                                                        If sPuttekst = "0" Then
                                                            optLocatieNietInGebruik.Checked = True
                                                        Else
                                                            optLocatieInGebruik.Checked = True
                                                        End If
                                                        sPuttekst = sProjectenAbsestUinput(ix)
                                                        sPuttekst = gsRALVORIAGeneral.GetField(sPuttekst, 5)
                                                        ' Each tick box is cleared first and ticked only by
                                                        ' a "1" at its position, so the main form's earlier
                                                        ' state does not survive a 61| line.
                                                        chkBouwwerkUtiliteit.Checked = False
                                                        If sPuttekst.Length > 0 Then
                                                            If sPuttekst.Substring(0, 1) = "1" Then
                                                                chkBouwwerkUtiliteit.Checked = True
                                                            End If
                                                        End If
                                                        chkBouwwerkWoningen.Checked = False
                                                        If sPuttekst.Length > 1 Then
                                                            If sPuttekst.Substring(1, 1) = "1" Then
                                                                chkBouwwerkWoningen.Checked = True
                                                            End If
                                                        End If
                                                        chkBouwwerkAgrarischeGeb.Checked = False
                                                        If sPuttekst.Length > 2 Then
                                                            If sPuttekst.Substring(2, 1) = "1" Then
                                                                chkBouwwerkAgrarischeGeb.Checked = True
                                                            End If
                                                        End If
                                                        chkBouwwerkFlats.Checked = False
                                                        If sPuttekst.Length > 3 Then
                                                            If sPuttekst.Substring(3, 1) = "1" Then
                                                                chkBouwwerkFlats.Checked = True
                                                            End If
                                                        End If
                                                        chkBouwwerkKantoor.Checked = False
                                                        If sPuttekst.Length > 4 Then
                                                            If sPuttekst.Substring(4, 1) = "1" Then
                                                                chkBouwwerkKantoor.Checked = True
                                                            End If
                                                        End If
                                                        chkBouwwerkSchool.Checked = False
                                                        If sPuttekst.Length > 5 Then
                                                            If sPuttekst.Substring(5, 1) = "1" Then
                                                                chkBouwwerkSchool.Checked = True
                                                            End If
                                                        End If
                                                        chkBouwwerkOverige.Checked = False
                                                        If sPuttekst.Length > 6 Then
                                                            If sPuttekst.Substring(6, 1) = "1" Then
                                                                chkBouwwerkOverige.Checked = True
                                                            End If
                                                        End If
                                                        ' The free-text box is enabled and filled only when
                                                        ' the last position ticks chkBouwwerkOverige.
                                                        ' Otherwise it is disabled, and its text is left as
                                                        ' it was.
                                                        txtBouwwerkOverige.Enabled = False
                                                        If chkBouwwerkOverige.Checked = True Then
                                                            txtBouwwerkOverige.Enabled = True
                                                            'load text
                                                            .AddToTextbox(txtBouwwerkOverige, sProjectenAbsestUinput(ix), "61", 6, False)
                                                        End If
                                                        Dim liNrLines As Short = lstComplexAddresses.Items.Count
                                                    End If

                                                End If
                                                If bHasGebruik = True Then
                                                    ' For every source line, types "22" and "23" are
                                                    ' passed for txtLocatieOmschrijving and
                                                    ' txtBouwgeschiedenis, each with field 2.
                                                    .AddToTextbox(txtLocatieOmschrijving, sProjectenAbsestUinput(ix), "22", 2, True)
                                                    .AddToTextbox(txtBouwgeschiedenis, sProjectenAbsestUinput(ix), "23", 2, True)
                                                End If
                                                'Projectfoto's
                                                If bProjectphotosAvaible And bHasProjectphotos Then
                                                    ' Project photos are 10| records whose owner field
                                                    ' is 0. Room and object photos carry their own key
                                                    ' in that field.
                                                    If sProjectenAbsestUinput(ix).StartsWith("10|0|") Then
                                                        sPuttekst = gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 3)
                                                        ' Field 3 of a 10| line is the photo file.
                                                        ' CheckAndChangeFile returns the name to store, and
                                                        ' an empty result skips the photo.
                                                        Dim sNewFile As String = .CheckAndChangeFile(sPuttekst, sImportDir, sProjectCode, gsDirProjectAktueel, gsProjnaam)
                                                        If sNewFile <> "" Then
                                                            sPuttekst = sProjectenAbsestUinput(ix)
                                                            gsRALVORIAGeneral.SetField(sPuttekst, 3, sNewFile)
                                                            giNr10Records += 1
                                                            ReDim Preserve gs10Records(giNr10Records)
                                                            gs10Records(giNr10Records) = sPuttekst
                                                            ' Marks photos as changed, so the project photo
                                                            ' panel is refilled after the loop.
                                                            sChanges(2) = "1"
                                                        End If
                                                    End If
                                                End If
                                                'Formulieren
                                                If bFormuliersAvaible AndAlso iNrGekozen > 0 Then
                                                    ' A 16| answer is taken only when its name matches
                                                    ' an entry of a chosen form. If a record with that
                                                    ' name already exists, only an empty answer there is
                                                    ' filled in, and no second record is added.
                                                    If sProjectenAbsestUinput(ix).StartsWith("16|") AndAlso _
                                                                             gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 3) <> "" Then
                                                        ' Field 2 of a 16| line is the entry name used for
                                                        ' matching, and field 3, already tested as
                                                        ' non-empty, is the answer.
                                                        Dim sFormulierName As String = gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 2)
                                                        Dim bFound16 As Boolean = False
                                                        ' Each chosen form is searched for an entry whose
                                                        ' field 2 equals the answer's name,
                                                        ' case-insensitively.
                                                        For ix16 As Integer = 1 To iNrGekozen
                                                            Dim iItemIndex As Integer = iFormuliersGekozen(ix16)
                                                            If gsFormulierData(iItemIndex).nrData > 0 Then
                                                                Dim li11 As Integer = gsFormulierData(iItemIndex).nrData
                                                                For ial As Integer = 1 To li11
                                                                    If sFormulierName.ToLower = gsRALVORIAGeneral.GetField(gsFormulierData(iItemIndex).Data(ial), 2).ToLower Then
                                                                        bFound16 = True
                                                                        If giNr16Records > 0 Then
                                                                            'Check of formulier 16 al bestaat
                                                                            For iys As Integer = 1 To giNr16Records
                                                                                If gsRALVORIAGeneral.GetField(gs16Records(iys), 2).ToLower = sFormulierName.ToLower Then
                                                                                    'Double entry in array
                                                                                    If gsRALVORIAGeneral.GetField(gs16Records(iys), 3) = "" Then
                                                                                        'Only if not found answer...
                                                                                        gsRALVORIAGeneral.SetField(gs16Records(iys), 3, gsRALVORIAGeneral.GetField(sProjectenAbsestUinput(ix), 3))
                                                                                        sChanges(3) = "1"
                                                                                    End If
                                                                                    bFound16 = False
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        End If
                                                                    End If
                                                                Next
                                                            End If
                                                        Next
                                                        If bFound16 Then
                                                            giNr16Records += 1
                                                            ReDim Preserve gs16Records(giNr16Records)
                                                            ' The source line is stored unchanged, including its
                                                            ' "16|" prefix.
                                                            gs16Records(giNr16Records) = sProjectenAbsestUinput(ix)
                                                            sChanges(3) = "1"
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                        ' Only the parts that actually changed are refreshed.
                                        ' sChanges is used at indexes 1 to 3; the other slots are
                                        ' not read.
                                        If sChanges(1) = "1" Then
                                            ' Called only when at least one desk research record
                                            ' was added in this import.
                                            FillBronnenDeskresearch()
                                        End If
                                        If sChanges(2) = "1" Then
                                            ' Called with -1 and Nothing only when at least one
                                            ' project photo was added.
                                            Call FotosOnFlowpanel.FillFotosProject(-1, Nothing)
                                        End If
                                        If sChanges(3) = "1" Then
                                            ' The form view is refreshed only when the current
                                            ' selection is an "N3L" node.
                                            If Not IsNothing(Me.treeProject.SelectedNode) Then
                                                If Me.treeProject.SelectedNode.Name.StartsWith("N3L") Then
                                                    ' treeProject_AfterSelect runs again for the current
                                                    ' selection with Nothing as event arguments, so the
                                                    ' view of the selected form node reflects the
                                                    ' imported answers.
                                                    frmInspectie.treeProject_AfterSelect(sender, Nothing)
                                                End If
                                            End If
                                        End If
                                        If sTekstMessage <> "" Then
                                            ' Messages are collected as lines that each end with
                                            ' "|". The last pipe is removed and the remaining ones
                                            ' become line breaks.
                                            If sTekstMessage.EndsWith("|") Then
                                                sTekstMessage = sTekstMessage.Substring(0, sTekstMessage.Length - 1)
                                            End If
                                            ' TEKST(4548) is the heading. With collected text
                                            ' "A|B|", the trailing pipe is removed and the box
                                            ' shows A and B on separate lines.
                                            MsgBox(TEKST(4548) & sTekstMessage.Replace("|", vbCrLf))
                                        End If
                                    End If
                                End With
                            End If
                        End If
                    End If
                End If
            End If
        End With
' Einde is the single exit point. Every GoTo in the method jumps here, and normal completion falls
' through to it.
Einde:
        ' Either form may already be Nothing: frmImport after its early dispose, and frmSelectie
        ' when it was never created. The Try blocks absorb the resulting exception so that the
        ' cleanup below always runs.
        Try
            frmImport.Dispose()
            frmImport = Nothing
        Catch ex As Exception
        End Try
        Try
            frmSelectie.Dispose()
            frmSelectie = Nothing
        Catch ex As Exception
        End Try

        ' Every path ends here, including the GoTo jumps. The main form is always re-enabled and
        ' the wait cursor cleared, even when an earlier exit already did so.
        frmInspectie.Enabled = True
        Cursor.Current = Cursors.Default
        Application.UseWaitCursor = False
        ' The closing trace line is written on every path, including cancelled dialogs and early
        ' errors.
        If gbMakeDataDump Then ToDump("ImportUitProject_Click Eind")
    End Sub

#End Region

End Class

Imports System.IO
Imports System.Windows.Forms
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>The main window (Hoofdmenu) and the jobs of its menus, behind the licence check.</summary>
    <Collection("TelneVio")>
    Public Class MainWindowTests
        Inherits ProgramBase

        <Fact>
        Public Sub MainWindowListsTheProjectsOfTheDatabase()
            ' Main's start left the inspectors of the list and the client register behind.
            Assert.Equal(1, giNrInspecteurs)
            ' The inspectors are read from index 1, so index 0 holds no inspector.
            Assert.Equal("J. de Vries", gsInspecteurs(1))
            Assert.Equal(1, KisModule.KISMODE)
            ' Both this call and each AddRecordToProjectDatabase call below are expected to return
            ' 0.
            Assert.Equal(0, CreateProjectDatabase(gsDirDatabase & gsProjectDatabase))
            ' The globals are cleared before the records are built from the globals set below.
            Call EmptyGlobalVariables(True)
            giInvestigationPlanSelected = 1
            ' Each record is taken from gsProjnaam and gsDirProjectAktueel, so both are set before
            ' each add.
            For Each lsCode As String In {"P-2024-001", "P-2024-002"}
                gsProjnaam = lsCode
                gsDirProjectAktueel = gsDirProject & lsCode & "\"
                Assert.Equal(0, AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase))
            Next
            gsProjnaam = "P-2024-002"
            ' gsProjnaam points at the second code here, and that is the project expected in the
            ' archive grid below.
            ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "1", "ARCHIVE")

            ' The window is opened only after the records exist, so it lists them from the
            ' database.
            Hoofdmenu()

            Assert.Equal({"P-2024-001"}, Codes(frmHoofdmenu.grdvProjects))
            Assert.Equal({"P-2024-002"}, Codes(frmHoofdmenu.grdvInventarisatiesArchief))
            Assert.Empty(Meldingen)
        End Sub

        <Fact>
        Public Sub NewProjectAppearsInTheList()
            NieuwProject("P-2024-010")

            Assert.Equal({"P-2024-010"}, Codes(frmHoofdmenu.grdvProjects))
            Dim loRij As DataGridViewRow = frmHoofdmenu.grdvProjects.Rows(0)
            Assert.Equal("Gemeente Ede", loRij.Cells("Opdrachtgever").Value)
            ' The folder column ends with a separator, as another test shows, so folder and file
            ' name are joined directly.
            Assert.True(File.Exists(CStr(loRij.Cells("AsbFileLocation").Value) & CStr(loRij.Cells("AsbFile").Value)))
            Assert.Empty(Meldingen)
        End Sub

        <Fact>
        Public Sub NewProjectWithoutAPlanAsksForOneAgain()
            Dim lbOpnieuw As Boolean = False
            WhenShown(Of InputbNewProject)(Sub(loForm)
                                               loForm.txtNaamproject.Text = "P-2024-015"
                                               ' The plan is cleared so OK is pressed without one.
                                               loForm.cmbOnderzoekOpzet.Text = ""
                                               loForm.btnOK.PerformClick()
                                               ' The nested handler catches the second showing of
                                               ' the same dialog, which follows the refused OK.
                                               WhenShown(Of InputbNewProject)(Sub(loOpnieuw)
                                                                                  lbOpnieuw = True
                                                                                  ' Cancel ends the asking, so no project is made, as
                                                                                  ' the empty grid below checks.
                                                                                  loOpnieuw.btnCancel.PerformClick()
                                                                              End Sub)
                                           End Sub)
            Hoofdmenu().btnNieuw.PerformClick()

            Assert.True(lbOpnieuw)
            Assert.Empty(Codes(frmHoofdmenu.grdvProjects))
        End Sub

        <Fact>
        Public Sub NewProjectFolderTakesTheCleanedCode()
            NieuwProject("ASB/2025:7")
            ' The "/" and ":" are removed from the code, and the cleaned code is used both in the
            ' list and as the folder name.
            Assert.Equal({"ASB20257"}, Codes(frmHoofdmenu.grdvProjects))
            Assert.EndsWith("ASB20257\", CStr(frmHoofdmenu.grdvProjects.Rows(0).Cells("AsbFileLocation").Value))
        End Sub

        <Fact>
        Public Sub OpenProjectShowsItInTheInspectionForm()
            NieuwProject("P-2024-020")
            Dim lsProject As String = "", lsOpdrachtgever As String = "", lsStraat As String = ""
            WhenShown(Of Inspectie)(Sub(loForm)
                                        lsProject = loForm.lblProjectName.Text
                                        lsOpdrachtgever = loForm.txtOpdrachtgeverNaam.Text
                                        lsStraat = loForm.txtLocatieStreet.Text
                                        loForm.Close()
                                    End Sub)

            ' The project just made is the only row, so it is the one opened.
            frmHoofdmenu.btnOpenen.PerformClick()

            Assert.EndsWith("P-2024-020", lsProject)
            Assert.Equal("Gemeente Ede", lsOpdrachtgever)
            Assert.Equal("Dorpsstraat", lsStraat)
            ' The main window must still be visible after the inspection form has closed.
            Assert.True(frmHoofdmenu.Visible)
        End Sub

        <Fact>
        Public Sub CopyMakesANewProjectFromTheSelectedOne()
            NieuwProject("P-2024-030")
            ' The copy asks for its new code in the same dialog as a new project.
            WhenShown(Of InputbNewProject)(Sub(loForm)
                                               loForm.txtNaamproject.Text = "P-2024-031"
                                               loForm.btnOK.PerformClick()
                                           End Sub)

            Kies(frmHoofdmenu, "mnProjectKopieren")

            ' The grid's row order is not fixed, so the codes are sorted before comparing.
            Assert.Equal({"P-2024-030", "P-2024-031"}, Codes(frmHoofdmenu.grdvProjects).OrderBy(Function(c) c).ToArray)
            Dim loRij As DataGridViewRow = frmHoofdmenu.grdvProjects.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ProjectCode").Value) = "P-2024-031")
            Assert.Equal("Gemeente Ede", loRij.Cells("Opdrachtgever").Value)
            Assert.True(File.Exists(CStr(loRij.Cells("AsbFileLocation").Value) & "P-2024-031.ASB"))
        End Sub

        <Fact>
        Public Sub ArchiveAndDeArchive()
            NieuwProject("P-2024-040")
            ' One Yes is queued before each menu choice to answer its confirmation question.
            Antwoorden.Enqueue(DialogResult.Yes)
            Kies(frmHoofdmenu, "mnProjectArchiveren")
            Assert.Empty(Codes(frmHoofdmenu.grdvProjects))
            Assert.Equal({"P-2024-040"}, Codes(frmHoofdmenu.grdvInventarisatiesArchief))

            ' De-archiving acts on the archive tab, so that tab is selected first.
            frmHoofdmenu.tabSelectieProjecten.SelectedTab = frmHoofdmenu.tabpageProjectenArchief
            Antwoorden.Enqueue(DialogResult.Yes)
            Kies(frmHoofdmenu, "mnProjectDeArchiveren")
            Assert.Equal({"P-2024-040"}, Codes(frmHoofdmenu.grdvProjects))
            Assert.Empty(Codes(frmHoofdmenu.grdvInventarisatiesArchief))
            ' Each message is TEKST(214), the code in quotes, then TEKST(215) after archiving and
            ' TEKST(2227) after de-archiving.
            Assert.Equal({TEKST(214) & " 'P-2024-040' " & TEKST(215), TEKST(214) & " 'P-2024-040' " & TEKST(2227)}, Meldingen)
            ' The project went to the archive and back with its data and file in place.
            Dim loRij As DataGridViewRow = frmHoofdmenu.grdvProjects.Rows(0)
            Assert.Equal("Gemeente Ede", loRij.Cells("Opdrachtgever").Value)
            Assert.True(File.Exists(CStr(loRij.Cells("AsbFileLocation").Value) & CStr(loRij.Cells("AsbFile").Value)))
        End Sub

        ''' <summary>The notification menu follows ShowHide.ini [MENUS] at the start and after the archive tab.</summary>
        <Fact>
        Public Sub ShowHideMenuHoldsAcrossATabSwitch()
            ' Both values are tried; the switch to the archive tab and back must not change the
            ' menus' Available state.
            For Each lsWaarde As String In {"0", "1"}
                IniFileShowHide.WriteString("MENUS", "MeldingsformulierAanmaken", lsWaarde)
                Hoofdmenu().tabSelectieProjecten.SelectedTab = frmHoofdmenu.tabpageProjectenArchief
                frmHoofdmenu.tabSelectieProjecten.SelectedTab = frmHoofdmenu.tabpageProjectenActief
                Assert.Equal(lsWaarde = "1", frmHoofdmenu.mnMelding.Available)
                Assert.Equal(lsWaarde = "1", frmHoofdmenu.tstrpMnMeldingsformulier.Available)
            Next
        End Sub

        <Fact>
        Public Sub DeleteFromTheArchiveRemovesTheProject()
            NieuwProject("P-2024-050")
            ' The folder is read now because the row is gone after the second delete.
            Dim lsMap As String = CStr(frmHoofdmenu.grdvProjects.Rows(0).Cells("AsbFileLocation").Value)
            Antwoorden.Enqueue(DialogResult.Yes)
            ' On the active tab this delete only moves the project into the archive grid; the
            ' second delete, from the archive tab, removes it.
            Kies(frmHoofdmenu, "mnProjectVerwijderen")
            Assert.Equal({"P-2024-050"}, Codes(frmHoofdmenu.grdvInventarisatiesArchief))

            frmHoofdmenu.tabSelectieProjecten.SelectedTab = frmHoofdmenu.tabpageProjectenArchief
            Antwoorden.Enqueue(DialogResult.Yes)
            Kies(frmHoofdmenu, "mnProjectVerwijderen")
            Assert.Empty(Codes(frmHoofdmenu.grdvProjects))
            Assert.Empty(Codes(frmHoofdmenu.grdvInventarisatiesArchief))
            ' Removing from the archive also deletes the project's file.
            Assert.False(File.Exists(lsMap & "P-2024-050.ASB"))
        End Sub

        <Fact>
        Public Sub OverviewRebuildAddsNoProjectItLists()
            NieuwProject("P-2024-060")
            Kies(frmHoofdmenu, "mnFileOverzichtControleren")
            Assert.Equal({"P-2024-060"}, Codes(frmHoofdmenu.grdvProjects))
            ' Rebuilding the overview must not add the listed project a second time, and gives one
            ' message, TEKST(221).
            Assert.Equal({TEKST(221)}, Meldingen)
        End Sub

        <Fact>
        Public Sub MovedProjectIsListedAtItsNewFolder()
            NieuwProject("P-2024-069")
            WhenShown(Of InputbNewProject)(Sub(loForm)
                                               loForm.txtNaamproject.Text = "P-2024-070"
                                               loForm.btnOK.PerformClick()
                                           End Sub)
            Kies(frmHoofdmenu, "mnProjectKopieren")
            Dim lsNieuw As String = msRoot & "verplaatst"
            ' The folder dialog (Mono's CommonDialog form) answers OK with the new folder.
            Dim lTimer As New Timer With {.Interval = 100}
            ' Each tick looks for the open dialog form; once it is found, the timer is disposed so
            ' no later tick acts again, the folder is set and OK is given.
            AddHandler lTimer.Tick, Sub()
                                        Dim loDialoog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "DialogForm")
                                        If loDialoog Is Nothing Then Exit Sub
                                        lTimer.Dispose()
                                        frmHoofdmenu.FolderBrowserDialog1.SelectedPath = lsNieuw
                                        loDialoog.DialogResult = DialogResult.OK
                                    End Sub
            ' The timer starts before Kies because the folder dialog is open during that call and
            ' only the timer can answer it.
            lTimer.Start()
            Kies(frmHoofdmenu, "mnProjectmapVerplaatsen")

            Assert.Empty(Meldingen)
            Dim loRij As DataGridViewRow = frmHoofdmenu.grdvProjects.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ProjectCode").Value) = "P-2024-070")
            ' The stored folder is compared in the form ProperPath gives it.
            Assert.Equal(ProperPath(lsNieuw), loRij.Cells("AsbFileLocation").Value)
            Assert.True(File.Exists(lsNieuw & "/P-2024-070.ASB"))
        End Sub

        ''' <summary>
        ''' A project made ready for an inspector of INSPECTEURS.DAT (its item of the menu) lands in
        ''' that inspector's folder of the configured inspectors' folder and is recorded as sent.
        ''' </summary>
        <Fact>
        Public Sub KlaarzettenPutsTheProjectInTheInspectorsFolder()
            ' The inspectors' folder is pointed under the test root, and ReadIni takes it in
            ' before the project is made.
            IniFileVelsaviaIni.WriteString("Directories", "RALVORIAServerInspectors", msRoot & "inspecteurs")
            ReadIni("START")
            NieuwProject("P-2024-080")
            ' The item's number 1 is the inspector's number in INSPECTEURS.DAT.
            Assert.Equal("J. de Vries", frmHoofdmenu.mnProjectKlaarzettenVoorVerzending.DropDownItems("mnKlaarzetten1").Text)

            Kies(frmHoofdmenu, "mnKlaarzetten1")

            ' The file lands in the inspectors' folder, then the inspector's name, then
            ' VelsaviaCE, then the code with .ASB.
            Assert.True(File.Exists(msRoot & "inspecteurs/J. de Vries/VelsaviaCE/P-2024-080.ASB"))
            ' VerzondenAan records to which inspector the project was sent.
            Assert.Equal("J. de Vries", frmHoofdmenu.grdvProjects.Rows(0).Cells("VerzondenAan").Value)
        End Sub

        ''' <summary>
        ''' A local MELDDATA.DAT of the old layout is brought to the 2.0 layout where it is at the
        ''' start, so the notification form shows its values; the central one stays as it was.
        ''' </summary>
        <Fact>
        Public Sub NotificationFormShowsTheUpgradedLocalMelddata()
            ' The central file's text is kept to show later that it was not changed.
            Dim lsCentraal As String = File.ReadAllText(gsDirConfigCentraal & "MELDDATA.DAT")
            ' The old layout starts with the line "Melddata" followed by the values;
            ' ValideerMelddata upgrades it as the start does.
            File.WriteAllText(gsDirConfig & "MELDDATA.DAT", "Melddata" & vbCrLf & "Gemeente Ede" & vbCrLf & "P. Jansen" & vbCrLf)
            ValideerMelddata()
            NieuwProject("P-2024-090")
            Dim lsMelding As String = Nothing
            WhenShown(Of FRM_PrintMeldingsformulier)(Sub(loForm)
                                                          lsMelding = loForm.txtMelding.Text
                                                          loForm.btnAnnuleren.PerformClick()
                                                      End Sub)
            Kies(frmHoofdmenu, "mnMeldingsformulierAanmaken")
            ' In the form text each label is padded to 45 characters, followed by ": " and its
            ' value.
            Assert.Contains("Naam CI".PadRight(45) & ": Gemeente Ede", lsMelding)
            Assert.Equal(lsCentraal, File.ReadAllText(gsDirConfigCentraal & "MELDDATA.DAT"))
        End Sub

        ''' <summary>
        ''' Behind a refused licence the licence window names no licensed user; the about window
        ''' names the program and its version.
        ''' </summary>
        <Fact>
        Public Sub LicenceAndAboutWindowsOpen()
            Dim lsLicentie() As String = Nothing
            WhenShown(Of LicentieInfo)(Sub(loForm)
                                           lsLicentie = {loForm.lblTitle.Text, loForm.lblInfo1.Text}
                                           loForm.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "LicentieToolStripMenuItem")
            ' The title is the program name, " - " and its version; TEKST(1721) stands where a
            ' licensed user would be named.
            Assert.Equal({gsSoftwareNaam & " - 1.0.0", TEKST(1721)}, lsLicentie)

            Dim lsAbout As String = Nothing
            WhenShown(Of About)(Sub(loForm)
                                    lsAbout = loForm.lblTitle.Text
                                    loForm.btnOK.PerformClick()
                                End Sub)
            Kies(frmHoofdmenu, "InformatieToolStripMenuItem")
            ' The about title puts TEKST(191) between the name and the version.
            Assert.Equal(gsSoftwareNaam & " - " & TEKST(191) & " 1.0.0", lsAbout)
            Assert.Empty(Meldingen)
        End Sub

    End Class

End Namespace

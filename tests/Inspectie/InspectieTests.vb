Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>
    ''' The inspection form (Inspectie), behind the licence check: a small project of its own (one
    ''' room "Kelder" with one source "Vloerzeil"), written by the program and listed in its project
    ''' database, opened from the main window as the user opens it. Each test drives the form while
    ''' it is open (Bewerk) and closes it.
    ''' </summary>
    <Collection("TelneVio")>
    Public Class InspectieTests
        Inherits ProgramBase

        Private ReadOnly moFouten As New List(Of Exception)
        Private ReadOnly msActivaties() As String = {gsActivatieLaboratoriumConfiguratie, gsActivatieLaboratoriumOpdracht, gsActivatieCamera}

        Public Sub New()
            AddHandler Application.ThreadException, AddressOf Fout
        End Sub

        Public Overrides Sub Dispose()
            RemoveHandler Application.ThreadException, AddressOf Fout
            gsActivatieLaboratoriumConfiguratie = msActivaties(0)
            gsActivatieLaboratoriumOpdracht = msActivaties(1)
            gsActivatieCamera = msActivaties(2)
            MyBase.Dispose()
        End Sub

        Private Sub Fout(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
            moFouten.Add(e.Exception)
        End Sub

        <Fact>
        Public Sub TreeNavigatesToProjectRoomAndSource()
            Bewerk(MaakProject("NAV1"), Sub(f)
                                            Kies(f, "N1T1")
                                            Assert.True(f.tabProjectgegevens.Visible)
                                            Assert.Same(f.tabpageProjectidentificatie, f.tabProjectgegevens.SelectedTab)
                                            Assert.Equal("Proefproject NAV1", f.txtProjectnaam.Text)
                                            Kies(f, "N2R1")
                                            Assert.True(f.TabRuimteBronnen.Visible)
                                            ' Each page fills the panel, 20 px short, as the window now is.
                                            Assert.Equal(f.SplitContainer1.Panel2.Width - 20, f.TabRuimteBronnen.Width)
                                            Assert.Same(f.TabPageRuimte, f.TabRuimteBronnen.SelectedTab)
                                            Assert.Equal("Kelder", f.txtRuimteNaam.Text)
                                            Kies(f, "N2R1B2")
                                            Assert.Same(f.TabPageBronnen, f.TabRuimteBronnen.SelectedTab)
                                            Assert.Equal("Vloerzeil", f.txtBronNaam.Text)
                                            ' From a source back to its room with the focus inside the source page.
                                            f.txtBronNaam.Focus()
                                            Kies(f, "N2R1")
                                            Assert.Same(f.TabPageRuimte, f.TabRuimteBronnen.SelectedTab)
                                            Kies(f, "N2R1B2")
                                            Assert.Same(f.TabPageBronnen, f.TabRuimteBronnen.SelectedTab)
                                        End Sub)
        End Sub

        <Fact>
        Public Sub PhotoPickedFromDiskIsCopiedIntoTheProjectAndShown()
            Dim lsFoto As String = msRoot & "fotos/gevel_noord.jpg"
            Directory.CreateDirectory(msRoot & "fotos")
            Using loBeeld As New Drawing.Bitmap(40, 30)
                loBeeld.Save(lsFoto, Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            Dim lsAsb As String = MaakProject("FOTO1")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N1T1")
                              Dim liVoor As Integer = f.flowpanelProject.Controls.Count
                              Beantwoord(lsFoto)
                              f.btnProjectSelectFoto.PerformClick()
                              Assert.True(f.flowpanelProject.Controls.Count > liVoor)
                          End Sub)
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(lsAsb), "FOTO1_PHOTO_0.jpg")))
        End Sub

        <Fact>
        Public Sub DrawingAddedFromDiskIsListedAndKept()
            Dim lsTekening As String = msRoot & "plattegrond.png"
            Using loBeeld As New Drawing.Bitmap(40, 30)
                loBeeld.Save(lsTekening, Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim lsAsb As String = MaakProject("TEK1")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N1T23")
                              Assert.Same(f.tabpageTekeningenProject, f.tabProjectgegevens.SelectedTab)
                              Beantwoord(lsTekening)
                              f.btnTekeningenProject.PerformClick()
                              Assert.Equal({"plattegrond"}, f.lstTekeningenProject.Items.Cast(Of String))
                              Assert.True(f.tstrProjectTekeningenShowOnScreen.Enabled)
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Assert.Contains("54|plattegrond|TEK1_plattegrond.png|", File.ReadAllText(lsAsb))
            Assert.True(File.Exists(Path.GetDirectoryName(lsAsb) & "/TEK1_plattegrond.png"))
        End Sub

        ''' <summary>A two-page PDF drawing picked from disk becomes two PNG pages in the project folder, listed and kept.</summary>
        <Fact>
        Public Sub PdfDrawingBecomesAPngPageEachInTheProject()
            Dim lsAsb As String = MaakProject("TEK2")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N1T23")
                              Beantwoord(RepoFile("tests/Inspectie/plattegrond.pdf"))
                              f.btnTekeningenProject.PerformClick()
                              Assert.Equal({"plattegrond (1)", "plattegrond (2)"}, f.lstTekeningenProject.Items.Cast(Of String))
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            For Each lsPagina As String In {"1", "2"}
                Assert.Contains("54|plattegrond (" & lsPagina & ")|TEK2_plattegrond-" & lsPagina & ".png|", File.ReadAllText(lsAsb))
                Assert.True(File.Exists(Path.GetDirectoryName(lsAsb) & "/TEK2_plattegrond-" & lsPagina & ".png"))
            Next
        End Sub

        ''' <summary>
        ''' A project with a drawing made ready for an inspector keeps in its 78 line the archive
        ''' folder that the list holds for it, not the drawing's name.
        ''' </summary>
        <Fact>
        Public Sub KlaarzettenOfAProjectWithADrawingKeepsItsArchiveFolder()
            IniFileVelsaviaIni.WriteString("Directories", "RALVORIAServerInspectors", msRoot & "inspecteurs")
            ReadIni("START")
            Dim lsTekening As String = msRoot & "plattegrond.png"
            Using loBeeld As New Drawing.Bitmap(40, 30)
                loBeeld.Save(lsTekening, Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim lsAsb As String = MaakProject("KLZ1")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N1T23")
                              Beantwoord(lsTekening)
                              f.btnTekeningenProject.PerformClick()
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Dim lsArchief As String = frmHoofdmenu.grdvProjects.Rows(0).Cells("ArchiefFolder").Value.ToString

            ProgramBase.Kies(frmHoofdmenu, "mnKlaarzetten1")

            Dim lsVerzonden As String = msRoot & "inspecteurs/J. de Vries/VelsaviaCE/"
            Assert.True(File.Exists(lsVerzonden & "KLZ1_plattegrond.png"))
            Dim ls78 As String = File.ReadAllLines(lsVerzonden & "KLZ1.ASB").Single(Function(l) l.StartsWith("78|"))
            Assert.Equal(lsArchief, GetField(ls78, 3))
        End Sub

        <Fact>
        Public Sub DeskResearchSourcesSavedInTheDialogAreListed()
            Dim lsAsb As String = MaakProject("DESK1")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2T2AS1")
                              WhenShown(Of Deskresearchbronnen)(Sub(d)
                                                                    For Each lsTitel As String In {"Bouwtekening 1965", "Interview beheerder"}
                                                                        d.btnAdd.PerformClick()
                                                                        d.txtTitel.Text = lsTitel
                                                                        d.cmbType.SelectedIndex = 0
                                                                        d.btnOpslaan.PerformClick()
                                                                    Next
                                                                    d.Close()
                                                                End Sub)
                              f.btnDeskresearchbronEdit.PerformClick()
                              Assert.Equal({"Bouwtekening 1965", "Interview beheerder"}, f.lstDeskresearchbron.Items.Cast(Of String))
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2T2AS1")
                              Assert.Equal({"Bouwtekening 1965", "Interview beheerder"}, f.lstDeskresearchbron.Items.Cast(Of String))
                          End Sub)
        End Sub

        ''' <summary>
        ''' At the first start (no DeskresearchItemsType.ini yet) the dialog offers each type once,
        ''' and a source saved with one keeps its code, not "code|name", in its 11-record.
        ''' </summary>
        <Fact>
        Public Sub DeskResearchTypeOfTheFirstStartIsStoredAsItsCode()
            Dim lsAsb As String = MaakProject("DESK2")
            Dim lsTypen() As String = Nothing
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2T2AS1")
                              WhenShown(Of Deskresearchbronnen)(Sub(d)
                                                                    lsTypen = d.cmbType.Items.Cast(Of String).ToArray
                                                                    d.btnAdd.PerformClick()
                                                                    d.txtTitel.Text = "Bestek 1972"
                                                                    d.cmbType.Text = "Bestekken"
                                                                    d.btnOpslaan.PerformClick()
                                                                    d.Close()
                                                                End Sub)
                              f.btnDeskresearchbronEdit.PerformClick()
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Assert.Equal(lsTypen.Distinct, lsTypen)
            Dim ls11 As String = File.ReadAllLines(lsAsb).Single(Function(r) r.StartsWith("11|"))
            Assert.Equal({"Bestekken", "13"}, {GetField(ls11, 4), GetField(ls11, 8)})
            Assert.True(IsDate(GetField(ls11, 9)))
        End Sub

        ''' <summary>
        ''' Sub-forms open one after another, each closed with its own close button: the notes of a
        ''' project that has none yet, then the earlier investigations.
        ''' </summary>
        <Fact>
        Public Sub SubFormsOpenOneAfterAnother()
            Bewerk(MaakProject("SUB1"), Sub(f)
                                            Dim loGeopend As New List(Of String)
                                            WhenShown(Of Deskresearchbronnen)(Sub(d)
                                                                                  loGeopend.Add(d.lblAanroepModus.Text)
                                                                                  d.tstrpClose.PerformClick()
                                                                              End Sub)
                                            Kies(f, "N1T6")
                                            f.btnNotitiesAfsprakenEdit.PerformClick()
                                            WhenShown(Of EerderUitgevoerdOnderzoek)(Sub(d)
                                                                                        loGeopend.Add("EerderUitgevoerdOnderzoek")
                                                                                        d.tstrpClose.PerformClick()
                                                                                    End Sub)
                                            Kies(f, "N2T2AS4")
                                            f.btnEerderUitgevoerdOnderzoek.PerformClick()
                                            Assert.Equal({"NOTITIES", "EerderUitgevoerdOnderzoek"}, loGeopend)
                                            Assert.True(f.Enabled)
                                        End Sub)
        End Sub

        ''' <summary>
        ''' A required-field colour held as a 24-bit number (the form of the white 16777215 that the
        ''' code knows), here red: the results of an earlier investigation open with it, opaque.
        ''' </summary>
        <Fact>
        Public Sub EarlierInvestigationResultsOpenWithARequiredColourOf24Bits()
            gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16711680"
            Dim liKleur As Integer = 0
            Bewerk(MaakProject("KLEUR1"), Sub(f)
                                              WhenShown(Of EerderUitgevoerdOnderzoek)(Sub(d)
                                                                                          Try
                                                                                              WhenShown(Of EerderUitgevoerdOnderzoekResultaten)(Sub(r)
                                                                                                                                                    liKleur = r.cmbDescription.BackColor.ToArgb
                                                                                                                                                    r.tstrpClose.PerformClick()
                                                                                                                                                End Sub)
                                                                                              d.treeOverzicht.SelectedNode = d.treeOverzicht.Nodes(0)
                                                                                              d.btnAdd.PerformClick()
                                                                                              d.btnResultsInventory.PerformClick()
                                                                                          Finally
                                                                                              d.btnCancel.PerformClick()
                                                                                              d.tstrpClose.PerformClick()
                                                                                          End Try
                                                                                      End Sub)
                                              Kies(f, "N2T2AS4")
                                              f.btnEerderUitgevoerdOnderzoek.PerformClick()
                                          End Sub)
            Assert.Equal(&HFFFF0000, liKleur)
        End Sub

        <Fact>
        Public Sub ChangesAreSavedWithVastleggenIntoTheAsbFile()
            Dim lsAsb As String = MaakProject("SAVE1")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N1T1")
                              f.txtProjectnaam.Text = "Gewijzigd project"
                              Kies(f, "N2R1")
                              f.txtRuimteOmschrijving.Text = "Kruipruimte"
                              Assert.True(f.btnOpslaan.Enabled)
                              f.btnOpslaan.PerformClick()
                              Assert.False(f.btnOpslaan.Enabled)
                              Kies(f, "N2R1B2")
                              f.txtBronOmschrijving.Text = "Zeil op de vloer"
                              Assert.True(f.btnOpslaan.Enabled)
                              f.btnOpslaan.PerformClick()
                              Assert.False(f.btnOpslaan.Enabled)
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Dim lsInhoud As String = File.ReadAllText(lsAsb)
            Assert.Contains("0|Gewijzigd project|", lsInhoud)
            Assert.Contains("1|Kelder|Kruipruimte|", lsInhoud)
            Assert.Contains("2|Vloerzeil|Zeil op de vloer|", lsInhoud)
        End Sub

        ''' <summary>
        ''' A project file whose two sources have no number (field 38 of their rows empty): opened, each
        ''' source gets a number of its own, and the save writes them.
        ''' </summary>
        <Fact>
        Public Sub SourcesWithoutNumberEachGetTheirOwnWhenOpened()
            Dim lsAsb As String = MaakProject("BRON1")
            Dim lsRegels As List(Of String) = File.ReadAllLines(lsAsb, Text.Encoding.Default).ToList
            Dim liBron As Integer = lsRegels.FindIndex(Function(r) r.StartsWith("2|Vloerzeil|"))
            Dim lsVelden() As String = lsRegels(liBron).Split("|"c)
            lsVelden(37) = ""
            lsRegels(liBron) = String.Join("|", lsVelden)
            lsRegels.Insert(liBron + 1, lsRegels(liBron).Replace("2|Vloerzeil|", "2|Golfplaat|"))
            File.WriteAllText(lsAsb, String.Join(vbCrLf, lsRegels) & vbCrLf, Text.Encoding.Default)
            Bewerk(lsAsb, Sub(f) f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick())
            Dim lsNummers As List(Of String) = File.ReadAllLines(lsAsb, Text.Encoding.Default).Where(Function(r) r.StartsWith("2|")).Select(Function(r) r.Split("|"c)(37)).ToList
            Assert.Equal(2, lsNummers.Count)
            Assert.DoesNotContain("", lsNummers)
            Assert.NotEqual(lsNummers(0), lsNummers(1))
        End Sub

        ''' <summary>
        ''' Notes made in the notes dialog are saved as 12-records; reopened, the project lists them
        ''' again and still holds the sample that the file keeps after them.
        ''' </summary>
        <Fact>
        Public Sub NotesAreSavedAndReadBackWithTheRecordsAfterThem()
            ' MelleRia, which makes the note records, behind its code: the program passes it a
            ' placeholder (opstarten.2.vb), which it refuses.
            gsRALVORIAAlgemeen.Activation = "Mimer"
            Dim lsAsb As String = MaakProject("NOTE1")
            Dim lsTitels() As String = {"Sleutel bij beheerder", "Asbestkaart ontvangen"}
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2R1B2")
                              f.tabBronnenSub.SelectedTab = f.tabpageBronMonsters
                              Application.DoEvents()
                              Beantwoord("")
                              f.btnBronMonstersAdd.PerformClick()
                              Assert.True(f.dgvBronMonsters.Visible)
                              f.btnOpslaan.PerformClick()
                              Kies(f, "N1T6")
                              WhenShown(Of Deskresearchbronnen)(Sub(d)
                                                                    For Each lsTitel As String In lsTitels
                                                                        d.btnAdd.PerformClick()
                                                                        d.txtTitel.Text = lsTitel
                                                                        d.btnOpslaan.PerformClick()
                                                                    Next
                                                                    d.tstrpClose.PerformClick()
                                                                End Sub)
                              f.btnNotitiesAfsprakenEdit.PerformClick()
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Assert.Equal(2, File.ReadAllLines(lsAsb).Count(Function(r) r.StartsWith("12|")))
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N1T6")
                              Assert.Equal(lsTitels, f.lstNotitiesAfspraken.Items.Cast(Of String))
                              Kies(f, "N2R1B2")
                              Assert.Equal(1, f.dgvBronMonsters.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                          End Sub)
        End Sub

        ''' <summary>
        ''' A photo dropped on a room is copied into the project as &lt;project&gt;_&lt;name&gt; and shown as
        ''' a thumbnail; saved, its 10-record names the photo, not the thumbnail. A photo dropped
        ''' from the project folder itself (its full path, as a file manager hands it, with the
        ''' sample configuration's relative project folder) is kept there as it is, not copied again.
        ''' </summary>
        <Fact>
        Public Sub PhotoDroppedOnARoomIsNamedAfterTheProjectAndSavedUnderThatName()
            Dim lsFoto As String = msRoot & "plafond_gym.jpg"
            Using loBeeld As New Drawing.Bitmap(40, 30)
                loBeeld.Save(lsFoto, Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            Dim lsAsb As String = MaakProject("DROP1")
            Dim lsEigen As String = msRoot & "projecten/DROP1/DROP1_kozijn.jpg"
            File.Copy(lsFoto, lsEigen)
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2R1")
                              Dim loOnDragDrop As MethodInfo = GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance)
                              For Each lsBestand As String In {lsFoto, lsEigen}
                                  loOnDragDrop.Invoke(f.TabPageRuimte, {New DragEventArgs(New DataObject(DataFormats.FileDrop, {lsBestand}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                              Next
                              Assert.Equal(2, f.flowpanelRuimte.Controls.Count)
                              f.btnOpslaan.PerformClick()
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Assert.Equal({"DROP1_kozijn.jpg", "DROP1_plafond_gym.jpg"}, Directory.GetFiles(Path.GetDirectoryName(lsAsb), "*.jpg").Select(Function(b) Path.GetFileName(b)).OrderBy(Function(b) b))
            Assert.Equal({"DROP1_plafond_gym.jpg", "DROP1_kozijn.jpg"}, File.ReadAllLines(lsAsb).Where(Function(r) r.StartsWith("10|")).Select(Function(r) GetField(r, 3)))
        End Sub

        ''' <summary>
        ''' Behind the camera library's code (the test passes it), with Opslagformaat "640,480" in
        ''' Velsavia.ini: two room photos taken in one session of the camera window are 640x480
        ''' photos in the project folder, each named by its 10-record, and no temporary file stays.
        ''' </summary>
        <Fact>
        Public Sub CameraPhotoIsStoredInTheOpslagformaat()
            gsActivatieCamera = "RALVORIA-CAMERA-6N4B-R8F1-Z2L5"
            Dim loIni As New RALVORIA.General.iniFile(gsDirConfig & "Velsavia.ini")
            loIni.WriteString("FotoFiles", "Opslagformaat", "640,480")
            ReadIni("")
            Dim lsAsb As String = MaakProject("CAM1")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2R1")
                              Fotografeer(2)
                              f.btnRuimteMaakFoto.PerformClick()
                              Assert.Equal(2, f.flowpanelRuimte.Controls.Count)
                              f.btnOpslaan.PerformClick()
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Dim lsFotos() As String = File.ReadAllLines(lsAsb).Where(Function(r) r.StartsWith("10|")).Select(Function(r) GetField(r, 3)).ToArray
            Assert.Equal({"CAM1_PHOTO_1.jpg", "CAM1_PHOTO_1_0001.jpg"}, lsFotos)
            Assert.Equal(lsFotos, Directory.GetFiles(Path.GetDirectoryName(lsAsb), "*.jpg").Select(Function(b) Path.GetFileName(b)).OrderBy(Function(b) b))
            For Each lsFoto As String In lsFotos
                Using loFoto As Drawing.Image = Drawing.Image.FromFile(Path.GetDirectoryName(lsAsb) & "/" & lsFoto)
                    Assert.Equal(New Drawing.Size(640, 480), loFoto.Size)
                End Using
            Next
        End Sub

        ''' <summary>
        ''' The same for a sample, from its details ("Foto"): the shot, whose name holds no _PHOTO_, is
        ''' one 640x480 photo in the project folder, listed in the details with its 18-record.
        ''' </summary>
        <Fact>
        Public Sub CameraPhotoOfASampleIsStoredInTheOpslagformaat()
            gsActivatieCamera = "RALVORIA-CAMERA-6N4B-R8F1-Z2L5"
            Dim loIni As New RALVORIA.General.iniFile(gsDirConfig & "Velsavia.ini")
            loIni.WriteString("FotoFiles", "Opslagformaat", "640,480")
            ReadIni("")
            Dim lsAsb As String = MaakProject("CAM2")
            Dim lsGelijst() As String = Nothing
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2R1B2")
                              f.tabBronnenSub.SelectedTab = f.tabpageBronMonsters
                              Application.DoEvents()
                              Beantwoord("")
                              f.btnBronMonstersAdd.PerformClick()
                              WhenShown(Of MonstersExtraInfoClass)(Sub(d)
                                                                       Fotografeer(1)
                                                                       d.btnMaakFoto.PerformClick()
                                                                       lsGelijst = d.lstMonsterFotos.Items.Cast(Of String).ToArray
                                                                       d.Close()
                                                                   End Sub)
                              GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvBronMonsters, {New DataGridViewCellEventArgs(f.ButtonMeerInfo.Index, 0)})
                              f.btnOpslaan.PerformClick()
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Assert.Equal({"18|1|CAM2_PHOTOMONSTER_1.jpg|Monster 1|0|1||NEW|"}, lsGelijst)
            Assert.Equal({"CAM2_PHOTOMONSTER_1.jpg"}, Directory.GetFiles(Path.GetDirectoryName(lsAsb), "*.jpg").Select(Function(b) Path.GetFileName(b)))
            Using loFoto As Drawing.Image = Drawing.Image.FromFile(Path.GetDirectoryName(lsAsb) & "/CAM2_PHOTOMONSTER_1.jpg")
                Assert.Equal(New Drawing.Size(640, 480), loFoto.Size)
            End Using
        End Sub

        <Fact>
        Public Sub RoomIsAddedAndDeleted()
            Bewerk(MaakProject("ROOM1"), Sub(f)
                                             Beantwoord("Zolder")
                                             f.mnRuimteToevoegen.PerformClick()
                                             Dim loRuimten As TreeNode = f.treeProject.Nodes.Find("N2T3", True)(0)
                                             Assert.Equal(2, loRuimten.Nodes.Count)
                                             Assert.Equal("Zolder", loRuimten.Nodes(1).Text)
                                             Assert.Same(loRuimten.Nodes(1), f.treeProject.SelectedNode)
                                             Assert.Equal("Zolder", f.txtRuimteNaam.Text)
                                             Assert.Equal("1", KEYFLD(NFLDS))
                                             Assert.Equal("Zolder", GetField(FLDS(NFLDS), 1))
                                             Antwoorden.Enqueue(DialogResult.Yes)
                                             f.mnRuimteVerwijderen.PerformClick()
                                             Assert.Equal(1, loRuimten.Nodes.Count)
                                             Assert.Equal(2, NFLDS)
                                             Assert.DoesNotContain(FLDS.Skip(1).Take(NFLDS), Function(r) GetField(r, 1) = "Zolder")
                                         End Sub)
        End Sub

        <Fact>
        Public Sub PipeAndHashAreRefusedInTextFields()
            Bewerk(MaakProject("PIPE1"), Sub(f)
                                             Kies(f, "N1T1")
                                             Dim loOnKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                                             For Each loVeld As TextBox In {f.txtProjectnaam, f.txtRuimteOmschrijving, f.txtOpdrachtomschrijving, f.txtBronOmschrijving}
                                                 For Each lcTeken As Char In "|#a"
                                                     Dim loToets As New KeyPressEventArgs(lcTeken)
                                                     loOnKeyPress.Invoke(loVeld, {loToets})
                                                     Assert.True(loToets.Handled = (lcTeken <> "a"c), loVeld.Name & " " & lcTeken)
                                                 Next
                                             Next
                                         End Sub)
        End Sub

        ''' <summary>
        ''' The exclusions of the project and of a room, none yet: a new one cancelled, one saved,
        ''' then a new one cancelled and the saved one edited with a pasted "|". Each list keeps the
        ''' one exclusion, edited, its fields in place.
        ''' </summary>
        <Fact>
        Public Sub ExclusionEditedAfterACancelledNewOneStaysOne()
            Dim Invoer = Sub(d As Form, loAdd As Button, loCancel As Button, loOpslaan As Button, loType As RadioButton, loBetreft As Control)
                             Try
                                 For Each lsBetreft As String In {"Kruipruimte", "Kruipruimte | kelder"}
                                     loAdd.PerformClick()
                                     loCancel.PerformClick()
                                     If lsBetreft = "Kruipruimte" Then loAdd.PerformClick()
                                     loType.Checked = True
                                     loBetreft.Text = lsBetreft
                                     loOpslaan.PerformClick()
                                 Next
                             Finally
                                 d.Close()
                                 If d.Visible Then d.Dispose()
                             End Try
                         End Sub
            Bewerk(MaakProject("UITSL1"), Sub(f)
                                              WhenShown(Of UitsluitingBeperkingZBE)(Sub(d) Invoer(d, d.btnAdd, d.btnCancel, d.btnOpslaan, d.optUitsluiting, d.txtBetreft))
                                              Kies(f, "N2R1")
                                              f.TabRuimteBronnen.SelectedTab = f.TabPageRuimteUitslBep
                                              Application.DoEvents()
                                              f.btnUitslBepZBEEdit.PerformClick()
                                              Assert.Equal({"Kruipruimte  kelder"}, f.lstUitslBepZBE.Items.Cast(Of String))
                                              WhenShown(Of UitsluitingBeperkingAlgemeen)(Sub(d) Invoer(d, d.btnAdd, d.btnCancel, d.btnOpslaan, d.optUitsluiting, d.txtBetreft))
                                              Kies(f, "N2T5")
                                              f.btnBeperkingenSepEdit.PerformClick()
                                              Assert.Equal({"Kruipruimte  kelder"}, f.lstBeperkingenSep.Items.Cast(Of String))
                                          End Sub)
        End Sub

        ''' <summary>
        ''' A source added to a room, and a sample to it in "Monsters toevoegen" with the sample
        ''' configuration: auto-numbering turned off in Configuratie, the type chosen (an air sample
        ''' shows its time and volume rows where the material row was) and the code typed.
        ''' </summary>
        <Fact>
        Public Sub SourceWithSampleIsAdded()
            Dim lsAsb As String = MaakProject("BRON1")
            WhenShown(Of Configuratie)(Sub(c)
                                           c.chkMonsterInvoerAutoNrActief.Checked = False
                                           c.btnOK.PerformClick()
                                       End Sub)
            ProgramBase.Kies(Hoofdmenu(), "mnConfigConfiguratie")
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2R1")
                              Beantwoord("Kit")
                              f.mnRuimteAddBron.PerformClick()
                              Dim loRuimte As TreeNode = f.treeProject.Nodes.Find("N2R1", True)(0)
                              Assert.Equal(2, loRuimte.Nodes.Count)
                              Assert.Equal("Kit", f.txtBronNaam.Text)
                              Assert.True(f.btnOpslaan.Enabled)
                              f.tabBronnenSub.SelectedTab = f.tabpageBronMonsters
                              Application.DoEvents()
                              ' The buttons, and the rows by their labels from the top, shown inside the dialog: for
                              ' the first type and for an air sample.
                              Dim lsGezien As New List(Of String)
                              WhenShown(Of MonstersAanmaken)(Sub(d)
                                                                 Dim lBinnen As Func(Of Control, Boolean) = Function(c) c.Visible AndAlso d.ClientRectangle.Contains(d.RectangleToClient(c.RectangleToScreen(c.ClientRectangle)))
                                                                 Dim lRijen As Func(Of String) = Function() String.Join("|", d.SplitContainer1.Panel2.Controls.OfType(Of Label).Where(Function(l) lBinnen(l) AndAlso l.Text <> "").OrderBy(Function(l) l.Top).Select(Function(l) l.Text))
                                                                 lsGezien.Add(String.Join("|", {d.btnOK, d.btnAnnuleren}.Where(lBinnen).Select(Function(b) b.Text)))
                                                                 lsGezien.Add(d.cmbTypeMonster.Text & ": " & lRijen())
                                                                 d.cmbTypeMonster.SelectedItem = "Luchtmonster"
                                                                 lsGezien.Add(d.cmbTypeMonster.Text & ": " & lRijen())
                                                                 If d.txtNaamMonster.Enabled Then d.txtNaamMonster.Text = "L-01"
                                                                 d.btnOK.PerformClick()
                                                                 If d.Visible Then d.Close()
                                                             End Sub)
                              f.btnBronMonstersAdd.PerformClick()
                              Assert.Equal({"OK|Annuleren",
                                            "Materiaalmonster: Aantal aanmaken:|Type monster:|Monstercode:|Referentiemonster:|Materiaal:|Barcode:",
                                            "Luchtmonster: Aantal aanmaken:|Type monster:|Monstercode:|Starttijd / debiet:|Bemonsterd volume:|Barcode:"}, lsGezien)
                              Assert.Equal(1, f.dgvBronMonsters.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                              f.btnOpslaan.PerformClick()
                              Assert.False(f.btnOpslaan.Enabled)
                              f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                          End Sub)
            Dim lsRegels() As String = File.ReadAllLines(lsAsb)
            Dim lsBron As String = lsRegels.Single(Function(r) r.StartsWith("2|Kit|"))
            Dim lsMonster As String = lsRegels.Single(Function(r) r.StartsWith("14|" & GetField(lsBron, 38) & "|"))
            Assert.Equal({"2", "L-01"}, {GetField(lsMonster, 3), GetField(lsMonster, 4)})
        End Sub

        ''' <summary>
        ''' The report is made by the reporting library (003), which refuses the placeholder key that
        ''' the program passes it (TEKST 3320); the form stays usable.
        ''' </summary>
        <Fact>
        Public Sub ReportGoesThroughTheReportingLibraryWhichRefusesTheProgramsPlaceholderKey()
            Dim lsAsb As String = MaakProject("RAP1")
            File.WriteAllLines(gsDirConfig & "Reporting.ini", {"[Auteur]", "Naam=A. Auteur", "[Projectleider]", "Naam=P. Leider"})
            gsRALVORIAAlgemeen.CompanyName = "Voorbeeld Asbestinventarisatie B.V."
            Bewerk(lsAsb, Sub(f)
                              f.mnCreateWordDocument.PerformClick()
                              Assert.True(f.Enabled)
                          End Sub)
            Assert.Contains(TEKST(3320), Meldingen)
        End Sub

        ''' <summary>
        ''' The LAVS notification of a case accepted at the LAVS stand-in goes through the LAVS library
        ''' (010), which refuses the placeholder key that the program passes it: nothing reaches the
        ''' stand-in, the form reports a failed send and adds no notification note.
        ''' </summary>
        <Fact>
        Public Sub LAVSNotificationGoesThroughTheLAVSLibraryWhichRefusesTheProgramsPlaceholderKey()
            Using loLAVS As New LAVS.LAVSOmgeving
                Dim lsZaak As String = loLAVS.AangenomenZaak()
                loLAVS.VoorProgramma()
                ' Behind a licence with the LAVS link; the project holds the accepted case.
                gsLAVSExportFlag = "1"
                Dim liNotities As Integer = -1
                Bewerk(MaakProject("LAVS1", lsZaak), Sub(f)
                                                 Assert.Equal(lsZaak, f.txtLAVSZaaknummerProject.Text)
                                                 Assert.True(f.mnLAVSMelding.Enabled)
                                                 Kies(f, "N1T3")
                                                 f.dtpPlanningAanvang.Value = Today
                                                 f.dtpPlanningEindeVerwacht.Value = Today
                                                 f.cmbPlanningAanvangTijdstip.Text = "09:00"
                                                 f.cmbPlanningEindeVerwachtTijdstip.Text = "17:00"
                                                 For liItem As Integer = 0 To f.lstPlanningUitvoerenDoor.Items.Count - 1
                                                     f.lstPlanningUitvoerenDoor.SetItemChecked(liItem, True)
                                                 Next
                                                 Dim liVoor As Integer = f.lstNotitiesAfspraken.Items.Count
                                                 gsResultaatLAVSMelding = ""
                                                 f.mnLAVSMelding.PerformClick()
                                                 liNotities = f.lstNotitiesAfspraken.Items.Count - liVoor
                                             End Sub)
                Assert.Equal("ERRORSENDING", gsResultaatLAVSMelding)
                Assert.Equal(0, liNotities)
                Assert.Empty(loLAVS.Portaal.ZaakMeldingen(lsZaak))
            End Using
        End Sub

        ''' <summary>
        ''' The milestone menu of MileStones.ini, behind the milestones library's code (only the test passes
        ''' it): a milestone already sent asks first; sent again, the export goes to the APEX library, which
        ''' refuses the placeholder key that the program passes it (TEKST 3257), so nothing reaches the
        ''' receiver folder and no 55-record is added.
        ''' </summary>
        <Fact>
        Public Sub MilestoneExportAsksForOneSentAndGoesToTheAPEXLibraryWhichRefusesTheProgramsPlaceholderKey()
            Dim lsOntvanger As String = msRoot & "ontvanger"
            Directory.CreateDirectory(lsOntvanger)
            File.WriteAllLines(gsDirConfigCentraal & "MileStones.ini", {"[SubMenu1]", "Name=Inventarisatie gereed", "Status=Gereed", "StatusCode=INVG", "[SubMenu2]", "Name=Rapport verstuurd", "Status=Verstuurd", "StatusCode=RAPV", "[Receiver]", "Folder1=" & lsOntvanger})
            IniFileShowHide.WriteString("ShowTab", "Mijlpalen", "1")
            gsFlagMileStones = "1"
            Dim lbOK As Boolean
            gsRALVORIAMilestones = New RALVORIA.Applications.RALVORIA_Milestones_Functions("LogicNPSFGV4d5ft6yu78io05454dfghrad", lbOK, gsDirConfigCentraal)
            Bewerk(MaakProject("MIJL1"), Sub(f)
                                             Dim loItems = f.mnMijlpalenExport.DropDownItems.Cast(Of ToolStripItem).ToList
                                             Assert.Equal({"Inventarisatie gereed", "Rapport verstuurd"}, loItems.Select(Function(i) i.Text))
                                             giNrMileStonesExported = 1
                                             gsMileStonesExported = {"", "55|01-02-2024 10:00|Verstuurd|RAPV|MIJL1_APEX.xml|||||"}
                                             Antwoorden.Enqueue(DialogResult.No)
                                             loItems(1).PerformClick()
                                             Assert.Contains(Meldingen, Function(m) m.Contains("'RAPV'"))
                                             Meldingen.Clear()
                                             Antwoorden.Enqueue(DialogResult.Yes)
                                             loItems(1).PerformClick()
                                             Assert.True(f.Enabled)
                                         End Sub)
            Assert.Contains(TEKST(3257), Meldingen)
            Assert.Empty(Directory.GetFiles(lsOntvanger))
            Assert.Equal(1, giNrMileStonesExported)
        End Sub

        ''' <summary>
        ''' A lab set up in Configuratie (SFTP, password, customer code, offer file) beside the
        ''' packages the lab supplies in LaboratoriumLogin.ini; klaarzetten then fetches the lab's
        ''' newer offer file with the saved password. The project's lab-order button opens the
        ''' order form with the package and the two samples of its source; the order reaches the
        ''' lab's SFTP server, the form closes and the project keeps it as sent.
        ''' </summary>
        <Fact>
        Public Sub LabOrderOfALabSetUpInConfiguratieReachesItsSftpServer()
            Dim lsAsb As String = MaakProject("LAB1")
            Dim lsAanbod As String = ConfigureerLab(Lab.LabTestBase.LabPassword)
            Lab.LabTestBase.PutOnServer("Aanbod/" & lsAanbod, "<aanbod>nieuw</aanbod>", Date.UtcNow)
            ProgramBase.Kies(Hoofdmenu(), "mnKlaarzettenConfig1")
            File.Delete(Lab.LabTestBase.LabFolder & "Aanbod/" & lsAanbod)
            Assert.Equal("<aanbod>nieuw</aanbod>", File.ReadAllText(gsDirConfigCentraal & lsAanbod))

            Lab.LabTestBase.PutOnServer("Requests/" & Lab.LabTestBase.LabUser & "/.keep", "", Date.UtcNow)
            Dim lsOpdracht As String = Bestel(lsAsb)
            Dim lsOrder As String = Lab.LabTestBase.LabFolder & "Requests/" & Lab.LabTestBase.LabUser & "/" & GetField(lsOpdracht, 8)
            Assert.True(File.Exists(lsOrder))
            File.Delete(lsOrder)
            Assert.Equal({TEKST(2307), "1"}, {GetField(lsOpdracht, 3), GetField(lsOpdracht, 11)})
        End Sub

        ''' <summary>
        ''' With a password the lab's server refuses, the order waits in the central folder for the
        ''' resend, and the project keeps it as made but not sent. With the password corrected in
        ''' Configuratie, the project's resend button sends it to the lab's folder on its server and
        ''' the project keeps it as sent.
        ''' </summary>
        <Fact>
        Public Sub LabOrderThatCannotBeSentWaitsAndIsResentWithTheCorrectedPassword()
            Dim lsAsb As String = MaakProject("LAB2")
            File.Delete(Lab.LabTestBase.LabFolder & "Aanbod/" & ConfigureerLab("verkeerd"))
            Lab.LabTestBase.PutOnServer("Requests/" & Lab.LabTestBase.LabUser & "/.keep", "", Date.UtcNow)
            Dim lsOpdracht As String = Bestel(lsAsb)
            Assert.Equal({TEKST(2306), "0"}, {GetField(lsOpdracht, 3), GetField(lsOpdracht, 11)})
            Dim lsNaam As String = "O_LAB2_" & GetField(lsOpdracht, 4) & "_K42"
            Assert.True(File.Exists(gsDirConfigCentraal & "Niet verzonden opdrachten/" & lsNaam & ".OINF"))

            Laboratorium(False, Sub(loLab) loLab.FtpPasswordTextBox.Text = Lab.LabTestBase.LabPassword)
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2T6")
                              f.lstAnalyseopdrachten.Items(0).Selected = True
                              f.btnAnalyseopdrachtReSend.PerformClick()
                          End Sub)
            Dim lsOrder As String = Lab.LabTestBase.LabFolder & "Requests/" & Lab.LabTestBase.LabUser & "/" & lsNaam & ".XML"
            Assert.True(File.Exists(lsOrder))
            File.Delete(lsOrder)
            lsOpdracht = File.ReadAllLines(lsAsb).Single(Function(r) r.StartsWith("17|"))
            Assert.Equal({TEKST(2307), "1"}, {GetField(lsOpdracht, 3), GetField(lsOpdracht, 11)})
        End Sub

        ''' <summary>
        ''' Two orders to an FTP lab whose orders folder is not on its server wait, and the main
        ''' window's menu of unsent orders shows; with the folder there, its overview lists each with
        ''' its lab, samples and the buttons its instruction names, sends them again one after the
        ''' other (the second read from the project file as the first resend rewrote it) and then
        ''' says that nothing waits; the project's 17-records get the sent status.
        ''' </summary>
        <Fact>
        Public Sub WaitingLabOrdersResentFromTheOverviewAreSentInTheProject()
            Dim lsAsb As String = MaakProject("LAB3")
            Dim lsMap As String = "Opdrachten/" & Guid.NewGuid.ToString("N") & "/"
            ConfigureerLab(Lab.LabTestBase.LabPassword, lsMap)
            Directory.Delete(Lab.LabTestBase.LabFolder & lsMap, True)
            Bestel(lsAsb)
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2T6")
                              WhenShown(Of IxdeRa.frmLabOpdracht)(Sub(o) o.GetSaveButton().PerformClick())
                              f.btnAnalyseopdrachtAdd.PerformClick()
                          End Sub)
            Dim lsOpdrachten() As String = File.ReadAllLines(lsAsb).Where(Function(r) r.StartsWith("17|")).ToArray
            Assert.Equal({TEKST(2306), TEKST(2306)}, lsOpdrachten.Select(Function(r) GetField(r, 3)))

            Lab.LabTestBase.PutOnServer(lsMap & ".keep", "", Date.UtcNow)
            Assert.True(Hoofdmenu().MenuStrip1.Items("mnLabopdrachten").Visible)
            Dim lsRijen() As String = Nothing, lsLeeg As String = ""
            WhenShown(Of OverzichtNietVerzondenOpdrachten)(Sub(o)
                                                               lsRijen = o.dgvNietVerzondenOpdrachten.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", o.lblQuestion.Text, r.Cells(o.Laboratorium.Index).Value, r.Cells(o.Monsters.Index).Value, r.Cells(o.btnVerzenden.Index).Value, r.Cells(o.btnVerwijderen.Index).Value)).ToArray
                                                               Dim loKlik As MethodInfo = GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                               For Each lsOpdracht As String In lsOpdrachten
                                                                   loKlik.Invoke(o.dgvNietVerzondenOpdrachten, {New DataGridViewCellEventArgs(o.btnVerzenden.Index, 0)})
                                                               Next
                                                               lsLeeg = o.lblQuestion.Text
                                                               o.Close()
                                                           End Sub)
            ProgramBase.Kies(Hoofdmenu(), "mnLabopdrachtenOverzichtNietVerzonden")
            Assert.Equal(lsOpdrachten.Select(Function(r) String.Join("|", TEKST(2332), GetField(r, 10), GetField(r, 6), TEKST(2371), TEKST(2372))).OrderBy(Function(r) r), lsRijen.OrderBy(Function(r) r))
            Assert.Equal(TEKST(2312), lsLeeg)
            Dim lsVerzonden() As String = File.ReadAllLines(lsAsb).Where(Function(r) r.StartsWith("17|")).ToArray
            Assert.Equal({TEKST(2307), "1", TEKST(2307), "1"}, lsVerzonden.SelectMany(Function(r) {GetField(r, 3), GetField(r, 11)}))
            For Each lsOpdracht As String In lsOpdrachten
                Assert.True(File.Exists(Lab.LabTestBase.LabFolder & lsMap & "O_LAB3_" & GetField(lsOpdracht, 4) & "_" & GetField(lsOpdracht, 5) & ".XML"))
            Next
            Directory.Delete(Lab.LabTestBase.LabFolder & lsMap, True)
        End Sub

        ''' <summary>
        ''' The lab as the user adds it in Configuratie, with the lab's packages, code list and order
        ''' schema already in the central LaboratoriumLogin.ini: its server fields, its offer file
        ''' fetched from its SFTP server (or, given lsFtpMap, from that folder of its FTP server) with
        ''' the test button, then the password to keep (lsWachtwoord) and OK. Only the test gives the
        ''' lab forms their activation codes. Returns the name of the offer file.
        ''' </summary>
        Private Function ConfigureerLab(ByVal lsWachtwoord As String, Optional ByVal lsFtpMap As String = "") As String
            Lab.LabTestBase.StartServers()
            gsActivatieLaboratoriumConfiguratie = "1"
            gsActivatieLaboratoriumOpdracht = "X21MV9878Y9E12346821321385491359V8  Valdato Opdrachtverlening"
            gsDirRALVORIAServerInspectors = ProperPath(msRoot & "inspecteurs")
            File.WriteAllText(msRoot & "LaboratoriumLogin.ini", Lab.LabTestBase.LabPakket(msRoot))
            ' The lab's offer file on its server is named after the lab.
            Dim lsLab As String = "Lab" & Guid.NewGuid.ToString("N").Substring(0, 8)
            Dim lsAanbod As String = "AanbodBestand" & lsLab & ".xml"
            Lab.LabTestBase.PutOnServer(If(lsFtpMap = "", "Aanbod/", lsFtpMap) & lsAanbod, "<aanbod>oud</aanbod>", Date.UtcNow.AddHours(-1))

            Laboratorium(True, Sub(loLab)
                                   loLab.NaamTextBox.Text = lsLab
                                   loLab.NaamRapportTextBox.Text = "Laboratorium A"
                                   loLab.AdresTextBox.Text = "Markt 1"
                                   loLab.PlaatsnaamTextBox.Text = "Ede"
                                   loLab.KlantcodeTextBox.Text = "4200"
                                   loLab.SftpTechniqueRadio.Checked = lsFtpMap = ""
                                   loLab.FtpTechniqueRadio.Checked = lsFtpMap <> ""
                                   loLab.FtpPathTextBox.Text = If(lsFtpMap = "", Lab.LabTestBase.SftpServer, Lab.LabTestBase.FtpRoot & lsFtpMap)
                                   loLab.FtpUserTextBox.Text = Lab.LabTestBase.LabUser
                                   loLab.FtpPasswordTextBox.Text = Lab.LabTestBase.LabPassword
                                   loLab.FtpFingerprintTextBox.Text = Lab.LabTestBase.SftpFingerprint().Split(" "c).Last()
                                   loLab.TestFtpButton.PerformClick()
                                   loLab.FtpPasswordTextBox.Text = lsWachtwoord
                               End Sub)
            Assert.Equal({"Het aanbodbestand is opgehaald."}, Meldingen)
            Meldingen.Clear()
            Return lsAanbod
        End Function

        ''' <summary>
        ''' Configuratie from the main window's menu, on its lab page with its contact person: the lab
        ''' dialog of its add button (lbNieuw) or of its edit button for the first lab, lVelden, OK
        ''' there and in Configuratie.
        ''' </summary>
        Private Sub Laboratorium(ByVal lbNieuw As Boolean, ByVal lVelden As Action(Of IxdeRa.frmConfiguratieLaboratorium))
            WhenShown(Of Configuratie)(Sub(loConfig)
                                           loConfig.TabControl1.SelectedTab = loConfig.tabpageLaboratorium
                                           loConfig.txtLaboratoriumContactpersoonNaam.Text = "A. de Boer"
                                           WhenShown(Of IxdeRa.frmConfiguratieLaboratorium)(Sub(loLab)
                                                                                               lVelden(loLab)
                                                                                               loLab.OkButton.PerformClick()
                                                                                               If loLab.Visible Then loLab.Close()
                                                                                           End Sub)
                                           If lbNieuw Then
                                               loConfig.btnLaboratoriaAdd.PerformClick()
                                           Else
                                               loConfig.lstLaboratoria.SelectedIndex = 0
                                               loConfig.btnLaboratoriaEdit.PerformClick()
                                           End If
                                           loConfig.btnOK.PerformClick()
                                       End Sub)
            ProgramBase.Kies(Hoofdmenu(), "mnConfigConfiguratie")
        End Sub

        ''' <summary>
        ''' Two samples added to the project's source, then a lab order from the lab-order button:
        ''' the order form is checked for its package and samples and sent. Returns the project's
        ''' 17-record of the order as saved.
        ''' </summary>
        Private Function Bestel(ByVal lsAsb As String) As String
            Dim lsGezien() As String = Nothing
            Bewerk(lsAsb, Sub(f)
                              Kies(f, "N2R1B2")
                              f.tabBronnenSub.SelectedTab = f.tabpageBronMonsters
                              Application.DoEvents()
                              For liMonster As Integer = 1 To 2
                                  Beantwoord("")
                                  f.btnBronMonstersAdd.PerformClick()
                              Next
                              f.btnOpslaan.PerformClick()
                              Kies(f, "N2T6")
                              WhenShown(Of IxdeRa.frmLabOpdracht)(Sub(o)
                                                                     lsGezien = {o.GetCategoryComboBox().Text}.Concat(o.GetResultsGrid().Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("ParCodeMarketingOorsprong").Value))).ToArray
                                                                     o.GetSaveButton().PerformClick()
                                                                     If o.Visible Then
                                                                         lsGezien = {"open na verzenden"}
                                                                         o.Enabled = True
                                                                         o.Close()
                                                                     End If
                                                                 End Sub)
                              f.btnAnalyseopdrachtAdd.PerformClick()
                          End Sub)
            Dim lsMonsters() As String = File.ReadAllLines(lsAsb).Where(Function(r) r.StartsWith("14|")).Select(Function(r) GetField(r, 4)).ToArray
            Assert.Equal(2, lsMonsters.Length)
            Assert.Equal({"LabA"}.Concat(lsMonsters), lsGezien)
            Return File.ReadAllLines(lsAsb).Single(Function(r) r.StartsWith("17|"))
        End Function

        ''' <summary>
        ''' A new project written by the program (SchrijfASB) in the projects folder and listed in
        ''' the project database: one room "Kelder" with one source "Vloerzeil". Returns the .ASB file.
        ''' </summary>
        Private Function MaakProject(ByVal lsNaam As String, Optional ByVal lsLAVSZaak As String = "") As String
            Assert.Equal(0, CreateProjectDatabase(gsDirDatabase & gsProjectDatabase))
            Dim lsDir As String = gsDirProject & lsNaam & "\"
            Directory.CreateDirectory(ProperPath(lsDir))
            EmptyGlobalVariables(True)
            gsProjnaam = lsNaam
            PROJOMSCH = "Proefproject " & lsNaam
            gsDirProjectAktueel = lsDir
            gsASBFilenaam = lsDir & lsNaam & ".ASB"
            giInvestigationPlanSelected = General_2017.giNrInvestigationPlans
            gsOpdrachtgeverNaam = "Gemeente Ergens" : gsLocationStreet = "Dorpsstraat" : gsLocationNumber = "12" : POSTCODE = "1234AB" : WOONPLAATS = "Ergens"
            NFLDS = 2
            giFldsTreeviewIndex = 2
            ReDim KEYFLD(2), FLDS(2), gsFldsTreeviewIndex(2)
            KEYFLD(1) = "1" : gsFldsTreeviewIndex(1) = "1"
            FLDS(1) = "Kelder|Onder het huis|J. de Vries||1|"
            KEYFLD(2) = "2" : gsFldsTreeviewIndex(2) = "2"
            Dim lsBron As String = "Vloerzeil|Vloerbedekking" & New String("|"c, 73)
            SetField(lsBron, 5, "J. de Vries")
            SetField(lsBron, 8, "1")
            SetField(lsBron, 37, "2")
            SetField(lsBron, 40, "B1")
            FLDS(2) = lsBron
            giRuimteObjectIndex = 2
            gsLAVSZaaknummer = lsLAVSZaak
            Dim lsFout As String = ""
            SchrijfASB(gsASBFilenaam, "", lsFout)
            LockAsbFile("UNLOCK", gsASBFilenaam)
            Assert.Equal(0, AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase))
            Return ProperPath(lsDir) & lsNaam & ".ASB"
        End Function

        ''' <summary>
        ''' Opens the project from the main window's list (Openen) and runs lStappen while the
        ''' inspection form is open; the form is then closed. A failure of the steps or of the form is
        ''' thrown again afterwards.
        ''' </summary>
        Private Sub Bewerk(ByVal lsAsb As String, ByVal lStappen As Action(Of Inspectie))
            Dim loFout As Exception = Nothing
            Dim lbGedaan As Boolean = False
            WhenShown(Of Inspectie)(Sub(loForm)
                                        lbGedaan = True
                                        Try
                                            lStappen(loForm)
                                        Catch ex As Exception
                                            loFout = ex
                                        End Try
                                        loForm.Close()
                                        ' A form that a failed step left refusing to close is ended all the same.
                                        If loForm.Visible Then loForm.Dispose()
                                    End Sub)
            Dim loHoofdmenu As Hoofdmenu = Hoofdmenu()
            Dim lsCode As String = Path.GetFileNameWithoutExtension(lsAsb)
            Dim loRij As DataGridViewRow = loHoofdmenu.grdvProjects.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ProjectCode").Value) = lsCode)
            loHoofdmenu.grdvProjects.CurrentCell = loRij.Cells("ProjectCode")
            loHoofdmenu.btnOpenen.PerformClick()
            If Not IsNothing(loFout) Then Throw New Exception("Steps failed", loFout)
            If moFouten.Count > 0 Then Throw New Exception("Form failed", moFouten(0))
            Assert.True(lbGedaan, "the inspection form did not open")
        End Sub

        ''' <summary>Selects the tree node with key lsKey, as a click in the tree does.</summary>
        Private Shared Sub Kies(ByVal loForm As Inspectie, ByVal lsKey As String)
            Dim loNodes() As TreeNode = loForm.treeProject.Nodes.Find(lsKey, True)
            Assert.NotEmpty(loNodes)
            loForm.treeProject.SelectedNode = loNodes(0)
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Answers the next dialog that opens (an input box, a file dialog): lsTekst goes into its
        ''' first text or editable combo box, then its accept button is clicked.
        ''' </summary>
        Private Shared Sub Beantwoord(ByVal lsTekst As String)
            Dim loBestaand As New List(Of Form)(Application.OpenForms.Cast(Of Form))
            Dim loTimer As New Timer With {.Interval = 150}
            AddHandler loTimer.Tick, Sub()
                                         Dim loForm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not loBestaand.Contains(f) AndAlso f.Visible AndAlso f.GetType.Name <> "MessageBoxForm")
                                         If IsNothing(loForm) Then Exit Sub
                                         loTimer.Dispose()
                                         Dim loVeld As Control = AlleControls(loForm).FirstOrDefault(Function(c) (TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList) AndAlso c.Visible AndAlso c.Enabled)
                                         If Not IsNothing(loVeld) AndAlso lsTekst <> "" Then loVeld.Text = lsTekst
                                         If Not IsNothing(loForm.AcceptButton) Then
                                             loForm.AcceptButton.PerformClick()
                                         Else
                                             loForm.DialogResult = DialogResult.OK
                                         End If
                                     End Sub
            loTimer.Start()
        End Sub

        ''' <summary>Takes liOpnamen shots in the camera window that opens next, then "Gereed".</summary>
        Private Shared Sub Fotografeer(ByVal liOpnamen As Integer)
            Dim loTimer As New Timer With {.Interval = 150}
            AddHandler loTimer.Tick, Sub()
                                         Dim loCamera As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(c) c.Text.StartsWith("Camera - "))
                                         If IsNothing(loCamera) Then Exit Sub
                                         loTimer.Dispose()
                                         For liOpname As Integer = 1 To liOpnamen
                                             loCamera.Controls.OfType(Of Button).Single(Function(b) b.Text = "Foto maken").PerformClick()
                                         Next
                                         loCamera.Controls.OfType(Of Button).Single(Function(b) b.Text = "Gereed").PerformClick()
                                     End Sub
            loTimer.Start()
        End Sub

        Private Shared Function AlleControls(ByVal loParent As Control) As IEnumerable(Of Control)
            Return loParent.Controls.Cast(Of Control).SelectMany(Function(c) (New Control() {c}).Concat(AlleControls(c)))
        End Function

    End Class

End Namespace

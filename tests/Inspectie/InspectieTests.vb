Imports System.IO
Imports Xunit
Imports TelneVio
Imports TelneVio.Opstarten

Namespace Inspectie

    Public Class InspectieTests

        <Fact>
        Public Sub TreeNavigatesToProjectRoomAndSource()
            Dim lsAsb As String = MaakProject("NAV1")
            Run(lsAsb, Sub(f)
                           Kies(f, "N1T1")
                           Assert.True(f.tabProjectgegevens.Visible)
                           Assert.Same(f.tabpageProjectidentificatie, f.tabProjectgegevens.SelectedTab)
                           Assert.Equal("Proefproject NAV1", f.txtProjectnaam.Text)
                           Kies(f, "N2R1")
                           Assert.True(f.TabRuimteBronnen.Visible)
                           Assert.Same(f.TabPageRuimte, f.TabRuimteBronnen.SelectedTab)
                           Assert.Equal("Kelder", f.txtRuimteNaam.Text)
                           Kies(f, "N2R1B2")
                           Assert.Same(f.TabPageBronnen, f.TabRuimteBronnen.SelectedTab)
                           Assert.Equal("Vloerzeil", f.txtBronNaam.Text)
                       End Sub)
        End Sub

        <Fact>
        Public Sub ChangesAreSavedWithVastleggenIntoTheAsbFile()
            Dim lsAsb As String = MaakProject("SAVE1")
            Run(lsAsb, Sub(f)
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

        <Fact>
        Public Sub RoomIsAddedAndDeleted()
            Dim lsAsb As String = MaakProject("ROOM1")
            Run(lsAsb, Sub(f)
                           Beantwoord("Zolder")
                           f.mnRuimteToevoegen.PerformClick()
                           Dim loRuimten As TreeNode = f.treeProject.Nodes.Find("N2T3", True)(0)
                           Assert.Equal(2, loRuimten.Nodes.Count)
                           Assert.Equal("Zolder", loRuimten.Nodes(1).Text)
                           Assert.Same(loRuimten.Nodes(1), f.treeProject.SelectedNode)
                           Assert.Equal("Zolder", f.txtRuimteNaam.Text)
                           Assert.Equal("1", KEYFLD(NFLDS))
                           Assert.Equal("Zolder", GetField(FLDS(NFLDS), 1))
                           f.mnRuimteVerwijderen.PerformClick()
                           Assert.Equal(1, loRuimten.Nodes.Count)
                           Assert.Equal(2, NFLDS)
                           Assert.DoesNotContain(FLDS.Skip(1).Take(NFLDS), Function(r) GetField(r, 1) = "Zolder")
                       End Sub)
        End Sub

        <Fact>
        Public Sub PipeAndHashAreRefusedInTextFields()
            Dim lsAsb As String = MaakProject("PIPE1")
            Run(lsAsb, Sub(f)
                           Kies(f, "N1T1")
                           For Each loVeld As TextBox In New TextBox() {f.txtProjectnaam, f.txtRuimteOmschrijving, f.txtOpdrachtomschrijving}
                               Dim loPipe As New KeyPressEventArgs("|"c)
                               Dim loHash As New KeyPressEventArgs("#"c)
                               Dim loLetter As New KeyPressEventArgs("a"c)
                               GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(loVeld, New Object() {loPipe})
                               GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(loVeld, New Object() {loHash})
                               GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(loVeld, New Object() {loLetter})
                               Assert.True(loPipe.Handled, loVeld.Name)
                               Assert.True(loHash.Handled, loVeld.Name)
                               Assert.False(loLetter.Handled, loVeld.Name)
                           Next
                       End Sub)
        End Sub

        <Fact>
        Public Sub SourceWithSampleIsAdded()
            Dim lsAsb As String = MaakProject("BRON1")
            Run(lsAsb, Sub(f)
                           Kies(f, "N2R1")
                           Beantwoord("Kit")
                           f.mnRuimteAddBron.PerformClick()
                           Dim loRuimte As TreeNode = f.treeProject.Nodes.Find("N2R1", True)(0)
                           Assert.Equal(2, loRuimte.Nodes.Count)
                           Assert.Equal("Kit", f.txtBronNaam.Text)
                           Assert.True(f.btnOpslaan.Enabled)
                           f.tabBronnenSub.SelectedTab = f.tabpageBronMonsters
                           Application.DoEvents()
                           Beantwoord("")
                           f.btnBronMonstersAdd.PerformClick()
                           Assert.Equal(1, f.dgvBronMonsters.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                           f.btnOpslaan.PerformClick()
                           Assert.False(f.btnOpslaan.Enabled)
                           f.OpslaanEnDoorgaanToolStripMenuItem.PerformClick()
                       End Sub)
            Dim lsRegels() As String = File.ReadAllLines(lsAsb)
            Dim lsBron As String = lsRegels.Single(Function(r) r.StartsWith("2|Kit|"))
            Dim lsIndex As String = GetField(lsBron, 38)
            Dim lsMonster As String = lsRegels.Single(Function(r) r.StartsWith("14|" & lsIndex & "|"))
            Assert.Equal("1", GetField(lsMonster, 3))
            Assert.NotEqual("", GetField(lsMonster, 4))
        End Sub

        <Fact>
        Public Sub ReportGoesThroughTheReportingLibraryWhichRefusesTheProgramsPlaceholderKey()
            Dim lsAsb As String = MaakProject("RAP1")
            File.WriteAllLines(gsDirConfig & "Reporting.ini", {"[Auteur]", "Naam=A. Auteur", "[Projectleider]", "Naam=P. Leider"})
            gsRALVORIAAlgemeen.CompanyName = "Voorbeeld Asbestinventarisatie B.V."
            Run(lsAsb, Sub(f)
                           f.mnCreateWordDocument.PerformClick()
                           Assert.True(f.Enabled)
                       End Sub)
            Assert.Contains(TEKST(3320), msMeldingen)
        End Sub

    End Class

End Namespace

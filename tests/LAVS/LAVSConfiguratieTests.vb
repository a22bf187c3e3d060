Imports BRABEVIO
Imports TelneVio
Imports Xunit

Namespace LAVS

    Public Class LAVSConfiguratieTests

        ''' <summary>
        ''' What the LAVS settings form saves when OK is clicked (company data and certificate in the
        ''' central folder, user and contact person in the user's folder) is what the library's next
        ''' call uses.
        ''' </summary>
        <Fact>
        Public Sub SettingsSavedInTheFormAreUsedByTheNextCall()
            Using loOmgeving As New LAVSOmgeving
                ' A new organisation: only the portal's address is set.
                LAVSOmgeving.SchrijfConfig(loOmgeving.DirCentraal, <Config>
                                                                       <Sectie Naam=<%= LAVSOmgeving.Software %>>
                                                                           <Instelling Naam="LavsProductieUrl" Waarde=<%= loOmgeving.Adres %>/>
                                                                       </Sectie>
                                                                   </Config>)
                Dim loForm As New LAVSExportConfiguratie
                loForm.Activation = "ActivationRegistry"
                loForm.SoftwareNaam = LAVSOmgeving.Software
                loForm.ConfigCentraal = loOmgeving.DirCentraal
                loForm.Config = loOmgeving.DirConfig
                loForm.Show()
                loForm.txtKVKNummer.Text = "87654321"
                loForm.txtOrgtxtNaamOrganisatie.Text = "Asbestinventarisatie Noord BV"
                loForm.cmbLocatieCertificaat.SelectedItem = "CurrentUser"
                loForm.cmbCertificateStore.SelectedItem = "Root"
                loForm.cmbFindTypeSubject.SelectedItem = "FindBySubjectName"
                loForm.txtSubject.Text = "CN=Asbestinventarisatie Noord"
                loForm.txtGebruiker.Text = "P. Bakker"
                loForm.txtMeldingContactpersoon.Text = "A. Smit"
                loForm.btnOK.PerformClick()
                Assert.True(loForm.IsDisposed)

                Dim loExport As BRABEVIO_Export = loOmgeving.Export()
                Assert.Equal({"87654321", "P. Bakker", "A. Smit"}, {loExport.lsEntityConcernedId, loExport.lsLAVSExportGebruiker, loExport.lsLAVSMeldingContactpersoon})
                Assert.Equal({"CurrentUser", "Root", "FindBySubjectName", "CN=Asbestinventarisatie Noord"}, {loExport.lsCertificateStorelocation, loExport.lsCertificateStoreName, loExport.lsCertificateFindTypeSubjectName, loExport.lsCertificateFindValue})
                Dim loProject As DataSet = Nothing
                loOmgeving.NieuwProject("", loProject)
                Assert.Equal("Asbestinventarisatie Noord BV", loProject.Tables("Opdrachtgever").Rows(0)("naam"))
            End Using
        End Sub

    End Class

    <Collection("TelneVio")>
    Public Class LAVSMenuTests
        Inherits TelneVioTests.ProgramBase

        ''' <summary>
        ''' The main window's LAVS configuration menu opens the settings form with the program's
        ''' own key, which the library refuses: the program shows the refusal.
        ''' </summary>
        <Fact>
        Public Sub LAVSConfigurationMenuShowsTheRefusalOfTheProgramsKey()
            gsLAVSExportFlag = "1"
            Kies(Hoofdmenu(), "mnLAVSConfiguratie")
            Assert.Equal({"GebruikDLLNietToegestaan"}, Meldingen)
        End Sub

        ''' <summary>
        ''' A project code that the portal handed out enables the new-project dialog's read button (the
        ''' code with a digit more does not); the read goes to the library with the program's key,
        ''' which it refuses: the program shows the refusal and the case box keeps only its prefix.
        ''' </summary>
        <Fact>
        Public Sub PortalProjectCodeEnablesTheDialogsReadWhichTheLibraryRefuses()
            Using loLAVS As New LAVSOmgeving
                Dim lsProject As String = loLAVS.NieuwProject("")
                loLAVS.VoorProgramma()
                gsLAVSExportFlag = "1"
                Dim lbLezen As Boolean, lbTeLang As Boolean = True, lsZaak As String = Nothing
                WhenShown(Of InputbNewProject)(Sub(loForm)
                                                   loForm.txtLAVSProjectcode.Text = lsProject & "1"
                                                   lbTeLang = loForm.btnLAVSGegevensInlezen.Enabled
                                                   loForm.txtLAVSProjectcode.Text = lsProject
                                                   lbLezen = loForm.btnLAVSGegevensInlezen.Enabled
                                                   loForm.btnLAVSGegevensInlezen.PerformClick()
                                                   lsZaak = loForm.txtLAVSZaaknummer.Text
                                                   loForm.btnCancel.PerformClick()
                                               End Sub)
                Hoofdmenu().btnNieuw.PerformClick()
                Assert.False(lbTeLang)
                Assert.True(lbLezen)
                Assert.Equal({TEKST(4175) & " " & TEKST(4177)}, Meldingen)
                Assert.Equal("INVENTARISATIE-", lsZaak)
            End Using
        End Sub

        ''' <summary>
        ''' A project code that the portal handed out, read in the new-project dialog with the LAVS
        ''' library's own code (only a test passes it), gives the new project the portal's data: after
        ''' OK the inspection form shows the case and the client, the project's LAVS_Data holds the
        ''' project's XML and the communication list the import.
        ''' </summary>
        <Fact>
        Public Sub PortalProjectReadInTheDialogGivesTheNewProjectItsData()
            Dim lsSleutel As String = gsActivatieLAVSDownload
            Using loLAVS As New LAVSOmgeving
                Dim lsProject As String = loLAVS.NieuwProject("")
                loLAVS.VoorProgramma()
                gsLAVSExportFlag = "1"
                gsActivatieLAVSDownload = "Activation"
                Dim lsZaak As String = Nothing, lsOpdrachtgever As String = Nothing, lsImport() As String = Nothing
                Try
                    WhenShown(Of InputbNewProject)(Sub(loForm)
                                                       loForm.txtLAVSProjectcode.Text = lsProject
                                                       loForm.btnLAVSGegevensInlezen.PerformClick()
                                                       loForm.txtNaamproject.Text = "P-LAVS-1"
                                                       loForm.cmbOnderzoekOpzet.Text = "Asbestinventarisatie"
                                                       loForm.btnOK.PerformClick()
                                                   End Sub)
                    WhenShown(Of Inspectie)(Sub(loForm)
                                                lsZaak = loForm.txtLAVSZaaknummerProject.Text
                                                lsOpdrachtgever = loForm.txtOpdrachtgeverNaam.Text
                                                lsImport = loForm.lstLAVSCommunicatie.Items.Cast(Of Windows.Forms.ListViewItem).Select(Function(i) i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToArray
                                                ' The portal's project has no address: typed, as a client would be
                                                ' were it missing, so that the form saves and closes.
                                                loForm.txtLocatieStreet.Text = "Dorpsstraat"
                                                loForm.txtNumber.Text = "12"
                                                loForm.txtLocatiePlaats.Text = "Ede"
                                                If lsOpdrachtgever = "" Then loForm.txtOpdrachtgeverNaam.Text = "Gemeente Ede"
                                                loForm.Close()
                                            End Sub)
                    Hoofdmenu().btnNieuw.PerformClick()
                Finally
                    gsActivatieLAVSDownload = lsSleutel
                End Try
                Assert.Equal(loLAVS.Portaal.ZaakVanProject(lsProject), lsZaak)
                Assert.Equal("Asbestinventarisatie Zuid BV", lsOpdrachtgever)
                Assert.Equal({TEKST(4208) & "|OK"}, lsImport)
                Dim loRij As Windows.Forms.DataGridViewRow = frmHoofdmenu.grdvProjects.Rows(0)
                Assert.True(IO.File.Exists(CStr(loRij.Cells("AsbFileLocation").Value) & "LAVS_Data/" & lsProject & ".xml"))
            End Using
        End Sub

    End Class

End Namespace

Imports BRABEVIO
Imports TelneVio
Imports Xunit

Namespace LAVS

    Public Class LAVSConfiguratieTests

        ''' <summary>
        ''' What the LAVS settings form saves when OK is clicked (company data in the central
        ''' folder, the user in the user's folder) is what the library's next call uses.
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
                loForm.txtSubject.Text = "CN=Asbestinventarisatie Noord"
                loForm.txtGebruiker.Text = "P. Bakker"
                loForm.txtMeldingContactpersoon.Text = "A. Smit"
                loForm.btnOK.PerformClick()
                Assert.True(loForm.IsDisposed)

                Dim loExport As BRABEVIO_Export = loOmgeving.Export()
                Assert.Equal({"87654321", "P. Bakker"}, {loExport.lsEntityConcernedId, loExport.lsLAVSExportGebruiker})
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

    End Class

End Namespace

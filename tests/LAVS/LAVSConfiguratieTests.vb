Imports System.IO
Imports BRABEVIO
Imports Xunit

Namespace LAVS

    Public Class LAVSConfiguratieTests

        ''' <summary>
        ''' The LAVS settings form, opened as the program's menu does, stores what was typed when OK
        ''' is clicked: company data in the central folder, user data in the user's folder.
        ''' </summary>
        <Fact>
        Public Sub ConfigurationFormSavesItsSettings()
            Dim lsMap As String = Path.Combine(Path.GetTempPath, "lavsconfig_" & Guid.NewGuid.ToString("N")) & "/"
            Directory.CreateDirectory(lsMap & "centraal/")
            Directory.CreateDirectory(lsMap & "gebruiker/")
            Try
                Dim loForm As New LAVSExportConfiguratie
                loForm.Activation = "ActivationRegistry"
                loForm.SoftwareNaam = LAVSOmgeving.Software
                loForm.ConfigCentraal = lsMap & "centraal/"
                loForm.Config = lsMap & "gebruiker/"
                loForm.Show()
                loForm.txtKVKNummer.Text = "87654321"
                loForm.txtOrgtxtNaamOrganisatie.Text = "Asbestinventarisatie Noord BV"
                loForm.txtSubject.Text = "CN=Asbestinventarisatie Noord"
                loForm.txtGebruiker.Text = "P. Bakker"
                loForm.txtMeldingContactpersoon.Text = "A. Smit"
                loForm.btnOK.PerformClick()

                Assert.True(loForm.IsDisposed)
                Dim lsCentraal As String = File.ReadAllText(Directory.GetFiles(lsMap & "centraal/").Single)
                Assert.Contains("=87654321", lsCentraal)
                Assert.Contains("=Asbestinventarisatie Noord BV", lsCentraal)
                Assert.Contains("=CN=Asbestinventarisatie Noord", lsCentraal)
                Dim lsGebruiker As String = File.ReadAllText(Directory.GetFiles(lsMap & "gebruiker/").Single)
                Assert.Contains("=P. Bakker", lsGebruiker)
                Assert.Contains("=A. Smit", lsGebruiker)
            Finally
                Directory.Delete(lsMap, True)
            End Try
        End Sub

        <Fact>
        Public Sub ConfigurationFormClosesWithoutItsActivation()
            Dim loForm As New LAVSExportConfiguratie
            loForm.Activation = "ActivationMenu"
            loForm.Show()
            Assert.True(loForm.IsDisposed)
        End Sub

    End Class

End Namespace

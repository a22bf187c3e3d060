Imports System.IO
Imports IxdeRa
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' The lab configuration form and the form for a result added by hand, as the program opens
    ''' them; only the tests pass their activation codes.
    ''' </summary>
    Public Class LabFormsTests
        Inherits LabTestBase

        ''' <summary>
        ''' The constructor reports through lbActivated whether the code was accepted, and only "1"
        ''' does so here. The properties are set before Show, which loads them into the controls and
        ''' fills the lists from the offer file in lsCentral.
        ''' </summary>
        Private Function OpenConfiguratie(ByVal lsCentral As String, ByVal lsActivatie As String) As frmConfiguratieLaboratorium
            Dim lbActivated As Boolean
            Dim loForm As New frmConfiguratieLaboratorium(lsActivatie, lbActivated, lsCentral, "")
            Assert.Equal(lsActivatie = "1", lbActivated)
            With loForm
                .SoftwareNaam = "TelneVio"
                .Naam = "LabA"
                .NaamRapport = "Lab A rapport"
                .Adres = "Dorpsstraat1"
                .Plaatsnaam = "Utrecht"
                .DefaultLabo = "0"
                .Klantcode = "K1"
                .Aanbodbestand = "AanbodBestandLabA.xml"
                .UrgentieStandaard = "2"
                .AnalyseStandaard = "ASB"
                .CommunicatieMethode = "1"
                ' The test that uses the Test button replaces this path with the path to its own
                ' server folder.
                .FTPPath = "ftp://127.0.0.1:21021/Aanbod"
                .FTPUser = LabUser
                .FTPPassword = LabPassword
                .FTPAddUserToPath = "0"
                .Show()
            End With
            Return loForm
        End Function

        <Fact>
        Public Sub ConfigurationFormSavesItsFields()
            Dim lsCentral As String = Folder("central")
            File.WriteAllText(lsCentral & "AanbodBestandLabA.xml",
                "<aanbod><urgentieCode urgentieCode=""1"" waarde=""Spoed"" /><urgentieCode urgentieCode=""2"" waarde=""Normaal"" />" &
                "<testCode Id=""1"" code=""ASB"" omschrijving=""Asbest"" /><testCode Id=""2"" code=""LUCHT"" omschrijving=""Lucht"" /></aanbod>")
            ' The offer file has to exist before the form opens, because the urgency and analysis
            ' lists are filled from it on Show.
            Dim loForm As frmConfiguratieLaboratorium = OpenConfiguratie(lsCentral, "1")

            ' The stored values are shown, the lists come from the offer file.
            Assert.Equal("LabA", loForm.NaamTextBox.Text)
            ' CommunicatieMethode "1" is shown as the FTP radio button.
            Assert.True(loForm.FtpTechniqueRadio.Checked)
            ' The urgency list holds the urgentieCode attributes, not the waarde texts.
            Assert.Equal({"1", "2"}, loForm.UrgentieComboBox.Items.Cast(Of String).ToArray)
            Assert.Equal("2", loForm.UrgentieComboBox.Text)
            Assert.Equal("ASB", loForm.AnalyseComboBox.Text)

            ' A missing customer code is reported, and nothing is saved.
            loForm.KlantcodeTextBox.Text = ""
            loForm.OkButton.PerformClick()
            Assert.Equal({"Vul verplicht klantcode op"}, Meldingen)
            ' The failed check leaves the stored property at its old value.
            Assert.Equal("K1", loForm.Klantcode)

            ' The name is saved without its space and comes back as "LabB".
            loForm.NaamTextBox.Text = "Lab B"
            loForm.KlantcodeTextBox.Text = "K2"
            loForm.AnalyseComboBox.Text = "LUCHT"
            loForm.NawReportCheckBox.Checked = True
            loForm.SftpTechniqueRadio.Checked = True
            loForm.FtpPathTextBox.Text = SftpServer
            ' The fingerprint is entered without spaces, and the save still succeeds.
            loForm.FtpFingerprintTextBox.Text = SftpFingerprint().Replace(" ", "")
            loForm.OkButton.PerformClick()

            ' The one message left is the earlier customer-code message, so this save added none.
            Assert.Single(Meldingen)
            Assert.Equal("OK", loForm.GetResult.Result)
            Assert.False(loForm.Visible)
            Assert.Equal("LabB", loForm.Naam)
            Assert.Equal("K2", loForm.Klantcode)
            Assert.Equal("LUCHT", loForm.AnalyseStandaard)
            ' After this save DefaultLabo reads "1", where it was "0" before. The SFTP choice is
            ' stored as CommunicatieMethode "2".
            Assert.Equal("1", loForm.DefaultLabo)
            Assert.Equal("2", loForm.CommunicatieMethode)
            Assert.Equal(SftpServer, loForm.FTPPath)
            ' The offer file name is not changed by the save.
            Assert.Equal("AanbodBestandLabA.xml", loForm.Aanbodbestand)
        End Sub

        <Fact>
        Public Sub ConfigurationFormTestButtonFetchesTheOfferFile()
            Dim lsCentral As String = Folder("central")
            PutOnServer("Aanbod/" & msId & "/AanbodBestandLabA.xml", "<aanbod><urgentieCode urgentieCode=""3"" waarde=""Later"" /></aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            Dim loForm As frmConfiguratieLaboratorium = OpenConfiguratie(lsCentral, "1")
            loForm.FtpPathTextBox.Text = FtpRoot & "Aanbod/" & msId

            ' The button downloads the file into lsCentral and shows the server time, formatted
            ' yyyyMMddHHmmss. It then refills the urgency list from the new file, which holds only
            ' code "3".
            loForm.TestFtpButton.PerformClick()

            Assert.Equal({"Het aanbodbestand is opgehaald."}, Meldingen)
            Assert.True(File.Exists(lsCentral & "AanbodBestandLabA.xml"))
            Assert.Equal("20240305140709", loForm.AanbodbestandDateTimeTextBox.Text)
            Assert.Equal({"3"}, loForm.UrgentieComboBox.Items.Cast(Of String).ToArray)
            loForm.Close()
        End Sub

        <Fact>
        Public Sub ConfigurationFormWithoutActivationClosesAtOnce()
            ' With "X" the form is not activated. Show hides it again at once, and the result is
            ' "NOK".
            Dim loForm As frmConfiguratieLaboratorium = OpenConfiguratie(Folder("central"), "X")
            Assert.Equal("NOK", loForm.GetResult.Result)
            Assert.False(loForm.Visible)
        End Sub

        <Fact>
        Public Sub ResultFormOpensOnlyWhenActivated()
            Dim lbActivated As Boolean
            ' This code sets lbActivated to True. The form then stays visible after Show and
            ' reports that it is activated.
            Dim loForm As New AddResultManually("<ACTIVATION_CODE>", lbActivated, Folder("central"))
            Assert.True(lbActivated)
            loForm.Show()
            Assert.Equal("Application is activated !!", loForm.GetResult.Result)
            Assert.True(loForm.Visible)
            Assert.Equal(Color.FromArgb(-10281), loForm.TextBox1.BackColor)
            loForm.Close()

            ' An empty code leaves the form hidden after Show, and it reports that it is not
            ' activated.
            loForm = New AddResultManually("", lbActivated, Folder("central"))
            Assert.False(lbActivated)
            loForm.Show()
            Assert.Equal("Application is not activated !!", loForm.GetResult.Result)
            Assert.False(loForm.Visible)
        End Sub

        <Fact>
        Public Sub ResultTypedByHandIsKeptForTheResultsFile()
            Dim lbActivated As Boolean
            Dim loForm As New AddResultManually("<ACTIVATION_CODE>", lbActivated, Folder("central"))
            loForm.Show()
            loForm.TextBox1.Text = "P1-handmatig.xml"
            loForm.DateTimePicker1.Value = New Date(2024, 3, 5)
            loForm.ComboBox2.Text = "LabA"
            ' The choices the lab's offer gives.
            loForm.DataGridViewTextBoxColumn13.Items.Add("Aangetoond")
            loForm.DataGridViewTextBoxColumn14.Items.Add("Chrysotiel")
            ' The cell order is status, analysis name, component code, measured value, and the
            ' file read back has the same values under those element names.
            loForm.DataGridView2.Rows.Add("Aangetoond", "Chrysotiel", "101", "2-5%")
            ' Saving hides the form and keeps the project and results in GetResult.
            loForm.tstrpSave.PerformClick()
            Assert.False(loForm.Visible)

            Dim loKept As AddResultManually.ConfiguratieResult = loForm.GetResult
            Assert.Equal({"OK", "LabA"}, {loKept.Result, loKept.Laboratorium})
            Dim loWriter As New AnalyseResultaten With {.Activation = "IXDERA-ANALYSERESULTATEN-7M3Q-R9T2"}
            ' The monster array follows the writer's layout from index 1, with one monster linked
            ' to project 1.
            Dim loMonster() As AnalyseResultaten.DefAnalysemonsters = {Nothing, New AnalyseResultaten.DefAnalysemonsters With {.AnlMons = "M1", .IndexKoppelAnalyseprojecten = 1}}
            Assert.Equal("okay", loWriter.SchrijfXMLAnalyseresultaten(loKept.Analyseproject, 1, loMonster, loKept.AantalResultaten, loKept.Analyseresultaten, msTemp & "P1.xml", Asbestos.AsbestosFunctionsTests.SampleConfig("AnalyseResultaten.xsd")))
            Dim loXml As XElement = XElement.Load(msTemp & "P1.xml")
            ' The file name typed by hand and the picked date, written as yyyy-MM-dd, end up in
            ' the project element.
            Assert.Equal({"P1-handmatig.xml", "2024-03-05"}, {loXml.Element("Analyseproject").Element("Bestandsnaam").Value, loXml.Element("Analyseproject").Element("DatumOntvangstLabOpdracht").Value})
            Dim loRes As XElement = loXml.Element("Analyseresultaat")
            Assert.Equal({"Aangetoond", "Chrysotiel", "101", "2-5%"}, {"Status", "AnalyseNaam", "Componentcode", "Meetwaarde"}.Select(Function(n) loRes.Element(n).Value).ToArray)
        End Sub

    End Class

End Namespace

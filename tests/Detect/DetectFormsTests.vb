Imports System.IO
Imports DalneRia
Imports Xunit

Namespace Detect

    ''' <summary>
    ''' The Détect lab configuration form as the program opens it (012 Configuratie.7), with its
    ''' "test web service" button against the stand-in, the order form, and the validation of a Détect lab setup.
    ''' </summary>
    <Collection("Forms")>
    Public Class DetectFormsTests
        Inherits DetectServiceBase

        ' The setup file, its lab sections and keys, as ValidatieDetect spells them.
        Private Shared ReadOnly msSetup As String = Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105)
        Private Shared ReadOnly msLab As String = Chr(76) & Chr(97) & Chr(98) & Chr(111) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) & Chr(105) & Chr(117) & Chr(109)
        Private Shared ReadOnly msKeyLab As String = Chr(71) & Chr(108) & Chr(111) & Chr(98) & Chr(97) & Chr(108) & Chr(49)
        Private Shared ReadOnly msKeyLocatie As String = Chr(76) & Chr(111) & Chr(99) & Chr(97) & Chr(116) & Chr(105) & Chr(101)
        Private Shared ReadOnly msKeyMateriaal As String = Chr(77) & Chr(97) & Chr(116) & Chr(101) & Chr(114) & Chr(105) & Chr(97) & Chr(108)

        Private Function OpenConfiguratie(ByVal lsActivation As String) As frmConfiguratieLaboratoriumDetect
            Dim loForm As New frmConfiguratieLaboratoriumDetect
            With loForm
                .Activation = lsActivation
                .SoftwareNaam = "TelneVio"
                .ConfigCentraal = msTemp
                .Naam = "Detect Lab"
                .NaamRapport = "Detect rapport"
                .Adres = "Laan 2"
                .Postcode = "1234 AB"
                .Plaatsnaam = "Delft"
                .DefaultLabo = "0"
                .WebserviceUser = LabUser
                .WebservicePassword = LabPassword
                .NamenLabsGebruikt = ""
                .RemoteAddressActive = Address
                .Show()
            End With
            Return loForm
        End Function

        ''' <summary>
        ''' The button asks the lab for the results of a fixed request id, which is one of the
        ''' part's hidden strings; here that text is no request id, so the button says so and
        ''' nothing is sent to the lab.
        ''' </summary>
        <Fact>
        Public Sub TestButtonReportsWhatStopsItsCall()
            Dim loForm As frmConfiguratieLaboratoriumDetect = OpenConfiguratie(Localization.ModuleLoader.GetStringById(19080))
            Assert.True(loForm.Visible)
            Assert.Equal("Detect Lab", loForm.txtNaam.Text)
            Assert.Equal(LabUser, loForm.txtWebserviceUser.Text)
            Assert.True(loForm.btnTestWebservice.Enabled)

            loForm.btnTestWebservice.PerformClick()
            Windows.Forms.Application.DoEvents()

            Assert.Single(Meldingen)
            Assert.Contains(Localization.ModuleLoader.GetStringById(19596), Meldingen(0))
            Assert.Empty(Service.Aanvragen)
            loForm.Close()
        End Sub

        <Fact>
        Public Sub ConfigurationFormWithoutActivationClosesAtOnce()
            Dim loForm As frmConfiguratieLaboratoriumDetect = OpenConfiguratie("ACTIVATION_KEY_PLACEHOLDER")
            Assert.Equal(Localization.ModuleLoader.GetStringById(19140), loForm.GetResult.Result)
            Assert.False(loForm.Visible)
            Assert.Empty(Meldingen)
        End Sub

        ' The records the program hands the order form, fields split on Chr(0): a sample (index, type, code and
        ' date in fields 2, 3, 4 and 13), and the rooms and sources it was taken from (linked by the index in field 38).
        Private Shared Function Record(ByVal ParamArray lsVelden() As String) As String
            Return String.Join(Chr(0), lsVelden)
        End Function

        ' A pick in one of the grid's combo boxes, as the user makes it.
        Private Shared Sub Kies(ByVal loGrid As Windows.Forms.DataGridView, ByVal liRij As Integer, ByVal lsKolom As String, ByVal lsWaarde As String)
            loGrid.CurrentCell = loGrid.Rows(liRij).Cells(lsKolom)
            loGrid.BeginEdit(True)
            CType(loGrid.EditingControl, Windows.Forms.ComboBox).SelectedItem = lsWaarde
            loGrid.EndEdit()
        End Sub

        ''' <summary>
        ''' An order made in the order form through its controls, for the lab of the lab information file
        ''' (LaboratoriumLogin.ini as 012 writes it). The form builds the request with both samples and
        ''' writes it beside the project, but the lab link it makes (CommunicatieDetect) gets its activation
        ''' code from a hidden string, which stays a number: the link refuses and nothing reaches the lab.
        ''' </summary>
        <Fact>
        Public Sub OrderMadeInTheFormIsWrittenButItsLabLinkKeepsItsActivation()
            Dim loLabs As New RALVORIA.General.iniFile(msTemp & "LaboratoriumLogin.ini")
            loLabs.WriteString("Laboratorium2", "Naam", "Detect Lab")
            loLabs.WriteString("Laboratorium2", "FTPUser", LabUser)
            loLabs.WriteString("Laboratorium2", "FTPPassword", LabPassword)
            Dim loForm As New frmLabOpdrachtDetect
            With loForm
                .Activation = "Active"
                .RemoteAddressActive = Address
                .DirConfigCentraal = msTemp
                .BestandLaboratoriumInformatie = msTemp & "LaboratoriumLogin.ini"
                .IndexLaboActief = 2
                .ConfigBestand = msTemp & "Velsavia.ini"
                .DirProjectAktueel = msTemp
                .ProjectCode = "P30" : .ProjectNaam = "Kantoor" : .ProjectAdres = "Dorpsstraat 1" : .ProjectPlaats = "Utrecht"
                .BeschikbareMonsters = Record("", "1", "", "M1", "", "", "", "", "", "", "", "", "05-03-2024")
                .BeschikbareMonsters = Record("", "2", "", "M2")
                .RuimteBronnen = Record("TRANSPORTMANIFEST", "Kelder") & New String(Chr(0), 36) & "0"
                .RuimteBronnen = Record("", "Golfplaat", "", "", "", "Kees") & New String(Chr(0), 32) & "1"
                .RuimteBronnen = Record("TRANSPORTMANIFEST", "Zolder") & New String(Chr(0), 36) & "0"
                .RuimteBronnen = Record("", "Kit") & New String(Chr(0), 36) & "2"
            End With
            ' The form's own general functions check the e-mail addresses; only the test gives them their code.
            GetType(frmLabOpdrachtDetect).GetField("_commonModule", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(loForm).Activation = "Mimer"
            loForm.Show()
            Assert.Equal("Detect Lab", loForm.GetLabel14.Text)
            Assert.False(loForm.GetStartButton.Enabled)

            ' The required contact fields open the samples tab.
            loForm.GetInputTextBox.Text = "Jansen" : loForm.GetPathTextBox.Text = "jansen@example.nl" : loForm.GetLogTextBox.Text = "030-1234567"
            loForm.GetTextBox7.Text = "Pietersen" : loForm.GetTextBox6.Text = "pietersen@example.nl" : loForm.GetTextBox5.Text = "030-7654321"
            loForm.GetStartButton.PerformClick()
            Assert.Same(loForm.GetSettingsTab, loForm.GetMainTabs.SelectedTab)

            ' Each sample picked in a new row, with the analysis asked for.
            Dim loGrid As Windows.Forms.DataGridView = loForm.GetResultsGrid
            For liRij As Integer = 0 To 1
                Kies(loGrid, liRij, "Monstercode", "M" & (liRij + 1).ToString)
                Kies(loGrid, liRij, "isARS", "NEN5896Materiaal")
            Next
            loForm.GetOkButton.PerformClick()
            Assert.True(loForm.IsDisposed)
            Assert.Empty(Service.Aanvragen)
            Assert.Empty(Meldingen)

            Dim loResult As frmLabOpdrachtDetect.OpdrachtResult = loForm.GetResult(1)
            Assert.Equal(Localization.ModuleLoader.GetStringById(31172), loResult.Result)
            Dim lsOrder() As String = File.ReadAllLines(loResult.BestandsLocatie & loResult.Bestandsnaam)
            Assert.Equal({loResult.IDOpdracht, "P30", "Dorpsstraat 1", "Utrecht"}, lsOrder.Take(4))
            Assert.Equal({"", "", "Jansen", "jansen@example.nl", "030-1234567", "", "", "Pietersen", "pietersen@example.nl", "030-7654321"}, lsOrder.Skip(5).Take(10))
            Assert.Equal("Kees", lsOrder(16))
            ' The analysis, the number of samples, then each sample's room, code and source.
            Assert.Equal({"NEN5896Materiaal", "2", "Kelder", "M1", "Golfplaat", "Zolder", "M2", "Kit"},
                         lsOrder.SkipWhile(Function(lsRegel) lsRegel <> "NEN5896Materiaal").Where(Function(lsRegel) lsRegel <> ""))
        End Sub

        Private Function Valideer(ByRef lsMonsters() As String, ByRef liNrMonsters As Integer, ByVal lsFlds() As String, Optional ByVal ls14Records() As String = Nothing) As String
            Dim lsFile As String = "", lsNaam As String = "", lsFunctie As String = "", lsEmail As String = "", lsTelefoon As String = ""
            Dim liMonsterIndex As Integer
            Return New ValidatieDetect().ValideerDetect(msTemp & "config/", msTemp, lsFile, "TelneVio", lsMonsters, liNrMonsters,
                                                        If(ls14Records Is Nothing, 0, ls14Records.Length - 1), ls14Records, lsFlds.Length - 1, {"", "MONSTER"}, lsFlds,
                                                        lsNaam, lsFunctie, lsEmail, lsTelefoon, liMonsterIndex, 1, {0, 2}, 2)
        End Function

        Private Sub Setup(ByVal lsMateriaal As String)
            Directory.CreateDirectory(msTemp & "config")
            Dim loIni As New RALVORIA.General.iniFile(msTemp & "config/" & msSetup)
            loIni.WriteString(msLab & "1", msKeyLab, "LAB1")
            loIni.WriteString(msLab & "2", msKeyLab, "DET2")
            loIni.WriteString(msLab & "2", msKeyLocatie, "Kelder")
            loIni.WriteString(msLab & "2", msKeyMateriaal, lsMateriaal)
        End Sub

        <Fact>
        Public Sub GoodDetectSetupBuildsTheSamples()
            Setup("Golfplaat")
            Dim lsRecord As String = String.Join(Chr(0), Enumerable.Range(1, 37).Select(Function(i) "v" & i.ToString)).Replace("v10" & Chr(0), "M1_a" & Chr(0))
            Dim lsMonsters() As String = Nothing, liNrMonsters As Integer = 0

            Assert.Equal(Chr(79) & Chr(75), Valideer(lsMonsters, liNrMonsters, {"", lsRecord}))

            ' One record for the sample of the inventory line, numbered in the list and in this run.
            Assert.Equal(1, liNrMonsters)
            Assert.Equal("Sv37v20M1*a" & vbTab & "1" & vbTab & "v21" & vbTab & "v24" & vbTab & "v6" & vbTab & vbTab & vbTab & vbTab & vbTab & "1", lsMonsters(1))

            ' Records read earlier are taken over instead, all but those of the marked kind.
            liNrMonsters = 0
            Dim lsMarked As String = "a" & Chr(0) & "b" & Chr(0) & Chr(84) & Chr(79) & Chr(77) & "1"
            Assert.Equal(Chr(79) & Chr(75), Valideer(lsMonsters, liNrMonsters, {"", lsRecord}, {"", "a" & Chr(0) & "b" & Chr(0) & "c", lsMarked}))
            Assert.Equal({Nothing, "a" & Chr(0) & "b" & Chr(0) & "c"}, lsMonsters)
        End Sub

        <Fact>
        Public Sub BadDetectSetupIsRefusedWithItsReason()
            Dim lsMonsters() As String = Nothing, liNrMonsters As Integer = 0
            Dim lsRecord As String = "a" & Chr(0) & "b"

            ' No setup file in the config folder nor in the central one.
            Dim lsFout As String = Valideer(lsMonsters, liNrMonsters, {"", lsRecord})
            Assert.Equal(Utilities.FileTransferHelpers.Entries(22), lsFout)

            ' The Détect lab in use lacks its material.
            Setup("")
            lsFout = Valideer(lsMonsters, liNrMonsters, {"", lsRecord})
            Assert.StartsWith(Utilities.FileTransferHelpers.Entries(23), lsFout)
            Assert.Contains("[DET2]", lsFout)
            Assert.EndsWith(Utilities.FileTransferHelpers.Entries(24), lsFout)

            ' A good setup, but no inventory data to make samples of.
            Setup("Golfplaat")
            lsFout = Valideer(lsMonsters, liNrMonsters, {"", ""})
            Assert.Equal(Utilities.FileTransferHelpers.Entries(26), lsFout)
            Assert.Equal(0, liNrMonsters)
            Assert.Empty(Meldingen)
        End Sub

    End Class

End Namespace

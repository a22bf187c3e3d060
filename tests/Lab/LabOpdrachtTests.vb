Imports System.IO
Imports IxdeRa
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' A lab order made in the order form: its send button writes the order XML and sends it to the
    ''' lab's FTP or SFTP server, as the lab's section of its information file says.
    ''' </summary>
    <Collection("TelneVio")>
    Public Class LabOpdrachtTests
        Inherits LabTestBase

        ' Only a test passes the form's activation code.
        Private Const Activatie As String = "X21MV9878Y9E12346821321385491359V8  Valdato Opdrachtverlening"

        ''' <summary>
        ''' The order form for lab 1 of an information file (its package, code list, order schema
        ''' and, in [Laboratorium1], its server), offering two samples of project P1.
        ''' </summary>
        Private Function LoadedForm(ByVal lsServer As String) As frmLabOpdracht
            Dim lsConfig As String = Folder("config")
            File.WriteAllText(lsConfig & "LaboratoriumLogin.ini", LabPakket(lsConfig) &
                "[Laboratorium1]" & vbLf & lsServer & vbLf & "FTPUser=" & LabUser & vbLf & "FTPPassword=" & LabPassword & vbLf)

            Dim lbActivated As Boolean
            Dim loForm As New frmLabOpdracht(Activatie, lbActivated, lsConfig, Folder("comm"))
            Assert.True(lbActivated)
            With loForm
                .BestandLaboratoriumInformatie = lsConfig & "LaboratoriumLogin.ini"
                .DirProjectWerk = Folder("werk")
                .DirProjectAktueel = Folder("project")
                .OpslaanNietVerzondenOpdrachten = msTemp & "Niet verzonden opdrachten/"
                .StatusCorrectVerzonden = "Verzonden"
                .StatusWelAangemaaktNietVeronden = "Niet verzonden"
                .ProjectCode = "P1"
                .ProjectNaam = "Kantoor Dorpsstraat"
                .ContactpersoonNaam = "Jansen"
                .BeschikbareMonsters = "07|1|S|M1"
                .BeschikbareMonsters = "07|2|S|M2"
                .Show()
            End With
            Return loForm
        End Function

        ''' <summary>
        ''' Sends the order that the form offers and returns the samples of the order file it left in
        ''' the lab's folder lsMap.
        ''' </summary>
        Private Function Verzend(ByVal loForm As frmLabOpdracht, ByVal lsMap As String) As String()
            Assert.Equal("K42", loForm.GetDetailLabel().Text)
            Assert.True(loForm.GetSaveButton().Enabled)
            loForm.GetSaveButton().PerformClick()
            Assert.Empty(Meldingen)
            Assert.Equal("Verzonden", loForm.GetResult.Status)
            Dim loXml As XDocument = XDocument.Parse(File.ReadAllText(LabFolder & lsMap & loForm.GetResult.Bestandsnaam))
            Return loXml.Root.Elements.Where(Function(e) e.Name.LocalName = "data_onderzoek").Select(Function(e) e.Elements.First(Function(c) c.Name.LocalName = "s_naamClient").Value).ToArray
        End Function

        <Fact>
        Public Sub OrderMadeInTheFormGoesToTheLabsFtpAndSftpServer()
            PutOnServer("Opdrachten/" & msId & "/" & LabUser & "/.keep", "", Date.UtcNow)
            Dim loForm As frmLabOpdracht = LoadedForm("CommunicatieMethode=1" & vbLf & "FTPPath=" & FtpRoot & "Opdrachten/" & msId & "/")
            Assert.Equal({"M1", "M2"}, Verzend(loForm, "Opdrachten/" & msId & "/" & LabUser & "/"))

            PutOnServer("Requests/" & LabUser & "/.keep", "", Date.UtcNow)
            loForm = LoadedForm("CommunicatieMethode=2" & vbLf & "FTPPath=" & SftpServer & vbLf & "FTPFingerprint=" & SftpFingerprint())
            Assert.Equal({"M1", "M2"}, Verzend(loForm, "Requests/" & LabUser & "/"))
            File.Delete(LabFolder & "Requests/" & LabUser & "/" & loForm.GetResult.Bestandsnaam)
        End Sub

        <Fact>
        Public Sub OrderThatCannotBeSentWaitsForTheResend()
            ' The sender's folder is not on the server yet, so the upload fails.
            Dim loForm As frmLabOpdracht = LoadedForm("CommunicatieMethode=1" & vbLf & "FTPPath=" & FtpRoot & "Opdrachten/" & msId & "/")
            loForm.GetSaveButton().PerformClick()
            Assert.Equal("Niet verzonden", loForm.GetResult.Status)
            Dim lsWacht As String = msTemp & "Niet verzonden opdrachten/O_P1_" & loForm.GetResult.IDOpdracht & "_K42"
            Assert.True(File.Exists(lsWacht & ".OINF"))

            ' Resent from the list of waiting orders once the folder is there, as the program's
            ' lab information file says.
            PutOnServer("Opdrachten/" & msId & "/.keep", "", Date.UtcNow)
            TelneVio.gsDirConfigCentraal = msTemp
            TelneVio.gsDirConfig = Folder("config")
            Assert.Equal("OK", TelneVio.OpnieuwVerzendenLabopdracht("17|||" & loForm.GetResult.IDOpdracht & "|K42", "P1"))
            Assert.Equal(File.ReadAllText(loForm.GetResult.BestandsLocatie & loForm.GetResult.Bestandsnaam), File.ReadAllText(LabFolder & "Opdrachten/" & msId & "/O_P1_" & loForm.GetResult.IDOpdracht & "_K42.XML"))
            Assert.False(File.Exists(lsWacht & ".OINF"))
        End Sub

    End Class

End Namespace

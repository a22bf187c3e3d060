Imports System.IO
Imports IxdeRa
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' A lab order: the order form writes the order XML, which goes to the lab's folder on its FTP
    ''' or SFTP server, as the form's send step does.
    ''' </summary>
    Public Class LabOpdrachtTests
        Inherits LabTestBase

        ' Only a test passes the form's activation code.
        Private Const Activatie As String = "X21MV9878Y9E12346821321385491359V8  Valdato Opdrachtverlening"

        ''' <summary>
        ''' The order form, loaded for a lab whose information file names the order schema.
        ''' </summary>
        Private Function LoadedForm(ByVal lsWork As String) As frmLabOpdracht
            Dim lsConfig As String = Folder("config")
            File.Copy(Asbestos.AsbestosFunctionsTests.SampleConfig("LaboratoriumCommunicatie_1.schema"), lsConfig & "LaboratoriumCommunicatie_1.schema")
            Dim loIni As New RALVORIA.General.iniFile(lsConfig & "Lab.ini")
            loIni.WriteString("\LaboratoriumCommunicatie_1", "#01.schema", lsConfig.TrimEnd("/"c) & "\LaboratoriumCommunicatie_1.schema")
            loIni.WriteString("Pakket1", "Naam", "Standaard")

            Dim lbActivated As Boolean
            Dim loForm As New frmLabOpdracht(Activatie, lbActivated, lsConfig, Folder("comm"))
            Assert.True(lbActivated)
            With loForm
                .BestandLaboratoriumInformatie = lsConfig & "Lab.ini"
                .DirProjectWerk = lsWork
                .DirProjectAktueel = Folder("project")
                .ProjectCode = "P1"
                .ProjectNaam = "Kantoor Dorpsstraat"
                .ContactpersoonNaam = "Jansen"
                .ContactpersoonEmail = "jansen@example.nl"
                .Show()
            End With
            Return loForm
        End Function

        <Fact>
        Public Sub OrderXmlIsWrittenAndUploadedWithItsSizeChecked()
            Dim lsWork As String = Folder("werk")
            Dim loForm As frmLabOpdracht = LoadedForm(lsWork)
            Assert.Equal("Standaard", loForm.GetCategoryComboBox().Text)
            ' The customer code, which the lab's code list gives.
            loForm.GetDetailLabel().Text = "K42"

            Dim lsFile As String = "", lsId As String = "", lsMonsters As String = "", lsIndexen As String = "", lsRuw As String = ""
            Assert.Equal("OK", loForm.MaakOpdrachtXML(1, "P1", "Kantoor Dorpsstraat", lsFile, lsId, lsMonsters, lsIndexen, lsRuw))
            loForm.Close()
            Assert.Equal("Laboratoriumcommunicatie-173P1#" & lsId & "#K42#5-Opdracht.xml", lsFile)
            Dim loXml As XDocument = XDocument.Load(lsWork & lsFile)
            Dim loOrder As XElement = loXml.Root.Elements.First(Function(e) e.Name.LocalName = "data_opdracht")
            Assert.Equal("LaboratoriumCommunicatie", loXml.Root.Name.LocalName)
            Assert.Equal(lsId, loOrder.Elements.First(Function(e) e.Name.LocalName = "l_labId").Value)
            Assert.Equal("P1", loOrder.Elements.First(Function(e) e.Name.LocalName = "s_projectNummer").Value)
            Assert.Equal("Jansen", loOrder.Elements.First(Function(e) e.Name.LocalName = "s_product").Value)
            Assert.Equal("jansen@example.nl", loOrder.Elements.First(Function(e) e.Name.LocalName = "s_contactPersoon").Value)

            ' The sender's folder is looked for on the server, then the order goes into it.
            PutOnServer("Opdrachten/" & msId & "/.keep", "", Date.UtcNow)
            Dim loCom As New Communicatie
            Dim liNr As Integer, lsList() As String = Nothing
            Assert.Equal("", loCom.FTPGetDirectoryList(FtpRoot & "Opdrachten/", "", LabUser, LabPassword, "FTP", "", liNr, lsList, ""))
            Assert.Contains(msId, lsList)

            Dim lsUri As String = FtpRoot & "Opdrachten/" & msId & "/" & Uri.EscapeDataString(lsFile)
            Dim liSize As Long = New FileInfo(lsWork & lsFile).Length
            Assert.Equal("Controle: geslaagd / FTP bestand: " & liSize & " Grote origineel bestand: " & liSize,
                         loCom.FTPUploadFile(lsWork & lsFile, lsUri, FtpRoot, LabUser, LabPassword, "FTP", "", Folder("central")))
            Assert.Equal(File.ReadAllBytes(lsWork & lsFile), File.ReadAllBytes(LabFolder & "Opdrachten/" & msId & "/" & lsFile))

            ' A refused login sends nothing.
            Assert.Equal("Geen verbinding FTP: ", loCom.FTPUploadFile(lsWork & lsFile, lsUri & ".2", FtpRoot, LabUser, "fout", "FTP", "", Folder("central")))
            Assert.False(File.Exists(LabFolder & "Opdrachten/" & msId & "/" & lsFile & ".2"))
        End Sub

        <Fact>
        Public Sub OrderGoesOverSftpIntoTheSendersFolder()
            Dim lsWork As String = Folder("werk")
            File.WriteAllText(lsWork & "order#1#5-Opdracht.xml", "<LaboratoriumCommunicatie />")
            PutOnServer("Opdrachten/" & msId & "/.keep", "", Date.UtcNow)
            Dim loCom As New Communicatie
            Dim liNr As Integer, lsList() As String = Nothing

            Assert.Equal("", loCom.FTPGetDirectoryList("", SftpServer, LabUser, LabPassword, "winscp", SftpFingerprint(), liNr, lsList, "/Opdrachten/"))
            Assert.Contains(msId, lsList)
            Assert.StartsWith("Controle: geslaagd",
                              loCom.FTPUploadFile(lsWork & "order#1#5-Opdracht.xml", "/Opdrachten/" & msId & "/", SftpServer, LabUser, LabPassword, "winscp", SftpFingerprint(), Folder("central")))
            Assert.Equal("<LaboratoriumCommunicatie />", File.ReadAllText(LabFolder & "Opdrachten/" & msId & "/order#1#5-Opdracht.xml"))

            ' A wrong host key stops the upload.
            Assert.StartsWith("Geen verbinding SFTP", loCom.FTPUploadFile(lsWork & "order#1#5-Opdracht.xml", "/Opdrachten/" & msId & "/", SftpServer, LabUser, LabPassword, "winscp", "ssh-ed25519 255 x", Folder("central")))
        End Sub

    End Class

End Namespace

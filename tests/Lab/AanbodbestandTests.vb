Imports System.IO
Imports IxdeRa
Imports TelneVio
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' Fetching a lab's offer file (HaalAanbodBestandOp) from its FTP and SFTP server.
    ''' </summary>
    Public Class AanbodbestandTests
        Inherits LabTestBase

        ''' <summary>
        ''' Builds an Aanbodbestand that puts the central and user configuration folders in the same
        ''' test folder, so the fetched file is read back from lsCentral. An empty stamp means no
        ''' server time has been recorded yet. The server string and technique are the only settings
        ''' that differ between the FTP and SFTP cases.
        ''' </summary>
        Private Function NewAanbodbestand(ByVal lsCentral As String, ByVal lsServer As String, ByVal lsTechnique As String) As Aanbodbestand
            Dim loAanbod As New Aanbodbestand
            With loAanbod
                .Laboratoriumnaam = "Lab"
                .DirConfigCentraal = lsCentral
                .DirConfig = lsCentral
                .AanbodBestand = "AanbodBestandLab.xml"
                .AanbodBestandDateTimeStamp = ""
                .FTPServer = lsServer
                .FTPUser = LabUser
                .FTPPassword = LabPassword
                .FTPTechnique = lsTechnique
                .FTPFingerprint = SftpFingerprint()
                .FTPAddUserNameToPath = "N"
            End With
            Return loAanbod
        End Function

        <Fact>
        Public Sub OfferFileFromFtpIsFetchedOnceUntilTheServerHasANewerOne()
            Dim lsCentral As String = Folder("central")
            ' The server file's modification time becomes the stamp. 5 March 2024 14:07:09 is read
            ' back as "20240305140709", in yyyyMMddHHmmss form.
            PutOnServer("Aanbod/" & msId & "/AanbodBestandLab.xml", "<aanbod>1</aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            Dim loAanbod As Aanbodbestand = NewAanbodbestand(lsCentral, FtpRoot & "Aanbod/" & msId & "/", "FTP")

            ' The stamp is still empty, so this call downloads the file and records the server
            ' time.
            Assert.Equal("OK", loAanbod.HaalAanbodBestandOp("CHECK"))
            Assert.Equal("<aanbod>1</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xml"))
            Assert.Equal("20240305140709", loAanbod.AanbodBestandDateTimeStamp)

            ' The server time still equals the stored stamp, so nothing is downloaded and the call
            ' reports that no update was found.
            Assert.Equal("Geen updates gedetecteerd", loAanbod.HaalAanbodBestandOp("Terugkoppel"))

            ' A newer file on the server replaces the local one, which is kept as the first backup.
            PutOnServer("Aanbod/" & msId & "/AanbodBestandLab.xml", "<aanbod>2</aanbod>", New Date(2024, 4, 1, 8, 0, 0))
            ' The later server time, 20240401080000, differs from the stored stamp, so the file is
            ' downloaded again.
            Assert.Equal("OK", loAanbod.HaalAanbodBestandOp("Terugkoppel"))
            Assert.Equal("<aanbod>2</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xml"))
            ' The backup keeps the file name and changes the last letter of the extension to 1, so
            ' AanbodBestandLab.xml becomes AanbodBestandLab.xm1.
            Assert.Equal("<aanbod>1</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xm1"))
            Assert.Equal("20240401080000", loAanbod.AanbodBestandDateTimeStamp)
        End Sub

        <Fact>
        Public Sub OfferFileFromSftpIsFoundInTheUsersFolder()
            Dim lsCentral As String = Folder("central")
            ' The file goes under the lab user's own folder. The SFTP server string carries no
            ' folder, so the fetch has to look there.
            PutOnServer("Aanbod/" & LabUser & "/AanbodBestandLab.xml", "<aanbod>sftp</aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            Dim loAanbod As Aanbodbestand = NewAanbodbestand(lsCentral, SftpServer, "winscp")

            Assert.Equal("OK", loAanbod.HaalAanbodBestandOp("Terugkoppel"))
            Assert.Equal("<aanbod>sftp</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xml"))
            Assert.Equal("Geen updates gedetecteerd", loAanbod.HaalAanbodBestandOp("Terugkoppel"))

            ' A host key other than the lab's is refused, and nothing is fetched.
            loAanbod.FTPFingerprint = "ssh-ed25519 255 " & New String("A"c, 43)
            ' Clearing the stamp stops the call from ending at "no updates" before it connects. It
            ' must reach the host-key check.
            loAanbod.AanbodBestandDateTimeStamp = ""
            ' Only the start of the message is fixed, because the text that follows it can vary.
            Assert.StartsWith("Geen verbinding SFTP", loAanbod.HaalAanbodBestandOp("Terugkoppel"))
        End Sub

    End Class

    ''' <summary>
    ''' The main window fetches each FTP or SFTP lab's own offer file when it sets out the
    ''' configuration for an inspector (Hoofdmenu2, LaboratoriumLogin.ini).
    ''' </summary>
    <Collection("TelneVio")>
    Public Class AanbodbestandHoofdmenuTests
        Inherits TelneVioTests.ProgramBase

        <Fact>
        Public Sub SftpLabsOwnOfferFileIsFetchedFromTheMainWindow()
            LabTestBase.StartServers()
            ' The Guid makes the names unique in the shared server folder. The hex Guid holds no
            ' "Noord", so Replace changes only the prefix: AanbodBestandNoord<guid>.xml becomes
            ' AanbodBestandOost<guid>.xml.
            Dim lsNoord As String = "AanbodBestandNoord" & Guid.NewGuid.ToString("N") & ".xml", lsOost As String = lsNoord.Replace("Noord", "Oost")
            ' A second offer file sits beside the lab's own file, so the fetch has to pick the
            ' name given in the ini.
            LabTestBase.PutOnServer("Aanbod/" & lsOost, "<aanbod>Oost</aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            LabTestBase.PutOnServer("Aanbod/" & lsNoord, "<aanbod>Noord</aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            ' The ini lists one lab. CommunicatieMethode=2 is the value the configuration form
            ' stores when SFTP is chosen, and the file's lines are separated by vbLf.
            File.WriteAllText(gsDirConfigCentraal & "LaboratoriumLogin.ini", "[Laboratorium1]" & vbLf & "Naam=LabNoord" & vbLf & "Aanbodbestand=" & lsNoord & vbLf &
                "CommunicatieMethode=2" & vbLf & "FTPPath=" & LabTestBase.SftpServer & vbLf & "FTPUser=" & LabTestBase.LabUser & vbLf &
                "FTPPassword=" & LabTestBase.LabPassword & vbLf & "FTPFingerprint=" & LabTestBase.SftpFingerprint() & vbLf)

            ' The inspectors folder is placed under the test root before the menu item runs.
            gsDirRALVORIAServerInspectors = ProperPath(msRoot & "inspecteurs")
            Kies(Hoofdmenu(), "mnKlaarzettenConfig1")
            ' Both server files are removed right after the menu action, so the local copy checked
            ' below can only have come from that action.
            File.Delete(LabTestBase.LabFolder & "Aanbod/" & lsOost)
            File.Delete(LabTestBase.LabFolder & "Aanbod/" & lsNoord)

            Assert.Equal("<aanbod>Noord</aanbod>", File.ReadAllText(gsDirConfigCentraal & lsNoord))
            ' The fetch writes the server time back into the lab's ini section under
            ' AanbodbestandDateTimeStamp.
            Assert.Equal("20240305140709", New RALVORIA.General.iniFile(gsDirConfigCentraal & "LaboratoriumLogin.ini").GetString("Laboratorium1", "AanbodbestandDateTimeStamp", ""))
        End Sub

    End Class

End Namespace

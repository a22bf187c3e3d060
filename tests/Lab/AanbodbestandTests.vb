Imports System.IO
Imports IxdeRa
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' Fetching a lab's offer file (HaalAanbodBestandOp) from its FTP and SFTP server.
    ''' </summary>
    Public Class AanbodbestandTests
        Inherits LabTestBase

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
            PutOnServer("Aanbod/" & msId & "/AanbodBestandLab.xml", "<aanbod>1</aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            Dim loAanbod As Aanbodbestand = NewAanbodbestand(lsCentral, FtpRoot & "Aanbod/" & msId & "/", "FTP")

            Assert.Equal("OK", loAanbod.HaalAanbodBestandOp("CHECK"))
            Assert.Equal("<aanbod>1</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xml"))
            Assert.Equal("20240305140709", loAanbod.AanbodBestandDateTimeStamp)

            Assert.Equal("Geen updates gedetecteerd", loAanbod.HaalAanbodBestandOp("Terugkoppel"))

            ' A newer file on the server replaces the local one, which is kept as the first backup.
            PutOnServer("Aanbod/" & msId & "/AanbodBestandLab.xml", "<aanbod>2</aanbod>", New Date(2024, 4, 1, 8, 0, 0))
            Assert.Equal("OK", loAanbod.HaalAanbodBestandOp("Terugkoppel"))
            Assert.Equal("<aanbod>2</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xml"))
            Assert.Equal("<aanbod>1</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xm1"))
            Assert.Equal("20240401080000", loAanbod.AanbodBestandDateTimeStamp)
        End Sub

        <Fact>
        Public Sub OfferFileFromSftpIsFoundInTheUsersFolder()
            Dim lsCentral As String = Folder("central")
            For Each lsFile As String In Directory.GetFiles(LabFolder & "Aanbod", "AanbodBestand*")
                File.Delete(lsFile)
            Next
            PutOnServer("Aanbod/" & LabUser & "/AanbodBestandLab.xml", "<aanbod>sftp</aanbod>", New Date(2024, 3, 5, 14, 7, 9))
            Dim loAanbod As Aanbodbestand = NewAanbodbestand(lsCentral, SftpServer, "winscp")

            Assert.Equal("OK", loAanbod.HaalAanbodBestandOp("Terugkoppel"))
            Assert.Equal("<aanbod>sftp</aanbod>", File.ReadAllText(lsCentral & "AanbodBestandLab.xml"))
            Assert.Equal("Geen updates gedetecteerd", loAanbod.HaalAanbodBestandOp("Terugkoppel"))

            ' A host key other than the lab's is refused, and nothing is fetched.
            loAanbod.FTPFingerprint = "ssh-ed25519 255 " & New String("A"c, 43)
            loAanbod.AanbodBestandDateTimeStamp = ""
            Assert.StartsWith("Geen verbinding SFTP", loAanbod.HaalAanbodBestandOp("Terugkoppel"))
        End Sub

    End Class

End Namespace

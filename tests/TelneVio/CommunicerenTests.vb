Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>
    ''' The send/receive wizard (WizardCommuniceren) against the tablet stand-in on this machine,
    ''' which TCPconfig.dat of the central config folder points at.
    ''' </summary>
    <Collection("TelneVio")>
    Public Class CommunicerenTests
        Inherits ProgramBase

        Private ReadOnly mvTablet As TabletServer.TabletServer

        Public Sub New()
            mvTablet = New TabletServer.TabletServer(msRoot & "tablet", 0, 0)
            mvTablet.Start()
            File.WriteAllText(gsDirConfigCentraal & "TCPconfig.dat", String.Join(vbCrLf, {mvTablet.Port.ToString, mvTablet.FilePort.ToString, "127.0.0.1", "127.0.0.1", "True", "JDV", "0", "0", "0", "20"}) & vbCrLf)
            ReadTCPConfig()
        End Sub

        Public Overrides Sub Dispose()
            mvTablet.Stop()
            MyBase.Dispose()
        End Sub

        Private Function Communiceer(ByVal lsMenu As String) As String()
            Dim lsVoortgang() As String = Nothing
            WhenShown(Of WizardCommuniceren)(Sub(loForm)
                                                 If loForm.pnlSelectProject.Visible Then loForm.btnNext.PerformClick()
                                                 lsVoortgang = loForm.lstVoortgang.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
                                                 ' Mono leaves a dialog disabled when a dialog it opened hides itself (Hide) instead of closing.
                                                 loForm.Enabled = True
                                                 loForm.btnNext.PerformClick()
                                             End Sub)
            Kies(frmHoofdmenu, lsMenu)
            Return lsVoortgang
        End Function

        ''' <summary>
        ''' The selected project is packed and pushed to the tablet, which gives the inspector's
        ''' package back in the same exchange: the project is already there, so the program asks
        ''' which projects to overwrite, keeps a backup and archives the received file; the sent
        ''' project goes to the archive list.
        ''' </summary>
        <Fact>
        Public Sub ProjectGoesToTheTabletAndComesBack()
            NieuwProject("P-2024-060")
            Dim lsMap As String = CStr(frmHoofdmenu.grdvProjects.Rows(0).Cells("AsbFileLocation").Value)
            Dim lsOverschrijven() As String = Nothing
            WhenShown(Of KeuzelijstVoorSelectie)(Sub(loForm)
                                                     lsOverschrijven = loForm.lstKeuzelijst.Items.Cast(Of String).ToArray
                                                     loForm.lstKeuzelijst.SelectedIndex = 0
                                                     loForm.btnOK.PerformClick()
                                                 End Sub)

            Dim lsVoortgang() As String = Communiceer("mnProjectCommuniceren")

            Assert.Equal({"P-2024-060.ASB"}, lsOverschrijven)
            Assert.Contains(TEKST(1121), lsVoortgang)
            Assert.Contains("   > P-2024-060", lsVoortgang)
            Assert.Single(Directory.GetFiles(gsDirReceivedArchive, "*_P-2024-060.ASB"))
            Assert.Single(Directory.GetFiles(lsMap & "Backup"))
            Assert.Empty(Directory.GetFiles(mvTablet.InspectorFolder("JDV")))
            Assert.Equal({"P-2024-060"}, Codes(frmHoofdmenu.grdvInventarisatiesArchief))
            Assert.Empty(Meldingen)
        End Sub

        ''' <summary>
        ''' Klaarzetten of the configuration for an inspector (its menu item named, the inspectors'
        ''' folder that of the tablet stand-in) gives that inspector a package that the receiving
        ''' wizard applies to the central config folder.
        ''' </summary>
        <Fact>
        Public Sub ConfigurationPackageIsAppliedOnReceipt()
            Dim lsLijst As String = File.ReadAllText(gsDirConfigCentraal & "HOOFDGR.DAT")
            gsDirRALVORIAServerInspectors = ProperPath(msRoot & "tablet")
            Hoofdmenu().mnKlaarzettenConfig1.Text = "JDV"
            frmHoofdmenu.mnKlaarzettenConfig1.PerformClick()
            File.WriteAllText(gsDirConfigCentraal & "HOOFDGR.DAT", "")

            Communiceer("mnProjectCommuniceren")

            Assert.Equal(lsLijst, File.ReadAllText(gsDirConfigCentraal & "HOOFDGR.DAT"))
            Assert.Empty(Directory.GetFileSystemEntries(mvTablet.InspectorFolder("JDV")))
        End Sub

        ''' <summary>
        ''' A package and the CONFIG.ZIP in it, each zipped with its folder as an entry of its own
        ''' (here before the files), are still unpacked and applied.
        ''' </summary>
        <Fact>
        Public Sub PackageAndConfigurationZippedWithTheirFolderAreApplied()
            Dim lsLijst As String = File.ReadAllText(gsDirConfigCentraal & "HOOFDGR.DAT")
            Dim loConfig As New MemoryStream()
            Using loZip As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(loConfig)
                loZip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry("Config/"))
                loZip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry("Config/HOOFDGR.DAT"))
                Dim lbLijst() As Byte = File.ReadAllBytes(gsDirConfigCentraal & "HOOFDGR.DAT")
                loZip.Write(lbLijst, 0, lbLijst.Length)
            End Using
            Directory.CreateDirectory(mvTablet.InspectorFolder("JDV"))
            Using loZip As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(mvTablet.InspectorFolder("JDV") & "/VelsaviaCE_1.zip"))
                loZip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry("Config/"))
                loZip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry("CONFIG.ZIP"))
                Dim lbData() As Byte = loConfig.ToArray()
                loZip.Write(lbData, 0, lbData.Length)
            End Using
            File.WriteAllText(gsDirConfigCentraal & "HOOFDGR.DAT", "")

            Communiceer("mnProjectCommuniceren")

            Assert.Equal(lsLijst, File.ReadAllText(gsDirConfigCentraal & "HOOFDGR.DAT"))
        End Sub

    End Class

End Namespace

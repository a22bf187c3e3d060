Imports System.IO
Imports System.Windows.Forms
Imports RALVORIA.General
Imports TelneVio
Imports Xunit

Namespace Start

    ' The program's start (Sub Main of 012) with the sample configuration: the licence check that
    ' ends it here, and, behind it, the steps Main takes after the check up to the main window.
    <Collection("TelneVio")>
    Public Class StartTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "telnevio_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

        Public Sub New()
            CopyFolder(Path.Combine(RepoRoot(), "sample-config"), msTemp)
            For Each lsTemplate As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
                If lsTemplate.ToLower.EndsWith(".mdb") Then File.Copy(lsTemplate, msTemp & Path.GetFileName(lsTemplate), True)
            Next
            Directory.CreateDirectory(msTemp & "projecten")
            ' The test's own configuration: the folders of Velsavia.ini as absolute paths.
            File.WriteAllText(msTemp & "config" & Path.DirectorySeparatorChar & "Velsavia.ini",
                "[Directories]" & vbCrLf & "ConfigCentraal=" & msTemp & vbCrLf & "Project=" & msTemp & "projecten" & vbCrLf &
                "Database=" & msTemp & "config" & vbCrLf & "SendReceive=" & msTemp & "config" & vbCrLf & vbCrLf &
                "[Company]" & vbCrLf & "Naam=Voorbeeld Asbestinventarisatie B.V." & vbCrLf)
            Opstarten.gsDirProgram = Opstarten.ProperPath(AppDomain.CurrentDomain.BaseDirectory)
            Opstarten.gsDirConfig = Opstarten.ProperPath(msTemp & "config")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                Directory.Delete(msTemp, True)
            Catch ex As Exception
            End Try
        End Sub

        Private Shared Function RepoRoot() As String
            Dim loDir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not Directory.Exists(Path.Combine(loDir.FullName, "sample-config"))
                loDir = loDir.Parent
            End While
            Return loDir.FullName
        End Function

        Private Shared Sub CopyFolder(lsFrom As String, lsTo As String)
            Directory.CreateDirectory(lsTo)
            For Each lsFile As String In Directory.GetFiles(lsFrom)
                File.Copy(lsFile, Path.Combine(lsTo, Path.GetFileName(lsFile)))
            Next
            For Each lsDir As String In Directory.GetDirectories(lsFrom)
                CopyFolder(lsDir, Path.Combine(lsTo, Path.GetFileName(lsDir)))
            Next
        End Sub

        <Fact>
        Public Sub LicenceChecksRefuseWithoutALicence()
            Opstarten.StelDefaultsIn()
            Dim lbBBI As Boolean = True
            Opstarten.BBI(False, lbBBI)
            Assert.False(lbBBI)

            Dim lbCrypto As Boolean = True
            Opstarten.BBICryptolicensing(False, lbCrypto, "1")
            Assert.False(lbCrypto)
            Assert.Equal("", Opstarten.gsSerienumLicentie)
        End Sub

        <Fact>
        Public Sub BehindTheLicenceTheMainWindowListsTheProjectsOfTheDatabase()
            Dim liErr As Integer
            Dim lbOK As Boolean
            Opstarten.gsRALVORIAGeneral = New RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK)
            Opstarten.StelDefaultsIn()
            Opstarten.gsRALVORIAAlgemeen.Activation = "Mimer"
            Opstarten.gsDirConfigCentraal = Opstarten.ProperPath(msTemp)
            Opstarten.LAADTEKST(liErr)
            Opstarten.ReadIni("START")
            Opstarten.ReadLijsten()
            Assert.Equal(1, Opstarten.giNrInspecteurs)
            Assert.Equal("J. de Vries", Opstarten.gsInspecteurs(1))

            Opstarten.gsRALVORIAApplications = New RALVORIA.Applications.RALVORIA_Applications_Functions("LogicNPSFGV4d5ft6yu78io05454dfghrad", lbOK, Opstarten.gsDirConfigCentraal)
            Assert.True(lbOK)
            Opstarten.gsRALVORIAAsbestos = New RALVORIA.Asbestos.RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", lbOK, Opstarten.gsDirConfigCentraal, Opstarten.gsDirConfig, Opstarten.gsNameLogFile, False)
            Assert.True(lbOK)
            Assert.True(Opstarten.gsRALVORIAAsbestos.ReadInvestigationPlans(General_2017.giNrInvestigationPlans, General_2017.gsInvestigationPlan))
            Opstarten.IniFileShowHide = New iniFile(Opstarten.gsDirConfigCentraal & "ShowHide.ini")
            Opstarten.gsRALVORIAAlgemeen.ShowHideIni = Opstarten.IniFileShowHide
            Assert.True(Opstarten.ControleerMappen("START"))
            KisModule.CheckKis()
            Assert.Equal(1, KisModule.KISMODE)

            ' A project, registered in the project database as the program registers a new one.
            Database.dbSetConnection(Opstarten.gsDirDatabase & Opstarten.gsProjectDatabase)
            Assert.Equal(0, Database.CreateProjectDatabase(Opstarten.gsDirDatabase & Opstarten.gsProjectDatabase))
            Opstarten.gsProjnaam = "P-2026-001"
            Opstarten.PROJOMSCH = "Voorbeeldschool"
            Opstarten.gsDirProjectAktueel = Opstarten.gsDirProject
            Opstarten.giInvestigationPlanSelected = General_2017.giNrInvestigationPlans - 1
            Assert.Equal(0, Database.AddRecordToProjectDatabase(Opstarten.gsDirDatabase & Opstarten.gsProjectDatabase))

            Opstarten.frmHoofdmenu.Show()
            Application.DoEvents()
            Dim lbFound As Boolean = False
            For Each loRow As DataGridViewRow In Opstarten.frmHoofdmenu.grdvProjects.Rows
                If CStr(loRow.Cells("ProjectCode").Value) = "P-2026-001" Then lbFound = True
            Next
            Opstarten.frmHoofdmenu.Hide()
            Assert.True(lbFound)
        End Sub
    End Class

End Namespace

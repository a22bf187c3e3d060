Imports System.IO
Imports Xunit
Imports RALVORIA.Reporting
Imports TelneVio
Imports ResultCode = RALVORIA.Reporting.RALVORIA_Reporting_Functions.ASB2APRFile_ResultCode
Imports Mode = RALVORIA.Reporting.RALVORIA_Reporting_Functions.CreateReportASBFile_Mode
Imports StaticTables = LookupTables.StaticTables
Imports ReportHelpers = AsbestosReportTools.ReportHelpers
Imports Plans = RALVORIA.Asbestos.Investigation.AsbestosFunctionsHelper

Namespace Reporting

    ''' <summary>
    ''' A project saved by the program (RAPLINDE: rooms Stookruimte and Zolder, with the sources
    ''' Ketelisolatie, sampled as M1, and Golfplaten dak) made into a report through 003 as
    ''' Inspectie calls it, with the report module's activation code passed by the test itself.
    ''' </summary>
    Public Class ReportingFunctionsTests
        Implements IDisposable

        Private Const ReportModuleCode As String = "LIU04MN.7JK,-23K.-P(*?++1=-6I89J"
        Private Const ListName As String = "Velsavia Rapporttype Inventarisatie.lst"

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "reporting_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Private ReadOnly msConfig As String = msTemp & "config" & Path.DirectorySeparatorChar
        Private ReadOnly msCentral As String = msTemp & "central" & Path.DirectorySeparatorChar
        Private ReadOnly msASB As String = msTemp & "RAPLINDE.ASB"

        Public Sub New()
            Directory.CreateDirectory(msConfig)
            Directory.CreateDirectory(msCentral)
            File.Copy(TelneVioTests.ProgramBase.RepoFile("sample-config/OnderzoeksOpzet.ini"), msCentral & "OnderzoeksOpzet.ini")
            File.WriteAllLines(msConfig & "Reporting.ini", {"[Bedrijf]", "Naam=Inspecties BV"})
            File.WriteAllText(msCentral & ListName, "Inventarisatierapport" & Chr(16) & "Inventarisatie.dot" & vbCrLf)
            File.WriteAllLines(msCentral & "Inventarisatie.dot", {"Inventarisatierapport", "AsbestosReport.BuildReport", "BuildReport5" & Chr(16) & "Projectgegevens",
                               String.Join(Chr(16), {"ReportGeneration.BuildReport/12", "N", "", "", "", "", "", "", "Sampdescs"}), "BuildReportPage" & Chr(16) & "Ruimten"})
            ' The plans as the program reads them (behind the asbestos library's activation).
            Dim lbOK As Boolean
            gsRALVORIAAsbestos = New RALVORIA.Asbestos.RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", lbOK, msCentral)
            Assert.True(gsRALVORIAAsbestos.ReadInvestigationPlans(General_2017.giNrInvestigationPlans, General_2017.gsInvestigationPlan))
            StelDefaultsIn()
            gsProjnaam = "RAPLINDE" : PROJOMSCH = "Inventarisatie Linde" : INSPECTEUR = "J. Jansen" : DATUMINS = "01-02-2024"
            gsLocationStreet = "Lindelaan 4" : POSTCODE = "1234 AB" : WOONPLAATS = "Utrecht" : gsLAVSZaaknummer = ""
            giInvestigationPlanSelected = 3
            NFLDS = 4
            ReDim KEYFLD(4), FLDS(4)
            KEYFLD(1) = "1" : FLDS(1) = "Stookruimte|Kelder|J. Jansen||1|"
            KEYFLD(2) = "2" : FLDS(2) = Bron("Ketelisolatie", "1")
            KEYFLD(3) = "1" : FLDS(3) = "Zolder|Onder het dak|J. Jansen||2|"
            KEYFLD(4) = "2" : FLDS(4) = Bron("Golfplaten dak", "2")
            giNr14Records = 1
            ReDim gs14Records(1)
            gs14Records(1) = "14|1|1|M1|1||J. Jansen|"
            SchrijfASB(msASB, "")
            LockAsbFile("UNLOCK", msASB)
        End Sub

        Private Shared Function Bron(ByVal lsNaam As String, ByVal lsIndex As String) As String
            Dim lsBron As String = lsNaam & New String("|"c, 74)
            SetField(lsBron, 37, lsIndex)
            Return lsBron
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each lsFile As String In Directory.GetFiles(msTemp, "*", SearchOption.AllDirectories)
                File.SetAttributes(lsFile, FileAttributes.Normal)
            Next
            Directory.Delete(msTemp, True)
        End Sub

        Private Function CreateReport(ByVal Code As String) As RALVORIA_Reporting_Functions.ASB2APRFile_Result
            Dim lbOK As Boolean
            Using loReporting As New RALVORIA_Reporting_Functions(Code, lbOK, msCentral)
                Return loReporting.CreateReportASBFile(msASB, AppDomain.CurrentDomain.BaseDirectory, msConfig, msConfig & "Reporting.ini", ListName, Mode.Inventarisatie, Nothing, Nothing)
            End Using
        End Function

        ''' <summary>
        ''' 003 writes the data file and hands it to the report module, whose run stops at its own
        ''' checks (copy protection, library codes); the run goes on behind them as LoadReport would:
        ''' its texts and the investigation plans, then RunImport reads the data file (the rooms as
        ''' its groups, their sources and samples) and WWGO runs the script into the document.
        ''' </summary>
        <Fact>
        Public Sub ReportIsMadeFromAProjectFile()
            Assert.Equal(ResultCode.NOTOK, CreateReport(ReportModuleCode).Result)

            App.Folders.FolderPaths.ApplyDefaults()
            App.Folders.FolderPaths.LastError = msConfig
            App.Folders.FolderPaths.PendingStatus = msConfig
            App.Dialogs.MessageBuilder.SyncStringTable(0)
            Plans.Functions = gsRALVORIAAsbestos
            Plans.Functions.ReadInvestigationPlans(Plans.PlanCount, Plans.InvestigationPlans)
            StaticTables.TextValueAG = msTemp & "RAPLINDE.APR"
            StaticTables.TextValueHH = ""
            App.Configuration.ConfigFileReader.RunImport()
            Assert.Equal(2, CInt(ReportHelpers.GroupCount))
            Assert.Equal({"Stookruimte", "Zolder"}, {ReportHelpers.Labels(1), ReportHelpers.Labels(2)})
            Assert.Equal({"Ketelisolatie", "Golfplaten dak"}, {ReportHelpers.Suffixes(1, 1), ReportHelpers.Suffixes(2, 1)})
            Assert.Equal({"M1", "M1", ""}, {StaticTables.TextSlotsBT(1), StaticTables.TextSlotsBT(2), StaticTables.TextSlotsBT(3)})
            Assert.Equal("NEN2991-2015", Plans.InvestigationPlans(App.Configuration.ConfigFileReader.CurrentIndex).UniqueID)

            StaticTables.TemplatePath = msCentral & "Inventarisatie.dot"
            StaticTables.ReportKind = "29184"
            ReportHelpers.DefaultOutputPath = msTemp
            Dim liFout As Integer
            ZalroRel.STARTRAP.WWGO(liFout, True)

            Assert.Equal(0, liFout)
            Dim lsDocument As String = File.ReadAllText(msTemp & "Inventarisatierapport.doc")
            For Each lsField As String In {"Projectgegevens", "Inventarisatie Linde", "Lindelaan 4", "1234 AB", "Utrecht", "J. Jansen", "01-02-2024", "Stookruimte", "Zolder", "Ketelisolatie", "Golfplaten dak", "M1", "Ruimten"}
                Assert.Contains(lsField, lsDocument)
            Next
        End Sub

        ''' <summary>Inspectie's own code is not the report module's: it refuses, and nothing is read.</summary>
        <Fact>
        Public Sub WithoutTheReportModulesCodeNothingIsMade()
            Assert.Equal(ResultCode.NOTACTIVATED, CreateReport("REPORTING-LICENSE-KEY").Result)
            Assert.False(File.Exists(msTemp & "RAPLINDE.APR"))
        End Sub

        <Theory>
        <InlineData("missing file", ResultCode.ASBFileCannotBeOpened)>
        <InlineData("empty file", ResultCode.ASBFileContainsNoData)>
        <InlineData("missing script", ResultCode.ScriptFileCannotBeOpened)>
        Public Sub ErrorsAreReported(ByVal Fault As String, ByVal Expected As ResultCode)
            If Fault = "missing file" Then File.Delete(msASB)
            If Fault = "empty file" Then File.WriteAllText(msASB, "")
            If Fault = "missing script" Then File.Delete(msCentral & "Inventarisatie.dot")
            Assert.Equal(Expected, CreateReport(ReportModuleCode).Result)
            Assert.False(File.Exists(msTemp & "RAPLINDE.APR"))
        End Sub

    End Class

End Namespace

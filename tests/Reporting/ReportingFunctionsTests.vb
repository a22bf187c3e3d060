Imports System.IO
Imports Xunit
Imports RALVORIA.Reporting
Imports TelneVio
Imports ResultCode = RALVORIA.Reporting.RALVORIA_Reporting_Functions.ASB2APRFile_ResultCode
Imports Mode = RALVORIA.Reporting.RALVORIA_Reporting_Functions.CreateReportASBFile_Mode
Imports FolderPaths = App.Folders.FolderPaths
Imports Plans = RALVORIA.Asbestos.Investigation.AsbestosFunctionsHelper

Namespace Reporting

    ''' <summary>
    ''' A project saved by the program (RAPLINDE: rooms Stookruimte and Zolder, with the sources
    ''' Ketelisolatie, sampled as M1, and Golfplaten dak) in the projects folder as the program names
    ''' it, made into a report through 003 as Inspectie calls it, on a copy of sample-config run from
    ''' its config folder (the central folder "..\", as Velsavia.ini names it). The test passes the
    ''' report module's activation code itself.
    ''' </summary>
    Public Class ReportingFunctionsTests
        Implements IDisposable

        Private Const ReportModuleCode As String = "LIU04MN.7JK,-23K.-P(*?++1=-6I89J"
        Private Const ListName As String = "Velsavia Rapporttype Inventarisatie.lst"

        Private ReadOnly msRoot As String = Path.Combine(Path.GetTempPath, "reporting_" & Guid.NewGuid.ToString("N")) & "/"
        Private ReadOnly msConfig As String = msRoot & "config\"
        Private ReadOnly msProject As String = msRoot & "projecten\RAPLINDE\"
        Private msASB As String = msProject & "RAPLINDE.ASB"
        Private ReadOnly msCurrentDirectory As String = Directory.GetCurrentDirectory

        Public Sub New()
            TelneVioTests.ProgramBase.CopyFolder(TelneVioTests.ProgramBase.RepoFile("sample-config"), msRoot)
            Directory.CreateDirectory(msProject)
            Directory.SetCurrentDirectory(msRoot & "config")
            ' The plans as the program reads them (behind the asbestos library's activation).
            Dim lbOK As Boolean
            gsRALVORIAAsbestos = New RALVORIA.Asbestos.RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", lbOK, "..\")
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
            Opslaan()
        End Sub

        Private Shared Function Bron(ByVal lsNaam As String, ByVal lsIndex As String) As String
            Dim lsBron As String = lsNaam & New String("|"c, 74)
            SetField(lsBron, 37, lsIndex)
            Return lsBron
        End Function

        Private Sub Opslaan()
            SchrijfASB(msASB, "")
            LockAsbFile("UNLOCK", msASB)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.SetCurrentDirectory(msCurrentDirectory)
            For Each lsFile As String In Directory.GetFiles(msRoot, "*", SearchOption.AllDirectories)
                File.SetAttributes(lsFile, FileAttributes.Normal)
            Next
            Directory.Delete(msRoot, True)
        End Sub

        Private Function CreateReport(ByVal Code As String) As RALVORIA_Reporting_Functions.ASB2APRFile_Result
            Dim lbOK As Boolean
            Using loReporting As New RALVORIA_Reporting_Functions(Code, lbOK, "..\")
                Return loReporting.CreateReportASBFile(msASB, AppDomain.CurrentDomain.BaseDirectory, msConfig, msConfig & "Reporting.ini", ListName, Mode.Inventarisatie, Nothing, Nothing)
            End Using
        End Function

        ''' <summary>
        ''' 003 writes the data file and hands it to the report module, whose run stops in its
        ''' copy-protection probe; the run goes on behind it with LoadReport's own steps (the lists,
        ''' the investigation plans with the asbestos library's code, the report). The document, if
        ''' any, is the report type's, in the output folder: the project's folder.
        ''' </summary>
        Private Function MaakRapport() As String
            Assert.Equal(ResultCode.NOTOK, CreateReport(ReportModuleCode).Result)
            FolderPaths.ReadReportLists()
            Plans.Functions = gsRALVORIAAsbestos
            Assert.True(Plans.Functions.ReadInvestigationPlans(Plans.PlanCount, Plans.InvestigationPlans))
            FolderPaths.RunReport()
            Dim lsDocument As String = msProject & "Inventarisatierapport.doc"
            Return If(File.Exists(lsDocument), File.ReadAllText(lsDocument), Nothing)
        End Function

        <Fact>
        Public Sub ReportIsMadeFromAProjectFile()
            Dim lsDocument As String = MaakRapport()
            For Each lsField As String In {"Projectgegevens", "Inventarisatie Linde", "Lindelaan 4", "1234 AB", "Utrecht", "J. Jansen", "01-02-2024", "Stookruimte", "Zolder", "Ketelisolatie", "Golfplaten dak", "M1", "Ruimten"}
                Assert.Contains(lsField, lsDocument)
            Next
        End Sub

        <Fact>
        Public Sub AProjectWithoutRoomsGivesADocumentWithoutRoomTable()
            NFLDS = 0
            giNr14Records = 0
            Opslaan()
            Dim lsDocument As String = MaakRapport()
            Assert.Contains("Inventarisatie Linde", lsDocument)
            Assert.DoesNotContain("Ruimten", lsDocument)
        End Sub

        ''' <summary>
        ''' A project file named without its folder, in the current folder: the data file's name
        ''' has no separator, and the report is made beside it.
        ''' </summary>
        <Fact>
        Public Sub AProjectFileNamedWithoutItsFolderIsReportedToo()
            File.Copy(msASB, "RAPLINDE.ASB")
            msASB = "RAPLINDE.ASB"
            MaakRapport()
            Assert.Contains("Inventarisatie Linde", File.ReadAllText("Inventarisatierapport.doc"))
        End Sub

        ''' <summary>
        ''' A failing check of the template (code 11 without the owner's phone number) ends the run,
        ''' and the document holds what was sent before it.
        ''' </summary>
        <Fact>
        Public Sub ACheckThatFailsEndsTheDocument()
            File.WriteAllLines(msConfig & "InventarisatieTextLeav", {"Hello", "11", "After"})
            Dim lsDocument As String = MaakRapport()
            Assert.Contains("Hello", lsDocument)
            Assert.DoesNotContain("After", lsDocument)
        End Sub

        ''' <summary>
        ''' The results table of a "Prosulti" report (BuildReport3, its report type in field 10)
        ''' closes each row that it opens.
        ''' </summary>
        <Fact>
        Public Sub TheResultsTableClosesEveryRow()
            File.WriteAllLines(msConfig & "InventarisatieTextLeav", {"BuildReport3" & New String(Chr(16), 9) & "Prosulti"})
            Dim lsDocument As String = MaakRapport()
            Assert.Equal(Split(lsDocument, "<w:tr>").Length, Split(lsDocument, "</w:tr>").Length)
        End Sub

        ''' <summary>Inspectie's own code is not the report module's: it refuses, and nothing is read.</summary>
        <Fact>
        Public Sub WithoutTheReportModulesCodeNothingIsMade()
            Assert.Equal(ResultCode.NOTACTIVATED, CreateReport("REPORTING-LICENSE-KEY").Result)
            Assert.False(File.Exists(msProject & "RAPLINDE.APR"))
        End Sub

        <Theory>
        <InlineData("missing file", ResultCode.ASBFileCannotBeOpened)>
        <InlineData("empty file", ResultCode.ASBFileContainsNoData)>
        Public Sub ErrorsAreReported(ByVal Fault As String, ByVal Expected As ResultCode)
            If Fault = "missing file" Then File.Delete(msASB)
            If Fault = "empty file" Then File.WriteAllText(msASB, "")
            Assert.Equal(Expected, CreateReport(ReportModuleCode).Result)
            Assert.False(File.Exists(msProject & "RAPLINDE.APR"))
        End Sub

    End Class

End Namespace

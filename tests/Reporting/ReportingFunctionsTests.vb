Imports System.IO
Imports Xunit
Imports RALVORIA.Reporting
Imports ResultCode = RALVORIA.Reporting.RALVORIA_Reporting_Functions.ASB2APRFile_ResultCode
Imports Mode = RALVORIA.Reporting.RALVORIA_Reporting_Functions.CreateReportASBFile_Mode
Imports StaticTables = LookupTables.StaticTables

Namespace Reporting

    ''' <summary>
    ''' A project file of our own made into a report through 003 as Inspectie calls it, with the
    ''' report module's activation code passed by the test itself.
    ''' </summary>
    Public Class ReportingFunctionsTests
        Implements IDisposable

        Private Const ReportModuleCode As String = "LIU04MN.7JK,-23K.-P(*?++1=-6I89J"
        Private Const ListName As String = "Velsavia Rapporttype Inventarisatie.lst"

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "reporting_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Private ReadOnly msConfig As String = msTemp & "config" & Path.DirectorySeparatorChar
        Private ReadOnly msCentral As String = msTemp & "central" & Path.DirectorySeparatorChar
        Private ReadOnly msASB As String = msTemp & "P1.ASB"

        Public Sub New()
            Directory.CreateDirectory(msConfig)
            Directory.CreateDirectory(msCentral)
            File.WriteAllLines(msConfig & "Reporting.ini", {"[Bedrijf]", "Naam=Inspecties BV"})
            File.WriteAllText(msCentral & ListName, "Inventarisatierapport" & Chr(16) & "Inventarisatie.dot" & vbCrLf)
            File.WriteAllLines(msCentral & "Inventarisatie.dot", {"Inventarisatierapport", "BuildReport5" & Chr(16) & "Projectgegevens"})
            File.WriteAllLines(msASB, {"0|Kantoor Noord#Bouwjaar#1965|000|Dorpsstraat 12|1234 AB|Utrecht|J. Jansen|01-02-2024|Gemeente Utrecht||", "1|Kelder|", "2|Vloerzeil|"})
        End Sub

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
        ''' RunImport reads the data file and WWGO runs the script into the document.
        ''' </summary>
        <Fact>
        Public Sub ReportIsMadeFromAProjectFile()
            Assert.Equal(ResultCode.NOTOK, CreateReport(ReportModuleCode).Result)

            App.Folders.FolderPaths.ApplyDefaults()
            StaticTables.TextValueAG = msTemp & "P1.APR"
            StaticTables.TextValueHH = ""
            App.Configuration.ConfigFileReader.RunImport()
            StaticTables.TemplatePath = msCentral & "Inventarisatie.dot"
            StaticTables.ReportKind = "29184"
            AsbestosReportTools.ReportHelpers.DefaultOutputPath = msTemp
            Dim liFout As Integer
            ZalroRel.STARTRAP.WWGO(liFout, True)

            Assert.Equal(0, liFout)
            Dim lsDocument As String = File.ReadAllText(msTemp & "Inventarisatierapport.doc")
            For Each lsField As String In {"Projectgegevens", "Kantoor Noord", "Dorpsstraat 12", "1234 AB", "Utrecht", "J. Jansen", "01-02-2024"}
                Assert.Contains(lsField, lsDocument)
            Next
        End Sub

        ''' <summary>Inspectie's own code is not the report module's: it refuses, and nothing is read.</summary>
        <Fact>
        Public Sub WithoutTheReportModulesCodeNothingIsMade()
            Assert.Equal(ResultCode.NOTACTIVATED, CreateReport("REPORTING-LICENSE-KEY").Result)
            Assert.False(File.Exists(msTemp & "P1.APR"))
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
            Assert.False(File.Exists(msTemp & "P1.APR"))
        End Sub

    End Class

End Namespace

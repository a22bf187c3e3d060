Imports System.IO
Imports Xunit
Imports ReportHelpers = AsbestosReportTools.ReportHelpers
Imports StaticTables = LookupTables.StaticTables

Namespace Report

    Public Class ReportRunTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "reportrun_" & Guid.NewGuid.ToString("N"))

        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        <Fact>
        Public Sub WithoutActivationNoReportIsMade()
            Dim lbOK As Boolean = True
            Dim lModule As New ZalroRel.ZalroRel_Functions("not the code", lbOK)
            Assert.False(lbOK)
            Dim lsConfig As String = msTemp
            Dim lResult = lModule.VerwerkRapport(lsConfig, 0, "", "", "")
            Assert.Equal("Licentiecode", lResult.Header)
        End Sub

        ''' <summary>
        ''' WWGO runs the script line by line into the document; a failing check (code 11 without the
        ''' owner's phone number) ends the run, and the document holds what was sent before it.
        ''' </summary>
        <Fact>
        Public Sub WWGOWritesTheScriptIntoTheDocumentUntilACheckFails()
            Dim lsScript As String = Path.Combine(msTemp, "rapport.dot")
            File.WriteAllLines(lsScript, {"Hello", "11", "After"})
            StaticTables.TemplatePath = lsScript
            StaticTables.TextValueBX = "Rapport"
            ReportHelpers.DefaultOutputPath = msTemp
            StaticTables.FlagB = True
            StaticTables.ReportKind = "29184"
            ReportHelpers.OwnerPhone = ""
            App.Configuration.ConfigFileReader.HasChanged = False
            Dim liFout As Integer = 0
            ZalroRel.STARTRAP.WWGO(liFout, True)
            Assert.Equal(1, liFout)
            Dim lsDocument As String = File.ReadAllText(Path.Combine(msTemp, "Rapport.doc"))
            Assert.Contains("Hello", lsDocument)
            Assert.DoesNotContain("After", lsDocument)
        End Sub

    End Class

End Namespace

Imports System.IO
Imports Xunit
Imports ConfigFileReader = App.Configuration.ConfigFileReader
Imports ReportHelpers = AsbestosReportTools.ReportHelpers
Imports StaticTables = LookupTables.StaticTables

Namespace Report

    ''' <summary>
    ''' RunImport picks the loader from the header on the data file's first line (the text after the
    ''' marker TextValueN; the header texts are hidden strings, so here their numbers). The files are
    ''' made of marker lines "0": every value reads as "0", every count as 0 and every multi-line
    ''' value ends at once, so each loader runs to its end and the file is rewritten as a [SPEC] file.
    ''' </summary>
    Public Class ReportImportTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "report_" & Guid.NewGuid.ToString("N"))
        Private ReadOnly msData As String = Path.Combine(msTemp, "data.txt")

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            StaticTables.TextValueN = "0"
            StaticTables.TextValueHH = ""
            StaticTables.TextValueAG = msData
            ReportHelpers.DefaultOutputPath = msTemp & Path.DirectorySeparatorChar
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If File.Exists(msData) Then File.SetAttributes(msData, FileAttributes.Normal)
            Directory.Delete(msTemp, True)
        End Sub

        Private Sub ImportData(ByVal header As String)
            Dim lines As New List(Of String) From {"0" & header}
            lines.AddRange(Enumerable.Repeat("0", 1500))
            File.WriteAllLines(msData, lines)
            ConfigFileReader.RunImport()
        End Sub

        Private Function RewrittenAsSpec() As Boolean
            Return File.ReadAllLines(msData)(0) = "0[SPEC]"
        End Function

        <Fact>
        Public Sub LoadReadsItsHeaderKind()
            ReportHelpers.AcknowledgementTableDefault = ""
            ImportData("2034")
            Assert.Equal("3578", ReportHelpers.AcknowledgementTableDefault)
            Assert.True(RewrittenAsSpec())
        End Sub

        <Fact>
        Public Sub LoadConfigFileReadsItsHeaderKind()
            ReportHelpers.ConfigText27 = ""
            ImportData("2042")
            Assert.Equal("4298", ReportHelpers.ConfigText27)
            Assert.True(RewrittenAsSpec())
        End Sub

        <Fact>
        Public Sub ImportFileReadsItsHeaderKind()
            ReportHelpers.JYaQJOpoj1 = "before"
            ImportData("2050")
            Assert.Equal("", ReportHelpers.JYaQJOpoj1)
            Assert.True(RewrittenAsSpec())
        End Sub

        <Fact>
        Public Sub ImportRecordsReadsItsHeaderKind()
            StaticTables.TextValueGH = ""
            ImportData("2060")
            Assert.Equal("5652", StaticTables.TextValueGH)
            Assert.True(RewrittenAsSpec())
        End Sub

        <Fact>
        Public Sub ReadConfigFileReadsItsHeaderKind()
            StaticTables.TextValueGH = ""
            ImportData("2072")
            Assert.Equal("6590", StaticTables.TextValueGH)
            Assert.True(RewrittenAsSpec())
        End Sub

        <Fact>
        Public Sub SpecFileKindsReadBackWhatMSOWP0iVCWrote()
            For Each header As String In {"2082", "2092"}
                ReportHelpers.GroupCount = 1
                ReportHelpers.ResizeStringArrays()
                ReportHelpers.ColumnCounts(1) = 1
                ReportHelpers.ResizeGridArrays(1)
                ReportHelpers.Labels(1) = "Kelder"
                ReportHelpers.Suffixes(1, 1) = "K1"
                StaticTables.TextValueBX = "Rapport"
                StaticTables.ShortSlotU = 0
                File.WriteAllText(msData, "")
                ConfigFileReader.MSOWP0iVC()
                File.SetAttributes(msData, FileAttributes.Normal)
                Dim lines() As String = File.ReadAllLines(msData)
                lines(0) = "0" & header
                File.WriteAllLines(msData, lines)
                ReportHelpers.GroupCount = 0
                StaticTables.TextValueBX = ""
                ConfigFileReader.RunImport()
                Assert.Equal(1, CInt(ReportHelpers.GroupCount))
                Assert.Equal("Kelder", ReportHelpers.Labels(1))
                Assert.Equal("K1", ReportHelpers.Suffixes(1, 1))
                Assert.Equal("Rapport", StaticTables.TextValueBX)
                Assert.True(RewrittenAsSpec())
                File.SetAttributes(msData, FileAttributes.Normal)
            Next
        End Sub

        <Fact>
        Public Sub UnknownHeaderLoadsNothing()
            StaticTables.TextValueGH = "unchanged"
            ImportData("9999")
            Assert.Equal("unchanged", StaticTables.TextValueGH)
            Assert.Equal("09999", File.ReadAllLines(msData)(0))
        End Sub

    End Class

End Namespace

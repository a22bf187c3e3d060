Imports System.IO
Imports Xunit
Imports ConfigFileReader = App.Configuration.ConfigFileReader
Imports ReportHelpers = AsbestosReportTools.ReportHelpers
Imports StaticTables = LookupTables.StaticTables

Namespace Report

    ''' <summary>
    ''' RunImport picks the loader from the header on the data file's first line (the text after the
    ''' marker TextValueN): the [SPEC] file that WriteSpecFile writes is read again by ProcessModeSix.
    ''' </summary>
    Public Class ReportImportTests
        Implements IDisposable

        ''' <summary>
        ''' Each test instance gets its own GUID-named folder, so tests never share a data file, and
        ''' Dispose removes it recursively.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "report_" & Guid.NewGuid.ToString("N"))
        Private ReadOnly msData As String = Path.Combine(msTemp, "data.txt")

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            ' A data file's first line must start with this marker, so a [SPEC] header written
            ' after it reads as "0[SPEC]", as in the cut-off case below.
            StaticTables.TextValueN = "0"
            StaticTables.TextValueHH = ""
            StaticTables.TextValueAG = msData
            ' The trailing separator keeps the output path pointing inside the temporary folder.
            ReportHelpers.DefaultOutputPath = msTemp & Path.DirectorySeparatorChar
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' A read-only file would make the recursive delete fail, so its attributes are reset
            ' first.
            If File.Exists(msData) Then File.SetAttributes(msData, FileAttributes.Normal)
            Directory.Delete(msTemp, True)
        End Sub

        <Fact>
        Public Sub ASpecFileThatWriteSpecFileRewroteIsReadBack()
            ' The counts are set before the resize calls and the values after them, giving one
            ' group with one column.
            ReportHelpers.GroupCount = 1
            ReportHelpers.ResizeStringArrays()
            ReportHelpers.ColumnCounts(1) = 1
            ReportHelpers.ResizeGridArrays(1)
            ReportHelpers.Labels(1) = "Kelder"
            ReportHelpers.Suffixes(1, 1) = "K1"
            StaticTables.TextValueBX = "Rapport"
            StaticTables.ShortSlotU = 0
            File.WriteAllText(msData, "")
            ConfigFileReader.WriteSpecFile()
            ' Clearing the count and the title means the asserts below pass only if RunImport read
            ' these values back from the file.
            ReportHelpers.GroupCount = 0
            StaticTables.TextValueBX = ""
            ConfigFileReader.RunImport()
            Assert.Equal(1, CInt(ReportHelpers.GroupCount))
            Assert.Equal("Kelder", ReportHelpers.Labels(1))
            Assert.Equal("K1", ReportHelpers.Suffixes(1, 1))
            Assert.Equal("Rapport", StaticTables.TextValueBX)
        End Sub

        <Fact>
        Public Sub AnEmptyOrCutOffDataFileIsClosedAgainSoItCanBeRewritten()
            ' An empty file fails in RunImport's first read, a [SPEC] file cut off after its
            ' header fails in ReadSpecFile.
            For Each lsInhoud As String In {"", "0[SPEC]" & vbCrLf}
                ' Each content makes RunImport throw, and the rewrite and import after it succeed
                ' only if the failed import left the file closed.
                File.WriteAllText(msData, lsInhoud)
                Assert.ThrowsAny(Of Exception)(Sub() ConfigFileReader.RunImport())
                StaticTables.TextValueBX = "Rapport"
                ConfigFileReader.WriteSpecFile()
                StaticTables.TextValueBX = ""
                ConfigFileReader.RunImport()
                Assert.Equal("Rapport", StaticTables.TextValueBX)
            Next
        End Sub

    End Class

End Namespace

Imports System.IO
Imports Xunit

Namespace Report

    Public Class ReportRunTests
        Implements IDisposable

        ''' <summary>
        ''' Each test instance gets a fresh GUID-named folder, which Dispose removes with its
        ''' contents.
        ''' </summary>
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
            ' A code that is not recognized sets lbOK to false, yet the object is still built and
            ' can be called.
            Dim lModule As New ZalroRel.ZalroRel_Functions("not the code", lbOK)
            Assert.False(lbOK)
            Dim lsConfig As String = msTemp
            ' The temporary folder serves as the config path, and without activation the result's
            ' header is "Licentiecode" instead of a report.
            Dim lResult = lModule.VerwerkRapport(lsConfig, 0, "", "", "")
            Assert.Equal("Licentiecode", lResult.Header)
        End Sub

        ''' <summary>A list of contractors of which none is configured gives no summary, not a bare heading.</summary>
        <Fact>
        Public Sub AFieldListWithoutAConfiguredEntryGivesNoSummary()
            App.Configuration.ConfigFileReader.GeneralFunctions = New RALVORIA.General.RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", False)
            ' With no configuration lines, neither contractor in the pipe-separated list is
            ' configured, so the summary is the empty string.
            App.Configuration.ConfigFileReader.LineCount = 0
            Assert.Equal("", RALVORIA.Asbestos.Investigation.AsbestosFunctionsHelper.BuildFieldSummary("Asbestverwijdering BV|Sloop BV|", "uitv"))
        End Sub

    End Class

End Namespace

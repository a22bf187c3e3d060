Imports Xunit
Public Class Probe
    <Fact> Public Sub Runs()
        Assert.Equal(0, CInt(RALVORIA.Reporting.RALVORIA_Reporting_Functions.ASB2APRFile_ResultCode.OK))
    End Sub
End Class

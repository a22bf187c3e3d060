Imports TelneVio
Imports Xunit

Namespace Start

    ' The program's start (Sub Main of 012) with the sample configuration: the licence check that
    ' ends it here. Main's steps behind the check are ProgramBase's.
    <Collection("TelneVio")>
    Public Class StartTests
        Inherits TelneVioTests.ProgramBase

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
    End Class

End Namespace

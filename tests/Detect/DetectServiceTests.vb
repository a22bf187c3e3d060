Imports System.IO
Imports Xunit

Namespace Detect

    ''' <summary>
    ''' The lab jobs of 009 against the Détect web service stand-in: an order registered and its results
    ''' read (the results writer refuses the program's code), the certificate PDF fetched, and the answers while there are
    ''' no results yet.
    ''' </summary>
    Public Class DetectServiceTests
        Inherits DetectServiceBase

        <Fact>
        Public Sub RegisteredOrderIsReadBackAndTheResultsWriterKeepsItsActivation()
            Dim loRequest As DalneRia.DetectWebserviceKoppeling.AnalyseAanvraagRequest = Aanvraag("P17")
            Assert.Equal("OK", Registreer(loRequest))

            ' The lab keeps the request with its samples as they were sent.
            Dim loKept As DetectService.DetectService.Aanvraag = Service.Aanvragen(loRequest.AanvraagId)
            Assert.Equal("P17", loKept.ProjectCode)
            Assert.Equal({"M1|Kelder|Golfplaat", "M2|Zolder|Kit"}, loKept.Monsters.Select(Function(m) m.Monsternummer & "|" & m.Locatie & "|" & m.Toepassing).ToArray)

            ' The results are read from the lab, but the results writer (008 AnalyseResultaten) keeps
            ' its activation: the code the program passes it is refused, so no results file is written.
            Assert.True(Service.Analyseer(loRequest.AanvraagId, 700, "2-5%", "Chrysotiel (%)"))
            Dim loResultaten As DalneRia.AnalyseResultatenDetect = Resultaten("P17")
            Assert.StartsWith("Detect_0096", loResultaten.LeesAnalyseresultatenEnMaakXML(loRequest.AanvraagId.ToString))
            Assert.Equal("", loResultaten.XMLFilenaam)
            Assert.Empty(Directory.GetFiles(msTemp & "project"))
        End Sub

        <Fact>
        Public Sub CertificateIsFetchedAsPdf()
            Dim loRequest As DalneRia.DetectWebserviceKoppeling.AnalyseAanvraagRequest = Aanvraag("P19")
            Assert.Equal("OK", Registreer(loRequest))
            Service.Analyseer(loRequest.AanvraagId, 700, "2-5%", "Chrysotiel (%)")
            Dim liBijlagen As Integer = 1
            Dim lsBijlagen() As String = {"", "eerder.pdf"}

            Assert.Equal("Detect_0109 - bestand opvragen gelukt", Resultaten("P19").HaalPDFCertificatenBestandOp(loRequest.AanvraagId.ToString, liBijlagen, lsBijlagen))

            ' The file is added behind the attachments the caller already had.
            Assert.Equal(2, liBijlagen)
            Assert.Equal({"", "eerder.pdf", msTemp & "project\P19-" & loRequest.AanvraagId.ToString & ".pdf"}, lsBijlagen)
            Dim lsPdf As String = File.ReadAllText(lsBijlagen(2).Replace("\", "/"), Text.Encoding.GetEncoding(1252))
            Assert.StartsWith("%PDF-1.4", lsPdf)
            Assert.Contains("(Analysecertificaat " & Service.Aanvragen(loRequest.AanvraagId).CertificaatNummer & ")", lsPdf)
            Assert.Contains("(Monster M2 \(Zolder\): Chrysotiel \(%\) = 2-5%)", lsPdf)
            Assert.EndsWith("%%EOF" & vbLf, lsPdf)
        End Sub

        <Fact>
        Public Sub WithoutResultsTheLabAnswersNotYetAvailable()
            Dim loRequest As DalneRia.DetectWebserviceKoppeling.AnalyseAanvraagRequest = Aanvraag("P20")
            Assert.Equal("OK", Registreer(loRequest))
            Dim loResultaten As DalneRia.AnalyseResultatenDetect = Resultaten("P20")
            Dim liBijlagen As Integer = 0
            Dim lsBijlagen() As String = {""}

            ' Registered but not analysed, and an id the lab does not know.
            Assert.Equal("Detect_0099 - Nog geen resultaat beschikbaar", loResultaten.LeesAnalyseresultatenEnMaakXML(loRequest.AanvraagId.ToString))
            Assert.Equal("Detect_0099 - Nog geen resultaat beschikbaar", loResultaten.LeesAnalyseresultatenEnMaakXML(Guid.NewGuid.ToString))
            Assert.Equal("", loResultaten.XMLFilenaam)
            Assert.Equal("Detect_0111 - fout bij aanroep functie", loResultaten.HaalPDFCertificatenBestandOp(loRequest.AanvraagId.ToString, liBijlagen, lsBijlagen))
            Assert.Equal(0, liBijlagen)
            Assert.Empty(Directory.GetFiles(msTemp & "project"))
            Assert.Equal("Detect_0093 - Geen correct GUID aanwezig", loResultaten.LeesAnalyseresultatenEnMaakXML("P20-1"))
        End Sub

        <Fact>
        Public Sub RegistrationErrorsAreToldApart()
            Dim loRequest As DalneRia.DetectWebserviceKoppeling.AnalyseAanvraagRequest = Aanvraag("P21")
            Assert.Equal("OK", Registreer(loRequest))
            ' The lab refuses a request it already has: an error on the lab's side.
            Assert.Equal("Bij Registreer Analyse heeft er zich een fout voorgedaan bij tegenpartij.", Registreer(loRequest))
            ' A wrong password is refused by the lab's server.
            Assert.Equal("Bij Registreer Analyse heeft zich een onbekende fout voorgedaan.", Registreer(Aanvraag("P21"), "verkeerd"))
            ' No lab at the address: nothing came back from the laboratory.
            Assert.Equal("Bij Registreer Analyse heeft een fout zich voorgedaan. Er is geen terugmelding van het laboratorium ontvangen.",
                         Registreer(Aanvraag("P21"), lsAddress:="https://localhost:" & FreePort().ToString & "/Labuitwisseling.svc"))
            Assert.StartsWith("Ongeldig ULR voor van tegenpartij.", Registreer(Aanvraag("P21"), lsAddress:="geen adres"))
            Assert.Single(Service.Aanvragen)
        End Sub

        <Fact>
        Public Sub LabCallsNeedTheirActivation()
            Dim loCommunicatie As New DalneRia.CommunicatieDetect
            loCommunicatie.Activation = "on"
            Assert.Equal("Laboratorium niet actief", loCommunicatie.RegistreerAanvraagDetect(LabUser, LabPassword, Address, Aanvraag("P22")))
            Assert.Empty(Service.Aanvragen)

            Dim loResultaten As DalneRia.AnalyseResultatenDetect = Resultaten("P22")
            loResultaten.Activation = "ACTIVATION_KEY"
            Dim liBijlagen As Integer = 0
            Assert.Equal("Detect_0092 - Activatie ontbreekt", loResultaten.LeesAnalyseresultatenEnMaakXML(Guid.NewGuid.ToString))
            Assert.Equal("Detect_0105 - Activatie ontbreekt", loResultaten.HaalPDFCertificatenBestandOp(Guid.NewGuid.ToString, liBijlagen, Nothing))
        End Sub

    End Class

End Namespace

Imports System.IO
Imports BRABEVIO
Imports Xunit

Namespace LAVS

    ''' <summary>
    ''' The exchange of BRABEVIO_Export with the LAVS register, here its local stand-in.
    ''' </summary>
    Public Class LAVSExportTests
        Implements IClassFixture(Of LAVSOmgeving)

        ''' <summary>
        ''' One instance of this fixture is created by xUnit and shared by every test in the class,
        ''' so cases and projects made by earlier tests stay in its portal; each test therefore
        ''' works only on the case it creates itself.
        ''' </summary>
        Private ReadOnly mOmgeving As LAVSOmgeving

        ''' <summary>
        ''' xUnit passes in the shared fixture because the class implements IClassFixture of
        ''' LAVSOmgeving.
        ''' </summary>
        Public Sub New(ByVal poOmgeving As LAVSOmgeving)
            mOmgeving = poOmgeving
        End Sub

        ''' <summary>
        ''' Builds an export with the given activation, points it at the fixture's central and user
        ''' folders and then calls ReadIniLAVS; the folders are assigned before that call so the
        ''' settings come from the fixture's folders.
        ''' </summary>
        Private Function Ingesteld(ByVal psActivatie As String) As BRABEVIO_Export
            Dim loExport As New BRABEVIO_Export
            loExport.Activation = psActivatie
            loExport.SoftwareName = LAVSOmgeving.Software
            loExport.DirConfigCentraal = mOmgeving.DirCentraal
            loExport.DirConfig = mOmgeving.DirConfig
            ' Set before reading, because every test here checks outcomes through returned values.
            loExport.GeenMeldingenTonen = True
            loExport.ReadIniLAVS()
            Return loExport
        End Function

        <Fact>
        Public Sub CompleteBaseInformationIsValid()
            ' With the accepted activation and the fixture's complete settings, validation is
            ' expected to report OK.
            Dim loExport As BRABEVIO_Export = Ingesteld("Activation")
            Assert.Equal(BRABEVIO_Export.EnumResultaatValidatie.OK, loExport.ValidateBaseInformation().Resultaat)
        End Sub

        <Fact>
        Public Sub BaseInformationWithoutUserIsRefused()
            Dim loExport As BRABEVIO_Export = Ingesteld("Activation")
            ' The empty subfolder holds no user settings, so the second ReadIniLAVS leaves the
            ' user name blank and validation reports GeenGebruikersnaam.
            loExport.DirConfig = mOmgeving.Map & "leeg/"
            loExport.ReadIniLAVS()
            Assert.Equal(BRABEVIO_Export.EnumResultaatValidatie.GeenGebruikersnaam, loExport.ValidateBaseInformation().Resultaat)
        End Sub

        <Fact>
        Public Sub WithoutActivationNothingIsReadOrSent()
            ' With an activation value the library does not accept, the settings are not read, so
            ' the organisation id stays empty and each call below returns
            ' GebruikDLLNietToegestaan.
            Dim loExport As BRABEVIO_Export = Ingesteld("YOUR_LAVS_LICENSE_KEY")
            Assert.Equal("", loExport.lsEntityConcernedId)
            Assert.Equal(BRABEVIO_Export.EnumResultaatValidatie.GebruikDLLNietToegestaan, loExport.ValidateBaseInformation().Resultaat)
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.GebruikDLLNietToegestaan, loExport.CreateVelsaviaProject().Resultaat)
            ' Gives the three assignment calls a case number to act on, so their result comes from
            ' the refused activation alone.
            loExport.ZaaknummerOpdracht = "INVENTARISATIE-0000001"
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.GebruikDLLNietToegestaan, loExport.OpdrachtAannemen().Resultaat)
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.GebruikDLLNietToegestaan, loExport.OpdrachtAfwijzen().Resultaat)
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.GebruikDLLNietToegestaan, loExport.OpdrachtOpleveren().Resultaat)
        End Sub

        <Fact>
        Public Sub CreatedProjectIsDownloadedWithItsCase()
            Dim lsZaak As String = ""
            Dim loProject As DataSet = Nothing
            ' NieuwProject fills lsZaak and loProject through its by-reference arguments; the
            ' returned project code and the case number have different prefixes.
            Assert.StartsWith("LAVS-VELSAVIA-", mOmgeving.NieuwProject(lsZaak, loProject))
            Assert.StartsWith("INVENTARISATIE-", lsZaak)
            Assert.Equal("Asbestinventarisatie Zuid BV", loProject.Tables("Opdrachtgever").Rows(0)("naam"))
        End Sub

        <Fact>
        Public Sub StatusOfAnUnknownMessageIsAnError()
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            ' A case number and message reference that the portal never issued, so the status
            ' query ends in OnbekendeFout with the reference quoted in its message.
            loExport.ZaaknummerOpdracht = "INVENTARISATIE-9999999"
            loExport.ReferenceIDBericht = 999999
            Dim loStatus As BRABEVIO_Export.StructureRetourResultaat = loExport.StatusOpvraging()
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OnbekendeFout, loStatus.Resultaat)
            Assert.Contains("999999", loStatus.Bericht)
        End Sub

        ''' <summary>
        ''' Accepting and delivering report what the portal answered to each.
        ''' </summary>
        <Fact>
        Public Sub AssignmentIsAcceptedAndDelivered()
            Dim lsZaak As String = ""
            mOmgeving.NieuwProject(lsZaak)
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = lsZaak
            ' Accepting comes before delivering; each call is expected to return OK with the
            ' portal's status VERWERKT.
            Dim loResultaat As BRABEVIO_Export.StructureRetourResultaat = loExport.OpdrachtAannemen("1")
            Assert.Equal({"OK", "VERWERKT"}, {loResultaat.Resultaat.ToString, loResultaat.StatusBericht})
            loResultaat = loExport.OpdrachtOpleveren()
            Assert.Equal({"OK", "VERWERKT"}, {loResultaat.Resultaat.ToString, loResultaat.StatusBericht})
        End Sub

        ''' <summary>
        ''' A rejection with only blanks as explanation is refused by the portal (FOUTIEF) and
        ''' reported so; with an explanation it is processed.
        ''' </summary>
        <Fact>
        Public Sub RejectionWithoutExplanationIsRefused()
            Dim lsZaak As String = ""
            mOmgeving.NieuwProject(lsZaak)
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = lsZaak
            ' Blanks only: the call still returns, but the portal's FOUTIEF status turns the
            ' result into OKMaarStatusNietSuccesvolVerwerktDoorLAVS.
            loExport.ToelichtingAcceptatie = "   "
            Dim loResultaat As BRABEVIO_Export.StructureRetourResultaat = loExport.OpdrachtAfwijzen()
            Assert.Equal({"OKMaarStatusNietSuccesvolVerwerktDoorLAVS", "FOUTIEF"}, {loResultaat.Resultaat.ToString, loResultaat.StatusBericht})
            ' The same export and case with a real explanation is then processed normally.
            loExport.ToelichtingAcceptatie = "Geen capaciteit"
            loResultaat = loExport.OpdrachtAfwijzen()
            Assert.Equal({"OK", "VERWERKT"}, {loResultaat.Resultaat.ToString, loResultaat.StatusBericht})
        End Sub

        <Fact>
        Public Sub InventoryResultsAreExported()
            ' An accepted case is needed here; the test InventoryOfACaseNotAcceptedIsNotProcessed
            ' shows what an unaccepted one returns.
            Dim lsZaak As String = mOmgeving.AangenomenZaak()
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = lsZaak
            ' The elements refer to each other by id: source B1 lies at place P1 and is of type
            ' T1, and sample M1 names source B1.
            loExport.AddPlaatsElement = New LAVSReference.InventarisatiePlaatselement With {.id = "P1", .naam = "Zolder"}
            loExport.AddBronType = New LAVSReference.Brontype With {.id = "T1", .naam = "Golfplaten", .asbesthoudend = "true"}
            loExport.AddBronnen = New LAVSReference.InventarisatieBron With {.id = "B1", .naam = "Dak schuur", .plaats = "P1", .brontype = "T1", .aantalStuks = "1", .conditie = "goed", .hoeveelheidEenheid = "m2"}
            loExport.AddBronMonsters = New LAVSReference.Monster With {.monsterCode = "M1", .BronPlaatsNaam = "B1", .typeOnderzoek = "PLM"}
            loExport.LaboratoriumKenmerk = "LAB-1"

            ' Each call returns OK with VERWERKT as the portal's status.
            Dim loResultaat As BRABEVIO_Export.StructureRetourResultaat = loExport.ExporteerResultatenInventarisatieZaak(False, Nothing)
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loResultaat.Resultaat)
            Assert.Equal("VERWERKT", loResultaat.StatusBericht)
            ' The case is new, so the portal holds exactly one submission for it; Single fails if
            ' there are none or several.
            Dim loVerzonden As XElement = mOmgeving.Portaal.ZaakGegevens(lsZaak).Single
            ' Elements are matched on LocalName so that the XML namespace of the sent data does
            ' not matter.
            Assert.Equal({"Dak schuur"}, loVerzonden.Descendants.Where(Function(e) e.Name.LocalName = "bron").Elements.Where(Function(e) e.Name.LocalName = "naam").Select(Function(e) e.Value).ToArray)
        End Sub

        <Fact>
        Public Sub InventoryWithoutSamplesSendsWhyNoLaboratory()
            ' No places, sources or samples are added, so the sent data must carry the reason why
            ' no laboratory applies.
            Dim lsZaak As String = mOmgeving.AangenomenZaak()
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = lsZaak
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loExport.ExporteerResultatenInventarisatieZaak(False, Nothing).Resultaat)
            Dim loVerzonden As XElement = mOmgeving.Portaal.ZaakGegevens(lsZaak).Single
            Assert.Equal({"niet_van_toepassing_bij_geen_bronbemonstering"}, loVerzonden.Descendants.Where(Function(e) e.Name.LocalName = "redenLaboratorium").Select(Function(e) e.Value).ToArray)
        End Sub

        <Fact>
        Public Sub InventoryOfACaseNotAcceptedIsNotProcessed()
            ' A case that is created but not accepted: the export is sent, yet the portal does not
            ' process it, which gives OKMaarStatusNietSuccesvolVerwerktDoorLAVS.
            Dim lsZaak As String = ""
            mOmgeving.NieuwProject(lsZaak)
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = lsZaak
            Dim loResultaat As BRABEVIO_Export.StructureRetourResultaat = loExport.ExporteerResultatenInventarisatieZaak(False, Nothing)
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OKMaarStatusNietSuccesvolVerwerktDoorLAVS, loResultaat.Resultaat)
        End Sub

        <Fact>
        Public Sub AttachmentIsKept()
            Dim lsZaak As String = mOmgeving.AangenomenZaak()
            Dim lsBestand As String = mOmgeving.Map & "rapport.pdf"
            ' Declares 5000 bytes, indexes 0 to 4999; the fixed seed 7 makes the content the same
            ' on every run.
            Dim lbInhoud(4999) As Byte
            Call New Random(7).NextBytes(lbInhoud)
            ' The file is written into the fixture's folder so that the library reads it from
            ' disk.
            File.WriteAllBytes(lsBestand, lbInhoud)
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = lsZaak
            Dim lsMeldingen As String = ""
            ' lsMeldingen is passed by reference for the library to write into; the test checks
            ' only the result and the stored bytes.
            Dim loResultaat As BRABEVIO_Export.StructureRetourResultaat = loExport.ToevoegenBijlage("", "rapport.pdf", "Rapport", "", "1", "application/pdf", lsBestand, lsMeldingen, False, Nothing)
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loResultaat.Resultaat)
            ' A byte-for-byte comparison, so any change to the content on the way to the portal
            ' fails the test.
            Assert.Equal(lbInhoud, mOmgeving.Portaal.ZaakBijlage(lsZaak, "rapport.pdf"))
        End Sub

        <Fact>
        Public Sub NotificationIsSentAndWithdrawn()
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            Dim lsZaak As String = mOmgeving.AangenomenZaak()
            loExport.ZaaknummerOpdracht = lsZaak
            ' Timestamps have 17 digits, from the year down to milliseconds; the end lies after
            ' the start on the same day.
            loExport.MeldingInventarisatieStart = "20250301090000000"
            loExport.MeldingInventarisatieEind = "20250301170000000"
            loExport.MeldingAantalDIA = "1"
            Dim loMelding As BRABEVIO_Export.StructureRetourResultaat = loExport.VerstuurMeldingVoorOpdracht("")
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loMelding.Resultaat)
            ' After sending, the portal lists exactly the notification id that the call returned.
            Assert.Equal({loMelding.MeldingID}, mOmgeving.Portaal.ZaakMeldingen(lsZaak))

            ' A withdrawal names the notification to withdraw by the id returned when it was sent.
            loExport.MeldingInventarisatieIntrekken = loMelding.MeldingID
            ' The argument INTREKKEN turns the same call into a withdrawal, after which the case
            ' has no notifications left.
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loExport.VerstuurMeldingVoorOpdracht("INTREKKEN").Resultaat)
            Assert.Empty(mOmgeving.Portaal.ZaakMeldingen(lsZaak))
        End Sub

        ''' <summary>
        ''' A notification that the register is still working on (INBEHANDELING) is reported as not
        ''' yet processed once the status queries run out.
        ''' </summary>
        <Fact>
        Public Sub NotificationStillInProgressIsReportedSo()
            Dim loExport As BRABEVIO_Export = mOmgeving.Export()
            loExport.ZaaknummerOpdracht = mOmgeving.AangenomenZaak()
            loExport.MeldingInventarisatieStart = "20250301090000000"
            loExport.MeldingInventarisatieEind = "20250301170000000"
            loExport.MeldingAantalDIA = "1"
            ' Makes the portal answer INBEHANDELING to every status query, so the library keeps
            ' asking until its queries run out.
            mOmgeving.Portaal.BerichtStatus = "INBEHANDELING"
            Try
                ' Run on a task with a 30-second limit so that polling which never ends fails the
                ' test instead of blocking it.
                Dim loMelding = Threading.Tasks.Task.Run(Function() loExport.VerstuurMeldingVoorOpdracht(""))
                Assert.True(loMelding.Wait(30000))
                Assert.Equal({"OKMaarStatusNogOpVerwerkenOfOntvangen", "INBEHANDELING"}, {loMelding.Result.Resultaat.ToString, loMelding.Result.StatusBericht})
            Finally
                ' Reset because the portal belongs to the shared fixture; otherwise later tests in
                ' the class would also see INBEHANDELING.
                mOmgeving.Portaal.BerichtStatus = Nothing
            End Try
        End Sub

    End Class

End Namespace

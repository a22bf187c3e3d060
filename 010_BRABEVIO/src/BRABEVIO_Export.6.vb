' Sends one inventory for the case in lsZaaknummerOpdracht to the portal service, then follows its
' processing until it reaches a final status, a timeout or an error. The function copies the
' class's 1-based place-element, source-type, source and sample arrays into 0-based request
' arrays. It can dump each item to lsDatadumpfile and can attach an address or complex-part
' identifier. It then builds a BasicHttpBinding client whose transport security and client
' certificate depend on the SSL flag from CreateEndpointAddress, and makes one synchronous
' bijwerkenInventarisatieZaak call. If the response holds a reference ID, the function stores it
' in liReferenceIDBericht and polls StatusOpvraging; failures of the call and of polling are
' reported in the returned StructureRetourResultaat rather than thrown.
Partial Public Class BRABEVIO_Export

    ''' <summary>
    ''' Builds the inventory for case lsZaaknummerOpdracht from the Common arrays and sends it to the service in
    ''' one request. If a reference ID comes back, it then polls the processing status. The returned
    ''' structure carries the outcome, the last status text and the reference ID.
    ''' </summary>
    Public Function ExporteerResultatenInventarisatieZaak(ByVal lbComplex As Boolean, ByVal ComplexAddressPart As StructureComplexPart) As StructureRetourResultaat
        ' The four request arrays start as Nothing. Each one is sized only when its count is above
        ' zero, so a zero count sends Nothing for that list. Place elements are the exception:
        ' they get a default entry further down.
        Dim paBron() As LAVSReference.InventarisatieBron
        Dim paBrontype() As LAVSReference.Brontype
        Dim paMonster() As LAVSReference.Monster
        Dim paPlaatselement() As LAVSReference.InventarisatiePlaatselement
        ' Scratch text for the dump lines. It is reset to "" before each optional field, so a
        ' field that is Nothing still writes one empty line and every item keeps the same number
        ' of lines.
        Dim sLogTekst As String = ""
        ' Runs before the activation and case-number checks, so every early exit returns a
        ' structure that ResetReturnResult has already prepared.
        Call ResetReturnResult(ExporteerResultatenInventarisatieZaak, ExporteerResultatenInventarisatieZaak)
        ' Without activation nothing is built or sent. The caller gets GebruikDLLNietToegestaan
        ' with both message texts empty.
        If Activatie = False Then
            ExporteerResultatenInventarisatieZaak.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            ExporteerResultatenInventarisatieZaak.BerichtInfo = ""
            ExporteerResultatenInventarisatieZaak.Bericht = ""
            Exit Function
        End If
        ' The case number is the request's zaak id and cannot be empty. SetExternFault builds the
        ' returned fault, and no service call is made.
        If Me.lsZaaknummerOpdracht = "" Then
            Return SetExternFault(Gemeenschappelijk.TEKST_SUB_ONTBREKENDE_INVOERWAARDE_EXPORT, ExporteerResultatenInventarisatieZaak, "")
        End If
        ' Remembers which identifier was built, so the request step later attaches the matching
        ' object. It stays NoComplex when nothing usable was supplied.
        Dim lbType As StructureComplexPartType = StructureComplexPartType.NoComplex
        Dim loAdres As LAVSReference.Adres = Nothing
        Dim loComplexDeel As LAVSReference.ComplexDeel = Nothing
        Dim sOmschrijvingObject As String = ""
        ' An identifier is built only when lbComplex is True and ComplexAddressPart is not
        ' Nothing. Any Type other than Address or ComplexPart leaves lbType at NoComplex, and the
        ' request then carries neither object.
        If lbComplex = True Then
            If Not IsNothing(ComplexAddressPart) Then
                If ComplexAddressPart.Type = StructureComplexPartType.Address Then
                    loAdres = New LAVSReference.Adres
                    With loAdres
                        .bagValidatie = True
                        .postcode = ComplexAddressPart.Postcode
                        .huisnummer = ComplexAddressPart.huisnummer
                        ' A blank or whitespace-only house letter or addition is left unset in the
                        ' request instead of being sent as an empty string.
                        If ComplexAddressPart.huisletter.Trim <> "" Then
                            .huisletter = ComplexAddressPart.huisletter
                        End If
                        If ComplexAddressPart.huisToevoeging.Trim <> "" Then
                            .huisToevoeging = ComplexAddressPart.huisToevoeging
                        End If
                        ' This text is used only as the object label in the exception handler at
                        ' the end. For example, street Dorpsweg, number 12, letter a, no addition
                        ' and postcode 1234AB give "Dorpsweg 12a 1234AB". The Trim removes gaps
                        ' when letter or addition are empty.
                        sOmschrijvingObject = ComplexAddressPart.Straatnaam & " " & (ComplexAddressPart.huisnummer & ComplexAddressPart.huisletter & ComplexAddressPart.huisToevoeging).Trim & " " & ComplexAddressPart.Postcode
                    End With
                    lbType = StructureComplexPartType.Address
                ElseIf ComplexAddressPart.Type = StructureComplexPartType.ComplexPart Then
                    loComplexDeel = New LAVSReference.ComplexDeel
                    With loComplexDeel
                        .complexDeelNaam = ComplexAddressPart.complexDeelNaam
                        ' For a complex part, the part name serves both as the identifier and as
                        ' the object label used in error reporting.
                        sOmschrijvingObject = ComplexAddressPart.complexDeelNaam
                    End With
                    lbType = StructureComplexPartType.ComplexPart
                End If
            End If
        End If

        Dim objInventarisatieGevonden As New LAVSReference.Inventarisatie
        With objInventarisatieGevonden
            ' Setting the Specified companion to True makes the serializer always emit
            ' geenBronnen. Without it, the False value would be left out of the message.
            .geenBronnenSpecified = True
            ' geenBronnen follows the source count alone: zero sources give True, and any other
            ' count gives False.
            If Me.aantalInventarisatieBronnen = 0 Then
                .geenBronnen = True
            Else
                .geenBronnen = False
            End If

            ' The laboratory goes with at least one sample; without samples the reason that no
            ' laboratory applies goes instead.
            If Me.aantalBronMonsters > 0 Then
                .laboratorium = Me.lsLaboratoriumKenmerk
            Else
                .redenLaboratorium = "niet_van_toepassing_bij_geen_bronbemonstering"
            End If

            ' The advice text goes into the inventory unchanged, whether or not there are any
            ' sources or samples.
            .advies = Me.lsInventarisatieAdvies

        End With

        'plaatselementen zijn verplicht
        If Me.aantalPlaatsElementen > 0 Then
            ' ReDim Preserve on an array that is still Nothing simply allocates it. A count of 4
            ' gives slots 0 to 3.
            ReDim Preserve paPlaatselement(Me.aantalPlaatsElementen - 1)
            For iLus As Integer = 1 To Me.aantalPlaatsElementen
                paPlaatselement(iLus - 1) = New LAVSReference.InventarisatiePlaatselement
                ' The class arrays are 1-based and the request arrays are 0-based. With 3
                ' elements, InventarisatiePlaatsElemennten(1..3) fill paPlaatselement(0..2). The
                ' element object is placed in the request array directly.
                paPlaatselement(iLus - 1) = Me.InventarisatiePlaatsElemennten(iLus)
                ' Dumping happens only when a dump file name is set. Each item has its own Try, so
                ' a failing dump line cannot stop the copy or the export.
                If Me.lsDatadumpfile <> "" Then
                    Try
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Plaatselement " & iLus, Me.lsDatadumpfile)
                        ' naam is read without a Nothing check. If it is Nothing, the exception
                        ' skips the rest of this element's dump and the Catch writes one error
                        ' line; the element stays in the request.
                        Call LogToevoegen(paPlaatselement(iLus - 1).naam.ToString, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paPlaatselement(iLus - 1).id) Then
                            sLogTekst = paPlaatselement(iLus - 1).id.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paPlaatselement(iLus - 1).isUitsluiting) Then
                            sLogTekst = paPlaatselement(iLus - 1).isUitsluiting.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paPlaatselement(iLus - 1).isUitsluitingSpecified) Then
                            sLogTekst = paPlaatselement(iLus - 1).isUitsluitingSpecified.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paPlaatselement(iLus - 1).toelichtingUitsluiting) Then
                            sLogTekst = paPlaatselement(iLus - 1).toelichtingUitsluiting.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        Call LogToevoegen("", Me.lsDatadumpfile)
                    Catch ex As Exception
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Fout bij Plaatselement: " & ex.Message, Me.lsDatadumpfile)
                    End Try
                End If
            Next
        End If

        'de brontypen zijn verplicht
        If Me.aantalBrontypen > 0 Then
            ReDim Preserve paBrontype(Me.aantalBrontypen - 1)
            ' Same 1-based to 0-based copy as for place elements. Source type iLus of BronTypen
            ' lands in paBrontype(iLus - 1).
            For iLus As Integer = 1 To Me.aantalBrontypen
                paBrontype(iLus - 1) = New LAVSReference.Brontype
                paBrontype(iLus - 1) = Me.BronTypen(iLus)
                If Me.lsDatadumpfile <> "" Then
                    Try
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Brontype " & iLus, Me.lsDatadumpfile)
                        Call LogToevoegen(paBrontype(iLus - 1).naam.ToString, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).id) Then
                            sLogTekst = paBrontype(iLus - 1).id.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).aanbevolenMaatregel) Then
                            sLogTekst = paBrontype(iLus - 1).aanbevolenMaatregel.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        ' asbesthoudend is logged without a Nothing check, like naam above. A
                        ' failure here is also caught per item.
                        Call LogToevoegen(paBrontype(iLus - 1).asbesthoudend.ToString, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).bevestigingsmethode) Then
                            sLogTekst = paBrontype(iLus - 1).bevestigingsmethode.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).binding) Then
                            sLogTekst = paBrontype(iLus - 1).binding.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).smartRisicoanalyse) Then
                            sLogTekst = paBrontype(iLus - 1).smartRisicoanalyse.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).toelichting) Then
                            sLogTekst = paBrontype(iLus - 1).toelichting.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBrontype(iLus - 1).verwijderingsmethode) Then
                            sLogTekst = paBrontype(iLus - 1).verwijderingsmethode.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        Call LogToevoegen("", Me.lsDatadumpfile)
                    Catch ex As Exception
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Fout bij Brontype: " & ex.Message, Me.lsDatadumpfile)
                    End Try
                End If
            Next
        End If

        'een binding hoeft niet te bestaan, het veld mag leeg zijn

        If Me.aantalInventarisatieBronnen > 0 Then
            ReDim Preserve paBron(Me.aantalInventarisatieBronnen - 1)
            ' Sources are copied the same way. Their count also set geenBronnen earlier, so both
            ' follow aantalInventarisatieBronnen.
            For iLus As Integer = 1 To Me.aantalInventarisatieBronnen
                paBron(iLus - 1) = New LAVSReference.InventarisatieBron
                paBron(iLus - 1) = Me.AllInventarisatieBronnen(iLus)
                If Me.lsDatadumpfile <> "" Then
                    Try
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Bron " & iLus, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).naam.ToString, Me.lsDatadumpfile)
                        ' id and the fields down to hoeveelheidEenheid are logged without Nothing
                        ' checks. The first one that fails ends this source's dump through the
                        ' Catch below.
                        Call LogToevoegen(paBron(iLus - 1).id.ToString, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).aantalStuks.ToString, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).afmetingPerStuk.ToString, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).afmetingPerStukSpecified.ToString, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).brontype.ToString, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).conditie.ToString, Me.lsDatadumpfile)
                        Call LogToevoegen(paBron(iLus - 1).hoeveelheidEenheid.ToString, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBron(iLus - 1).nietBemonsterd) Then
                            sLogTekst = paBron(iLus - 1).nietBemonsterd.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBron(iLus - 1).nietBemonsterdSpecified) Then
                            sLogTekst = paBron(iLus - 1).nietBemonsterdSpecified.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBron(iLus - 1).plaats) Then
                            sLogTekst = paBron(iLus - 1).plaats.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paBron(iLus - 1).toelichting) Then
                            sLogTekst = paBron(iLus - 1).toelichting.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        Call LogToevoegen("", Me.lsDatadumpfile)
                    Catch ex As Exception
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Fout bij Bron: " & ex.Message, Me.lsDatadumpfile)
                    End Try
                End If
            Next
        End If

        If Me.aantalBronMonsters > 0 Then
            ReDim Preserve paMonster(Me.aantalBronMonsters - 1)
            ' Samples are copied the same way. Their count also chose between laboratory and
            ' laboratory reason in the inventory above.
            For iLus As Integer = 1 To Me.aantalBronMonsters
                paMonster(iLus - 1) = New LAVSReference.Monster
                paMonster(iLus - 1) = Me.BronMonsters(iLus)
                If Me.lsDatadumpfile <> "" Then
                    Try
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Monster " & iLus, Me.lsDatadumpfile)
                        Call LogToevoegen(paMonster(iLus - 1).monsterCode.ToString, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paMonster(iLus - 1).BronPlaatsChoice) Then
                            sLogTekst = paMonster(iLus - 1).BronPlaatsChoice.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paMonster(iLus - 1).BronPlaatsNaam) Then
                            sLogTekst = paMonster(iLus - 1).BronPlaatsNaam.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paMonster(iLus - 1).labKenmerk) Then
                            sLogTekst = paMonster(iLus - 1).labKenmerk.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        sLogTekst = ""
                        If Not IsNothing(paMonster(iLus - 1).typeOnderzoek) Then
                            sLogTekst = paMonster(iLus - 1).typeOnderzoek.ToString
                        End If
                        Call LogToevoegen(sLogTekst, Me.lsDatadumpfile)
                        ' The label line is written for every sample. The mineral values under it
                        ' appear only when GeenVelsaviaOfWaarden is not Nothing.
                        Call LogToevoegen("Velsavia", Me.lsDatadumpfile)
                        If Not IsNothing(paMonster(iLus - 1).GeenVelsaviaOfWaarden) Then
                            Dim liLoc_MonsterWaarden As New LAVSReference.MonsterWaarden
                            If Not IsNothing(liLoc_MonsterWaarden) Then
                                ' The choice field is cast to MonsterWaarden. If it holds another
                                ' type, the cast throws, the remaining lines of this sample are
                                ' skipped, and the per-sample Catch logs the message.
                                liLoc_MonsterWaarden = CType(paMonster(iLus - 1).GeenVelsaviaOfWaarden, LAVSReference.MonsterWaarden)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Actinoliet) Then
                                    sLogTekst = liLoc_MonsterWaarden.Actinoliet.ToString
                                End If
                                Call LogToevoegen("Actinoliet:" & sLogTekst, Me.lsDatadumpfile)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Amosiet) Then
                                    sLogTekst = liLoc_MonsterWaarden.Amosiet.ToString
                                End If
                                Call LogToevoegen("Amosiet:" & sLogTekst, Me.lsDatadumpfile)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Anthophylliet) Then
                                    sLogTekst = liLoc_MonsterWaarden.Anthophylliet.ToString
                                End If
                                Call LogToevoegen("Anthophylliet:" & sLogTekst, Me.lsDatadumpfile)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Chrysotiel) Then
                                    sLogTekst = liLoc_MonsterWaarden.Chrysotiel.ToString
                                End If
                                Call LogToevoegen("Chrysotiel:" & sLogTekst, Me.lsDatadumpfile)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Crocidoliet) Then
                                    sLogTekst = liLoc_MonsterWaarden.Crocidoliet.ToString
                                End If
                                Call LogToevoegen("Crocidoliet:" & sLogTekst, Me.lsDatadumpfile)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Tremoliet) Then
                                    sLogTekst = liLoc_MonsterWaarden.Tremoliet.ToString
                                End If
                                Call LogToevoegen("Tremoliet:" & sLogTekst, Me.lsDatadumpfile)
                                sLogTekst = ""
                                If Not IsNothing(liLoc_MonsterWaarden.Toelichting) Then
                                    sLogTekst = liLoc_MonsterWaarden.Toelichting.ToString
                                End If
                                Call LogToevoegen("Toelichting:" & sLogTekst, Me.lsDatadumpfile)
                            End If
                        End If
                        Call LogToevoegen("", Me.lsDatadumpfile)
                    Catch ex As Exception
                        Call LogToevoegen(TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE & " Fout bij Monster: " & ex.Message, Me.lsDatadumpfile)
                    End Try
                End If
            Next
        End If
        ' The request bundles control data, the case identifier and the inventory data, and is
        ' sent in a single call.
        Dim oInventarisatieZaakExport As New LAVSReference.BijwerkenInventarisatieZaakRequest
        oInventarisatieZaakExport.stuurgegevens = New LAVSReference.Stuurgegevens
        ' initSendBericht fills the control data of the new Stuurgegevens object before anything
        ' else is added to the request.
        Call initSendBericht(oInventarisatieZaakExport.stuurgegevens)
        oInventarisatieZaakExport.zaak = New LAVSReference.zaakIdentifier
        ' The case number checked at the start becomes the case identifier the service updates.
        oInventarisatieZaakExport.zaak.id = Me.lsZaaknummerOpdracht
        ReDim oInventarisatieZaakExport.inventarisatieGegevens(1)
        oInventarisatieZaakExport.inventarisatieGegevens(0) = New LAVSReference.InventarisatieGegevens
        With oInventarisatieZaakExport.inventarisatieGegevens(0)
            ' Only an identifier built in the complex branch above is attached. With lbComplex
            ' False, or an unrecognised type, ComplexAddressOrPartInfo is left unset.
            If lbComplex = True Then
                If lbType = StructureComplexPartType.Address Then
                    .ComplexAddressOrPartInfo = loAdres
                ElseIf lbType = StructureComplexPartType.ComplexPart Then
                    .ComplexAddressOrPartInfo = loComplexDeel
                End If
            End If
            .inventarisatie = objInventarisatieGevonden
            ' With no place elements, one default element with id "1" and name "Buiten" is sent,
            ' so the place-element list is never empty. Source types, sources and samples get no
            ' such default.
            If Me.aantalPlaatsElementen = 0 Then
                ReDim paPlaatselement(0)
                paPlaatselement(0) = New LAVSReference.InventarisatiePlaatselement
                paPlaatselement(0).id = "1"
                paPlaatselement(0).naam = "Buiten"
            End If

            .plaatselementen = paPlaatselement
            .brontypen = paBrontype
            .bronnen = paBron
            .monsters = paMonster
        End With

        ' llEnableSSL goes to CreateEndpointAddress first. Transport security and the client
        ' certificate are applied only if it is True after that call.
        Dim llEnableSSL As Boolean = False
        ' llEnableSSL is passed into CreateEndpointAddress, and its value after the call drives
        ' both the binding security and the certificate setup below.
        Dim oEndpointAddress As System.ServiceModel.EndpointAddress = CreateEndpointAddress(llEnableSSL)
        Dim oSecurity As New System.ServiceModel.BasicHttpSecurity
        ' The security object is built on every call but is assigned to the binding only when SSL
        ' is on. Otherwise the binding keeps its default security.
        With oSecurity
            .Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
            .Message.ClientCredentialType = ServiceModel.BasicHttpMessageCredentialType.Certificate
            .Transport.ClientCredentialType = System.ServiceModel.HttpClientCredentialType.Certificate
        End With
        Dim oBinding As New System.ServiceModel.BasicHttpBinding
        With oBinding
            .Name = "ServiceBinding"
            ' MTOM encoding with UTF-8 text is set on every call, whether SSL is on or off.
            .MessageEncoding = ServiceModel.WSMessageEncoding.Mtom
            .TextEncoding = System.Text.Encoding.UTF8
            If llEnableSSL = True Then
                .Security = oSecurity
            End If
        End With
        ' The client is built from the binding and endpoint made just above, so any change to
        ' security or encoding must happen before this line.
        Dim oPortalServicePortClient As New LAVSReference.PortalServicePortClient(oBinding, oEndpointAddress)
        If llEnableSSL = True Then
            Dim oStoreLocation As New System.Security.Cryptography.X509Certificates.StoreLocation
            Dim oStoreName As New System.Security.Cryptography.X509Certificates.StoreName
            Dim oFindType As New System.Security.Cryptography.X509Certificates.X509FindType
            ' ConvertCertificateStore turns the three configured strings into store location,
            ' store name and find type. SetCertificate then looks up the client certificate with
            ' lsCertificateFindValue.
            Call ConvertCertificateStore(oStoreLocation, oStoreName, oFindType, lsCertificateStorelocation, lsCertificateStoreName, lsCertificateFindTypeSubjectName)
            oPortalServicePortClient.ClientCredentials.ClientCertificate.SetCertificate(oStoreLocation, oStoreName, oFindType, lsCertificateFindValue)
        End If
        Call SetServicePointManager("tls")
        ' ServicePointManager settings are static, so this callback replaces any earlier one for
        ' the whole process, not just for this client.
        System.Net.ServicePointManager.ServerCertificateValidationCallback = New Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

        Dim sRetourBericht As String = ServiceReturn_Ok

        ' Progress text goes to meldingvoor only when it is set. The 50 ms sleep follows each
        ' progress message throughout this function.
        If Not IsNothing(meldingvoor) Then
            Call AddVoortgang(GetTaalTekst(69), meldingvoor)
            System.Threading.Thread.Sleep(50)
        End If
        If Me.lsDatadumpfile <> "" Then
            Call LogToevoegen(oInventarisatieZaakExport.zaak.ToString, Me.lsDatadumpfile)
        End If

        Dim loInventarisatieZaakResponse As New LAVSReference.LAVSResponse

        ' The wait cursor is set and pending window messages are processed so the cursor change is
        ' shown before the synchronous call blocks this thread.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Try
            ' The service call is synchronous. Any exception from it, from reading the response,
            ' from the CInt conversion or from polling lands in the Catch below.
            loInventarisatieZaakResponse = oPortalServicePortClient.bijwerkenInventarisatieZaak(oInventarisatieZaakExport)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            If Not IsNothing(meldingvoor) Then
                Call AddVoortgang(GetTaalTekst(70), meldingvoor)
                System.Threading.Thread.Sleep(50)
            End If


            ' OK is set as soon as the call returns. It stays OK only if polling reaches VERWERKT;
            ' the other outcomes below overwrite it.
            ExporteerResultatenInventarisatieZaak.Resultaat = EnumResultaatBerichten.OK

            ' ItemsElementName and Items are parallel arrays. If the names are status and
            ' ReferenceID, the value comes from Items(1). The match ignores case, and the first
            ' match wins.
            If loInventarisatieZaakResponse.ItemsElementName.Count > 0 Then
                For iLus As Integer = 1 To loInventarisatieZaakResponse.ItemsElementName.Count
                    If loInventarisatieZaakResponse.ItemsElementName(iLus - 1).ToString.ToLower = "referenceid" Then
                        ExporteerResultatenInventarisatieZaak.ReferenceIDBericht = loInventarisatieZaakResponse.Items(iLus - 1).ToString
                        Exit For
                    End If
                Next
            End If

            If ExporteerResultatenInventarisatieZaak.ReferenceIDBericht <> "" Then
                ' The reference is stored in the class field before the first StatusOpvraging
                ' call. A non-numeric value makes CInt throw, and the Catch returns it as a fault.
                liReferenceIDBericht = CInt(ExporteerResultatenInventarisatieZaak.ReferenceIDBericht)
                Dim iCounterOpvragingen As Integer = 0
                If Not IsNothing(meldingvoor) Then
                    Call AddVoortgang(Gemeenschappelijk.TEKST_SUB_VERZENDEN_GEGEVENS_STATUS, meldingvoor)
                    System.Threading.Thread.Sleep(50)
                End If
                ' The loop ends only through one of the three Exit Do branches inside it.
                Do
                    ' Status replies that are not OK neither advance the counter nor pause.
                    Dim loStatusOpvragenExport As StructureRetourResultaat = StatusOpvraging()
                    ' StatusBericht is copied on every OK reply, so the returned structure always
                    ' holds the latest status text received.
                    If loStatusOpvragenExport.Resultaat = EnumResultaatBerichten.OK Then
                        ExporteerResultatenInventarisatieZaak.StatusBericht = loStatusOpvragenExport.StatusBericht
                        If Not IsNothing(meldingvoor) Then
                            Call AddVoortgang(Gemeenschappelijk.TEKST_SUB_VERZENDEN_GEGEVENS_STATUS_RESULTAAT_1 & " " & loStatusOpvragenExport.StatusBericht & " " & Gemeenschappelijk.TEKST_SUB_VERZENDEN_GEGEVENS_STATUS_RESULTAAT_2, meldingvoor)
                            System.Threading.Thread.Sleep(50)
                        End If
                        ' Status texts are compared in upper case, so VERWERKT, Verwerkt and
                        ' verwerkt all end the loop as success.
                        If loStatusOpvragenExport.StatusBericht.ToUpper = "VERWERKT" Then
                            ExporteerResultatenInventarisatieZaak.Resultaat = EnumResultaatBerichten.OK
                            Exit Do
                        ElseIf loStatusOpvragenExport.StatusBericht.ToUpper = "VERWERKTERROR" Or loStatusOpvragenExport.StatusBericht.ToUpper = "FOUTIEF" Then
                            ' SetExternFault returns a new result structure, which is reassigned
                            ' here before the specific code is set.
                            ExporteerResultatenInventarisatieZaak = SetExternFault(TEKST_SUB_VERWERKTERROR, ExporteerResultatenInventarisatieZaak, "")
                            ' Resultaat is assigned after SetExternFault, so the caller gets this
                            ' specific code and not whatever SetExternFault put in Resultaat.
                            ExporteerResultatenInventarisatieZaak.Resultaat = EnumResultaatBerichten.OKMaarStatusNietSuccesvolVerwerktDoorLAVS
                            Exit Do
                        Else ' ONTVANGEN, INBEHANDELING or any other status: still waiting
                            iCounterOpvragingen = iCounterOpvragingen + 1
                            ' The counter advances on every status but the three above.
                            ' The 60th such reply ends polling, after 59 pauses of 500 ms each,
                            ' about 29.5 seconds in all.
                            If iCounterOpvragingen >= 60 Then 'na 30 seconden stoppen met opvragen
                                ExporteerResultatenInventarisatieZaak = SetExternFault(TEKST_SUB_STATUS_NOG_OP_VERWERKEN_OF_ONTVANGEN, ExporteerResultatenInventarisatieZaak, "")
                                ExporteerResultatenInventarisatieZaak.Resultaat = EnumResultaatBerichten.OKMaarStatusNogOpVerwerkenOfOntvangen
                                Exit Do
                            Else
                                System.Threading.Thread.Sleep(500)
                            End If
                        End If
                    End If
                Loop
            Else
                ' A response without a ReferenceID item produces this fault and no polling. The
                ' Resultaat on the next line replaces the OK set earlier.
                ExporteerResultatenInventarisatieZaak = SetExternFault(TEKST_SUB_ONTBREKENDE_REFERENCEID, ExporteerResultatenInventarisatieZaak, "")
                ExporteerResultatenInventarisatieZaak.Resultaat = EnumResultaatBerichten.OKMaarGeenReferenceIDOntvangen
            End If
        Catch exError As Exception
            ' The cursor is reset here as well, because the exception may have skipped the reset
            ' that follows the service call.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.Application.DoEvents()

            ' The exception message becomes the fault text, and the object label is passed with
            ' it; the label is empty when no complex identifier was built. This replaces any
            ' partial result set inside the Try.
            ExporteerResultatenInventarisatieZaak = SetExternFault(exError.Message, ExporteerResultatenInventarisatieZaak, sOmschrijvingObject)
            Exit Function
        End Try

    End Function
End Class

Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Cryptography.X509Certificates
Imports System.Net
Imports System.Net.Security
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text.Encoding
Imports System.Text
Imports System.Windows.Forms
Imports BRABEVIO.LAVSReference

Partial Public Class BRABEVIO_Export

    ''' <summary>
    ''' Sends two kinds of requests to the LAVSReference.PortalServicePortClient web service: an
    ''' attachment upload for a case (ToevoegenBijlage), and an inventory notification that can also
    ''' cancel an earlier one (VerstuurMeldingVoorOpdracht). Both methods follow the same path. They
    ''' reset the result, check Activatie and lsZaaknummerOpdracht, and fill the request's control
    ''' data through initSendBericht. They then build the endpoint and an MTOM/UTF-8 binding in code
    ''' and call the service synchronously on the UI thread. Each picks the "referenceid" item out
    ''' of the response and stores it in liReferenceIDBericht. The notification then polls
    ''' StatusOpvraging until a final status arrives or it gives up. Progress text goes through
    ''' AddVoortgang to the meldingvoor form and, when lsDatadumpfile is set, to a log.
    ''' </summary>
    Private mbDLLToegestaan As Boolean

    Private msLogBestand As String
    Private msZaakID As String
    Private miReferenceIDBericht As Integer
    Private msRedenAnnulering As String
    Private msMeldingIdentificatie As String
    Private msMeldingBegin As String
    Private msMeldingEind As String
    Private msMeldingDiaCnt As String
    Private msContactpersoon As String
    Private mbGeenMeldingen As Boolean

    Private moVoortgang As Object

    ''' <summary>
    ''' Uploads the file at lsBestand as an attachment to case lsZaaknummerOpdracht and returns the
    ''' outcome as a StructureRetourResultaat. For a failed service call, lsMsgAll is ByRef and
    ''' gains one line per failed file, so a caller looping over several files can collect every
    ''' error in one text. A file read error is raised outside the Try block, so it reaches the
    ''' caller as an exception rather than as a fault in the result.
    ''' </summary>
    Public Function ToevoegenBijlage(lsBronNaamID As String, lsBestandsnaam As String, lsTitel As String, lsToelichting As String, lsDocumenttype As String, lsContentType As String, _
                                     lsBestand As String, ByRef lsMsgAll As String, lbComplex As Boolean, ByVal ComplexAddressPart As StructureComplexPart) As StructureRetourResultaat

        Dim lcCertificateFindType As System.Security.Cryptography.X509Certificates.X509FindType
        Dim lcCertificateStoreLocation As System.Security.Cryptography.X509Certificates.StoreLocation
        Dim lcCertificateStoreName As System.Security.Cryptography.X509Certificates.StoreName

        Dim lbWerkMetCertificaat As Boolean
        Dim lsWcfEndPoint As String
        Dim lBasicHttpBinding As System.ServiceModel.BasicHttpBinding
        Dim lBasisHttpSecurity As System.ServiceModel.BasicHttpSecurity
        Dim lAdres As LAVSReference.Adres
        Dim lComplexDeel As LAVSReference.ComplexDeel

        Dim lService As LAVSReference.PortalServicePortClient
        Dim lEndPoint As EndpointAddress

        Dim lsComplex As String = ""
        Dim lTypeAddressComplex As StructureComplexPartType = StructureComplexPartType.NoComplex
        lAdres = Nothing
        lComplexDeel = Nothing
        lsComplex = ""

        Dim lbWerkMetComplex As Boolean
        ' Complex data is used only when the caller asks for it with lbComplex and also passes a
        ' ComplexAddressPart.
        If lbComplex = True AndAlso IsNothing(ComplexAddressPart) = False Then
            lbWerkMetComplex = True
        Else
            lbWerkMetComplex = False
        End If


        If lbWerkMetComplex = True Then
            ' Only the Address and ComplexPart types produce a payload. Any other Type leaves
            ' lAdres and lComplexDeel as Nothing and lTypeAddressComplex as NoComplex, so nothing
            ' is attached further down.
            If ComplexAddressPart.Type = StructureComplexPartType.Address Then

                lAdres = New LAVSReference.Adres
                With lAdres
                    .bagValidatie = True
                    .postcode = ComplexAddressPart.Postcode
                    .huisnummer = ComplexAddressPart.huisnummer
                    ' House letter and addition are optional. They are copied only when they are
                    ' non-blank after trimming, so a value of spaces is never sent.
                    If ComplexAddressPart.huisletter.Trim <> "" Then
                        .huisletter = ComplexAddressPart.huisletter
                    End If
                    If ComplexAddressPart.huisToevoeging.Trim <> "" Then
                        .huisToevoeging = ComplexAddressPart.huisToevoeging
                    End If
                    ' Display text in the form street,number+letter+addition,postcode. For
                    ' example, Straatnaam "Dorpsstraat", huisnummer 12, huisletter "a",
                    ' huisToevoeging "" and Postcode "1234AB" give "Dorpsstraat,12a,1234AB". The
                    ' inner Trim only removes spaces around the joined number part.
                    lsComplex = ComplexAddressPart.Straatnaam & "," & (ComplexAddressPart.huisnummer & ComplexAddressPart.huisletter & ComplexAddressPart.huisToevoeging).Trim & "," & ComplexAddressPart.Postcode
                End With
                lTypeAddressComplex = StructureComplexPartType.Address

            ElseIf ComplexAddressPart.Type = StructureComplexPartType.ComplexPart Then

                lComplexDeel = New LAVSReference.ComplexDeel
                With lComplexDeel
                    .complexDeelNaam = ComplexAddressPart.complexDeelNaam
                    lsComplex = ComplexAddressPart.complexDeelNaam
                End With
                lTypeAddressComplex = StructureComplexPartType.ComplexPart

            End If
        End If

        ' Runs before any validation, so every return path, including the early exits below, hands
        ' back a result that has been through ResetReturnResult.
        ResetReturnResult(ToevoegenBijlage, ToevoegenBijlage)

        ' When Activatie is False, nothing is built or sent. The result carries
        ' GebruikDLLNietToegestaan with empty message texts.
        If Activatie = False Then
            ToevoegenBijlage.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            ToevoegenBijlage.BerichtInfo = ""
            ToevoegenBijlage.Bericht = ""
            Exit Function
        End If

        '---------------------------------------------------------------------------------
        ' Controleer property ReferentieIDBericht
        '---------------------------------------------------------------------------------
        If lsZaaknummerOpdracht = "" Then
            ' Without a case number, no request is built. SetExternFault supplies the result that
            ' is returned.
            ToevoegenBijlage = SetExternFault("PROPERTY ReferentieIDBericht is verplicht", ToevoegenBijlage, "")
            Exit Function
        End If

        '----------------------------------------------------------------------------------
        ' Voeg hier de velden toe die nodig zijn voor deze REQUEST
        '----------------------------------------------------------------------------------
        Dim ToevoegenBijlageRequest As LAVSReference.ToevoegenBijlageRequest
        ToevoegenBijlageRequest = New LAVSReference.ToevoegenBijlageRequest
        ToevoegenBijlageRequest.stuurgegevens = New LAVSReference.Stuurgegevens
        ' initSendBericht fills the control block of the new request. Every request type in this
        ' file receives it the same way.
        initSendBericht(ToevoegenBijlageRequest.stuurgegevens)

        ToevoegenBijlageRequest.zaak = New LAVSReference.zaakIdentifier
        ToevoegenBijlageRequest.zaak.id = lsZaaknummerOpdracht
        ' The complex or address block is attached only when lbComplex is set and the document
        ' type is neither "Niet gedefinieerd" nor "11". For example, document type "11" with a
        ' valid address is still uploaded, but without ComplexAddressOrPartInfo.
        If lbComplex = True AndAlso (lsDocumenttype <> "Niet gedefinieerd" And lsDocumenttype <> "11") Then
            ' Er is een optie "complex of adres" van toepassing
            If lTypeAddressComplex = StructureComplexPartType.Address Then
                ToevoegenBijlageRequest.ComplexAddressOrPartInfo = lAdres
            ElseIf lTypeAddressComplex = StructureComplexPartType.ComplexPart Then
                ToevoegenBijlageRequest.ComplexAddressOrPartInfo = lComplexDeel
            End If
        End If
        ToevoegenBijlageRequest.bestandsnaam = lsBestandsnaam
        ToevoegenBijlageRequest.titel = lsTitel
        ToevoegenBijlageRequest.documentType = lsDocumenttype
        ToevoegenBijlageRequest.contentType = lsContentType
        ' The whole file is loaded into memory as a byte array. A missing or locked file throws
        ' here, before the service is contacted.
        ToevoegenBijlageRequest.bijlage = File.ReadAllBytes(lsBestand)
        ' bronNaam is left unset when no source name is given, so the serializer can omit it.
        If lsBronNaamID <> "" Then ToevoegenBijlageRequest.bronNaam = lsBronNaamID

        '----------------------------------------------------------------------------------
        '   Maak de opdrachtgever bekend via de X509 Certificate
        '----------------------------------------------------------------------------------
        lbWerkMetCertificaat = False
        ' The certificate flag is passed to CreateEndpointAddress. The certificate code below runs
        ' only if the flag is True at that point.
        lEndPoint = CreateEndpointAddress(lbWerkMetCertificaat)

        '----------------------------------------------------------------------------------
        '   Zorg voor de juiste Clienttoegang
        '----------------------------------------------------------------------------------
        lBasisHttpSecurity = New System.ServiceModel.BasicHttpSecurity
        ' Transport mode means HTTPS with a client certificate on the transport. This security
        ' object is applied to the binding only when lbWerkMetCertificaat is True; otherwise the
        ' binding keeps its default security settings.
        With lBasisHttpSecurity
            .Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
            .Message.ClientCredentialType = System.ServiceModel.BasicHttpMessageCredentialType.Certificate
            .Transport.ClientCredentialType = System.ServiceModel.HttpClientCredentialType.Certificate
        End With

        lBasicHttpBinding = New System.ServiceModel.BasicHttpBinding
        With lBasicHttpBinding
            .Name = "PortalServicePortBinding"
            ' With MTOM, the attachment bytes travel as a binary MIME part instead of inline
            ' base64 text.
            .MessageEncoding = System.ServiceModel.WSMessageEncoding.Mtom
            .TextEncoding = System.Text.Encoding.UTF8
            If lbWerkMetCertificaat = True Then .Security = lBasisHttpSecurity
        End With
        ' The client is built entirely from the binding and endpoint created in code, not from a
        ' configuration section.
        lService = New LAVSReference.PortalServicePortClient(lBasicHttpBinding, lEndPoint)

        If lbWerkMetCertificaat = True Then
            ' ConvertCertificateStore fills the three enum locals from the string settings.
            ' SetCertificate then looks up the client certificate in that store using
            ' lsCertificateFindValue.
            ConvertCertificateStore(lcCertificateStoreLocation, lcCertificateStoreName, lcCertificateFindType, lsCertificateStorelocation, lsCertificateStoreName, lsCertificateFindTypeSubjectName)
            lService.ClientCredentials.ClientCertificate.SetCertificate(lcCertificateStoreLocation, lcCertificateStoreName, lcCertificateFindType, lsCertificateFindValue)
        End If
        SetServicePointManager("PortalServicePortBinding")
        ' ServicePointManager.ServerCertificateValidationCallback is process-wide. From this
        ' point, every HTTPS connection in the process is validated by ValidateServerCertificate,
        ' not just this service.
        ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

        lsWcfEndPoint = "Webservice"

        Dim ToevoegenbijlageResponse As New LAVSReference.LAVSResponse
        ' The wait cursor and DoEvents let the window repaint before the blocking call, which
        ' otherwise freezes the UI until the service answers.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        ' Progress is shown only when a progress form exists. Each message is followed by a 50 ms
        ' pause.
        If IsNothing(meldingvoor) = False Then
            AddVoortgang(lsBestandsnaam, meldingvoor)
            Threading.Thread.Sleep(50)
        End If

        Try
            ToevoegenbijlageResponse = lService.toevoegenBijlage(ToevoegenBijlageRequest)
            Cursor.Current = Cursors.Default

            Application.DoEvents()
            If IsNothing(meldingvoor) = False Then
                AddVoortgang("Webservice is gestopt", meldingvoor)
                Threading.Thread.Sleep(50)
            End If

            ' OK is set first and is overwritten below if no usable reference ID comes back.
            ToevoegenBijlage.Resultaat = EnumResultaatBerichten.OK
            ' ItemsElementName and Items are parallel arrays, and the 1-based counter indexes both
            ' with lteller - 1. The first element named "referenceid", in any letter case, wins.
            ' For example, names {status, referenceId} take Items(1).
            If ToevoegenbijlageResponse.ItemsElementName.Count > 0 Then
                For lteller = 1 To ToevoegenbijlageResponse.ItemsElementName.Count
                    If ToevoegenbijlageResponse.ItemsElementName(lteller - 1).ToString.ToLower = "referenceid" Then
                        ToevoegenBijlage.ReferenceIDBericht = ToevoegenbijlageResponse.Items(lteller - 1).ToString
                        Exit For
                    End If
                Next
            End If
            ' An ID that is Nothing or empty compares equal to "". The call itself succeeded, so
            ' after SetExternFault the result is overwritten with OKMaarGeenReferenceIDOntvangen,
            ' which the caller can tell apart from a failed call.
            If ToevoegenBijlage.ReferenceIDBericht = "" Then
                ToevoegenBijlage = SetExternFault("Webservice - OK - Geen ReferentieID ontvangen", ToevoegenBijlage, "")
                ToevoegenBijlage.Resultaat = EnumResultaatBerichten.OKMaarGeenReferenceIDOntvangen
            Else
                ' The ID is stored class-wide for later calls. A non-numeric ID makes CInt throw
                ' inside the Try block, so the Catch turns it into a fault even though the upload
                ' was accepted.
                liReferenceIDBericht = CInt(ToevoegenBijlage.ReferenceIDBericht)
                ToevoegenBijlage.StatusBericht = "OK"
                ToevoegenBijlage.Resultaat = EnumResultaatBerichten.OK
            End If
        Catch ex As Exception
            Cursor.Current = Cursors.Default

            Application.DoEvents()
            If IsNothing(meldingvoor) = False Then
                AddVoortgang("Webservice is gestopt", meldingvoor)
                Threading.Thread.Sleep(50)
            End If

            ' SetExternFault runs with geentoonmelding forced to True. The caller's previous value
            ' is restored straight afterwards, so the flag is unchanged once this method returns.
            Dim lTmpBewaar As Boolean = geentoonmelding
            geentoonmelding = True
            ToevoegenBijlage = SetExternFault(ex.Message, ToevoegenBijlage, "")
            ' Appends a line of the form "file - Geen ReferentieID ontvangen - Foutmelding:
            ' message" followed by CRLF.
            lsMsgAll = lsMsgAll & lsBestandsnaam & " - Geen ReferentieID ontvangen - Foutmelding: " & ex.Message & vbCrLf
            geentoonmelding = lTmpBewaar
        End Try

    End Function

    ''' <summary>
    ''' Sends an INVENTARISATIE notification for case lsZaaknummerOpdracht. When lsModus is "16" or
    ''' "INTREKKEN", the notification instead cancels the earlier notification given in
    ''' lsMeldingInventarisatieIntrekken. After a reference ID is received, the method polls
    ''' StatusOpvraging until the service reports a final status or the retry limit is reached.
    ''' MeldingID is returned alongside the status.
    ''' </summary>
    Public Function VerstuurMeldingVoorOpdracht(lsModus As String) As StructureRetourResultaat

        Dim lcCertificateFindType As System.Security.Cryptography.X509Certificates.X509FindType
        Dim lcCertificateStoreLocation As System.Security.Cryptography.X509Certificates.StoreLocation
        Dim lcCertificateStoreName As System.Security.Cryptography.X509Certificates.StoreName

        Dim lbWerkMetCertificaat As Boolean
        Dim lsWcfEndPoint As String
        Dim lBasicHttpBinding As System.ServiceModel.BasicHttpBinding
        Dim lBasisHttpSecurity As System.ServiceModel.BasicHttpSecurity

        Dim lsComplex As String = ""

        Dim lService As LAVSReference.PortalServicePortClient
        Dim lEndPoint As EndpointAddress
        Dim Request As LAVSReference.ToevoegenMeldingRequest
        Dim Response As LAVSReference.ToevoegenMeldingResponse

        ResetReturnResult(VerstuurMeldingVoorOpdracht, VerstuurMeldingVoorOpdracht)

        If Activatie = False Then
            VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            VerstuurMeldingVoorOpdracht.BerichtInfo = ""
            VerstuurMeldingVoorOpdracht.Bericht = ""
            Exit Function
        End If

        '---------------------------------------------------------------------------------
        ' Controleer property ReferentieIDBericht
        '---------------------------------------------------------------------------------
        If lsZaaknummerOpdracht = "" Then
            VerstuurMeldingVoorOpdracht = SetExternFault("PROPERTY ReferentieIDBericht is verplicht", VerstuurMeldingVoorOpdracht, "")
            Exit Function
        End If

        '----------------------------------------------------------------------------------
        ' Voeg hier de velden toe die nodig zijn voor deze REQUEST
        '----------------------------------------------------------------------------------
        Request = New LAVSReference.ToevoegenMeldingRequest
        Request.stuurgegevens = New LAVSReference.Stuurgegevens
        initSendBericht(Request.stuurgegevens)

        Request.zaak = New LAVSReference.zaakIdentifier
        Request.zaak.id = lsZaaknummerOpdracht

        ' All notification values come from class-level settings that the caller must fill before
        ' this call, not from parameters.
        Request.melding = New LAVSReference.Melding
        With Request.melding
            .type = LAVSReference.meldingType.INVENTARISATIE
            .begin = lsMeldingInventarisatieStart
            .eind = lsMeldingInventarisatieEind
            .diaCnt = lsMeldingAantalDia
            If lsMeldingContactpersoon <> "" Then .contactpersoon = lsMeldingContactpersoon
            ' The string is implicitly converted to a Boolean. Under the XmlSerializer Specified
            ' pattern, False keeps identificatie out of the message for a new notification.
            .identificatieSpecified = "False"
            ' In cancel mode, an empty reason is replaced by a default, and that default is
            ' written back into the class-level setting, so later calls see it too. CInt runs
            ' outside the Try block, so a non-numeric identification raises an exception to the
            ' caller.
            If lsModus = "16" Or lsModus = "INTREKKEN" Then
                ' Annulering
                If lsMeldingInventarisatieIntrekkenReden = "" Then lsMeldingInventarisatieIntrekkenReden = "Annulering inventarisatie"
                .redenAnnulering = lsMeldingInventarisatieIntrekkenReden
                .identificatieSpecified = "True"
                .identificatie = CInt(lsMeldingInventarisatieIntrekken)
            End If
        End With

        '----------------------------------------------------------------------------------
        '   Maak de opdrachtgever bekend via de X509 Certificate
        '----------------------------------------------------------------------------------
        lbWerkMetCertificaat = False
        ' The endpoint, binding and client are built exactly as in ToevoegenBijlage, including the
        ' same process-wide server certificate callback.
        lEndPoint = CreateEndpointAddress(lbWerkMetCertificaat)

        '----------------------------------------------------------------------------------
        '   Zorg voor de juiste Clienttoegang
        '----------------------------------------------------------------------------------
        lBasisHttpSecurity = New System.ServiceModel.BasicHttpSecurity
        With lBasisHttpSecurity
            .Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
            .Message.ClientCredentialType = System.ServiceModel.BasicHttpMessageCredentialType.Certificate
            .Transport.ClientCredentialType = System.ServiceModel.HttpClientCredentialType.Certificate
        End With

        lBasicHttpBinding = New System.ServiceModel.BasicHttpBinding
        With lBasicHttpBinding
            .Name = "PortalServicePortBinding"
            .MessageEncoding = System.ServiceModel.WSMessageEncoding.Mtom
            .TextEncoding = System.Text.Encoding.UTF8
            If lbWerkMetCertificaat = True Then .Security = lBasisHttpSecurity
        End With
        lService = New LAVSReference.PortalServicePortClient(lBasicHttpBinding, lEndPoint)

        If lbWerkMetCertificaat = True Then
            ConvertCertificateStore(lcCertificateStoreLocation, lcCertificateStoreName, lcCertificateFindType, lsCertificateStorelocation, lsCertificateStoreName, lsCertificateFindTypeSubjectName)
            lService.ClientCredentials.ClientCertificate.SetCertificate(lcCertificateStoreLocation, lcCertificateStoreName, lcCertificateFindType, lsCertificateFindValue)
        End If
        SetServicePointManager("PortalServicePortBinding")
        ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

        lsWcfEndPoint = "Webservice"

        Response = New LAVSReference.ToevoegenMeldingResponse
        Dim lteller As Integer
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        If IsNothing(meldingvoor) = False Then
            AddVoortgang("Webservice toevoegenmelding wordt aangeroepen", meldingvoor)
            Threading.Thread.Sleep(50)
        End If


        Try
            Response = lService.toevoegenMelding(Request)
            Cursor.Current = Cursors.Default

            Application.DoEvents()
            If IsNothing(meldingvoor) = False Then
                AddVoortgang("Webservice is gestopt", meldingvoor)
                Threading.Thread.Sleep(50)
            End If

            VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.OK
            ' The reference ID is found in the same way as in ToevoegenBijlage: the first
            ' "referenceid" element in any letter case.
            If Response.ItemsElementName.Count > 0 Then
                For lteller = 1 To Response.ItemsElementName.Count
                    If Response.ItemsElementName(lteller - 1).ToString.ToLower = "referenceid" Then
                        VerstuurMeldingVoorOpdracht.ReferenceIDBericht = Response.Items(lteller - 1).ToString
                        Exit For
                    End If
                Next
            End If
            ' meldingId is copied from the response whether or not a reference ID was found.
            VerstuurMeldingVoorOpdracht.MeldingID = Response.meldingId

            If VerstuurMeldingVoorOpdracht.ReferenceIDBericht <> "" Then
                If IsNothing(meldingvoor) = False Then
                    AddVoortgang("Nu gaan we statusopvragen uitvoeren", meldingvoor)
                    Threading.Thread.Sleep(50)
                End If

                ' The reference ID is stored class-wide before polling starts. CInt throws on a
                ' non-numeric ID, which ends in the Catch block below.
                liReferenceIDBericht = CInt(VerstuurMeldingVoorOpdracht.ReferenceIDBericht)

                Dim lOpvragen As StructureRetourResultaat
                Dim lWacht As Integer
                lWacht = 0

                ' Each round calls StatusOpvraging once. VERWERKT ends the loop with OK. FOUTIEF
                ' ends it with OKMaarStatusNietSuccesvolVerwerktDoorLAVS. Any other status, or a
                ' status request that is not OK, counts one round; rounds 1 to 5 each wait 500 ms,
                ' and round 6 gives up with OKMaarStatusNogOpVerwerkenOfOntvangen. That makes at
                ' most six calls and about 2.5 s of sleeping.
                Do
                    lOpvragen = StatusOpvraging()
                    If lOpvragen.Resultaat = EnumResultaatBerichten.OK Then
                        If IsNothing(meldingvoor) = False Then
                            AddVoortgang("Statusopvraging is gedaan", meldingvoor)
                            Threading.Thread.Sleep(50)
                        End If

                        VerstuurMeldingVoorOpdracht.StatusBericht = lOpvragen.StatusBericht
                        ' The status comparisons ignore letter case because of ToUpper. The last
                        ' status text seen is returned in StatusBericht even when the loop gives
                        ' up.
                        If lOpvragen.StatusBericht.ToUpper = "VERWERKT" Then
                            VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.OK
                            Exit Do
                        ElseIf lOpvragen.StatusBericht.ToUpper = "FOUTIEF" Then
                            VerstuurMeldingVoorOpdracht = SetExternFault("Melding even naar LAVS kijken msg - ER3012", VerstuurMeldingVoorOpdracht, "")
                            VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.OKMaarStatusNietSuccesvolVerwerktDoorLAVS
                            Exit Do
                        Else ' ONTVANGEN, BEZIG MET VERWERKEN or any other status: still waiting
                            lWacht = lWacht + 1
                            If lWacht >= 6 Then
                                VerstuurMeldingVoorOpdracht = SetExternFault("Melding even naar LAVS kijken msg - ER3013", VerstuurMeldingVoorOpdracht, "")
                                VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.OKMaarStatusNogOpVerwerkenOfOntvangen
                                Exit Do
                            Else
                                Threading.Thread.Sleep(500)
                            End If
                        End If
                    Else
                        lWacht = lWacht + 1
                        If lWacht >= 6 Then
                            VerstuurMeldingVoorOpdracht = SetExternFault("Melding even naar LAVS kijken msg - ER3013", VerstuurMeldingVoorOpdracht, "")
                            VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.OKMaarStatusNogOpVerwerkenOfOntvangen
                            Exit Do
                        Else
                            Threading.Thread.Sleep(500)
                        End If
                    End If
                Loop
            Else
                ' As in ToevoegenBijlage, a call without a reference ID is reported as a distinct
                ' outcome, and in that case no polling takes place.
                VerstuurMeldingVoorOpdracht = SetExternFault("Webservice - OK - Geen ReferentieID ontvangen", VerstuurMeldingVoorOpdracht, "")
                VerstuurMeldingVoorOpdracht.Resultaat = EnumResultaatBerichten.OKMaarGeenReferenceIDOntvangen
            End If
        Catch ex As Exception
            Cursor.Current = Cursors.Default

            Application.DoEvents()
            If IsNothing(meldingvoor) = False Then
                AddVoortgang("Webservice is gestopt", meldingvoor)
                Threading.Thread.Sleep(50)
            End If

            ' Here geentoonmelding is not changed around SetExternFault and lsMsgAll is not
            ' involved, unlike the error path in ToevoegenBijlage.
            VerstuurMeldingVoorOpdracht = SetExternFault(ex.Message, VerstuurMeldingVoorOpdracht, "")
        End Try

    End Function

    ''' <summary>
    ''' Shows pText on the progress form, brings the form to the front and runs DoEvents so the text
    ''' repaints during blocking work. The text is also appended to lsDatadumpfile with the prefix
    ''' "[GCSREF]" when a dump file is set. lvForm must not be Nothing; the callers in this file
    ''' check meldingvoor before calling.
    ''' </summary>
    Public Sub AddVoortgang(pText As String, lvForm As Voortgang)
        lvForm.lblVoortgang.Text = pText
        lvForm.BringToFront()
        Application.DoEvents()
        If lsDatadumpfile <> "" Then LogToevoegen("[GCSREF]" & pText, lsDatadumpfile)
    End Sub


End Class

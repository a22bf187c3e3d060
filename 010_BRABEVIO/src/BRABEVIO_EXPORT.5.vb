Imports BRABEVIO.LAVSReference
Imports System.Net
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel.Channels
Imports System.Windows.Forms

Partial Public Class BRABEVIO_Export

#Region "Declaraties"

    ''' <summary>
    ''' Sends one order action (accept, conditionally accept, reject or deliver) for the case number
    ''' in lsZaaknummerOpdracht to the portal SOAP service, then polls for the processing status,
    ''' and reports the outcome as a StructureRetourResultaat. Servicebewerking checks activation
    ''' and the case number first, then builds the request, a BasicHttpBinding with MTOM encoding
    ''' and the client, and optionally attaches a client certificate from the store before calling
    ''' opdrachtActie. A reference ID found in the response is stored in the shared field
    ''' liReferenceIDBericht before StatusOpvraging is polled. Each step is logged to lsDatadumpfile
    ''' only when that path is non-empty, and progress texts go to meldingvoor when it is set.
    ''' </summary>
    Private bolServiceGestart As Boolean
    Private strLogfilePad As String
    Private strReferentie As String
    Private intReferenceID As Integer
    Private strToelichting As String
    Private objVoortgang As Object

#End Region

#Region "Private Sub/Function"
    Private Function Servicebewerking(ByVal Bericht As String) As StructureRetourResultaat
        Dim objResultaat As New StructureRetourResultaat

        Dim SubjectNameType As X509FindType
        Dim StoreLocation As StoreLocation
        Dim StoreName As StoreName
        Dim BeveiligingToepassen As Boolean

        Dim objHTTPSBinding As BasicHttpBinding
        Dim objHTTPSecurity As BasicHttpSecurity
        Dim objOpdrachtActie As OpdrachtActieRequest
        Dim objOpdrachtActieResponse As OpdrachtActieResponse
        Dim objPortalService As LAVSReference.PortalServicePortClient
        Dim objEndpointAddress As EndpointAddress

        Dim strClientEndpoint As String
        Dim strBerichtXML As String = ""
        Dim ex As Exception

        ' A blank line followed by the start text and the message name opens a separate block for
        ' this action in the dump file; the closing lines at the end write the matching blank
        ' line.
        If lsDatadumpfile <> "" Then LogToevoegen("", lsDatadumpfile)
        If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(20916) & Bericht, lsDatadumpfile)
        'Resultaat-procedure wissen
        Call ResetReturnResult(objResultaat, objResultaat)

        'Controleer of de gebruiker de dll mag gebruiken
        If Activatie = False Then

            If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(20980), lsDatadumpfile)
            If lsDatadumpfile <> "" Then LogToevoegen("", lsDatadumpfile)
            ' Without activation the service is never contacted: the result only carries this
            ' code, with both message texts emptied.
            objResultaat.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            objResultaat.BerichtInfo = ""
            objResultaat.Bericht = ""
        Else

            'Toets of het ClaimReferentieID is gevuld, zoniet dan geen communicatie
            If lsZaaknummerOpdracht = "" Then
                'Maak Resultaatgegevens
                objResultaat = SetExternFault(Helper.vertaling(21040), objResultaat, "")
                ' An empty case number ends the action with an external fault before any request
                ' or binding is built.
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21086), lsDatadumpfile)
                If lsDatadumpfile <> "" Then LogToevoegen("", lsDatadumpfile)
            Else
                'Zet de bewerking-informatie in het memo
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21134) & lsZaaknummerOpdracht, lsDatadumpfile)

                'Maak berichtgegevens voor de actie
                objOpdrachtActie = New OpdrachtActieRequest()
                objOpdrachtActie.stuurgegevens = New LAVSReference.Stuurgegevens()
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21160), lsDatadumpfile)
                'stuurgegevens vullen
                Call initSendBericht(objOpdrachtActie.stuurgegevens)
                'Maak de zaakgegevens
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21206), lsDatadumpfile)
                objOpdrachtActie.zaak = New LAVSReference.zaakIdentifier()
                ' The case number is the only identifier sent for the case; the service answers
                ' for this id.
                objOpdrachtActie.zaak.id = lsZaaknummerOpdracht
                '10    Bepaal de soort opdrachtactie
                Select Case Bericht
                    ' Bericht is compared with translated texts, so the caller must pass exactly
                    ' one of these four texts; on any other value no activity is assigned and the
                    ' request is still sent.
                    Case Helper.vertaling(21252)
                        objOpdrachtActie.activiteit = activiteitType.AANNEMEN
                    Case Helper.vertaling(21272)
                        objOpdrachtActie.activiteit = activiteitType.VOORWAARDELIJK_AANNEMEN
                    Case Helper.vertaling(21322)
                        objOpdrachtActie.activiteit = activiteitType.AFWIJZEN
                    Case Helper.vertaling(21342)
                        objOpdrachtActie.activiteit = activiteitType.OPLEVEREN
                End Select
                ' The contractor's explanation is only set when there is one, so an empty text
                ' leaves the field unassigned rather than sending an empty value.
                If lsToelichtingAcceptatie <> "" Then
                    objOpdrachtActie.toelichtingOpdrachtnemer = lsToelichtingAcceptatie
                End If

                ' The flag starts False and is passed to CreateEndpointAddress; both the binding's
                ' security and the certificate lookup below test its value as it stands after that
                ' call.
                BeveiligingToepassen = False
                objEndpointAddress = CreateEndpointAddress(BeveiligingToepassen)

                objHTTPSecurity = New BasicHttpSecurity
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21364), lsDatadumpfile)
                With objHTTPSecurity
                    ' Transport mode with certificate credentials means HTTPS with a client
                    ' certificate; this object only takes effect when assigned to the binding in
                    ' the block below.
                    .Mode = BasicHttpSecurityMode.Transport
                    .Message.ClientCredentialType = BasicHttpMessageCredentialType.Certificate
                    .Transport.ClientCredentialType = HttpClientCredentialType.Certificate
                End With

                objHTTPSBinding = New BasicHttpBinding()
                With objHTTPSBinding
                    .Name = Helper.vertaling(21420)
                    ' MTOM with UTF-8 must match the service's message encoding, otherwise the
                    ' service cannot read the request or the client cannot read the reply.
                    .MessageEncoding = WSMessageEncoding.Mtom
                    .TextEncoding = System.Text.Encoding.UTF8

                    If BeveiligingToepassen = True Then
                        .Security = objHTTPSecurity
                    End If
                End With
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21446), lsDatadumpfile)

                ' The client certificate must be set on ClientCredentials before the first call
                ' opens the channel, because WCF makes the credentials read-only once the channel
                ' is open.
                objPortalService = New LAVSReference.PortalServicePortClient(objHTTPSBinding, objEndpointAddress)
                'Als beveiliging wordt toegepast dan het certificaat ophalen op basis van de certificeringsgegevens
                If BeveiligingToepassen = True Then

                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21480), lsDatadumpfile)
                    ' The three locals are only assigned by being passed here, so the store lookup
                    ' and the log lines after it depend on this conversion of the configured store
                    ' location, store name and find type.
                    Call ConvertCertificateStore(StoreLocation, StoreName, SubjectNameType, lsCertificateStorelocation, lsCertificateStoreName, lsCertificateFindTypeSubjectName)

                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21538) & StoreLocation.ToString, lsDatadumpfile)
                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21558) & StoreName.ToString, lsDatadumpfile)
                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21574) & SubjectNameType.ToString, lsDatadumpfile)
                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21594) & lsCertificateFindValue, lsDatadumpfile)

                    Try
                        objPortalService.ClientCredentials.ClientCertificate.SetCertificate(StoreLocation, StoreName, SubjectNameType, lsCertificateFindValue)

                    Catch ex
                        ' The default cursor is restored before the early return, since this path
                        ' leaves the method before the normal reset after the call.
                        Cursor.Current = Cursors.Default
                        Application.DoEvents()

                        If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21608) & ex.Message, lsDatadumpfile)

                        If Not IsNothing(meldingvoor) Then
                            AddVoortgang(GetTaalTekst(70), meldingvoor)
                            Threading.Thread.Sleep(50)
                        End If

                        ' The fault text joins the exception message with the store location,
                        ' store name, find type and find value, so the result shows exactly which
                        ' certificate lookup failed.
                        objResultaat = SetExternFault(ex.Message & Helper.vertaling(21682) & StoreLocation.ToString & Helper.vertaling(21688) & StoreName.ToString & Helper.vertaling(21694) & SubjectNameType.ToString & Helper.vertaling(21700) & lsCertificateFindValue, objResultaat, "")
                        Return objResultaat
                    End Try

                End If

                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21706), lsDatadumpfile)
                ' Both remote-certificate calls run before the validation callback is installed
                ' and before the remote certificate value is logged, so the logged value reflects
                ' their effect.
                Call RemoteCertificateWijzig(Helper.vertaling(21748))
                Call RemoteCertificaatValidatie(Nothing)
                ' ServicePointManager.ServerCertificateValidationCallback is process-wide, so from
                ' here on it also applies to other HTTPS connections made by the same process.
                ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
                If lsDatadumpfile <> "" Then
                    LogToevoegen(Helper.vertaling(21754) & RemoteCertificateWaarde(), lsDatadumpfile)
                    If lsDatadumpfile <> "" AndAlso Not IsNothing(mlfRemoteCertificate()) Then LogToevoegen(Helper.vertaling(21798) & mlfRemoteCertificate().ToString, lsDatadumpfile)
                End If

                strClientEndpoint = Helper.vertaling(21834)
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21840), lsDatadumpfile)
                objOpdrachtActieResponse = New LAVSReference.OpdrachtActieResponse

                ' The wait cursor plus DoEvents lets the form repaint before the synchronous
                ' service call blocks the UI thread.
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()

                If Not IsNothing(meldingvoor) Then
                    AddVoortgang(GetTaalTekst(69), meldingvoor)
                    Threading.Thread.Sleep(50)
                End If

                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(21900), lsDatadumpfile)
                Try
                    ' Everything from this call to the end of the Try, including status polling
                    ' and the CInt conversion, reports its exceptions through the single Catch
                    ' below.
                    objOpdrachtActieResponse = objPortalService.opdrachtActie(objOpdrachtActie)

                    If lsDatadumpfile <> "" AndAlso Not IsNothing(mlfRemoteCertificate()) Then LogToevoegen(Helper.vertaling(21978) & mlfRemoteCertificate().ToString, lsDatadumpfile)
                    Cursor.Current = Cursors.Default
                    Application.DoEvents()
                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(22014), lsDatadumpfile)

                    If Not IsNothing(meldingvoor) Then
                        AddVoortgang(GetTaalTekst(70), meldingvoor)
                        Threading.Thread.Sleep(50)
                    End If

                    ' OK is set first; the branches below may overwrite it with a more specific
                    ' code or an external fault.
                    objResultaat.Resultaat = EnumResultaatBerichten.OK
                    'alleen het referentieID kan uit de respons komen
                    If objOpdrachtActieResponse.ItemsElementName.Count > 0 Then
                        ' ItemsElementName and Items are read as parallel arrays: the name at
                        ' index i-1 picks the item at the same index, and only the first matching
                        ' name is used.
                        For i As Integer = 1 To objOpdrachtActieResponse.ItemsElementName.Count
                            If objOpdrachtActieResponse.ItemsElementName(i - 1).ToString.ToLower = Helper.vertaling(22056) Then
                                objResultaat.ReferenceIDBericht = objOpdrachtActieResponse.Items(i - 1).ToString
                                Exit For
                            End If
                        Next
                    End If

                    ' CInt runs inside the Try, so a reference ID such as "12A" throws and ends in
                    ' the Catch as an external fault, not as a loop of status requests.
                    If objResultaat.ReferenceIDBericht <> "" AndAlso Bericht <> Helper.vertaling(22082) Then
                        ' liReferenceIDBericht is set before any call to StatusOpvraging, which
                        ' takes no argument.
                        liReferenceIDBericht = CInt(objResultaat.ReferenceIDBericht)

                        If Not IsNothing(meldingvoor) Then
                            AddVoortgang(GetTaalTekst(71), meldingvoor)
                            Threading.Thread.Sleep(50)
                        End If

                        ' tday counts only OK status answers that are not one of the two final
                        ' statuses; a status request that does not return OK is retried without
                        ' counting or sleeping.
                        Dim tday As Integer = 0
                        Do
                            Dim objResultaatstatus As StructureRetourResultaat = StatusOpvraging()

                            If objResultaatstatus.Resultaat = EnumResultaatBerichten.OK Then

                                If Not IsNothing(meldingvoor) Then
                                    AddVoortgang(GetTaalTekst(72), meldingvoor)
                                    Threading.Thread.Sleep(50)
                                End If

                                ' The status text is copied on every OK answer, so the last status
                                ' seen stays in the result even when waiting ends without a final
                                ' status.
                                objResultaat.StatusBericht = objResultaatstatus.StatusBericht

                                ' The status is upper-cased before comparing, so the match with
                                ' the final texts does not depend on case.
                                If objResultaatstatus.StatusBericht.ToUpper = Helper.vertaling(22104) Then
                                    objResultaat.Resultaat = EnumResultaatBerichten.OK
                                    Exit Do
                                ElseIf objResultaatstatus.StatusBericht.ToUpper = Helper.vertaling(22142) Then
                                    ' SetExternFault is called first and the result code is set
                                    ' after it, so this specific code is what the caller sees.
                                    objResultaat = SetExternFault(Helper.vertaling(22188), objResultaat, "")
                                    objResultaat.Resultaat = EnumResultaatBerichten.OKMaarStatusNietSuccesvolVerwerktDoorLAVS
                                    Exit Do

                                Else ' texts 22264 and 22286 or any other status: still waiting
                                    tday = tday + 1
                                    ' Example: six waiting answers in a row raise tday to 1
                                    ' through 6; after the first five the thread sleeps 500 ms
                                    ' each, about 2.5 s in total, and the sixth ends the loop with
                                    ' the "still processing or received" code.
                                    If tday >= 6 Then
                                        objResultaat = SetExternFault(Helper.vertaling(22308), objResultaat, "")
                                        objResultaat.Resultaat = EnumResultaatBerichten.OKMaarStatusNogOpVerwerkenOfOntvangen
                                        Exit Do
                                    Else
                                        Threading.Thread.Sleep(500)
                                    End If
                                End If
                            End If
                        Loop

                    ElseIf Bericht <> Helper.vertaling(22382) Then
                        'Geen referentieID ontvangen
                        objResultaat = SetExternFault(Helper.vertaling(22404), objResultaat, "")
                        ' Without a reference ID no status can be polled, so the action is
                        ' reported as sent but unconfirmed, except when Bericht equals the text in
                        ' the ElseIf test.
                        objResultaat.Resultaat = EnumResultaatBerichten.OKMaarGeenReferenceIDOntvangen
                    End If

                Catch ex
                    ' The cursor is reset here as well, because an exception skips the reset that
                    ' follows a successful call.
                    Cursor.Current = Cursors.Default
                    Application.DoEvents()

                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(22458) & ex.Message, lsDatadumpfile)
                    If lsDatadumpfile <> "" AndAlso Not IsNothing(mlfRemoteCertificate()) Then LogToevoegen(Helper.vertaling(22506) & mlfRemoteCertificate().ToString, lsDatadumpfile)

                    If Not IsNothing(meldingvoor) Then
                        AddVoortgang(GetTaalTekst(70), meldingvoor)
                        Threading.Thread.Sleep(50)
                    End If

                    ' Any exception, whether from the call itself, reading the response or
                    ' polling, replaces the result with an external fault carrying only the
                    ' exception message.
                    objResultaat = SetExternFault(ex.Message, objResultaat, "")
                End Try

                ' The remote certificate value is only logged again when it differs from the text
                ' it is compared with.
                If RemoteCertificateWaarde() <> Helper.vertaling(22542) Then
                    If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(22548) & RemoteCertificateWaarde(), lsDatadumpfile)
                End If
                If lsDatadumpfile <> "" Then LogToevoegen(Helper.vertaling(22618) & Bericht, lsDatadumpfile)
                If lsDatadumpfile <> "" Then LogToevoegen("", lsDatadumpfile)
            End If
        End If

        ' Every path except a failed certificate lookup leaves through this single return, after
        ' the closing log lines when a dump file is set.
        Return objResultaat
    End Function

#End Region


End Class

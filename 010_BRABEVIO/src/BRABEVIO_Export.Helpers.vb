Imports System.IO
Imports System.Net
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' The members that the pieces of BRABEVIO_Export call and none of them declares: the log, the
''' certificate helpers, the fault texts of the register, the list-file fields and the calls that
''' the program (TelneVio) makes.
''' </summary>
Partial Public Class BRABEVIO_Export

#Region "Foutteksten"

    ' Beginning of the error texts of the register that SetExternFault recognises. Where the text
    ' is not known, the constant holds its own name.
    Public Const ConstFoutBewerken As String = "ConstFoutBewerken"
    ''' <summary>
    ''' The pieces below are kept as separate constants; where a constant holds its own name, it
    ''' matches only a text that contains that name.
    ''' </summary>
    Public Const ConstFoutBewerkenDeel1 As String = "ConstFoutBewerkenDeel1"
    Public Const ConstFoutBewerkenDeel2 As String = "ConstFoutBewerkenDeel2"
    Public Const ConstFoutBewerkenDeel2Lav As String = "ConstFoutBewerkenDeel2Lav"
    Public Const ConstFoutBewerkenDeel3 As String = "ConstFoutBewerkenDeel3"
    Public Const ConstFoutBewerkenDeel4 As String = "ConstFoutBewerkenDeel4"
    Public Const ConstFoutBewerkenDeel4Lav As String = "ConstFoutBewerkenDeel4Lav"
    Public Const ConstFoutBewerkenDeel5 As String = "ConstFoutBewerkenDeel5"
    Public Const ConstFoutBewerkenDeel5Map As String = "ConstFoutBewerkenDeel5Map"
    Public Const ConstFoutDFRIsNull As String = "ConstFoutDFRIsNull"
    ''' <summary>
    ''' This is one of the few constants that holds a literal message text instead of its own name.
    ''' </summary>
    Public Const ConstFoutGeenLavsOpdrachtId As String = "Webservice - OK - Geen ReferentieID ontvangen"
    Public Const ConstFoutGeenOpdrachtGevondenMetZaakId As String = "ConstFoutGeenOpdrachtGevondenMetZaakId"
    Public Const ConstFoutGeenOpdrachtGevondenMetZaakId2 As String = "ConstFoutGeenOpdrachtGevondenMetZaakId2"
    Public Const ConstFoutGeenZaakIdOpgegeven As String = "Geen zaak-ID opgegeven"
    Public Const ConstFoutMaarSuccesvolVerstuurd As String = "ConstFoutMaarSuccesvolVerstuurd"
    Public Const ConstFoutMaarSuccesvolVerstuurd0 As String = "ConstFoutMaarSuccesvolVerstuurd0"
    Public Const ConstFoutMaarSuccesvolVerstuurd1 As String = "ConstFoutMaarSuccesvolVerstuurd1"
    ''' <summary>
    ''' This value ends in a "|" separator, so a match against it needs the bar as well as the word.
    ''' </summary>
    Public Const ConstFoutMaarSuccesvolVerstuurd2 As String = "HERHAAL|"
    ''' <summary>
    ''' This text and the one below differ only in the closing code, ER3013 against ER3012.
    ''' </summary>
    Public Const ConstFoutNietUitgevoerdMaarNogNietVerwerktDoorLavs As String = "Melding even naar LAVS kijken msg - ER3013"
    Public Const ConstFoutNietUitgevoerdMaarVerwerktDoorLavs As String = "Melding even naar LAVS kijken msg - ER3012"
    Public Const ConstFoutNogNietToegewezen As String = "ConstFoutNogNietToegewezen"
    Public Const ConstFoutOnbekendAdresInMutatie As String = "ConstFoutOnbekendAdresInMutatie"
    Public Const ConstFoutOnbekendAdresInMutatie1 As String = "ConstFoutOnbekendAdresInMutatie1"
    Public Const ConstFoutOnbekendAdresInMutatie2 As String = "ConstFoutOnbekendAdresInMutatie2"
    Public Const ConstFoutOnbekendAdresInOpdracht As String = "ConstFoutOnbekendAdresInOpdracht"
    Public Const ConstFoutOnbekendAdresInOpdracht1 As String = "ConstFoutOnbekendAdresInOpdracht1"
    Public Const ConstFoutOnbekendAdresInOpdracht2 As String = "ConstFoutOnbekendAdresInOpdracht2"
    Public Const ConstFoutOnbekendeActieStatus As String = "ConstFoutOnbekendeActieStatus"
    Public Const ConstFoutOnbekendeFout As String = "ConstFoutOnbekendeFout"
    Public Const ConstFoutOnbekendeFoutDeel As String = "ConstFoutOnbekendeFoutDeel"
    Public Const ConstFoutOngeldigOIN As String = "ConstFoutOngeldigOIN"
    Public Const ConstFoutOngeldigOINDeel As String = "ConstFoutOngeldigOINDeel"
    Public Const ConstFoutOngeldigOpdrachttype As String = "ConstFoutOngeldigOpdrachttype"
    Public Const ConstFoutOngeldigeWaardeVoorLaboratorium As String = "ConstFoutOngeldigeWaardeVoorLaboratorium"
    Public Const ConstFoutOpgegevenContactpersoonBestaatNiet As String = "ConstFoutOpgegevenContactpersoonBestaatNiet"
    Public Const ConstFoutOrganisatieGeenGeldigeInventariseerder As String = "ConstFoutOrganisatieGeenGeldigeInventariseerder"
    Public Const ConstFoutOrganisatieGeenGeldigeInventariseerderDeel As String = "ConstFoutOrganisatieGeenGeldigeInventariseerderDeel"
    Public Const ConstFoutResultCannotFindException As String = "ConstFoutResultCannotFindException"
    Public Const ConstFoutServerCertificaatOnbekend As String = "ConstFoutServerCertificaatOnbekend"
    Public Const ConstFoutServerCertificaatOnbekendDeel1 As String = "ConstFoutServerCertificaatOnbekendDeel1"
    Public Const ConstFoutServerCertificaatOnbekendDeel1De As String = "ConstFoutServerCertificaatOnbekendDeel1De"
    Public Const ConstFoutServerCertificaatOnbekendDeel1eind As String = "ConstFoutServerCertificaatOnbekendDeel1eind"
    Public Const ConstFoutServerCertificaatOnbekendDeel2 As String = "ConstFoutServerCertificaatOnbekendDeel2"
    Public Const ConstFoutServerCertificaatOnbekendDeel2De As String = "ConstFoutServerCertificaatOnbekendDeel2De"
    Public Const ConstFoutServerCertificaatOnbekendDeel2eind As String = "ConstFoutServerCertificaatOnbekendDeel2eind"
    Public Const ConstFoutServerCertificaatOnbekendDeel3 As String = "ConstFoutServerCertificaatOnbekendDeel3"
    Public Const ConstFoutServerCertificaatOnbekendDeel3De As String = "ConstFoutServerCertificaatOnbekendDeel3De"
    Public Const ConstFoutServerCertificaatOnbekendDeel3eind As String = "ConstFoutServerCertificaatOnbekendDeel3eind"
    Public Const ConstFoutServerCertificaatOnbekendDeel4 As String = "ConstFoutServerCertificaatOnbekendDeel4"
    Public Const ConstFoutServerCertificaatOnbekendDeel4De As String = "ConstFoutServerCertificaatOnbekendDeel4De"
    Public Const ConstFoutServerCertificaatOnbekendDeel4eind As String = "ConstFoutServerCertificaatOnbekendDeel4eind"
    Private Const ServiceReturn_Ok As String = "ServiceReturn_Ok"

    ''' <summary>
    ''' The enum has a single member; GetCertificaatFout returns its name, "FoutiefeCertificaten",
    ''' through ToString.
    ''' </summary>
    Private Enum EnumResultaat
        FoutiefeCertificaten
    End Enum

#End Region

#Region "Log en certificaat"

    ''' <summary>
    ''' Holds a pending certificate error. An empty string means none is pending; setException fills
    ''' it and GetCertificaatFout empties it.
    ''' </summary>
    Private msCertificaatFout As String = ""
    ''' <summary>
    ''' msRemoteCertificaat and moRemoteCertificaat are only stored and read back by the small
    ''' setters and getters below. Until they are set, they hold "" and Nothing.
    ''' </summary>
    Private msRemoteCertificaat As String = ""
    Private moRemoteCertificaat As X509Certificate

    ''' <summary>
    ''' Adds one line with the time to the log file; no file name, no log.
    ''' </summary>
    Private Sub LogToevoegen(ByVal lsTekst As String, ByVal lsBestand As String)
        ' An empty file name turns logging off and writes nothing.
        If lsBestand = "" Then Exit Sub
        ' Each line is the time as yyyy-MM-dd HH:mm:ss, a space, the text and a CRLF.
        ' AppendAllText creates the file if it does not exist, and any I/O error is caught, so a
        ' log failure never reaches the caller.
        Try
            File.AppendAllText(lsBestand, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & lsTekst & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns the certificate settings (location, store and find type as text) into their types. A
    ''' text that names none of them leaves the value as it was.
    ''' </summary>
    Private Sub ConvertCertificateStore(ByRef lStoreLocation As StoreLocation, ByRef lStoreName As StoreName, ByRef lFindType As X509FindType,
                                        ByVal lsStoreLocation As String, ByVal lsStoreName As String, ByVal lsFindType As String)
        ' Matching ignores case, so "localmachine" gives LocalMachine; TryParse also accepts a
        ' numeric text such as "2" as that value.
        [Enum].TryParse(lsStoreLocation, True, lStoreLocation)
        [Enum].TryParse(lsStoreName, True, lStoreName)
        [Enum].TryParse(lsFindType, True, lFindType)
    End Sub

    Private Sub SetServicePointManager(ByVal lsProtocol As String)
        ' Only "tls", in any case, sets SecurityProtocol, and it sets it to Tls12 alone for the
        ' whole process; any other text keeps the current setting. lsProtocol must not be Nothing,
        ' because ToLower is called on it.
        If lsProtocol.ToLower = "tls" Then ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    Private Sub setException(ByVal lsFout As String)
        msCertificaatFout = lsFout
    End Sub

    ''' <summary>
    ''' Reports a certificate error of the last call once, as FoutiefeCertificaten.
    ''' </summary>
    Private Function GetCertificaatFout() As String
        ' The error is reported only once: the first call after setException("x") returns
        ' "FoutiefeCertificaten", and the next call returns "" until setException is called again.
        If msCertificaatFout = "" Then Return ""
        msCertificaatFout = ""
        Return EnumResultaat.FoutiefeCertificaten.ToString
    End Function

    Private Sub RemoteCertificateWijzig(ByVal lsWaarde As String)
        msRemoteCertificaat = lsWaarde
    End Sub

    Private Sub RemoteCertificaatValidatie(ByVal loCertificaat As X509Certificate)
        moRemoteCertificaat = loCertificaat
    End Sub

    Private Function RemoteCertificateWaarde() As String
        Return msRemoteCertificaat
    End Function

    Private Function mlfRemoteCertificate() As X509Certificate
        Return moRemoteCertificaat
    End Function

#End Region

#Region "Lijsten"

    ''' <summary>
    ''' Field piVeld (from 1) of a list line "code;text", or "" when the line has fewer fields.
    ''' </summary>
    Private Function GetVeldWaarde(ByVal psRegel As String, ByVal piVeld As Integer) As String
        ' The line is split on ";". For example, "A1;Asbest" with piVeld 2 gives "Asbest", with
        ' piVeld 3 gives "", and with piVeld 0 gives "".
        Dim lsVelden() As String = Split(psRegel, ";")
        If piVeld < 1 OrElse piVeld > lsVelden.Length Then Return ""
        Return lsVelden(piVeld - 1)
    End Function

    Private Sub VerwerkWaarde(ByRef piWaarde As Integer, ByVal psWaarde As String)
        ' Integer.TryParse sets piWaarde to 0 when the text is not a whole number, so "abc"
        ' overwrites the previous value with 0 instead of leaving it.
        Integer.TryParse(psWaarde, piWaarde)
    End Sub

#End Region

#Region "TelneVio"

    ''' <summary>
    ''' Picks the log text and severity for a result that is not OK: an action the register already
    ''' knows, or a notification that already exists, counts as done (99); anything else as an
    ''' error (3).
    ''' </summary>
    Public Sub LogToWebsiteDatabaseGetTextAndSeverity(ByVal pResultaat As StructureRetourResultaat, ByRef piLogmode As Integer, ByRef psLogTekst As String,
                                                       ByVal psTekstGelukt As String, ByVal psTekstMislukt As String)
        ' OK and the two already-known outcomes give logmode 99 and the success text followed by
        ' the result's name, for example psTekstGelukt & " ErBestaatAlEenActieveMelding". Every
        ' other result gives logmode 3 and the failure text alone, without the result name.
        Select Case pResultaat.Resultaat
            Case EnumResultaatBerichten.OK, EnumResultaatBerichten.OngeldigeActieStatusAlBekend, EnumResultaatBerichten.ErBestaatAlEenActieveMelding
                piLogmode = 99
                psLogTekst = psTekstGelukt & " " & pResultaat.Resultaat.ToString
            Case Else
                piLogmode = 3
                psLogTekst = psTekstMislukt
        End Select
    End Sub

    ''' <summary>
    ''' Creates an asbestos project (type VELSAVIA) in the register for this organisation.
    ''' StatusBericht returns the project number and ReferenceIDBericht the message id.
    ''' </summary>
    Public Function CreateVelsaviaProject() As StructureRetourResultaat

        Dim pRetour As StructureRetourResultaat
        ' The reset runs before the Activatie check, so the refusal returned below also comes from
        ' a reset result.
        ResetReturnResult(pRetour, pRetour)

        ' Without Activatie, no request is built and the service is not called; only
        ' GebruikDLLNietToegestaan is returned.
        If Not Activatie Then
            pRetour.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            Return pRetour
        End If

        Dim request As New LAVSReference.AanmakenAsbestprojectRequest()
        request.stuurgegevens = New LAVSReference.Stuurgegevens()
        ' initSendBericht fills the message header before the project part is added. The same
        ' contact person is used for both the coordinator contact and the project owner contact.
        initSendBericht(request.stuurgegevens)
        request.projectGegevens = New LAVSReference.ProjectGegevens()
        request.projectGegevens.project = New LAVSReference.Project()
        With request.projectGegevens.project
            .projectType = LAVSReference.projectType.VELSAVIA
            .gegevensEigenaar = LAVSReference.gegevensEigenaarType.IK
            .coordinator = lsLAVSExportOrganisatie
            .contactCoordinator = lsLAVSMeldingContactpersoon
            .contactProjecteigenaar = lsLAVSMeldingContactpersoon
            .gemachtigdeVan = New LAVSReference.GemachtigdeVan()
            .gemachtigdeVan.entityConcernedId = lsEntityConcernedId
            .gemachtigdeVan.entityConcernedSubId = lsEntitityConcernedSubId
        End With

        ' The flag starts False, is passed to CreateEndpointAddress and is read after that call.
        ' While it stays False, the binding gets no transport security and no client certificate
        ' is set.
        Dim lbOmsluitenMetCertificaat As Boolean = False
        Dim urlEndpoint As EndpointAddress = CreateEndpointAddress(lbOmsluitenMetCertificaat)

        ' With the flag set, the binding uses transport security with a client certificate, which
        ' means HTTPS where the client proves its identity with a certificate. Messages are
        ' MTOM-encoded with UTF-8 text in either case.
        Dim binding As BasicHttpBinding = New BasicHttpBinding()
        With binding
            .Name = "PortalServiceBinding"
            .MessageEncoding = WSMessageEncoding.Mtom
            .TextEncoding = System.Text.Encoding.UTF8
            If lbOmsluitenMetCertificaat Then
                .Security.Mode = BasicHttpSecurityMode.Transport
                .Security.Transport.ClientCredentialType = HttpClientCredentialType.Certificate
            End If
        End With

        Dim ServicePortaal As New LAVSReference.PortalServicePortClient(binding, urlEndpoint)
        If lbOmsluitenMetCertificaat Then
            Dim lX509FindType As X509FindType
            Dim lstoreLocation As StoreLocation
            Dim lstoreName As StoreName
            ' The store location, store name and find type come from text settings, and the find
            ' type text is lsCertificateFindTypeSubjectName. SetCertificate then looks up the
            ' client certificate in that store by lsCertificateFindValue.
            ConvertCertificateStore(lstoreLocation, lstoreName, lX509FindType, lsCertificateStorelocation, lsCertificateStoreName, lsCertificateFindTypeSubjectName)
            ServicePortaal.ClientCredentials.ClientCertificate.SetCertificate(lstoreLocation, lstoreName, lX509FindType, lsCertificateFindValue)
        End If
        ' ServerCertificateValidationCallback is a process-wide setting, so this line changes
        ' server certificate checking for every HTTPS call in the process, not just this one. It
        ' is set before the service call, which is where it takes effect.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

        ' A progress line is added only when meldingvoor has been set.
        If Not IsNothing(meldingvoor) Then
            AddVoortgang(GetTaalTekst(69), meldingvoor)
        End If

        Try
            Dim response As LAVSReference.AanmakenAsbestprojectResponse = ServicePortaal.aanmakenAsbestproject(request)
            ' Any response that comes back without an exception counts as OK. ItemsElementName and
            ' Items are parallel arrays, so index i names the kind of Items(i); if referenceId
            ' appears more than once, the last one is kept.
            pRetour.Resultaat = EnumResultaatBerichten.OK
            If Not IsNothing(response.ItemsElementName) Then
                For i As Integer = 0 To response.ItemsElementName.Length - 1
                    If response.ItemsElementName(i) = LAVSReference.ItemsChoiceType.referenceId Then
                        pRetour.ReferenceIDBericht = response.Items(i).ToString
                    End If
                Next
            End If
            If Not IsNothing(response.project) Then pRetour.StatusBericht = response.project.id
        Catch ex As Exception
            ' Any exception, a service fault included, goes to SetExternFault with its message.
            ' The call did not return, so the OK result above was never set.
            pRetour = SetExternFault(ex.Message, pRetour, "")
        End Try

        Return pRetour

    End Function

#End Region

End Class

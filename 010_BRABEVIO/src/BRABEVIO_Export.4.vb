Imports System.IO
Imports System.ServiceModel
Imports System.Windows.Forms
Imports RALVORIA.RALVORIA_General.General
Imports BRABEVIO.LAVSReference
Imports System.Net

Partial Public Class BRABEVIO_Export

#Region "Connector"

    'Reference
    ' - Service References
    ' LAVSReference

    'Local vars
    Private lbToegestaan As Boolean
    Private lsSoftwarenaam As String
    Private lEntityConcernedId As String
    Private lIDBericht As Integer

    Private lbUseSilent As Boolean

    Private lVoortgang As Object

    '=======================================================
    'Code
    '=======================================================

    Public Function ValidateBaseInformation() As StructureRetourResultaatValidatie

        ' Every check below runs only while liResult is still OK, so the first failing check alone
        ' sets the result and message. For example, an empty EntityConcernedId together with an
        ' empty user name reports only GeenEnityConcernedID.
        Const DEFAULT_RES As Integer = EnumResultaatValidatie.OK 'Default resultaat
        Dim liResult As Integer = DEFAULT_RES
        Dim lsResult As String = ""
        Dim lsBericht As String = ""

        Dim pRetour As StructureRetourResultaatValidatie

        ' Without activation no field is checked and no message box is shown. The caller only gets
        ' GebruikDLLNietToegestaan with empty texts.
        If Not Activatie Then
            pRetour.Resultaat = EnumResultaatValidatie.GebruikDLLNietToegestaan
            pRetour.BerichtInfo = ""
            pRetour.Bericht = ""
            Return pRetour
        End If

        ' * GEMEENTECODE
        'Geen Gemeentecode
        If (liResult = EnumResultaatValidatie.OK) AndAlso (lsEntityConcernedId = "") Then
            liResult = EnumResultaatValidatie.GeenEnityConcernedID
            lsResult = ""
            ' The wording depends on the id type: the two non-OIN types share text 2, the OIN type
            ' uses text 3, and any other value, including an empty type, falls back to text 4.
            Select Case lsEntityConcernedIdType
                Case "NietOINGemeente", "SectoraleCodeGemeente"
                    lsBericht = GetTaalTekst(2) + " is niet juist opgegeven, " + GetTaalTekst(1)
                Case "OINGemeente"
                    lsBericht = GetTaalTekst(3) + " is niet juist opgegeven, " + GetTaalTekst(1)
                Case Else
                    lsBericht = GetTaalTekst(4) + " is niet juist opgegeven, " + GetTaalTekst(1)
            End Select
        End If

        ' An id still equal to this literal counts as not yet filled in and is rejected, even
        ' though it passed the empty check above.
        Const strEntityConcernedIdDefaultValue As String = "ZITestOmgeving"
        If (liResult = EnumResultaatValidatie.OK) AndAlso (lsEntityConcernedId = strEntityConcernedIdDefaultValue) Then
            liResult = EnumResultaatValidatie.EnityConcernedIDNietConformOIN
            lsResult = ""
            lsBericht = GetTaalTekst(5) + " is nog niet correct ingevuld, " + GetTaalTekst(1)
        End If

        ' The sub id is compared with the same literal but is not checked for being empty, so an
        ' empty sub id passes validation.
        If (liResult = EnumResultaatValidatie.OK) AndAlso (lsEntitityConcernedSubId = "ZITestOmgeving") Then
            liResult = EnumResultaatValidatie.EnityConcernedSubIDNietConformOIN
            lsResult = ""
            lsBericht = GetTaalTekst(6) + " is nog niet correct ingevuld, " + GetTaalTekst(1)
        End If

        'Geen Gebruikersnaam
        If (liResult = EnumResultaatValidatie.OK) AndAlso (lsLAVSExportGebruiker = "") Then
            liResult = EnumResultaatValidatie.GeenGebruikersnaam
            lsResult = ""
            lsBericht = GetTaalTekst(7) + " ontbreekt, " + GetTaalTekst(1)
        End If

        'Geen Organisatienaam
        If (liResult = EnumResultaatValidatie.OK) AndAlso (lsLAVSExportOrganisatie = "") Then
            liResult = EnumResultaatValidatie.GeenOrganisatienaam
            lsResult = ""
            lsBericht = GetTaalTekst(8) + " ontbreekt, " + GetTaalTekst(1)
        End If

        'Geen Softwarenaam
        If (liResult = EnumResultaatValidatie.OK) AndAlso (lsSoftwareName = "") Then
            liResult = EnumResultaatValidatie.GeenSoftwarenaam
            lsResult = ""
            lsBericht = GetTaalTekst(9) + " ontbreekt, " + GetTaalTekst(1)
        End If

        'Alle validaties zijn gedaan => retourneer melding(en)
        pRetour.Resultaat = liResult
        ' lsResult is never changed from its empty start in this method, so BerichtInfo is always
        ' empty here and the message text goes to Bericht.
        pRetour.BerichtInfo = lsResult
        pRetour.Bericht = lsBericht

        'Toon de mededeling(en) indien niet in silentmode
        If (Not geentoonmelding) And (Not (liResult = EnumResultaatValidatie.OK)) Then
            ' The box appears only when geentoonmelding is False and a check failed, with the
            ' software name as caption. The returned structure is the same either way.
            MsgBox(lsBericht, MsgBoxStyle.Information, lsSoftwareName)
        End If

        Return pRetour

    End Function

    ''' <summary>
    ''' Sets every field of pVarIn to its default (OK and empty strings), then copies each string
    ''' field of pValuesIn that is neither Nothing nor empty, and Resultaat unless IsNothing reports
    ''' it missing. Because pValuesIn is passed ByVal, a structure passed as both arguments is
    ''' copied before the reset. Callers therefore use ResetReturnResult(x, x) to default a
    ''' structure while keeping any non-empty values it already held. An exception while copying is
    ''' swallowed, leaving the fields set up to that point.
    ''' </summary>
    Public Sub ResetReturnResult(ByRef pVarIn As StructureRetourResultaat, ByVal pValuesIn As StructureRetourResultaat)

        pVarIn.Resultaat = EnumResultaatBerichten.OK
        pVarIn.Bericht = ""
        pVarIn.BerichtInfo = ""
        pVarIn.ReferenceIDBericht = ""
        pVarIn.StatusBericht = ""
        Try
            If Not IsNothing(pValuesIn) Then
                If Not IsNothing(pValuesIn.Resultaat) Then pVarIn.Resultaat = pValuesIn.Resultaat
                If Not IsNothing(pValuesIn.Bericht) AndAlso Not pValuesIn.Bericht = "" Then pVarIn.Bericht = pValuesIn.Bericht
                If Not IsNothing(pValuesIn.BerichtInfo) AndAlso Not pValuesIn.BerichtInfo = "" Then pVarIn.BerichtInfo = pValuesIn.BerichtInfo
                If Not IsNothing(pValuesIn.ReferenceIDBericht) AndAlso Not pValuesIn.ReferenceIDBericht = "" Then pVarIn.ReferenceIDBericht = pValuesIn.ReferenceIDBericht
                If Not IsNothing(pValuesIn.StatusBericht) AndAlso Not pValuesIn.StatusBericht = "" Then pVarIn.StatusBericht = pValuesIn.StatusBericht
            End If
        Catch ex As Exception
            'doe niets...
        End Try

    End Sub

    Public Function StatusOpvraging() As StructureRetourResultaat

        Dim lsResult As String = ""

        Dim pRetour As StructureRetourResultaat
        ' The fresh structure has Nothing in its string fields, so after this call they are empty
        ' strings.
        ResetReturnResult(pRetour, pRetour)

        If Not Activatie Then
            pRetour.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            pRetour.BerichtInfo = ""
            pRetour.Bericht = ""
            Return pRetour
        End If

        ' Both a case number and a positive message reference are required before any connection
        ' is made; otherwise the result of SetExternFault with the given text is returned.
        If lsZaaknummerOpdracht = "" Then
            pRetour = SetExternFault("Geen zaak-ID opgegeven", pRetour, "")
            Return pRetour
        End If

        ' A reference of 0 or below counts as missing.
        If liReferenceIDBericht <= 0 Then
            pRetour = SetExternFault("Geen berichtidentificatie opgegeven", pRetour, "")
            Return pRetour
        End If

        Dim ServicePortaal As PortalServicePortClient

        ' * Request
        Dim request = New LAVSReference.StatusOpvragingRequest()

        ' ***** Vul de verplichte (sub)velden van het request *****
        'stuurgegevens
        request.stuurgegevens = New LAVSReference.Stuurgegevens()
        ' initSendBericht fills the stuurgegevens object in place, so that object must be created
        ' first, as on the line above.
        initSendBericht(request.stuurgegevens)

        'zaakIdentifier
        request.zaak = New LAVSReference.zaakIdentifier()
        request.zaak.id = lsZaaknummerOpdracht

        request.berichtIdentificatie = liReferenceIDBericht

        '* Testfase (False) of Procesfase (True)
        Dim lbOmsluitenMetCertificaat As Boolean = False

        ' lbOmsluitenMetCertificaat is fixed to False here. The endpoint is created for that
        ' setting, the binding keeps its default security and the client-certificate block below
        ' is skipped.
        Dim urlEndpoint As EndpointAddress = CreateEndpointAddress(lbOmsluitenMetCertificaat)

        Dim basicSec As BasicHttpSecurity = New BasicHttpSecurity()
        With basicSec
            .Mode = BasicHttpSecurityMode.Transport
            .Message.ClientCredentialType = BasicHttpMessageCredentialType.Certificate
            .Transport.ClientCredentialType = HttpClientCredentialType.Certificate
        End With

        Dim binding As BasicHttpBinding = New BasicHttpBinding()
        With binding
            .Name = "PortalServiceBinding"
            .MessageEncoding = WSMessageEncoding.Mtom
            .TextEncoding = System.Text.Encoding.UTF8
            If lbOmsluitenMetCertificaat Then .Security = basicSec
        End With

        ' * Create a client
        ServicePortaal = New PortalServicePortClient(binding, urlEndpoint)

        ' * De certificaatverkeersstroom opdelen en laden in een certificaat

        ' gebruik funtie certificate uit module
        ' om een verwijzing van het certificaat in het request van het object te hebben

        If lbOmsluitenMetCertificaat Then

            Dim lX509FindType As System.Security.Cryptography.X509Certificates.X509FindType
            Dim lstoreLocation As System.Security.Cryptography.X509Certificates.StoreLocation
            Dim lstoreName As System.Security.Cryptography.X509Certificates.StoreName

            ' ConvertCertificateStore fills the three enum variables from the configured location,
            ' store name and find-type strings. SetCertificate then looks the certificate up by
            ' lsCertificateFindValue.
            ConvertCertificateStore(lstoreLocation, _
                        lstoreName, _
                        lX509FindType, _
                        lsCertificateStorelocation, _
                        lsCertificateStoreName, _
                        lsCertificateFindTypeSubjectName)

            ServicePortaal.ClientCredentials.ClientCertificate.SetCertificate(lstoreLocation, _
                                                                              lstoreName, _
                                                                              lX509FindType, _
                                                                              lsCertificateFindValue)
        End If


        SetServicePointManager("'null' voor een waarde opgegeven")

        ' ServicePointManager settings are process-wide, so this validation callback applies to
        ' every later HTTPS connection in the application, not only to this client.
        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

        Dim statusBericht As String = "Ophalen van Statusoverzicht"
        Dim Responseensatus As New StatusOpvragingResponse

        ' The wait cursor and DoEvents let the form repaint before the blocking service call. The
        ' cursor is restored on both the success path and the failure path.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' A progress message is shown only when meldingvoor is set; the short pause gives it time
        ' to appear.
        If Not IsNothing(meldingvoor) Then
            AddVoortgang(GetTaalTekst(69), meldingvoor)
            System.Threading.Thread.Sleep(50)
        End If

        Try

            ' BEGIN - Roep de functie aan
            Responseensatus = ServicePortaal.statusOpvraging(request)
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            ' EINDE - Roep de functie aan

            Try
                ' Resultaat is set to OK before the status is read. If status is Nothing, the
                ' ToString failure is swallowed and the caller gets OK with an empty
                ' StatusBericht.
                pRetour.Resultaat = EnumResultaatBerichten.OK
                pRetour.StatusBericht = Responseensatus.status.ToString
            Catch ex As Exception

            End Try

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            ' Any failure of the call itself, including a fault returned by the service, becomes
            ' the result text through SetExternFault.
            pRetour = SetExternFault(ex.Message, pRetour, "")
        End Try

        Return pRetour

    End Function

    ''' <summary>
    ''' Downloads the project for lsZaaknummerOpdracht as an archive and stores it as DownloadFolder
    ''' + "VelsaviaProject". It unpacks the archive into DownloadFolder + case number + "\" and
    ''' returns that path through ResultFolder. DownloadFolder is joined by plain concatenation, so
    ''' it must end in a backslash. With "C:\dl\" and case "Z1" the paths are
    ''' "C:\dl\VelsaviaProject" and "C:\dl\Z1\", while "C:\dl" gives "C:\dlVelsaviaProject".
    ''' </summary>
    Public Function DownloadVelsaviaProject(ByRef ResultFolder As String, ByVal DownloadFolder As String) As StructureRetourResultaat

        Dim lsResult As String = ""

        Dim pRetour As StructureRetourResultaat
        ResetReturnResult(pRetour, pRetour)

        If Not Activatie Then
            pRetour.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            pRetour.BerichtInfo = ""
            pRetour.Bericht = ""
            Return pRetour
        End If


        ' Only the case number is required here; unlike StatusOpvraging, no message reference is
        ' checked.
        If lsZaaknummerOpdracht = "" Then
            pRetour = SetExternFault("Geen zaak-ID opgegeven", pRetour, "")
            Return pRetour
        End If

        Dim ServicePortaal As PortalServicePortClient

        ' * Request
        Dim request = New LAVSReference.DownloadAsbestprojectRequest()

        ' ***** Vul de verplichte (sub)velden van het request *****
        'stuurgegevens
        request.stuurgegevens = New LAVSReference.Stuurgegevens()
        initSendBericht(request.stuurgegevens)

        'zaakIdentifier
        request.zaak = New LAVSReference.zaakIdentifier()
        request.zaak.id = lsZaaknummerOpdracht

        'projectIdentifier
        request.project = New LAVSReference.projectIdentifier()
        ' The project id is filled with the same case number as the zaak id.
        request.project.id = lsZaaknummerOpdracht

        '* Testfase (False) of Procesfase (True)
        Dim lbOmsluitenMetCertificaat As Boolean = False

        Dim urlEndpoint As EndpointAddress = CreateEndpointAddress(lbOmsluitenMetCertificaat)

        Dim basicSec As BasicHttpSecurity = New BasicHttpSecurity()
        With basicSec
            .Mode = BasicHttpSecurityMode.Transport
            .Message.ClientCredentialType = BasicHttpMessageCredentialType.Certificate
            .Transport.ClientCredentialType = HttpClientCredentialType.Certificate
        End With

        Dim binding As BasicHttpBinding = New BasicHttpBinding()
        With binding
            .Name = "PortalServiceBinding"
            .MessageEncoding = WSMessageEncoding.Mtom
            .TextEncoding = System.Text.Encoding.UTF8
            If lbOmsluitenMetCertificaat Then .Security = basicSec
        End With

        ' * Create a client
        ServicePortaal = New PortalServicePortClient(binding, urlEndpoint)

        ' * De certificaatverkeersstroom opdelen en laden in een certificaat

        ' gebruik funtie certificate uit module
        ' om een verwijzing van het certificaat in het request van het object te hebben

        If lbOmsluitenMetCertificaat Then

            Dim lX509FindType As System.Security.Cryptography.X509Certificates.X509FindType
            Dim lstoreLocation As System.Security.Cryptography.X509Certificates.StoreLocation
            Dim lstoreName As System.Security.Cryptography.X509Certificates.StoreName

            ConvertCertificateStore(lstoreLocation, _
                        lstoreName, _
                        lX509FindType, _
                        lsCertificateStorelocation, _
                        lsCertificateStoreName, _
                        lsCertificateFindTypeSubjectName)

            ServicePortaal.ClientCredentials.ClientCertificate.SetCertificate(lstoreLocation, _
                                                                              lstoreName, _
                                                                              lX509FindType, _
                                                                              lsCertificateFindValue)
        End If


        SetServicePointManager("'null' voor een waarde opgegeven")

        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

        Dim statusBericht As String = "ManutalAanpassenSync"
        Dim Responseingenomen As New DownloadAsbestprojectResponse

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        If Not IsNothing(meldingvoor) Then
            AddVoortgang(GetTaalTekst(69), meldingvoor)
            System.Threading.Thread.Sleep(50)
        End If

        Try

            ' BEGIN - Roep de functie aan
            Responseingenomen = ServicePortaal.downloadAsbestproject(request)
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            ' EINDE - Roep de functie aan

            Dim lfileName As String = "VelsaviaProject"
            Dim lsTemp As String = ""
            Dim j As Int32 = 0

            ' CreateDirectory does nothing when the folder exists, and File.Delete does not throw
            ' for a missing file, so an earlier download is removed before the new one is written.
            Directory.CreateDirectory(DownloadFolder)
            File.Delete(DownloadFolder + lfileName + "")

            ' Errors while writing or unpacking are swallowed here. A failed write leaves
            ' ResultFolder unchanged, a failed unpack leaves it set but possibly missing or
            ' incomplete, and in both cases the method still reports OK below.
            Try
                File.WriteAllBytes(DownloadFolder + lfileName + lsTemp + "", Responseingenomen.asbestproject)

                Dim base64String As String = System.Convert.ToBase64String(Responseingenomen.asbestproject)
                If File.Exists(DownloadFolder + lfileName + lsTemp + "") Then
                    ' The project arrives as an archive of <project>.xml and its attachments, unpacked
                    ' into a folder named after the project.
                    ResultFolder = DownloadFolder + lsZaaknummerOpdracht + "\"
                    ' The old unpacked folder is removed recursively first, because
                    ' ExtractToDirectory fails on files that already exist in the target.
                    If Directory.Exists(ResultFolder) Then Directory.Delete(ResultFolder, True)
                    Compression.ZipFile.ExtractToDirectory(DownloadFolder + lfileName + lsTemp + "", ResultFolder)
                End If

            Catch ex As Exception

            Finally
            End Try


            Try

                ' Reached whenever the service call returned, whatever happened to the file above.
                pRetour.Resultaat = EnumResultaatBerichten.OK

            Catch ex As Exception

            Finally
            End Try

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            ' Only a failure of the service call, of creating the folder or of deleting the old
            ' file reaches here and becomes the result text.
            pRetour = SetExternFault(ex.Message, pRetour, "")
        End Try

        Return pRetour

    End Function

    ''' <summary>
    ''' Accepts the assignment: directly ("1", the default) or conditionally (any other value).
    ''' </summary>
    Public Function OpdrachtAannemen(Optional ByVal lsDirectAccepteren As String = "1") As StructureRetourResultaat
        If Not Activatie Then
            ' The implicit return variable named after the function is reset in place and then
            ' returned by Exit Function, so the caller gets GebruikDLLNietToegestaan with empty
            ' texts.
            ResetReturnResult(OpdrachtAannemen, OpdrachtAannemen)
            OpdrachtAannemen.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            Exit Function
        End If

        ' Only the exact string "1" selects the first operation text; any other value, such as ""
        ' or "01", selects the second. In both cases the result of Servicebewerking is returned
        ' unchanged.
        If lsDirectAccepteren = "1" Then Return Servicebewerking(Helper.vertaling(21252))
        Return Servicebewerking(Helper.vertaling(21272))
    End Function

    Public Function OpdrachtAfwijzen() As StructureRetourResultaat
        If Not Activatie Then
            ' Same pattern as in OpdrachtAannemen: the implicit return variable is defaulted,
            ' marked as not allowed and returned by Exit Function.
            ResetReturnResult(OpdrachtAfwijzen, OpdrachtAfwijzen)
            OpdrachtAfwijzen.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            Exit Function
        End If

        ' Servicebewerking receives the translated text for this operation, and its result is
        ' passed straight back to the caller.
        Return Servicebewerking(Helper.vertaling(21322))
    End Function

    Public Function OpdrachtOpleveren() As StructureRetourResultaat
        If Not Activatie Then
            ' Same pattern as in OpdrachtAannemen: the implicit return variable is defaulted,
            ' marked as not allowed and returned by Exit Function.
            ResetReturnResult(OpdrachtOpleveren, OpdrachtOpleveren)
            OpdrachtOpleveren.Resultaat = EnumResultaatBerichten.GebruikDLLNietToegestaan
            Exit Function
        End If

        ' As with the other assignment operations, the work is delegated to Servicebewerking with
        ' the translated text for this operation.
        Return Servicebewerking(Helper.vertaling(21342))
    End Function

#End Region

End Class

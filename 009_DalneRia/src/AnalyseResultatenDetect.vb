' Fetches analysis results and certificate PDFs for one lab request, identified by a GUID, from a
' SOAP service through LabuitwisselingClient. The results are saved as an XML file and the
' certificate as a PDF in the project directory. The caller first sets the write-only properties
' (activation, credentials, endpoint, project data, XSD, dump options). Every public function
' refuses to run until Activation has received the matching key. LeesAnalyseresultatenEnMaakXML
' calls the service and passes the response to MaakXMLResultatenBestand, which flattens it into
' project, monster and result arrays for AnalyseResultaten.SchrijfXMLAnalyseresultaten, with
' VertaalComponentCode naming each component. Outcomes are returned as "Detect_0xxx - ..." status
' strings instead of exceptions, and ToDump appends diagnostics to a log file when enabled.
Imports System.Net
Imports System.ServiceModel
Imports DalneRia.DetectWebserviceKoppeling
Imports IxdeRa
Imports MelleRia
Imports Utilities

Public Class AnalyseResultatenDetect
    ''' <summary>
    ''' Gate flag: False until Activation is set to the expected key, and checked first by each
    ''' public function.
    ''' </summary>
    Private Activation0 As Boolean = False

    ''' <summary>
    ''' Shared so the Shared ValidateServerCertificate callback can write it; "Y" means the last TLS
    ''' handshake reported policy errors. All instances share this one value.
    ''' </summary>
    Private Shared Property Nen1889CertificateBypass As String

    ''' <summary>
    ''' Target directory for XML and PDF files; paths are built as this value + "\" + name, so a
    ''' trailing backslash here yields a doubled separator.
    ''' </summary>
    Private lokStrDirProjectAktueel As String = ""

    Private lokStrProjectAdres As String = ""
    Private lokStrProjectPlaats As String = ""
    Private lokStrProjectCode As String = ""
    Private lokStrDLinkUsername As String = ""
    Private lokStrDlinkPassword As String = ""
    Private lokStrRemoteAddressActive As String = ""
    Private lokStrXSDLaboratoriumToUse As String = ""
    Private lokStrSoftwareNaam As String = ""

    Private lokMakeDataDump As Boolean = False
    Private lokStrMakeDataDumpFile As String = ""

    ''' <summary>
    ''' Path of the XML written by the last successful read; cleared at the start of each read so a
    ''' failed read does not expose an older name.
    ''' </summary>
    Private lokStrXMLBestandsNaam As String = ""

    ''' <summary>
    ''' Any other value switches activation off again, so setting this property a second time can
    ''' revoke activation.
    ''' </summary>
    Public WriteOnly Property Activation As String
        Set(value As String)
            If value = "<ACTIVATION_KEY>" Then
                Activation0 = True
            Else
                Activation0 = False
            End If
        End Set
    End Property

    Public WriteOnly Property DirProjectAktueel As String
        Set(value As String)
            lokStrDirProjectAktueel = value
        End Set
    End Property

    Public WriteOnly Property DLinkUsername As String
        Set(value As String)
            lokStrDLinkUsername = value
        End Set
    End Property
    Public WriteOnly Property DlinkPassword As String
        Set(value As String)
            lokStrDlinkPassword = value
        End Set
    End Property


    Public WriteOnly Property RemoteAddressActive As String
        Set(value As String)
            lokStrRemoteAddressActive = value
        End Set
    End Property

    Public WriteOnly Property ProjectAdres As String
        Set(value As String)
            lokStrProjectAdres = value
        End Set
    End Property
    Public WriteOnly Property ProjectPlaats As String
        Set(value As String)
            lokStrProjectPlaats = value
        End Set
    End Property

    Public WriteOnly Property ProjectCode As String
        Set(value As String)
            lokStrProjectCode = value
        End Set
    End Property

    Public WriteOnly Property XSDOpdrachtbestandToUse As String
        Set(value As String)
            lokStrXSDLaboratoriumToUse = value
        End Set
    End Property

    Public WriteOnly Property SoftwareNaam As String
        Set(value As String)
            lokStrSoftwareNaam = value
        End Set
    End Property

    Public WriteOnly Property MakeDataDump As Boolean
        Set(value As Boolean)
            lokMakeDataDump = value
        End Set
    End Property

    Public WriteOnly Property MakeDataDumpFile As String
        Set(value As String)
            lokStrMakeDataDumpFile = value
        End Set
    End Property

    ''' <summary>
    ''' Empty until LeesAnalyseresultatenEnMaakXML succeeds; HaalPDFCertificatenBestandOp clears it
    ''' as well.
    ''' </summary>
    Public ReadOnly Property XMLFilenaam
        Get
            Return lokStrXMLBestandsNaam
        End Get
    End Property
    ''' <summary>
    ''' Returns a status string, "Detect_0097 - ..." on success, in which case XMLFilenaam holds the
    ''' written path.
    ''' </summary>
    Public Function LeesAnalyseresultatenEnMaakXML(ByVal lsGuidID As String) As String
        If Activation0 = False Then
            LeesAnalyseresultatenEnMaakXML = "Detect_0092 - Activatie ontbreekt"
            Exit Function
        End If
        'reset
        lokStrXMLBestandsNaam = ""

        If lokMakeDataDump = True Then
            ToDump("LeesAnalyseresultatenEnMaakXML: " & lsGuidID)
        End If
        Dim lsGuidAanvraag = New Guid()
        Dim lsTijdelijkXML As String = ""

        ' The Guid constructor throws on malformed text; the catch blanks lsGuidID so the check
        ' below returns Detect_0093.
        Try
            lsGUIDAanvraag = New Guid(lsGuidID)
        Catch ex As System.Exception
            If lokMakeDataDump = True Then
                ToDump("LeesAnalyseresultaten: " & lsGuidID)
            End If
            lsGuidID = ""
        End Try


        If lsGuidID = "" Or IsNothing(lsGUIDAanvraag) = True Then
            LeesAnalyseresultatenEnMaakXML = "Detect_0093 - Geen correct GUID aanwezig"
            Exit Function
        End If


        Dim srequest As New AnalyseResultaatRequest
        With srequest
            .AanvraagId = lsGUIDAanvraag
        End With

        Dim Client As LabuitwisselingClient
        Dim Endpoint0 As EndpointAddress

        ' EndpointAddress throws when the stored address is not a valid absolute URI, for example
        ' when RemoteAddressActive was never set, giving Detect_0094.
        Try
            'Ophalen On-line endpointaddress
            Endpoint0 = New EndpointAddress(lokStrRemoteAddressActive)
        Catch xx As Exception
            ToDump("LeesAnalyseresultatenEnMaakXML: ")
            ToDump(xx.Message.ToString)
            LeesAnalyseresultatenEnMaakXML = "Detect_0094 - LeesAnalyseresultatenEnMaakXML: " & xx.Message.ToString
            Exit Function
        End Try
        Try
            ' The binding is looked up by the configuration name
            ' "BasicHttpBinding_Labuitwisseling" in the application config; a missing entry throws
            ' here and gives Detect_0095.
            Client = New LabuitwisselingClient("BasicHttpBinding_Labuitwisseling", Endpoint0)

        Catch xx As Exception
            ToDump("LeesAnalyseresultatenEnMaakXML: ")
            ToDump(xx.Message.ToString)
            LeesAnalyseresultatenEnMaakXML = "Detect_0095 - LeesAnalyseresultatenEnMaakXML: " & xx.Message.ToString
            Exit Function
        End Try
        ' User name and password from the write-only properties are sent as WCF UserName client
        ' credentials.
        Client.ClientCredentials.UserName.UserName = lokStrDLinkUsername
        Client.ClientCredentials.UserName.Password = lokStrDlinkPassword
        'Respons gaat referentie zijn
        Nen1889CertificateBypass = "N"
        ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

        Dim lResponse As AnalyseResultaatDataResponse
        Try
            lResponse = Client.GetAnalyseResultaat(srequest)
            ' Success is detected by an exact comparison with MaakXMLResultatenBestand's final
            ' message, so changing that text there breaks this check.
            If MaakXMLResultatenBestand(lResponse, sRequest.AanvraagId.ToString, lsTijdelijkXML) <> "Detect_0104 - XMLbestand weggeschreven" Then
                If lokMakeDataDump = True Then
                    ToDump("MakeXMLNeerlegBestand error bij aanroep")

                End If
                LeesAnalyseresultatenEnMaakXML = "Detect_0096 - Fout bij aanroep functie maakXMLResultaatBestand #1"
                Exit Function
            Else
                ' The file name is published only on success; other paths leave XMLFilenaam empty.
                lokStrXMLBestandsNaam = lsTijdelijkXML
                If lokMakeDataDump = True Then
                    ToDump("LeesAnalyseresultatenEnMaakXML: Succesvol resultaat meegegeven")
                End If
                LeesAnalyseresultatenEnMaakXML = "Detect_0097 - Succesvol resultaat meegegeven"
            End If


        Catch fex As Exception
            ' A certificate rejected by ValidateServerCertificate makes the call throw; the flag
            ' separates that case (Detect_0098) from service faults.
            If Nen1889CertificateBypass = "Y" Then
                If lokMakeDataDump = True Then
                    ToDump("Nen1889CertificateBypass: sub dlink aktief")
                End If
                LeesAnalyseresultatenEnMaakXML = "Detect_0098 - Nen1889CertificateBypass: sub dlink aktief"
                Exit Function
            End If
            Dim ExceResult As Boolean = False
            Try
                ' CType throws InvalidCastException unless fex is a FaultException(Of
                ' AnalyseResultaatNogNietBeschikbaar); the empty catch then leaves ExceResult
                ' False. When the cast works, Equals compares fex with itself and yields True, so
                ' "not yet available" gives Detect_0099 and other errors give Detect_0100.
                ExceResult = Object.Equals(fex, CType(fex, System.ServiceModel.FaultException(Of AnalyseResultaatNogNietBeschikbaar)))
            Catch ex As System.Exception
            End Try
            If ExceResult = True Then
                If lokMakeDataDump = True Then
                    ToDump("LeesAnalyseresultatenEnMaakXML: Nog geen resultaat beschikbaar")
                End If
                LeesAnalyseresultatenEnMaakXML = "Detect_0099 - Nog geen resultaat beschikbaar"
                Exit Function
            End If
            If lokMakeDataDump = True Then
                ToDump("LeesAnalyseresultatenEnMaakXML: " & fex.Message())
            End If
            LeesAnalyseresultatenEnMaakXML = "Detect_0100 - LeesAnalyseresultatenEnMaakXML: " & fex.Message()
            Exit Function
        Finally
            ' Finally also runs on the Exit Function paths inside the Try, so the client is closed
            ' after every service call.
            Utilities.FileTransferHelpers.CloseClient(Client)
        End Try

    End Function

    ''' <summary>
    ''' Accepts the server certificate only when there are no SslPolicyErrors; otherwise it records
    ''' "Y" and rejects, which makes the pending service call fail.
    ''' </summary>
    Private Shared Function ValidateServerCertificate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        If sslPolicyErrors = System.Net.Security.SslPolicyErrors.None Then
            Nen1889CertificateBypass = "N"
            Return True
        End If
        Console.WriteLine("Certificate error: {0}", sslPolicyErrors)
        Nen1889CertificateBypass = "Y"
        Return False
    End Function


    ''' <summary>
    ''' Returns an Object holding a status string, where only "Detect_0104 - ..." means success;
    ''' lsXMLFile receives the path that was written.
    ''' </summary>
    Public Function MaakXMLResultatenBestand(ByVal lsResponse As AnalyseResultaatDataResponse, _
                                            ByVal lsGUIDAanvraag As String, _
                                            ByRef lsXMLFile As String) As Object

        If Activation0 = False Then
            MaakXMLResultatenBestand = "Detect_0101 - Activatie ontbreekt"
            Exit Function
        End If

        Dim liLoop As Integer
        liLoop = 0
        ' Picks the file name. Example with directory C:\P, code P1 and GUID g: it tries
        ' C:\P\P1-g.xml, deleting an existing file; if the delete throws (file locked) it tries
        ' P1-g-1.xml, then P1-g-2.xml, and so on.
        Do
            If liLoop = 0 Then
                lsXMLFile = lokStrDirProjectAktueel + "\" + lokStrProjectCode + "-" + lsGUIDAanvraag + ".xml"
            Else
                lsXMLFile = lokStrDirProjectAktueel + "\" + lokStrProjectCode + "-" + lsGUIDAanvraag + "-" + _
                            liLoop.ToString + ".xml"
            End If

            If System.IO.File.Exists(lsXMLFile) = False Then
                'nieuw bestand toevoegen
                Exit Do
            Else
                Try
                    'Oude verwijderen
                    If System.IO.File.Exists(lsXMLFile) = True Then
                        System.IO.File.Delete(lsXMLFile)
                    End If
                    'Nieuwe bestand toevoegen
                    If System.IO.File.Exists(lsXMLFile) = False Then
                        Exit Do
                    End If
                Catch ex As Exception
                    'Ophouden wanneer lock
                End Try
            End If
            liLoop = liLoop + 1
        Loop

        If lokMakeDataDump = True Then
            ToDump("Exp. schrijfbestand met " + lsGUIDAanvraag + " is " + lsXMLFile)
        End If

        'Default waarden vullen voor XML schrijven
        'Algemeen vullen
        Dim loAlg As New MelleRia.Algemeen
        ' Activates MelleRia.Algemeen, which is used here only for TypeMonsterCodeToTekst.
        loAlg.Activation = "<ALGEMENE_MODULES_ACTIVATION_KEY>"
        'Opbouwen bestand
        Dim muAnRes As AnalyseResultaten.DefAnalyseResultaten()
        Dim liTaAnRes As Integer = 0
        Dim muMon As AnalyseResultaten.DefAnalysemonsters()
        Dim muPro As AnalyseResultaten.DefAnalyseprojecten
        Dim liMon As Integer = 0

        'Verwerken project informatie in muPro
        'Constanten project
        muPro.IDOpdracht = "nvt"
        muPro.IdOpdrachtLaboratorium = "nvt"
        muPro.Klantcode = "nvt"
        muPro.Certificaatnummer = lsResponse.CertificaatNummer
        ' An empty date text falls back to the current time; Now is a Date assigned to a String,
        ' so it is converted with the current culture.
        muPro.CertificaatDatum = lsResponse.CertificaatAfgifteDatum.ToString

        If muPro.CertificaatDatum = "" Then
            muPro.CertificaatDatum = Now()
        End If
        muPro.ProjectCode = lokStrProjectCode
        muPro.ProjectNaam = lokStrProjectAdres & ", " & lokStrProjectPlaats
        Dim lsTijdelijk As String = "D-LINK"
        muPro.ContactpersoonNaam = lsTijdelijk
        ' OntvangstDatum feeds both the order date and the received date; the fallbacks chain
        ' order date to certificate date, and received date to order date.
        muPro.DatumLabopdracht = lsResponse.OntvangstDatum.ToString
        If muPro.DatumLabopdracht = "" Then
            'Waarschuwen
            muPro.DatumLabopdracht = muPro.CertificaatDatum
        End If
        muPro.DatumOntvangstLabOpdracht = lsResponse.OntvangstDatum.ToString
        If muPro.DatumOntvangstLabOpdracht = "" Then
            muPro.DatumOntvangstLabOpdracht = muPro.DatumLabopdracht
        End If
        muPro.ProjectCoordinatorLab = "lab"
        muPro.Ordernummer = lsResponse.ProjectCodeLab
        muPro.Opmerking = ""
        muPro.Status = "okay"
        'Doorwerken voor ieder monsternummer
        Dim liAantalMonsters As Integer = -1
        ' -1 is a sentinel: if reading Monsters throws (for example when it is Nothing), it stays
        ' -1 and gives Detect_0102. An empty array gives 0, which skips the loop and still writes
        ' a file with no monsters.
        Try
            liAantalMonsters = lsResponse.Monsters.Length

        Catch
        End Try
        If liAantalMonsters = -1 Then
            If lokMakeDataDump = True Then
                ToDump("MakeXMLResultatenBestand: geen monster met analyseresultaat")
            End If
            MaakXMLResultatenBestand = "Detect_0102 - Geen analyseresultaten aanwezig"
            Exit Function

        End If

        ' liLoop is reused after the file-name loop; it counts from 1 while the response is
        ' indexed at liLoop - 1.
        For liLoop = 1 To liAantalMonsters
            Dim lsMonsterNummer As String = lsResponse.Monsters(liLoop - 1).Monsternummer
            Dim lsTaal As String = "Nederlands"
            Dim lsMonsterSoort As String = ""
            Dim lsMonsterSoortCode As String = ""
            Dim lsMonsterNemer As String = "nvt"
            Dim lsSectie As String = "Nederlands"
            Dim lsMaterialen As String = ""
            Dim lsMonsterName As String = ""
            Dim lsBarcode As String = ""
            Dim lsDatumMonstername As String = ""
            Dim lsTijdMonstername As String = ""
            Dim lsOpmerkingMonster As String = ""
            Dim lsVerpakking As String = ""
            Dim lsStatus As String = ""
            'Verwerk lokale variabelen naar heldere variabelen
            'Vul XML tbl muMon 
            liMon = liMon + 1
            ' ReDim Preserve grows the array by one element per monster and keeps the earlier
            ' entries.
            ReDim Preserve muMon(liMon)
            muMon(liMon).idAnlMons = "nvt"
            muMon(liMon).idAnlMonsLaboratorium = "nvt"
            muMon(liMon).AnlMonsCertificaatNummer = lsMonsterNummer
            muMon(liMon).AnlMons = lsMonsterNummer 'lokale bewerking
            ' Analysedatum belongs to the response, not to each monster, so every monster gets the
            ' same date, or the current time when it is empty.
            If IsNothing(lsResponse.Analysedatum) = True OrElse lsResponse.Analysedatum.ToString = "" Then
                'Melding
                muMon(liMon).AnalyseDatum = System.DateTime.Now
            Else
                muMon(liMon).AnalyseDatum = lsResponse.Analysedatum
            End If
            muMon(liMon).ToepassingNaam = lsResponse.Monsters(liLoop - 1).WaargenomenMateriaal
            'Controleren of deze default is
            lsMonsterNemer = FileTransferHelpers.CleanFileName(lsMonsterNemer)
            If lsMonsterNemer = "" Then
                lsMonsterNemer = "monsternemerNaam"
            End If

            muMon(liMon).MonsterNemer = lsMonsterNemer
            muMon(liMon).MonsternemerCertificaat = ""
            ' lsMonsterSoortCode is still empty here, so Monstersoort is whatever
            ' TypeMonsterCodeToTekst returns for an empty code.
            lsTijdelijk = loAlg.TypeMonsterCodeToTekst(lsMonsterSoortCode)
            muMon(liMon).Monstersoort = lsTijdelijk
            muMon(liMon).Opmerking = ""
            muMon(liMon).Barcode = lsBarcode
            muMon(liMon).DatumMonstername = lsDatumMonstername
            muMon(liMon).TijdMonstername = lsTijdMonstername
            muMon(liMon).Verpakking = lsVerpakking

            muMon(liMon).Status = "okay"
            ' Index is the 1-based position in the response; IndexKoppelAnalyseprojecten = 1 ties
            ' every monster to the single project record muPro.
            muMon(liMon).Index = liLoop
            muMon(liMon).IndexKoppelAnalyseprojecten = 1

            'Analyseresultaten bewerking
            If lsResponse.Monsters(liLoop - 1).Resultaten.Length > 0 Then
                Dim liLoop2 As Integer
                'Analyseresulaat aanwezig
                For liLoop2 = 1 To lsResponse.Monsters(liLoop - 1).Resultaten.Length
                    'Toevoegen element in tabel
                    liTaAnRes = liTaAnRes + 1
                    ReDim Preserve muAnRes(liTaAnRes)
                    'Index naar analysemonster koppeling    
                    muAnRes(liTaAnRes).IndexKoppelAnalysemonsters = liMon
                    ' The "000" format pads a numeric code to three digits (36 becomes "036"),
                    ' matching the keys tested in VertaalComponentCode.
                    Dim lsAnalyseComponentName As String = Format(lsResponse.Monsters(liLoop - 1).Resultaten(liLoop2 - 1).ComponentCode, "000")
                    Dim lsMeetWaarde As String = lsResponse.Monsters(liLoop - 1).Resultaten(liLoop2 - 1).Meetwaarde
                    Dim lsComponentNaam As String
                    ' All arguments are ByRef: lsComponentNaam is filled, and lsMeetWaarde may
                    ' come back with a "|symbol" suffix.
                    Call VertaalComponentCode(lsAnalyseComponentName, lsComponentNaam, lsMeetWaarde, _
                            lsResponse.Monsters(liLoop - 1).Resultaten(liLoop2 - 1).Omschrijving)
                    muAnRes(liTaAnRes).AnalyseNaam = lsComponentNaam
                    muAnRes(liTaAnRes).Meetwaarde = lsMeetWaarde
                    muAnRes(liTaAnRes).Componentcode = lsAnalyseComponentName
                    muAnRes(liTaAnRes).Analysenorm = ""
                    muAnRes(liTaAnRes).AnalyseTechniek = ""
                    muAnRes(liTaAnRes).MonsterVoorbehandeling = ""
                    muAnRes(liTaAnRes).Opmerking = ""
                    muAnRes(liTaAnRes).Certificering = ""
                    muAnRes(liTaAnRes).Status = "okay"
                Next
            End If
        Next
        Dim lAnRes0 As New AnalyseResultaten
        lAnRes0.Activation = "<LABORATORIUMCOMMUNICATIE_ACTIVATION_KEY>"
        ' The writer receives the counts, the 1-based arrays, the target path and the XSD; it
        ' returns "okay" on success, and any other text is only logged.
        Dim lsOke As String = lAnRes0.SchrijfXMLAnalyseresultaten(muPro, liMon, muMon, liTaAnRes, muAnRes, _
                                                                lsXMLFile, lokStrXSDLaboratoriumToUse)
        If lsOke <> "okay" Then
            If lokMakeDataDump = True Then
                ToDump("MakeXMLResultatenBestand foutmelding uit XML lib" + lsOke)
            End If
            MaakXMLResultatenBestand = "Detect_0103 - Fout bij XML schrijven"
            Exit Function
        End If
        If lokMakeDataDump = True Then
            ToDump("MakeXMLResultatenBestand XMLbestand is weggeschreven:" + lsGUIDAanvraag)
        End If
        MaakXMLResultatenBestand = "Detect_0104 - XMLbestand weggeschreven"

    End Function


    ''' <summary>
    ''' Maps a three-digit component code to a display name and, for known codes, appends a symbol
    ''' to the measured value.
    ''' </summary>
    Private Sub VertaalComponentCode(ByRef lsAnalyseComponentName As String, ByRef lsComponentNaam As String, _
                         ByRef lsMeetWaarde As String, ByRef lsOmschrijving As String)
        Dim lsExtraOpmerking As String = ""
        lsComponentNaam = ""
        'Eindeloze lijst van vertalingspel (tijdelijke code)
        If lsAnalyseComponentName = "002" Then
            lsComponentNaam = "Aluminium"
            lsExtraOpmerking = "Al"
        ElseIf lsAnalyseComponentName = "021" Then
            lsComponentNaam = "Barium"
            lsExtraOpmerking = "Ba"
        ElseIf lsAnalyseComponentName = "009" Then
            lsComponentNaam = "BenzOa-pyreen"
            lsExtraOpmerking = "BenzOa-pyreen"
        ElseIf lsAnalyseComponentName = "036" Then
            lsComponentNaam = "Cadmium"
            lsExtraOpmerking = "Cd"
        ElseIf lsAnalyseComponentName = "037" Then
            lsComponentNaam = "Chroom"
            lsExtraOpmerking = "Cr"
        ElseIf lsAnalyseComponentName = "039" Then
            lsComponentNaam = "Kobalt"
            lsExtraOpmerking = "Co"
        ElseIf lsAnalyseComponentName = "040" Then
            lsComponentNaam = "Koper"
            lsExtraOpmerking = "Cu"
        ElseIf lsAnalyseComponentName = "051" Then
            lsComponentNaam = "Kwik"
            lsExtraOpmerking = "Hg"
        ElseIf lsAnalyseComponentName = "060" Then
            lsComponentNaam = "Lood"
            lsExtraOpmerking = "Pb"
        ElseIf lsAnalyseComponentName = "065" Then
            lsComponentNaam = "Mangaan"
            lsExtraOpmerking = "Mn"
        ElseIf lsAnalyseComponentName = "007" Then
            lsComponentNaam = "Naftaleen"
            lsExtraOpmerking = "Naftaleen"
        ElseIf lsAnalyseComponentName = "076" Then
            lsComponentNaam = "Nikkel"
            lsExtraOpmerking = "Ni"
        ElseIf lsAnalyseComponentName = "096" Then
            lsComponentNaam = "Zink"
            lsExtraOpmerking = "Zn"
        Else
            ' Unknown codes take the description up to the first "(": "Arseen (As)" becomes
            ' "Arseen " with its trailing space kept, and text without "(" is used whole. No
            ' suffix is added in this branch.
            lsComponentNaam = lsOmschrijving
            If lsOmschrijving.IndexOf("(") > -1 Then
                lsComponentNaam = lsOmschrijving.Substring(0, lsOmschrijving.IndexOf("("))

            End If

        End If
        ' Example: code "036" with Meetwaarde "0.4" returns "0.4|Cd".
        If lsExtraOpmerking <> "" And lsExtraOpmerking <> "nvt" Then
            lsMeetWaarde = lsMeetWaarde + "|" + lsExtraOpmerking
        End If

    End Sub

    ''' <summary>
    ''' Downloads the certificate PDF for the request and appends its path to the caller's array;
    ''' returns a status string, with "Detect_0109 - ..." meaning success.
    ''' </summary>
    Public Function HaalPDFCertificatenBestandOp(ByVal lsGuidID As String, ByRef liNrBijlagenRetour As Integer, _
                                                  ByRef lsBijlagenRetour() As String) As String
        If Activation0 = False Then
            HaalPDFCertificatenBestandOp = "Detect_0105 - Activatie ontbreekt"
            Exit Function
        End If
        'Retour pointer
        lokStrXMLBestandsNaam = ""
        Dim lsGuidAanvraag As New Guid
        Dim lsTijdelijkXML As String = ""

        Try
            ' Same GUID parse as in LeesAnalyseresultatenEnMaakXML, but without a dump line on
            ' failure; a bad GUID gives Detect_0106.
            lsGUIDAanvraag = New Guid(lsGuidID)
        Catch ex As System.Exception
            lsGuidID = ""
        End Try
        If lsGuidID = "" Or IsNothing(lsGUIDAanvraag) = True Then
            HaalPDFCertificatenBestandOp = "Detect_0106 - Geen correct GUID aanwezig"
            Exit Function
        End If
        Dim srequest As New AnalyseResultaatRequest
        With srequest
            .AanvraagId = lsGUIDAanvraag
        End With

        Dim Client As LabuitwisselingClient
        Dim Endpoint0 As EndpointAddress
        Try
            'Ophalen On-line endpointaddress
            Endpoint0 = New EndpointAddress(lokStrRemoteAddressActive)
        Catch xx As Exception
            ToDump("HaalPDFCertificatenBestandOp: ")
            ToDump(xx.Message.ToString)
            HaalPDFCertificatenBestandOp = "Detect_0107 - HaalPDFCertificatenBestandOp: " & xx.Message.ToString
            Exit Function
        End Try
        Try
            Client = New LabuitwisselingClient("BasicHttpBinding_Labuitwisseling", Endpoint0)

        Catch xx As Exception
            ToDump("HaalPDFCertificatenBestandOp: ")
            ToDump(xx.Message.ToString)
            HaalPDFCertificatenBestandOp = "Detect_0108 - HaalPDFCertificatenBestandOp: " & xx.Message.ToString
            Exit Function
        End Try
        'Respons gaat referentie zijn
        Client.ClientCredentials.UserName.UserName = lokStrDLinkUsername
        Client.ClientCredentials.UserName.Password = lokStrDlinkPassword

        ' Same per-call reset and process-wide callback registration as in
        ' LeesAnalyseresultatenEnMaakXML.
        Nen1889CertificateBypass = "N"
        ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

        Try
            Dim lsCertificaat As Byte()
            lsCertificaat = Client.GetCertificaat(srequest)
            ' The name uses lsGuidID exactly as the caller passed it, while the XML name uses
            ' Guid.ToString, so the two files for one request can spell the GUID differently
            ' (letter case, braces).
            Dim lsBestandsNaam As String = "\" + lokStrProjectCode + "-" + lsGuidID
            Dim lsOptelling As String = ""
            Dim liOptelling As Integer = 0
            ' Deletes an existing PDF with the same name; a delete that throws (file locked) moves
            ' on to "-1", "-2", ..., while a successful delete makes Exists False and ends the
            ' loop.
            Do While (System.IO.File.Exists(lokStrDirProjectAktueel + lsBestandsNaam + lsOptelling + ".pdf"))
                Try
                    System.IO.File.Delete(lokStrDirProjectAktueel + lsBestandsNaam + lsOptelling + ".pdf")
                Catch
                    liOptelling = liOptelling + 1
                    lsOptelling = "-" + liOptelling.ToString
                End Try
            Loop
            Try
                System.IO.File.WriteAllBytes(lokStrDirProjectAktueel + lsBestandsNaam + lsOptelling + ".pdf", lsCertificaat)
                If System.IO.File.Exists(lokStrDirProjectAktueel + lsBestandsNaam + lsOptelling + ".pdf") = True Then
                    ' Example: the caller passes 0 and an empty array; the count becomes 1, the
                    ' array is resized to 0..1 and the path lands at index 1. Slot 0 is unused,
                    ' and repeated calls keep appending.
                    liNrBijlagenRetour = liNrBijlagenRetour + 1
                    ReDim Preserve lsBijlagenRetour(liNrBijlagenRetour)
                    lsBijlagenRetour(liNrBijlagenRetour) = lokStrDirProjectAktueel + lsBestandsNaam + lsOptelling + ".pdf"
                End If
                HaalPDFCertificatenBestandOp = "Detect_0109 - bestand opvragen gelukt"
            Catch ex As Exception
                If lokMakeDataDump = True Then
                    ToDump("HaalPDFCertificatenBestandOp: Write error " + lokStrDirProjectAktueel + lsBestandsNaam + lsOptelling + ".pdf")
                End If
                HaalPDFCertificatenBestandOp = "Detect_0110 - bestand opvragen mislukt"
                Exit Function
            End Try


        Catch fex As Exception
            ' Every branch ends in Detect_0111; the branches differ only in what is written to the
            ' dump.
            If Nen1889CertificateBypass = "Y" Then
                If lokMakeDataDump = True Then
                    ToDump("Nen1889CertificateBypass: sub dlink aktief")
                End If
            Else
                Dim ExceResult As Boolean = False
                Try
                    ExceResult = Object.Equals(fex, CType(fex, System.ServiceModel.FaultException(Of AnalyseResultaatNogNietBeschikbaar)))
                Catch ex As System.Exception
                End Try

                If ExceResult = True Then
                    If lokMakeDataDump = True Then
                        ToDump("HaalPDFCertificatenBestandOp: Nog niet beschikbaar gemaakt:" + lsGuidID)
                    End If
                Else
                    If lokMakeDataDump = True Then
                        ToDump("HaalPDFCertificatenBestandOp: " + fex.Message.ToString)
                    End If
                End If
            End If
            HaalPDFCertificatenBestandOp = "Detect_0111 - fout bij aanroep functie"
            Exit Function
        Finally
            ' The client is closed on every exit from the Try, including Exit Function.
            Utilities.FileTransferHelpers.CloseClient(Client)
        End Try
    End Function
    ''' <summary>
    ''' Each call opens the dump file, appends one line of timestamp, eight spaces and text, then
    ''' closes it. On Error Resume Next keeps errors from FileOpen or PrintLine (such as an unset
    ''' dump path) from reaching the caller.
    ''' </summary>
    Public Sub ToDump(ByVal lsTekst)
        If lokMakeDataDump = False Then Exit Sub
        On Error Resume Next
        ' dumpbestand wegschrijven
        Dim ff0 As Integer

        ' FreeFile supplies an unused file number for the VB FileOpen/PrintLine/FileClose
        ' functions.
        ff0 = FreeFile()


        FileOpen(ff0, lokStrMakeDataDumpFile, OpenMode.Append)
        PrintLine(ff0, Now().ToString + "        " & lsTekst)
        FileClose(ff0)
        On Error GoTo 0
    End Sub

End Class

' Gathers what a LAVS export needs. Callers set case data, notification texts, an endpoint choice
' and lists of source types, sources, samples and location elements through write-only properties,
' then call ReadIniLAVS to load identity, certificate and connection settings from two Config.xml
' files. Each Add property grows a one-based array alongside a running count. ReadIniLAVS reads
' the files only after Activation has been set to "Activation", and DirConfigCentraal, DirConfig
' and SoftwareName must be set before it, since they pick the folders and the configuration
' section it reads.
Imports System.IO
Imports BRABEVIO.LAVSService.Wcf_LAVS_approved_outboundClient
Imports BRABEVIO.LAVSReference


Partial Public Class BRABEVIO_Export
    ''' <summary>
    ''' Entity ids and their types, filled by ReadIniLAVS; when a file has no plain id, the Raw
    ''' value read just before it becomes the id.
    ''' </summary>
    Public lsEntityConcernedId, lsEntityConcernedIdRaw, lsEntityConcernedIdType As String
    Public lsEntitityConcernedSubId, lsEntitityConcernedSubIdRaw, lsEntitityConcernedSubIdType As String

    Public lsLAVSExportOrganisatie As String
    Public lsLAVSExportGebruiker As String
    Public lsLAVSMeldingContactpersoon As String

    Public lsGebruikVoorMaatregelen As String
    Public lsExporteerAnalyseResultatenVoorVM As String

    ''' <summary>
    ''' Service file names; SelectEndPointAddress replaces the first one.
    ''' </summary>
    Private lsWcf_LAVS_approved_outbound_Endpoint As String = "Wcf_LAVS_approved_outbound.svc"
    Private lsLAVS_Add_monster_Endpoint As String = "LAVS_Add_monster.asmx"
    Private lsLAVS_Get_bronnen_Endpoint As String = "LAVS_Get_bronnen.asmx"
    Private lsLAVS_Get_vervolgactiviteit_Endpoint As String = "LAVS_Get_vervolgactiviteit.asmx"
    Private lsLAVS_Validate_inventarisatie_Endpoint As String = "LAVS_Validate_inventarisatie.asmx"

    Private Shared Property SharedValue1 As String
    Private Shared Property SharedValue2 As String

    ''' <summary>
    ''' Certificate lookup settings and connection type, all filled by ReadIniLAVS; once the central
    ''' file is read, lsTypeVerbindingMaken is always NiceID, Marileen or Certificaat.
    ''' </summary>
    Public lsCertificateStorelocation, lsCertificateStoreName, lsCertificateFindTypeSubjectName, lsCertificateFindValue, lsTypeVerbindingMaken As String

    Public lsLAVSConfigIncludeUitsluitingen As String
    Public lsLAVSConfigIncludeBeperkingen As String

    ''' <summary>
    ''' Gate for ReadIniLAVS: while False it only resets fields to defaults and reads no
    ''' configuration.
    ''' </summary>
    Private Activatie As Boolean = False
    Private lsSoftwareName As String = ""

    Private lsDatadumpfile As String = ""
    Private lsIniFileCentraal As String
    Private lsIniFile As String

    Private lsZaaknummerOpdracht As String
    Private liReferenceIDBericht As Integer
    Private lsLaboratoriumKenmerk As String

    Private lsMeldingInventarisatieIntrekkenReden As String = ""
    Private lsMeldingInventarisatieIntrekken As String = ""
    Private lsMeldingInventarisatieStart As String = ""
    Private lsMeldingInventarisatieEind As String = ""
    Private lsMeldingAantalDia As String = ""
    Private lsMeldingContactpersoon As String = ""
    Private lsMeldingCalamiteit As String = ""
    Private lsToelichtingAcceptatie As String
    ''' <summary>
    ''' Set through GeenMeldingenTonen.
    ''' </summary>
    Private geentoonmelding As Boolean = False
    ''' <summary>
    ''' Holds whatever object Voortgangscherm receives, untyped.
    ''' </summary>
    Private meldingvoor As Object = Nothing

    ''' <summary>
    ''' Each count equals the highest used index of its array; index 0 of each array is never
    ''' filled.
    ''' </summary>
    Private aantalBrontypen As Integer = 0
    Private BronTypen() As LAVSReference.Brontype
    Private aantalInventarisatieBronnen As Integer = 0
    Private AllInventarisatieBronnen() As LAVSReference.InventarisatieBron
    Private aantalBronMonsters As Integer = 0
    Private BronMonsters() As LAVSReference.Monster
    Private aantalPlaatsElementen As Integer = 0
    Private InventarisatiePlaatsElemennten() As LAVSReference.InventarisatiePlaatselement

    Private lsInventarisatieAdvies As LAVSReference.Advies

    Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            ' Only this exact text turns activation on; any other value, including Nothing, turns
            ' it off, so a later set can switch it back off.
            If value = "Activation" Then
                Activatie = True
            Else
                Activatie = False
            End If
        End Set
    End Property

    Public WriteOnly Property Datadumpfile() As String
        Set(ByVal value As String)
            lsDatadumpfile = value
        End Set
    End Property

    Public WriteOnly Property SoftwareName() As String
        Set(ByVal value As String)
            lsSoftwareName = value
        End Set
    End Property

    Public WriteOnly Property SelectEndPointAddress() As UseEndPointAddress
        Set(ByVal value As UseEndPointAddress)
            ' The value also picks the LAVS environment whose address CreateEndpointAddress uses.
            Select Case value
                ' The two Inrichting cases select the ksTest environment and the two Productie
                ' cases ksProductie; every case stores the same endpoint string, and a value
                ' outside these four changes neither field.
                Case UseEndPointAddress.InrichtingViaCertificaat
                    lsWcf_LAVS_approved_outbound_Endpoint = "91b6a6115337dc0fe9b920509820a0b5a670faa1"
                    lsLAVSOmgeving = My.Resources.ksTest
                Case UseEndPointAddress.InrichtingOpen
                    lsWcf_LAVS_approved_outbound_Endpoint = "91b6a6115337dc0fe9b920509820a0b5a670faa1"
                    lsLAVSOmgeving = My.Resources.ksTest
                Case UseEndPointAddress.ProductieViaCertificaat
                    lsWcf_LAVS_approved_outbound_Endpoint = "91b6a6115337dc0fe9b920509820a0b5a670faa1"
                    lsLAVSOmgeving = My.Resources.ksProductie
                Case UseEndPointAddress.ProductieViaOpen
                    lsWcf_LAVS_approved_outbound_Endpoint = "91b6a6115337dc0fe9b920509820a0b5a670faa1"
                    lsLAVSOmgeving = My.Resources.ksProductie
            End Select
        End Set
    End Property

    Public WriteOnly Property DirConfigCentraal() As String
        Set(ByVal value As String)
            lsIniFileCentraal = value
        End Set
    End Property

    Public WriteOnly Property DirConfig() As String
        Set(ByVal value As String)
            lsIniFile = value
        End Set
    End Property

    Public WriteOnly Property ZaaknummerOpdracht() As String
        Set(ByVal value As String)
            lsZaaknummerOpdracht = value
        End Set
    End Property

    Public WriteOnly Property ReferenceIDBericht() As Integer
        Set(ByVal value As Integer)
            liReferenceIDBericht = value
        End Set
    End Property

    Public WriteOnly Property LaboratoriumKenmerk() As String
        Set(ByVal value As String)
            lsLaboratoriumKenmerk = value
        End Set
    End Property

    Public WriteOnly Property MeldingInventarisatieIntrekkenReden() As String
        Set(ByVal value As String)
            lsMeldingInventarisatieIntrekkenReden = value
        End Set
    End Property

    Public WriteOnly Property MeldingInventarisatieIntrekken() As String
        Set(ByVal value As String)
            lsMeldingInventarisatieIntrekken = value
        End Set
    End Property

    Public WriteOnly Property MeldingInventarisatieStart() As String
        Set(ByVal value As String)
            lsMeldingInventarisatieStart = value
        End Set
    End Property

    Public WriteOnly Property MeldingInventarisatieEind() As String
        Set(ByVal value As String)
            lsMeldingInventarisatieEind = value
        End Set
    End Property

    Public WriteOnly Property MeldingAantalDIA() As String
        Set(ByVal value As String)
            lsMeldingAantalDia = value
        End Set
    End Property

    Public WriteOnly Property MeldingCalamiteit() As String
        Set(ByVal value As String)
            lsMeldingCalamiteit = value
        End Set
    End Property

    Public WriteOnly Property MeldingContactpersoon() As String
        Set(ByVal value As String)
            lsMeldingContactpersoon = value
        End Set
    End Property

    Public WriteOnly Property ToelichtingAcceptatie() As String
        Set(ByVal value As String)
            ' Trim is called on value directly, so the setter needs a non-Nothing string.
            lsToelichtingAcceptatie = value.Trim
            If Not lsToelichtingAcceptatie = "" Then
                ' Newlines become <br/> before the length check, so each replaced line break adds
                ' three characters toward the limit.
                lsToelichtingAcceptatie = lsToelichtingAcceptatie.Replace(vbNewLine, "<br/>")
                ' A text of 255 or more characters is cut to its first 254, e.g. 300 characters
                ' become 254 and exactly 255 become 254, while 254 stays unchanged.
                If lsToelichtingAcceptatie.Length >= 255 Then
                    lsToelichtingAcceptatie = lsToelichtingAcceptatie.Substring(0, 254)
                End If
            End If
        End Set
    End Property


    Public WriteOnly Property GeenMeldingenTonen() As Boolean
        Set(ByVal value As Boolean)
            geentoonmelding = value
        End Set
    End Property


    Public WriteOnly Property Voortgangscherm() As Object
        Set(ByVal value As Object)
            meldingvoor = value
        End Set
    End Property

    Public WriteOnly Property AddBronType() As LAVSReference.Brontype
        Set(ByVal value As LAVSReference.Brontype)
            ' Growth trace: first add ReDims to index 0, count becomes 1, Preserve grows to
            ' indices 0..1 and the item goes in slot 1; the second add grows to 0..2 into slot 2,
            ' so n items occupy 1..n and readers must start at index 1.
            If aantalBrontypen = 0 Then
                ReDim BronTypen(aantalBrontypen)
            End If
            aantalBrontypen = aantalBrontypen + 1
            ReDim Preserve BronTypen(aantalBrontypen)
            BronTypen(aantalBrontypen) = value
        End Set
    End Property

    Public WriteOnly Property AddBronnen() As LAVSReference.InventarisatieBron
        Set(ByVal value As LAVSReference.InventarisatieBron)
            ' Same one-based growth as AddBronType.
            If aantalInventarisatieBronnen = 0 Then
                ReDim AllInventarisatieBronnen(aantalInventarisatieBronnen)
            End If
            aantalInventarisatieBronnen = aantalInventarisatieBronnen + 1
            ReDim Preserve AllInventarisatieBronnen(aantalInventarisatieBronnen)
            AllInventarisatieBronnen(aantalInventarisatieBronnen) = value
        End Set
    End Property


    Public WriteOnly Property AddBronMonsters() As LAVSReference.Monster
        Set(ByVal value As LAVSReference.Monster)
            ' Same one-based growth as AddBronType.
            If aantalBronMonsters = 0 Then
                ReDim BronMonsters(aantalBronMonsters)
            End If
            aantalBronMonsters = aantalBronMonsters + 1
            ReDim Preserve BronMonsters(aantalBronMonsters)
            BronMonsters(aantalBronMonsters) = value
        End Set
    End Property

    Public WriteOnly Property AddPlaatsElement() As LAVSReference.InventarisatiePlaatselement
        Set(ByVal value As LAVSReference.InventarisatiePlaatselement)
            ' Same one-based growth as AddBronType.
            If aantalPlaatsElementen = 0 Then
                ReDim InventarisatiePlaatsElemennten(aantalPlaatsElementen)
            End If
            aantalPlaatsElementen = aantalPlaatsElementen + 1
            ReDim Preserve InventarisatiePlaatsElemennten(aantalPlaatsElementen)
            InventarisatiePlaatsElemennten(aantalPlaatsElementen) = value
        End Set
    End Property

    Public WriteOnly Property InventarisatieAdvies() As LAVSReference.Advies
        Set(ByVal value As LAVSReference.Advies)
            lsInventarisatieAdvies = value
        End Set
    End Property

    Public Sub ReadIniLAVS()
        ' Defaults are set before the activation check so every public setting has a value even
        ' when the sub exits early.
        lsEntityConcernedIdType = "UBO"
        lsEntitityConcernedSubIdType = "KVK"

        lsEntityConcernedId = ""
        lsEntityConcernedIdRaw = ""
        lsEntitityConcernedSubId = ""
        lsEntitityConcernedSubIdRaw = ""

        lsLAVSExportOrganisatie = ""
        lsLAVSExportGebruiker = ""
        lsLAVSMeldingContactpersoon = ""

        lsGebruikVoorMaatregelen = "false"
        lsExporteerAnalyseResultatenVoorVM = "true"

        lsCertificateStorelocation = "LocalMachine"
        lsCertificateStoreName = "My"
        lsCertificateFindTypeSubjectName = "FindByThumbprint"
        lsCertificateFindValue = ""

        Dim liResultaat As Integer

        ' Without activation the sub ends here: no file is read and ControleerConfigMap is not
        ' called.
        If Activatie = False Then Exit Sub

        lsLAVSConfigIncludeUitsluitingen = "0"
        lsLAVSConfigIncludeBeperkingen = "0"
        lsTypeVerbindingMaken = "NiceID"

        ' A failing constructor is swallowed and leaves the variable Nothing, which the next check
        ' treats as no central file.
        Dim ConfigMarileen As ConfigXml = Nothing
        Try
            ConfigMarileen = New ConfigXml(lsIniFileCentraal & "\Config.xml")
        Catch ex As Exception

        End Try

        ' Reads happen only when the file exists; an exception partway through stops reading,
        ' keeping the values already read and the defaults for the rest.
        If ConfigMarileen IsNot Nothing AndAlso IO.File.Exists(ConfigMarileen.Bestandsnaam()) Then
            Try

                lsEntityConcernedIdType = ConfigMarileen.VrijeInstellingen("lavs", "EntityConcernedIdType", "UBO")

                lsEntityConcernedIdRaw = ConfigMarileen.VrijeInstellingen("lavs", "EntityConcernedIdRaw", "")
                ' Without an id of their own, the ids are the numbers saved by the configuration form.
                lsEntityConcernedId = Global.BRABEVIO.Convert.RemoveFirstZeroFromString(ConfigMarileen.VrijeInstellingen("lavs", "EntityConcernedId", lsEntityConcernedIdRaw), lsEntityConcernedIdType)

                ' When the file exists but lacks this key the type becomes KVK_SUB, whereas with
                ' no file at all it stays the KVK set at the top.
                lsEntitityConcernedSubIdType = ConfigMarileen.VrijeInstellingen("lavs", "EntityConcernedSubIdType", "KVK_SUB")

                lsEntitityConcernedSubIdRaw = ConfigMarileen.VrijeInstellingen("lavs", "EntityConcernedSubIdRaw", "")
                lsEntitityConcernedSubId = ConfigMarileen.VrijeInstellingen("lavs", "EntityConcernedSubId", lsEntitityConcernedSubIdRaw)

                lsLAVSExportOrganisatie = ConfigMarileen.VrijeInstellingen("lavs", "LAVSExportOrganisatie", "")
                lsGebruikVoorMaatregelen = ConfigMarileen.VrijeInstellingen("lavs", "GebruikVoorMaatregelen", "false")

                lsExporteerAnalyseResultatenVoorVM = ConfigMarileen.VrijeInstellingen("lavs", "ExporteerAnalyseResultatenVoorVM", "true")

                ' Certificate and connection settings come from the section named by
                ' lsSoftwareName, not from the lavs section; a missing find type here yields
                ' FindBySubjectDistinguishedName rather than the FindByThumbprint default set at
                ' the top.
                lsCertificateStorelocation = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "CertificateStorelocation", "LocalMachine")
                lsCertificateStoreName = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "CertificateStoreName", "My")
                lsCertificateFindTypeSubjectName = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "CertificateFindTypeSubjectName", "FindBySubjectDistinguishedName")
                lsCertificateFindValue = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "CertificateFindValue", "")

                lsTypeVerbindingMaken = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "TypeVerbindingMaken", "NiceID")
                ' Any value other than the three known types, including an empty one, falls back
                ' to NiceID.
                If Not lsTypeVerbindingMaken = "NiceID" And
                    Not lsTypeVerbindingMaken = "Marileen" And
                    Not lsTypeVerbindingMaken = "Certificaat" Then
                    lsTypeVerbindingMaken = "NiceID"
                End If
                ' The checked value is written back, so the file holds a known type after this
                ' read.
                ConfigMarileen.VrijeInstellingenSchrijven(lsSoftwareName, "TypeVerbindingMaken", lsTypeVerbindingMaken)

                lsLAVSConfigIncludeUitsluitingen = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "LAVSConfigIncludeUitsluitingen", "0")
                lsLAVSConfigIncludeBeperkingen = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "LAVSConfigIncludeBeperkingen", "0")

                lsLAVSConfigIncludeUitsluitingen = "0"
                lsLAVSConfigIncludeBeperkingen = "0"

                ' Service addresses of the LAVS environments.
                lsLAVSUrl = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "LAVSUrl", "")
                ' Each environment address falls back to the general LAVSUrl when its own key is
                ' absent, e.g. with only LAVSUrl set all three get that same address.
                lsLavsProductieUrl = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "LavsProductieUrl", lsLAVSUrl)
                lsLavsTestUrl = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "LavsTestUrl", lsLAVSUrl)
                lsLavsOntwikkelingUrl = ConfigMarileen.VrijeInstellingen(lsSoftwareName, "LavsOntwikkelingUrl", lsLAVSUrl)

            Catch

            End Try
        End If

        Try
            ' Second file, in the DirConfig folder, supplies the user-level settings.
            ConfigMarileen = New ConfigXml(lsIniFile & "\Config.xml")
        Catch ex As Exception
            ' Resetting to Nothing matters: a failed constructor does not assign, so the variable
            ' would still point at the central file and its user settings would be read from
            ' there.
            ConfigMarileen = Nothing
        End Try

        If ConfigMarileen IsNot Nothing AndAlso IO.File.Exists(ConfigMarileen.Bestandsnaam()) Then
            Try
                lsLAVSExportGebruiker = ConfigMarileen.VrijeInstellingen("lavs", "LAVSExportGebruiker", "")
                ' The contact person comes from the aankoppelingen section and falls back to the
                ' export user read just above.
                lsLAVSMeldingContactpersoon = ConfigMarileen.VrijeInstellingen("aankoppelingen", "LAVSMeldingContactpersoon", lsLAVSExportGebruiker)
            Catch

            End Try
        End If

        ' Runs only when activated, after both files, with the central folder.
        Global.BRABEVIO.Convert.ControleerConfigMap(liResultaat, lsIniFileCentraal)

    End Sub


End Class

' Connects this export to the LAVS web service and manages its settings. WriteIniLAVS stores the
' identity, certificate and connection settings in a central config file and the user details in a
' per-user file, then reloads both through ReadIniLAVS. Before a message is sent, initSendBericht
' fills in its sender header from those same fields. CreateEndpointAddress picks the service URL
' from the field naming the environment. ValidateServerCertificate accepts or rejects the server
' certificate and logs the outcome to the data dump file.
Imports BRABEVIO.LAVSReference
Imports Logging
Imports System.ServiceModel
Imports System.ServiceModel.Description

Partial Public Class BRABEVIO_Export

    ''' <summary>
    ''' Environment name that CreateEndpointAddress compares against the production, test and
    ''' development resource strings to choose one of the URLs below.
    ''' </summary>
    Private lsLAVSOmgeving As String
    ''' <summary>
    ''' Address used when the environment matches none of the three named environments.
    ''' </summary>
    Private lsLAVSUrl As String
    Private lsLavsProductieUrl As String
    Private lsLavsTestUrl As String
    Private lsLavsOntwikkelingUrl As String

    Private lsLAVSApplicatie As String
    Private lsLogBestand As String
    Private lsConnectieLogDirectory As String
    Private lsBerichtLogDirectory As String

    Private Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As  _
       System.Security.Cryptography.X509Certificates.X509Certificate,  _
       ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As  _
       System.Net.Security.SslPolicyErrors) As Boolean
        ' Accepts the certificate only when SSL reported no policy errors at all; any flag, such
        ' as a name mismatch, leads to rejection.
        If (sslPolicyErrors = System.Net.Security.SslPolicyErrors.None) Then
            LogToevoegen("Certificate prima in orde", lsDatadumpfile)
            Return True
        Else
            Console.WriteLine("Certificaat error: {0}", sslPolicyErrors)
            LogToevoegen("Certificaatfout aanwezig", lsDatadumpfile)
            ' A failure inside setException is swallowed, so the callback still returns False
            ' instead of throwing during the handshake.
            Try
                setException(CStr(sslPolicyErrors))
            Catch ex As Exception
            End Try
            Return False
        End If
    End Function

    Public Sub WriteIniLAVS()
        Dim ObjIniFile As ConfigXml

        ' If the central file cannot be opened, ObjIniFile stays Nothing and the first write in
        ' the next block throws; the empty Catch then skips all central settings without stopping
        ' the method.
        Try
            ObjIniFile = New ConfigXml(lsIniFileCentraal & My.Resources.ksLAVSGegevensIniFile)
        Catch Ex As Exception
        End Try

        Try
            ' The ID type is reset to the resource value before it is stored, so the stored type
            ' never comes from earlier state.
            lsEntityConcernedIdType = My.Resources.ksLAVSEntityConcernedID_Type
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksLAVSEntityConcernedID_Type, lsEntityConcernedIdType)
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksLAVSEntityConcernedID_Raw, lsEntityConcernedIdRaw)
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksLAVSEntitityConcernedSubID_Type, lsEntitityConcernedSubIdType)
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksLAVSEntitityConcernedSubID_Raw, lsEntitityConcernedSubIdRaw)
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksLAVSExportOrganisatie, lsLAVSExportOrganisatie)
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksGebruikVoorMaatregelen, lsGebruikVoorMaatregelen)
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksExporteerAnalyseResultatenVoorVM, lsExporteerAnalyseResultatenVoorVM)

            ' Certificate and connection settings go to the section named after the software,
            ' where ReadIniLAVS reads them.
            ObjIniFile.VrijeInstellingenSchrijven(lsSoftwareName, My.Resources.ksCertificateStorelocation, lsCertificateStorelocation)
            ObjIniFile.VrijeInstellingenSchrijven(lsSoftwareName, My.Resources.ksCertificateStoreName, lsCertificateStoreName)
            ObjIniFile.VrijeInstellingenSchrijven(lsSoftwareName, My.Resources.ksCertificateFindTypeSubjectName, lsCertificateFindTypeSubjectName)
            ObjIniFile.VrijeInstellingenSchrijven(lsSoftwareName, My.Resources.ksCertificateFindValue, lsCertificateFindValue)
            ObjIniFile.VrijeInstellingenSchrijven(lsSoftwareName, My.Resources.ksTypeVerbindingMaken, lsTypeVerbindingMaken)

        Catch Ex As Exception
        End Try

        ' The user and contact person are stored in the same-named file in the user's config
        ' folder, separate from the identity and certificate settings above.
        Try
            ' Reuses the same variable, so after this point all writes go to the per-user file.
            ObjIniFile = New ConfigXml(lsIniFile & My.Resources.ksLAVSGegevensIniFile)
        Catch Ex As Exception
        End Try

        Try
            ObjIniFile.VrijeInstellingenSchrijven(My.Resources.ksAlgemeen, My.Resources.ksLAVSExportGebruiker, lsLAVSExportGebruiker)
            ' The contact person goes to the "aankoppelingen" section, not the general section
            ' used for the user.
            ObjIniFile.VrijeInstellingenSchrijven("aankoppelingen", My.Resources.ksLAVSMeldingContactpersoon, lsLAVSMeldingContactpersoon)
        Catch Ex As Exception
        End Try

        ' Reloads the settings after writing, so the fields reflect what is stored in the
        ' files.
        ReadIniLAVS()

    End Sub

    ''' <summary>
    ''' ByRef lets the caller's Stuurgegevens receive the filled-in header. The entity ID, user,
    ''' organisation and application name all come from class fields, so the settings must be loaded
    ''' before this is called.
    ''' </summary>
    Private Sub initSendBericht(ByRef lsBericht As LAVSReference.Stuurgegevens)

        ' Logging only happens when a dump file path is set; an empty path turns it off.
        If lsDatadumpfile <> "" Then
            LogToevoegen(My.Resources.ksUserToWS, lsDatadumpfile)
            LogToevoegen(My.Resources.ksOrgToWS & lsEntityConcernedId, lsDatadumpfile)
            LogToevoegen(My.Resources.ksGebruikerToWS & lsLAVSExportGebruiker, lsDatadumpfile)
            LogToevoegen(My.Resources.ksOrganisatieToWS & lsLAVSExportOrganisatie, lsDatadumpfile)
            LogToevoegen(My.Resources.ksApplicatieToWS & lsSoftwareName, lsDatadumpfile)
        End If

        With lsBericht
            .berichtcode = Berichtcode.Sa04

            ' A new Systeem replaces any sender already on the header.
            .zender = New LAVSReference.Systeem
            With .zender
                .entityConcernedId = lsEntityConcernedId
                ' An empty sub-ID is left unset and is not sent as an empty string.
                If lsEntitityConcernedSubId <> "" Then
                    .entitityConcernedSubId = lsEntitityConcernedSubId
                End If
                .gebruiker = lsLAVSExportGebruiker
                .organisatie = lsLAVSExportOrganisatie
                .applicatie = lsSoftwareName
            End With

        End With

        If lsDatadumpfile <> "" Then LogToevoegen(My.Resources.ksWSVerzendt, lsDatadumpfile)

    End Sub

    ''' <summary>
    ''' lsInfoLog is set to True for the test environment and for the fallback URL. For production
    ''' and development it is left exactly as the caller passed it, so the caller must set its
    ''' starting value.
    ''' </summary>
    Private Function CreateEndpointAddress(ByRef lsInfoLog As Boolean) As System.ServiceModel.EndpointAddress

        If lsDatadumpfile <> "" Then LogToevoegen(My.Resources.ksLAVSWS & lsLAVSOmgeving, lsDatadumpfile)

        If lsLAVSOmgeving = My.Resources.ksProductie Then
            CreateEndpointAddress = New EndpointAddress(lsLavsProductieUrl)

            If lsDatadumpfile <> "" Then LogToevoegen(My.Resources.ksLAVSWSAddress & lsLavsProductieUrl, lsDatadumpfile)
        ElseIf lsLAVSOmgeving = My.Resources.ksTest Then
            CreateEndpointAddress = New EndpointAddress(lsLavsTestUrl)
            lsInfoLog = True

            If lsDatadumpfile <> "" Then LogToevoegen(My.Resources.ksLAVSWSAddress & lsLavsTestUrl, lsDatadumpfile)
        ElseIf lsLAVSOmgeving = My.Resources.ksOntwikkeling Then
            CreateEndpointAddress = New EndpointAddress(lsLavsOntwikkelingUrl)

            If lsDatadumpfile <> "" Then LogToevoegen(My.Resources.ksLAVSWSAddress & lsLavsOntwikkelingUrl, lsDatadumpfile)
        Else
            ' Fallback for any other environment value, including an empty one: for example, a
            ' value matching none of the three names connects to lsLAVSUrl and sets lsInfoLog to
            ' True.
            CreateEndpointAddress = New EndpointAddress(lsLAVSUrl)
            lsInfoLog = True
            If lsDatadumpfile <> "" Then LogToevoegen(My.Resources.ksLAVSWSAddress & lsLAVSUrl, lsDatadumpfile)
        End If

    End Function

End Class

' Sends a lab analysis request to a remote service through a WCF client and returns "OK" or a
' Dutch status message, logging failures to an optional dump file. Activation must be set to "ON"
' before RegistreerAanvraagDetect does any work, and DatadumpFile names an existing file to append
' log lines to. During the call, the server certificate callback records in the shared
' pTerugMeldingLab flag whether a certificate was accepted. The error handler reads that flag to
' tell an unreached or rejected server apart from an error reported by the remote side.
Imports DalneRia.DetectWebserviceKoppeling
Imports System.IO
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Public Class CommunicatieDetect
    WriteOnly Property Activation As String
        Set(value As String)
            ' The comparison is exact and case-sensitive, so "on" or "ON " leaves the class
            ' inactive.
            If value = "ON" Then
                pActive = True
            Else
                pActive = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is Shared, so every instance reads and writes the same flag: "1" after a server
    ''' certificate was accepted, and "0" otherwise.
    ''' </summary>
    Private Shared Property pTerugMeldingLab As String

    WriteOnly Property DatadumpFile As String
        Set(value As String)
            p_strDatadumpFile = value
        End Set
    End Property

    Private pActive As Boolean = False
    Private p_strDatadumpFile As String = ""

    ''' <summary>
    ''' Each failure while building the address, creating the client or calling the service is
    ''' logged and returned as a message instead of being rethrown.
    ''' </summary>
    Function RegistreerAanvraagDetect(lsUserName As String, lsPassword As String, lsRemoteAddressActive As String, lsAnalyseAanvraagRequest As AnalyseAanvraagRequest) As String
        If pActive = False Then
            Return "Laboratorium niet actief"
        End If
        ' create endpoint address
        Dim eaNormaal As EndpointAddress

        Try
            ' An address that is not a valid absolute URI makes this constructor throw, and the
            ' text is returned to the caller.
            eaNormaal = New EndpointAddress(lsRemoteAddressActive)
        Catch ex As Exception
            Call WriteToDataDumpLSP("Laboratorium")
            WriteToDataDumpLSP(ex.Message.ToString)
            Return "Ongeldig ULR voor van tegenpartij. Melding (" & ex.Message.ToString
        End Try

        ' create client
        Dim clntNormaal As LabuitwisselingClient

        Try
            ' "ILabuitwisseling" names the endpoint configuration the client takes its binding
            ' from.
            clntNormaal = New LabuitwisselingClient("ILabuitwisseling", eaNormaal)
        Catch ex As Exception
            Call WriteToDataDumpLSP("Laboratorium")
            WriteToDataDumpLSP(ex.Message.ToString)
            Return "Bij aanmaken van Client van Tegenpartij heeft zich een fout voorgedaan. Melding (" & ex.Message.ToString
        End Try

        ' set credentials
        clntNormaal.ClientCredentials.UserName.UserName = lsUserName
        clntNormaal.ClientCredentials.UserName.Password = lsPassword
        ' The flag is reset before the call so that a value left by an earlier call cannot count
        ' as a certificate accepted during this one.
        pTerugMeldingLab = "0"
        'Creeding the callback to verify informaiction
        Net.ServicePointManager.ServerCertificateValidationCallback = New Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

        ' open channel and request
        Dim strReturnvalue As String
        Try
            clntNormaal.RegistreerAanvraag(lsAnalyseAanvraagRequest)
            strReturnvalue = "OK"
        Catch ex As Exception
            ' "0" without a fault message means no certificate was accepted and nothing came back:
            ' either the server was not reached or its certificate was rejected.
            If pTerugMeldingLab = "0" AndAlso Not TypeOf ex Is FaultException Then
                Call WriteToDataDumpLSP("Registreer Analyse IN. Aanvraag Id= " & lsAnalyseAanvraagRequest.AanvraagId.ToString)
                WriteToDataDumpLSP(lsAnalyseAanvraagRequest.ProjectCode.ToString)
                WriteToDataDumpLSP(ex.Message.ToString)
                strReturnvalue = "Bij Registreer Analyse heeft een fout zich voorgedaan. Er is geen terugmelding van het laboratorium ontvangen."

                Return strReturnvalue
            End If
            ' Fault messages starting with "Fout tegenpartij", compared case-insensitively, are
            ' reported as an error on the remote side.
            If ex.Message.ToString.ToLower.StartsWith("Fout tegenpartij".ToLower) Then
                Call WriteToDataDumpLSP("Registreer Analyse IN. Aanvraag Id= " & lsAnalyseAanvraagRequest.AanvraagId.ToString)
                WriteToDataDumpLSP(lsAnalyseAanvraagRequest.ProjectCode.ToString)
                WriteToDataDumpLSP(ex.Message.ToString)
                strReturnvalue = "Bij Registreer Analyse heeft er zich een fout voorgedaan bij tegenpartij."

                Return strReturnvalue
            End If
            ' Any other exception, such as a fault whose message has a different prefix, gets the
            ' generic message, which is returned after Finally.
            Call WriteToDataDumpLSP("Registreer Analyse IN. Aanvraag Id= " & lsAnalyseAanvraagRequest.AanvraagId.ToString)
            WriteToDataDumpLSP(lsAnalyseAanvraagRequest.ProjectCode.ToString)
            WriteToDataDumpLSP(ex.Message.ToString)
            strReturnvalue = "Bij Registreer Analyse heeft zich een onbekende fout voorgedaan."
        Finally
            ' This runs on every path, including the early Returns inside Catch.
            Utilities.FileTransferHelpers.CloseClient(clntNormaal)
        End Try

        Return strReturnvalue
    End Function

    'Remote certificate is invalid according to the validation procedure
    Private Shared Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal policyErrors As SslPolicyErrors) As Boolean
        ' Only a certificate with no policy errors at all is accepted.
        If policyErrors = SslPolicyErrors.None Then
            pTerugMeldingLab = "1"
            Return True
        End If

        Console.WriteLine("Certificate error: {0}", policyErrors)
        pTerugMeldingLab = "0"
        ' Do not allow this client to communicate with unauthenticated servers.
        Return False
    End Function

    Private Sub WriteToDataDumpLSP(ByVal e As Object)
        'Write all data to DumpFile
        If p_strDatadumpFile = "" Then Exit Sub
        ' Logging is skipped without notice when no path is set or the file does not already
        ' exist, because the file is only appended to and never created here.
        If File.Exists(p_strDatadumpFile) = False Then Exit Sub

        ' Any I/O error while writing is ignored, so a logging failure cannot break the caller.
        On Error Resume Next
        Dim strFile As Integer
        strFile = FreeFile()
        FileOpen(strFile, p_strDatadumpFile, OpenMode.Append)

        PrintLine(strFile, Now.ToString & " :  " & e)

        FileClose(strFile)

        On Error GoTo 0
    End Sub
End Class

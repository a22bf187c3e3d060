' STAND-IN for the Détect lab's web service "Labuitwisseling" (SOAP 1.1 over HTTPS, HTTP Basic user
' name and password) that DalneRia's CommunicatieDetect, AnalyseResultatenDetect and
' frmConfiguratieLaboratoriumDetect call. It keeps each request that RegistreerAanvraag sends; the
' lab's analysis (Analyseer) adds measurements to every sample of a request; GetAnalyseResultaat then
' answers the results made from those samples and GetCertificaat a PDF certificate of them. While a
' request has no results, or for an unknown request, both answer the typed fault
' AnalyseResultaatNogNietBeschikbaar. The certificate is .ci/detectcert.sh's, trusted on this machine.
' Start: DetectService.exe https://localhost:PORT/Labuitwisseling.svc user:password [certificate.pfx]
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml.Linq

Public Class DetectService
    Implements IDisposable

    Public Const DefaultCertificate As String = "/var/lib/detectservice/localhost.pfx"
    Private Const Soap As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const Service As String = "http://labuitwisseling.detectbv.nl/v1.0"
    Private Const Contract As String = "http://schemas.datacontract.org/2004/07/DLink.Labuitwisseling.Contract"
    Private Const Instance As String = "http://www.w3.org/2001/XMLSchema-instance"

    Public Class Monster
        Public Monsternummer, Locatie, Toepassing As String
        Public BemonsterdVolume As Integer
    End Class

    Public Class Meting
        Public ComponentCode As Integer
        Public Meetwaarde, Omschrijving As String
    End Class

    ''' <summary>A registered request, and the lab's results once it has analysed the samples.</summary>
    Public Class Aanvraag
        Public AanvraagId As Guid
        Public Ontvangen As Date
        Public ProjectCode, Adres, Plaats, AnalyseMethode, Monsternemer As String
        Public DatumMonstername As Date?
        Public ReadOnly Monsters As New List(Of Monster)
        Public ReadOnly Metingen As New List(Of Meting)
        Public Analysedatum As Date
        Public CertificaatNummer As String
    End Class

    Public ReadOnly Aanvragen As New ConcurrentDictionary(Of Guid, Aanvraag)
    Public ReadOnly Address As Uri
    Private ReadOnly mUser, mPassword As String
    Private ReadOnly mCertificate As X509Certificate2
    Private ReadOnly mListener As TcpListener
    Private mCertificates As Integer

    Public Sub New(ByVal Address As String, ByVal User As String, ByVal Password As String, Optional ByVal CertificateFile As String = DefaultCertificate)
        Me.Address = New Uri(Address)
        mUser = User
        mPassword = Password
        mCertificate = New X509Certificate2(CertificateFile, "")
        mListener = New TcpListener(IPAddress.Loopback, Me.Address.Port)
        mListener.Start()
        Threading.Tasks.Task.Run(AddressOf Serve)
    End Sub

    Public Shared Sub Main(ByVal Args() As String)
        Dim lsLogin() As String = Args(1).Split(":"c)
        Using New DetectService(Args(0), lsLogin(0), lsLogin(1), If(Args.Length > 2, Args(2), DefaultCertificate))
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Using
    End Sub

    ''' <summary>
    ''' The lab's analysis: every sample of the request gets this measurement, and the request gets
    ''' its analysis date and certificate number. False for an unknown request.
    ''' </summary>
    Public Function Analyseer(ByVal AanvraagId As Guid, ByVal ComponentCode As Integer, ByVal Meetwaarde As String, ByVal Omschrijving As String) As Boolean
        Dim lAanvraag As Aanvraag = Nothing
        If Not Aanvragen.TryGetValue(AanvraagId, lAanvraag) Then Return False
        SyncLock lAanvraag
            lAanvraag.Metingen.Add(New Meting With {.ComponentCode = ComponentCode, .Meetwaarde = Meetwaarde, .Omschrijving = Omschrijving})
            lAanvraag.Analysedatum = Now
            If lAanvraag.CertificaatNummer Is Nothing Then lAanvraag.CertificaatNummer = "DET-" & Threading.Interlocked.Increment(mCertificates).ToString("00000")
        End SyncLock
        Return True
    End Function

    Private Sub Serve()
        Do
            Dim lClient As TcpClient
            Try
                lClient = mListener.AcceptTcpClient()
            Catch ex As Exception
                Exit Do
            End Try
            Threading.Tasks.Task.Run(Sub() Handle(lClient))
        Loop
    End Sub

    ''' <summary>One HTTP request a connection: each call of the client makes its own TLS handshake.</summary>
    Private Sub Handle(ByVal Client As TcpClient)
        Using Client
            Try
                Using lStream As New SslStream(Client.GetStream())
                    lStream.AuthenticateAsServer(mCertificate, False, System.Security.Authentication.SslProtocols.Tls12, False)
                    Dim lHeaders As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim lsRequestLine As String = ReadLine(lStream)
                    Do
                        Dim lsLine As String = ReadLine(lStream)
                        If lsLine = "" Then Exit Do
                        Dim liColon As Integer = lsLine.IndexOf(":"c)
                        If liColon > 0 Then lHeaders(lsLine.Substring(0, liColon).Trim) = lsLine.Substring(liColon + 1).Trim
                    Loop
                    If lHeaders.ContainsKey("Expect") Then Write(lStream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                    Dim lBody(CInt(If(lHeaders.ContainsKey("Content-Length"), lHeaders("Content-Length"), "0")) - 1) As Byte
                    Dim liRead As Integer = 0
                    Do While liRead < lBody.Length
                        Dim liCount As Integer = lStream.Read(lBody, liRead, lBody.Length - liRead)
                        If liCount = 0 Then Exit Do
                        liRead += liCount
                    Loop
                    Dim lsPath As String = lsRequestLine.Split(" "c)(1)
                    If Not lsRequestLine.StartsWith("POST ") OrElse lsPath <> Address.AbsolutePath Then
                        Respond(lStream, "404 Not Found", "", "")
                    ElseIf Not Authorized(If(lHeaders.ContainsKey("Authorization"), lHeaders("Authorization"), "")) Then
                        Respond(lStream, "401 Unauthorized", "WWW-Authenticate: Basic realm=""Labuitwisseling""" & vbCrLf, "")
                    Else
                        Dim lsStatus As String = "200 OK"
                        Dim lAnswer As XElement = Answer(If(lHeaders.ContainsKey("SOAPAction"), lHeaders("SOAPAction").Trim(""""c), ""), XDocument.Parse(Encoding.UTF8.GetString(lBody)), lsStatus)
                        Respond(lStream, lsStatus, "Content-Type: text/xml; charset=utf-8" & vbCrLf,
                                New XElement(XName.Get("Envelope", Soap), New XAttribute(XNamespace.Xmlns + "s", Soap), New XElement(XName.Get("Body", Soap), lAnswer)).ToString(SaveOptions.DisableFormatting))
                    End If
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("DetectService: " & ex.Message)
            End Try
        End Using
    End Sub

    Private Function Authorized(ByVal Authorization As String) As Boolean
        If Not Authorization.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then Return False
        Return Encoding.UTF8.GetString(Convert.FromBase64String(Authorization.Substring(6).Trim)) = mUser & ":" & mPassword
    End Function

    Private Function Answer(ByVal Action As String, ByVal Request As XDocument, ByRef Status As String) As XElement
        Dim lOperation As XElement = Request.Root.Element(XName.Get("Body", Soap)).Elements.First
        Dim lRequest As XElement = lOperation.Elements.First
        Dim lsOperation As String = Action.Substring(Action.LastIndexOf("/"c) + 1)
        If Action <> Service & "/Labuitwisseling/" & lsOperation OrElse lOperation.Name <> XName.Get(lsOperation, Service) Then
            Status = "500 Internal Server Error"
            Return Fault("s:Client", "Onbekende actie " & Action, Nothing)
        End If
        If lsOperation = "RegistreerAanvraag" Then
            Dim lsFout As String = Registreer(lRequest)
            If lsFout <> "" Then
                Status = "500 Internal Server Error"
                Return Fault("s:Client", "Fout tegenpartij: " & lsFout, Nothing)
            End If
            Return New XElement(XName.Get("RegistreerAanvraagResponse", Service))
        End If
        Dim lAanvraag As Aanvraag = Nothing
        Dim lId As Guid
        If Not (Guid.TryParse(Value(lRequest, "AanvraagId"), lId) AndAlso Aanvragen.TryGetValue(lId, lAanvraag) AndAlso lAanvraag.CertificaatNummer IsNot Nothing) Then
            Status = "500 Internal Server Error"
            Return Fault("s:Client", "Er is (nog) geen analyseresultaat voor aanvraag " & Value(lRequest, "AanvraagId"),
                         New XElement(XName.Get("AnalyseResultaatNogNietBeschikbaar", "http://schemas.datacontract.org/2004/07/RennoNor.Labuitwisseling.Contract"), New XAttribute(XNamespace.Xmlns + "i", Instance)))
        End If
        SyncLock lAanvraag
            If lsOperation = "GetCertificaat" Then
                Return New XElement(XName.Get("GetCertificaatResponse", Service), New XElement(XName.Get("GetCertificaatResult", Service), Convert.ToBase64String(Certificaat(lAanvraag))))
            End If
            Return New XElement(XName.Get("GetAnalyseResultaatResponse", Service), Resultaat(lAanvraag))
        End SyncLock
    End Function

    ''' <summary>Keeps the request; the text of a refusal otherwise.</summary>
    Private Function Registreer(ByVal Request As XElement) As String
        Dim lAanvraag As New Aanvraag With {.Ontvangen = Now, .ProjectCode = Value(Request, "ProjectCode"), .AnalyseMethode = Value(Request, "AnalyseMethode"),
                                            .Monsternemer = Value(Request, "Monsternemer")}
        If Not Guid.TryParse(Value(Request, "AanvraagId"), lAanvraag.AanvraagId) Then Return "geen geldig aanvraag-id"
        Dim lReferentie As XElement = Child(Request, "ProjectReferentie")
        If lReferentie IsNot Nothing Then
            lAanvraag.Adres = Value(lReferentie, "Adres")
            lAanvraag.Plaats = Value(lReferentie, "Plaats")
        End If
        If Value(Request, "DatumMonstername") <> "" Then lAanvraag.DatumMonstername = Xml.XmlConvert.ToDateTime(Value(Request, "DatumMonstername"), Xml.XmlDateTimeSerializationMode.RoundtripKind)
        For Each lContact As String In {"AdministratiefContactpersoon", "TechnischContactpersoon"}
            If Child(Request, lContact) Is Nothing OrElse Value(Child(Request, lContact), "Achternaam") = "" OrElse Value(Child(Request, lContact), "EmailAdres") = "" Then Return lContact & " ontbreekt"
        Next
        If lAanvraag.ProjectCode = "" Then Return "projectcode ontbreekt"
        Dim lMonsters As XElement = Child(Request, "Monsters")
        If lMonsters IsNot Nothing Then
            For Each lMonster As XElement In lMonsters.Elements
                lAanvraag.Monsters.Add(New Monster With {.Monsternummer = Value(lMonster, "Monsternummer"), .Locatie = Value(lMonster, "Locatie"),
                                                         .Toepassing = Value(lMonster, "Toepassing"), .BemonsterdVolume = CInt(Val(Value(lMonster, "BemonsterdVolume")))})
            Next
        End If
        If lAanvraag.Monsters.Count = 0 Then Return "geen monsters in de aanvraag"
        If Not Aanvragen.TryAdd(lAanvraag.AanvraagId, lAanvraag) Then Return "aanvraag " & lAanvraag.AanvraagId.ToString & " is al geregistreerd"
        Return ""
    End Function

    ''' <summary>The results of a request: one per sample it was sent, each with the lab's measurements.</summary>
    Private Function Resultaat(ByVal Aanvraag As Aanvraag) As XElement
        Dim a As XNamespace = Contract
        Dim lMonsters As New XElement(a + "Monsters")
        For Each lMonster As Monster In Aanvraag.Monsters
            lMonsters.Add(New XElement(a + "MonsterResultaat",
                New XElement(a + "Monsternummer", lMonster.Monsternummer),
                New XElement(a + "Resultaten", Aanvraag.Metingen.Select(Function(m) New XElement(a + "MonsterAnalyseResultaat",
                    New XElement(a + "ComponentCode", m.ComponentCode), New XElement(a + "Meetwaarde", m.Meetwaarde), New XElement(a + "Omschrijving", m.Omschrijving)))),
                New XElement(a + "WaargenomenMateriaal", If(lMonster.Toepassing <> "", lMonster.Toepassing, "Lucht " & lMonster.BemonsterdVolume.ToString & " l"))))
        Next
        Return New XElement(XName.Get("GetAnalyseResultaatResult", Service), New XAttribute(XNamespace.Xmlns + "a", Contract), New XAttribute(XNamespace.Xmlns + "i", Instance),
            New XElement(a + "Analysedatum", Xml.XmlConvert.ToString(Aanvraag.Analysedatum, Xml.XmlDateTimeSerializationMode.Local)),
            New XElement(a + "CertificaatAfgifteDatum", Xml.XmlConvert.ToString(Aanvraag.Analysedatum, Xml.XmlDateTimeSerializationMode.Local)),
            New XElement(a + "CertificaatNummer", Aanvraag.CertificaatNummer),
            New XElement(a + "MonsternemingDatum", If(Aanvraag.DatumMonstername.HasValue, Xml.XmlConvert.ToString(Aanvraag.DatumMonstername.Value, Xml.XmlDateTimeSerializationMode.RoundtripKind), Nothing),
                         If(Aanvraag.DatumMonstername.HasValue, Nothing, New XAttribute(XName.Get("nil", Instance), "true"))),
            lMonsters,
            New XElement(a + "OntvangstDatum", Xml.XmlConvert.ToString(Aanvraag.Ontvangen, Xml.XmlDateTimeSerializationMode.Local)),
            New XElement(a + "ProjectCode", Aanvraag.ProjectCode),
            New XElement(a + "ProjectCodeLab", "D" & Aanvraag.AanvraagId.ToString("N").Substring(0, 8).ToUpper),
            New XElement(a + "ProjectReferentie", New XElement(a + "Adres", Aanvraag.Adres), New XElement(a + "Plaats", Aanvraag.Plaats)))
    End Function

    ''' <summary>The certificate as a one-page PDF listing the request's samples and their measurements.</summary>
    Private Function Certificaat(ByVal Aanvraag As Aanvraag) As Byte()
        Dim lLines As New List(Of String) From {"Analysecertificaat " & Aanvraag.CertificaatNummer, "Project " & Aanvraag.ProjectCode & ", " & Aanvraag.Adres & ", " & Aanvraag.Plaats,
                                                "Aanvraag " & Aanvraag.AanvraagId.ToString & ", methode " & Aanvraag.AnalyseMethode, "Analysedatum " & Aanvraag.Analysedatum.ToString("dd-MM-yyyy HH:mm")}
        For Each lMonster As Monster In Aanvraag.Monsters
            For Each lMeting As Meting In Aanvraag.Metingen
                lLines.Add("Monster " & lMonster.Monsternummer & " (" & lMonster.Locatie & "): " & lMeting.Omschrijving & " = " & lMeting.Meetwaarde)
            Next
        Next
        Dim lsText As New StringBuilder("BT /F1 11 Tf 50 790 Td 14 TL")
        For Each lsLine As String In lLines
            lsText.Append(" (" & lsLine.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
        Next
        lsText.Append(" ET")
        Dim lObjects() As String = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 5 0 R >> >> /Contents 4 0 R >>",
            "<< /Length " & lsText.Length.ToString & " >>" & vbLf & "stream" & vbLf & lsText.ToString & vbLf & "endstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"}
        Dim lPdf As New StringBuilder("%PDF-1.4" & vbLf)
        Dim lOffsets As New List(Of Integer)
        Dim lEncoding As Encoding = Encoding.GetEncoding(1252)
        For i As Integer = 0 To lObjects.Length - 1
            lOffsets.Add(lEncoding.GetByteCount(lPdf.ToString))
            lPdf.Append((i + 1).ToString & " 0 obj" & vbLf & lObjects(i) & vbLf & "endobj" & vbLf)
        Next
        Dim liXref As Integer = lEncoding.GetByteCount(lPdf.ToString)
        lPdf.Append("xref" & vbLf & "0 " & (lObjects.Length + 1).ToString & vbLf & "0000000000 65535 f " & vbLf)
        For Each liOffset As Integer In lOffsets
            lPdf.Append(liOffset.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        lPdf.Append("trailer" & vbLf & "<< /Size " & (lObjects.Length + 1).ToString & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & liXref.ToString & vbLf & "%%EOF" & vbLf)
        Return lEncoding.GetBytes(lPdf.ToString)
    End Function

    Private Shared Function Fault(ByVal Code As String, ByVal Text As String, ByVal Detail As XElement) As XElement
        Return New XElement(XName.Get("Fault", Soap), New XElement("faultcode", Code), New XElement("faultstring", Text),
                            If(Detail Is Nothing, Nothing, New XElement("detail", Detail)))
    End Function

    Private Shared Function Child(ByVal Parent As XElement, ByVal Name As String) As XElement
        Return Parent.Elements.FirstOrDefault(Function(e) e.Name.LocalName = Name AndAlso e.Attribute(XName.Get("nil", Instance)) Is Nothing)
    End Function

    Private Shared Function Value(ByVal Parent As XElement, ByVal Name As String) As String
        Dim lElement As XElement = Child(Parent, Name)
        Return If(lElement Is Nothing, "", lElement.Value)
    End Function

    Private Shared Function ReadLine(ByVal Stream As Stream) As String
        Dim lLine As New List(Of Byte)
        Do
            Dim liByte As Integer = Stream.ReadByte()
            If liByte < 0 OrElse liByte = 10 Then Exit Do
            If liByte <> 13 Then lLine.Add(CByte(liByte))
        Loop
        Return Encoding.ASCII.GetString(lLine.ToArray)
    End Function

    Private Shared Sub Write(ByVal Stream As Stream, ByVal Text As String)
        Dim lBytes() As Byte = Encoding.UTF8.GetBytes(Text)
        Stream.Write(lBytes, 0, lBytes.Length)
        Stream.Flush()
    End Sub

    Private Shared Sub Respond(ByVal Stream As Stream, ByVal Status As String, ByVal Headers As String, ByVal Body As String)
        Dim lBody() As Byte = Encoding.UTF8.GetBytes(Body)
        Write(Stream, "HTTP/1.1 " & Status & vbCrLf & Headers & "Content-Length: " & lBody.Length.ToString & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Stream.Write(lBody, 0, lBody.Length)
        Stream.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mListener.Stop()
    End Sub
End Class

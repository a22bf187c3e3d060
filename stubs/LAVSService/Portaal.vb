' Stand-in for the LAVS portal web service (the national asbestos tracking system, SOAP namespace
' http://www.interaccess.nl/ienm/lavs/portal/1_1), on this machine only. It answers the SOAP 1.1
' envelopes (MTOM or plain XML) that the BRABEVIO client sends, from what it was sent: a created
' project gets a project and case number, every write gets a referenceId that statusOpvraging
' reports as VERWERKT or, for a request it refuses, FOUTIEF, a download returns the created project
' with the kept attachments as a zip.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

''' <summary>
''' A background thread accepts HTTP requests and answers them, holding all state in memory
''' dictionaries that are lost when the process ends. For each request, the body is split into MIME
''' parts when it is multipart, and each xop:Include is replaced by the base64 of the part it refers
''' to. The first element in the SOAP Body is then dispatched by its local name under one lock. Case
''' numbers, project numbers, report ids and referenceIds all come from one shared counter, and each
''' referenceId records VERWERKT or FOUTIEF, which StatusOpvragingRequest later returns unless
''' BerichtStatus is set. An unknown operation, message id or project gives a SOAP fault with HTTP
''' 500, and the reply is wrapped as MTOM only when the request was.
''' </summary>
Public Class Portaal

    Public Shared ReadOnly P As XNamespace = "http://www.interaccess.nl/ienm/lavs/portal/1_1"
    Private Shared ReadOnly S As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly XOP As XNamespace = "http://www.w3.org/2004/08/xop/include"

    Private Class Zaak
        Public Id As String
        Public Status As String = "NIEUW"
        Public Meldingen As New List(Of String)
        Public Gegevens As New List(Of XElement)
        Public Bijlagen As New Dictionary(Of String, Byte())
    End Class

    Private Class Project
        Public Id As String
        Public Zaak As Zaak
        Public Gegevens As XElement
    End Class

    ''' <summary>
    ''' A request the register turns down with a SOAP fault.
    ''' </summary>
    Private Class LAVSFout
        Inherits Exception
        Public Sub New(ByVal psTekst As String)
            MyBase.New(psTekst)
        End Sub
    End Class

    ''' <summary>
    ''' When set, the status that statusOpvraging reports for every message, as the register does
    ''' while it is still working on them.
    ''' </summary>
    Public BerichtStatus As String

    Private ReadOnly moListener As New HttpListener
    Private ReadOnly moSlot As New Object
    Private miNummer As Integer
    Private ReadOnly moBerichten As New Dictionary(Of String, String)
    Private ReadOnly moZaken As New Dictionary(Of String, Zaak)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly moProjecten As New Dictionary(Of String, Project)(StringComparer.OrdinalIgnoreCase)

    Public Sub Start(ByVal psAdres As String)
        moListener.Prefixes.Add(psAdres)
        moListener.Start()
        Dim loLuisteraar As New Thread(AddressOf Luister)
        loLuisteraar.IsBackground = True
        loLuisteraar.Start()
    End Sub

    Public Sub [Stop]()
        moListener.Close()
    End Sub

#Region "Toestand"

    Public Function ZaakVanProject(ByVal psProjectId As String) As String
        SyncLock moSlot
            Return If(moProjecten.ContainsKey(psProjectId), moProjecten(psProjectId).Zaak.Id, "")
        End SyncLock
    End Function

    Public Function ZaakStatus(ByVal psZaakId As String) As String
        SyncLock moSlot
            Return If(moZaken.ContainsKey(psZaakId), moZaken(psZaakId).Status, "")
        End SyncLock
    End Function

    Public Function ZaakMeldingen(ByVal psZaakId As String) As String()
        SyncLock moSlot
            Return moZaken(psZaakId).Meldingen.ToArray
        End SyncLock
    End Function

    Public Function ZaakGegevens(ByVal psZaakId As String) As XElement()
        SyncLock moSlot
            Return moZaken(psZaakId).Gegevens.ToArray
        End SyncLock
    End Function

    Public Function ZaakBijlage(ByVal psZaakId As String, ByVal psBestandsnaam As String) As Byte()
        SyncLock moSlot
            Dim loZaak As Zaak = moZaken(psZaakId)
            Return If(loZaak.Bijlagen.ContainsKey(psBestandsnaam), loZaak.Bijlagen(psBestandsnaam), Nothing)
        End SyncLock
    End Function

#End Region

#Region "Operaties"

    ''' <summary>
    ''' Handles one request body element and returns the reply body element.
    ''' </summary>
    Private Function Verwerk(ByVal poVraag As XElement) As XElement
        Dim loZaak As Zaak = Nothing
        moZaken.TryGetValue(Veld(poVraag, "zaak", "id"), loZaak)
        Dim lbAangenomen As Boolean = loZaak IsNot Nothing AndAlso loZaak.Status.EndsWith("AANGENOMEN")

        Select Case poVraag.Name.LocalName
            Case "StatusOpvragingRequest"
                Dim lsBericht As String = Veld(poVraag, "berichtIdentificatie")
                If Not moBerichten.ContainsKey(lsBericht) Then Throw New LAVSFout("Onbekende berichtidentificatie " & lsBericht)
                Return Antwoord(poVraag, "StatusOpvragingResponse", New XElement(P + "status", If(BerichtStatus, moBerichten(lsBericht))))

            Case "OpdrachtActieRequest"
                Dim lbGelukt As Boolean = loZaak IsNot Nothing AndAlso Overgang(loZaak, Veld(poVraag, "activiteit"), Veld(poVraag, "toelichtingOpdrachtnemer"))
                Return Antwoord(poVraag, "OpdrachtActieResponse", Referentie(lbGelukt))

            Case "ToevoegenMeldingRequest"
                Dim lsMelding As String = ""
                If lbAangenomen Then
                    If Veld(poVraag, "melding", "redenAnnulering") <> "" Then
                        lsMelding = Veld(poVraag, "melding", "identificatie")
                        If Not loZaak.Meldingen.Remove(lsMelding) Then lsMelding = ""
                    ElseIf loZaak.Meldingen.Count = 0 AndAlso Veld(poVraag, "melding", "begin") <> "" Then
                        lsMelding = Volgnummer().ToString
                        loZaak.Meldingen.Add(lsMelding)
                    End If
                End If
                Return Antwoord(poVraag, "ToevoegenMeldingResponse", Referentie(lsMelding <> ""),
                                If(lsMelding = "", Nothing, New XElement(P + "meldingId", lsMelding)))

            Case "BijwerkenInventarisatieZaakRequest", "BijwerkenVerwijderingZaakRequest", "BijwerkenEindmetingZaakRequest"
                Dim lbGelukt As Boolean = lbAangenomen
                ' An inventory names at least one place element for each address or part.
                For Each loGegevens As XElement In Kinderen(poVraag, "inventarisatieGegevens")
                    If Not Kinderen(loGegevens, "plaatselementen").Any Then lbGelukt = False
                Next
                If lbGelukt Then loZaak.Gegevens.Add(poVraag)
                Return Antwoord(poVraag, "LAVSResponse", Referentie(lbGelukt))

            Case "ToevoegenBijlageRequest"
                Dim lsNaam As String = Veld(poVraag, "bestandsnaam")
                Dim lbInhoud() As Byte = System.Convert.FromBase64String(Veld(poVraag, "bijlage"))
                Dim lbGelukt As Boolean = loZaak IsNot Nothing AndAlso lsNaam <> "" AndAlso lbInhoud.Length > 0
                If lbGelukt Then loZaak.Bijlagen(lsNaam) = lbInhoud
                Return Antwoord(poVraag, "LAVSResponse", Referentie(lbGelukt))

            Case "AanmakenAsbestprojectRequest"
                Dim lbGelukt As Boolean = Veld(poVraag, "projectGegevens", "project", "projectType") = "VELSAVIA" AndAlso
                                          Veld(poVraag, "stuurgegevens", "zender", "entityConcernedId") <> ""
                Dim loProject As XElement = Nothing
                If lbGelukt Then
                    Dim loNieuw As New Project
                    loNieuw.Id = "LAVS-VELSAVIA-" & Volgnummer().ToString("00000")
                    loNieuw.Zaak = New Zaak
                    loNieuw.Zaak.Id = "INVENTARISATIE-" & Volgnummer().ToString("0000000")
                    loNieuw.Gegevens = Kinderen(poVraag, "projectGegevens").First
                    moProjecten(loNieuw.Id) = loNieuw
                    moZaken(loNieuw.Zaak.Id) = loNieuw.Zaak
                    loProject = New XElement(P + "project", New XElement(P + "id", loNieuw.Id))
                End If
                Return Antwoord(poVraag, "AanmakenAsbestprojectResponse", Referentie(lbGelukt), loProject)

            Case "DownloadAsbestprojectRequest"
                Dim lsProject As String = Veld(poVraag, "project", "id")
                If Not moProjecten.ContainsKey(lsProject) Then Throw New LAVSFout("Onbekend project " & lsProject)
                Return Antwoord(poVraag, "DownloadAsbestprojectResponse",
                                New XElement(P + "asbestproject", System.Convert.ToBase64String(ProjectArchief(moProjecten(lsProject)))))
        End Select

        Throw New LAVSFout("Onbekende operatie " & poVraag.Name.LocalName)
    End Function

    ''' <summary>
    ''' Applies an assignment action: accept (directly or conditionally) or reject a new one (a
    ''' rejection needs an explanation), deliver an accepted one. False when the state forbids it.
    ''' </summary>
    Private Function Overgang(ByVal poZaak As Zaak, ByVal psActiviteit As String, ByVal psToelichting As String) As Boolean
        Dim lsNieuw As String = ""
        Select Case psActiviteit
            Case "AANNEMEN"
                If poZaak.Status = "NIEUW" Then lsNieuw = "AANGENOMEN"
            Case "VOORWAARDELIJK_AANNEMEN"
                If poZaak.Status = "NIEUW" Then lsNieuw = "VOORWAARDELIJK_AANGENOMEN"
            Case "AFWIJZEN"
                If poZaak.Status <> "AFGEWEZEN" AndAlso poZaak.Status <> "OPGELEVERD" AndAlso psToelichting.Trim <> "" Then lsNieuw = "AFGEWEZEN"
            Case "OPLEVEREN"
                If poZaak.Status.EndsWith("AANGENOMEN") Then lsNieuw = "OPGELEVERD"
        End Select
        If lsNieuw = "" Then Return False
        poZaak.Status = lsNieuw
        Return True
    End Function

    ''' <summary>
    ''' The downloaded project: a zip of &lt;project&gt;.xml (the tables that the program reads) and
    ''' the attachments of its case as name_date.ext.
    ''' </summary>
    Private Function ProjectArchief(ByVal poProject As Project) As Byte()
        Dim loInventarisatie As New XElement("Inventarisaties", New XElement("Id", poProject.Zaak.Id),
                                             New XElement("Opdrachtgever", New XElement("naam", Veld(poProject.Gegevens, "project", "coordinator"))))
        Dim loXml As New XElement("asbestproject", New XElement("projectId", poProject.Id),
                                  New XElement("subZaken", New XElement("id", poProject.Zaak.Id)), loInventarisatie)
        Dim loAdres As XElement = Kinderen(poProject.Gegevens, "adres").FirstOrDefault
        If loAdres IsNot Nothing Then
            loXml.Add(New XElement("locatie", New XElement("adres",
                From loVeld In loAdres.Elements Select New XElement(If(loVeld.Name.LocalName = "huisToevoeging", "toevoeging", loVeld.Name.LocalName), loVeld.Value))))
        End If
        Using loStroom As New MemoryStream
            Using loZip As New ZipArchive(loStroom, ZipArchiveMode.Create, True)
                Using loSchrijver As New StreamWriter(loZip.CreateEntry(poProject.Id & ".xml").Open, New UTF8Encoding(False))
                    loSchrijver.Write(loXml.ToString)
                End Using
                For Each loBijlage As KeyValuePair(Of String, Byte()) In poProject.Zaak.Bijlagen
                    Dim lsNaam As String = Path.GetFileNameWithoutExtension(loBijlage.Key) & "_" & Format(Now, "yyyyMMdd") & Path.GetExtension(loBijlage.Key)
                    Using loInhoud As Stream = loZip.CreateEntry(lsNaam).Open
                        loInhoud.Write(loBijlage.Value, 0, loBijlage.Value.Length)
                    End Using
                Next
            End Using
            Return loStroom.ToArray
        End Using
    End Function

    Private Function Volgnummer() As Integer
        miNummer += 1
        Return miNummer
    End Function

    ''' <summary>
    ''' A new message id whose status is VERWERKT, or FOUTIEF for a refused request.
    ''' </summary>
    Private Function Referentie(ByVal pbGelukt As Boolean) As XElement
        Dim liBericht As Integer = Volgnummer()
        moBerichten(liBericht.ToString) = If(pbGelukt, "VERWERKT", "FOUTIEF")
        Return New XElement(P + "referenceId", liBericht)
    End Function

    ''' <summary>
    ''' The reply element, in the namespace the request element came in.
    ''' </summary>
    Private Function Antwoord(ByVal poVraag As XElement, ByVal psNaam As String, ByVal ParamArray poInhoud() As Object) As XElement
        Return New XElement(poVraag.Name.Namespace + psNaam, poInhoud)
    End Function

    Private Shared Function Kinderen(ByVal poElement As XElement, ByVal psNaam As String) As IEnumerable(Of XElement)
        Return poElement.Elements.Where(Function(e) e.Name.LocalName = psNaam)
    End Function

    ''' <summary>
    ''' The text of the element at the path of local names below poElement, or "".
    ''' </summary>
    Private Shared Function Veld(ByVal poElement As XElement, ByVal ParamArray psPad() As String) As String
        For Each lsNaam As String In psPad
            poElement = Kinderen(poElement, lsNaam).FirstOrDefault
            If poElement Is Nothing Then Return ""
        Next
        Return poElement.Value
    End Function

#End Region

#Region "SOAP en MTOM"

    Private Sub Luister()
        Do
            Dim loContext As HttpListenerContext
            Try
                loContext = moListener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                Beantwoord(loContext)
            Catch ex As Exception
                loContext.Response.Abort()
            End Try
        Loop
    End Sub

    Private Sub Beantwoord(ByVal poContext As HttpListenerContext)
        Dim loInvoer As New MemoryStream
        poContext.Request.InputStream.CopyTo(loInvoer)
        Dim lbInvoer() As Byte = loInvoer.ToArray
        Dim loDelen As Dictionary(Of String, Byte()) = MimeDelen(lbInvoer)
        Dim lbMtom As Boolean = loDelen.Count > 0
        Dim lsXml As String = Encoding.UTF8.GetString(If(lbMtom, loDelen(""), lbInvoer))
        Dim loVraag As XElement = XDocument.Parse(lsXml).Root.Element(S + "Body").Elements.First

        ' MTOM sends large binary content as a separate part, referred to by xop:Include.
        For Each loInclude As XElement In loVraag.Descendants(XOP + "Include").ToList
            Dim lsId As String = Uri.UnescapeDataString(loInclude.Attribute("href").Value.Substring(4))
            loInclude.Parent.Value = System.Convert.ToBase64String(loDelen(lsId))
        Next

        Dim loBody As XElement
        Try
            SyncLock moSlot
                loBody = Verwerk(loVraag)
            End SyncLock
        Catch ex As LAVSFout
            poContext.Response.StatusCode = 500
            loBody = New XElement(S + "Fault", New XElement("faultcode", "s:Client"), New XElement("faultstring", ex.Message))
        End Try
        Dim lsAntwoord As String = New XElement(S + "Envelope", New XAttribute(XNamespace.Xmlns + "s", S),
                                                New XElement(S + "Body", loBody)).ToString(SaveOptions.DisableFormatting)

        If lbMtom Then
            Const lsGrens As String = "uuid:lavs-portaal"
            lsAntwoord = "--" & lsGrens & vbCrLf & "Content-ID: <root>" & vbCrLf & "Content-Transfer-Encoding: 8bit" & vbCrLf &
                         "Content-Type: application/xop+xml;charset=utf-8;type=""text/xml""" & vbCrLf & vbCrLf &
                         lsAntwoord & vbCrLf & "--" & lsGrens & "--" & vbCrLf
            poContext.Response.ContentType = "multipart/related; type=""application/xop+xml""; boundary=""" & lsGrens & """; start=""<root>""; start-info=""text/xml"""
        Else
            poContext.Response.ContentType = "text/xml; charset=utf-8"
        End If
        Dim lbAntwoord() As Byte = Encoding.UTF8.GetBytes(lsAntwoord)
        poContext.Response.OutputStream.Write(lbAntwoord, 0, lbAntwoord.Length)
        poContext.Response.Close()
    End Sub

    ''' <summary>
    ''' The parts of a multipart (MTOM) body by Content-ID; the first part also under "". Empty for
    ''' a plain XML body. The boundary is the first line that starts with "--".
    ''' </summary>
    Private Shared Function MimeDelen(ByVal pbData() As Byte) As Dictionary(Of String, Byte())
        Dim loDelen As New Dictionary(Of String, Byte())
        Dim lsTekst As String = Encoding.GetEncoding(28591).GetString(pbData)
        If lsTekst.TrimStart.StartsWith("<") Then Return loDelen
        Dim liBegin As Integer = If(lsTekst.StartsWith("--"), 0, lsTekst.IndexOf(vbCrLf & "--") + 2)
        If liBegin = 1 Then Return loDelen
        Dim lsGrens As String = vbCrLf & lsTekst.Substring(liBegin, lsTekst.IndexOf(vbCrLf, liBegin) - liBegin)
        Dim liPositie As Integer = liBegin + lsGrens.Length - 2
        Do While lsTekst.Substring(liPositie, 2) = vbCrLf
            Dim liInhoud As Integer = lsTekst.IndexOf(vbCrLf & vbCrLf, liPositie) + 4
            Dim liEinde As Integer = lsTekst.IndexOf(lsGrens, liInhoud)
            Dim lsId As String = ""
            For Each lsKop As String In lsTekst.Substring(liPositie, liInhoud - liPositie).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                If lsKop.ToLower.StartsWith("content-id:") Then lsId = lsKop.Substring(11).Trim.Trim("<"c, ">"c)
            Next
            Dim lbDeel(liEinde - liInhoud - 1) As Byte
            Array.Copy(pbData, liInhoud, lbDeel, 0, lbDeel.Length)
            If loDelen.Count = 0 Then loDelen("") = lbDeel
            loDelen(lsId) = lbDeel
            liPositie = liEinde + lsGrens.Length
        Loop
        Return loDelen
    End Function

#End Region

End Class

Public Module Programma

    ''' <summary>
    ''' Runs the stand-in on the address given (default http://localhost:8733/lavs/) until stopped.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        Dim lsAdres As String = If(args.Length > 0, args(0), "http://localhost:8733/lavs/")
        Dim loPortaal As New Portaal
        loPortaal.Start(lsAdres)
        Console.WriteLine("LAVS stand-in: " & lsAdres)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module

' STAND-IN for the Timewax planning web service that RALVORIA_Timewax_Functions books in. A local
' HTTP server that keeps what it is sent: each request is an XML document posted to /<method>/,
' each answer says <valid>yes</valid> with its data, or no with <error code="...">. Methods:
' authentication/token/get (client, username, password of a known login; a token for an hour),
' relation/upsert, project/list (by code), project/upsert, project/status (a known project) and
' calendar/add (a known project, a resource and a date); all but the first need the token.
' Start: TimewaxService.exe http://localhost:PORT/timewax/ client:username:password (that address
' goes into Timewax.ini, section Service, key URL).
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Text

Public Class TimewaxService
    Implements IDisposable

    Private ReadOnly mListener As New HttpListener
    Private ReadOnly mLogins As String()
    Private ReadOnly msBasePath As String
    Private ReadOnly mTokens As New ConcurrentDictionary(Of String, DateTime)
    Public ReadOnly Relations As New ConcurrentDictionary(Of String, XElement)
    Public ReadOnly Projects As New ConcurrentDictionary(Of String, XElement)
    Public ReadOnly CalendarItems As New ConcurrentQueue(Of XElement)

    ''' <summary>
    ''' Logins as "client:username:password".
    ''' </summary>
    Public Sub New(ByVal Prefix As String, ByVal ParamArray Logins() As String)
        mLogins = Logins
        msBasePath = New Uri(Prefix).AbsolutePath
        mListener.Prefixes.Add(Prefix)
        mListener.Start()
        Threading.Tasks.Task.Run(AddressOf Serve)
    End Sub

    Public Shared Sub Main(ByVal Args() As String)
        Using New TimewaxService(Args(0), Args.Skip(1).ToArray)
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Using
    End Sub

    Private Sub Serve()
        Do While mListener.IsListening
            Dim lContext As HttpListenerContext
            Try
                lContext = mListener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Dim lAnswer As XElement
            Try
                Using lReader As New StreamReader(lContext.Request.InputStream, Encoding.UTF8)
                    lAnswer = Answer(lContext.Request.Url.AbsolutePath.Substring(msBasePath.Length).Trim("/"c), XElement.Parse(lReader.ReadToEnd))
                End Using
            Catch ex As Exception
                lAnswer = Refused(400, ex.Message)
            End Try
            Dim lBytes() As Byte = Encoding.UTF8.GetBytes(lAnswer.ToString)
            lContext.Response.ContentType = "text/xml; charset=utf-8"
            lContext.Response.OutputStream.Write(lBytes, 0, lBytes.Length)
            lContext.Response.Close()
        Loop
    End Sub

    Private Shared Function Refused(ByVal Code As Integer, ByVal Text As String) As XElement
        Return New XElement("response", New XElement("valid", "no"), New XElement("errors", New XElement("error", New XAttribute("code", Code), Text)))
    End Function

    Private Shared Function Accepted(ByVal ParamArray Content() As Object) As XElement
        Return New XElement("response", New XElement("valid", "yes"), Content)
    End Function

    Private Function Answer(ByVal Method As String, ByVal Request As XElement) As XElement
        Dim lsCode As String = CStr(Request.Element("code"))
        If Method = "authentication/token/get" Then
            If Not mLogins.Contains(CStr(Request.Element("client")) & ":" & CStr(Request.Element("username")) & ":" & CStr(Request.Element("password"))) Then Return Refused(401, "Unknown login")
            Dim lsToken As String = Guid.NewGuid.ToString("N")
            mTokens(lsToken) = Now.AddHours(1)
            Return Accepted(New XElement("token", lsToken), New XElement("validUntil", mTokens(lsToken).ToString("s")))
        End If
        Dim ldUntil As DateTime
        If Not mTokens.TryGetValue(CStr(Request.Element("token")), ldUntil) OrElse ldUntil < Now Then Return Refused(401, "No valid token")
        Select Case Method
            Case "relation/upsert"
                If String.IsNullOrEmpty(lsCode) Then Return Refused(400, "No relation code")
                Relations(lsCode) = Request
                Return Accepted()
            Case "project/list"
                Return Accepted(New XElement("projects", Projects.Where(Function(p) p.Key = lsCode OrElse String.IsNullOrEmpty(lsCode)).Select(Function(p) New XElement("project", p.Value.Elements.Where(Function(e) e.Name <> "token")))))
            Case "project/upsert"
                If String.IsNullOrEmpty(lsCode) OrElse Not Relations.ContainsKey(CStr(Request.Element("relation"))) Then Return Refused(400, "No project code or unknown relation")
                Projects(lsCode) = Request
                Return Accepted()
            Case "project/status"
                If Not Projects.ContainsKey(If(lsCode, "")) Then Return Refused(404, "Unknown project")
                Projects(lsCode).SetElementValue("status", CStr(Request.Element("status")))
                Return Accepted()
            Case "calendar/add"
                If Not Projects.ContainsKey(If(CStr(Request.Element("project")), "")) Then Return Refused(404, "Unknown project")
                If String.IsNullOrEmpty(CStr(Request.Element("resource"))) OrElse String.IsNullOrEmpty(CStr(Request.Element("date"))) Then Return Refused(400, "No resource or date")
                CalendarItems.Enqueue(Request)
                Return Accepted()
        End Select
        Return Refused(404, "Unknown method " & Method)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mListener.Close()
    End Sub
End Class

' STAND-IN for the QR download web service that RALVORIA_QRDownload_Functions asks for the
' identifier of a project's download page. A local HTTP server: a POST registers the client (and,
' by technique 2, the location, which then needs a street and a city) under a new identifier and
' answers it; a GET of /<identifier> answers what was registered. Start: QRDownloadService.exe
' http://localhost:PORT/qr/ (that address goes into ConfigAlgemeen.ini, QRCode1, ServiceURL).
Imports System.Collections.Concurrent
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text

Public Class QRDownloadService
    Implements IDisposable

    Private ReadOnly mListener As New HttpListener
    Public ReadOnly Registrations As New ConcurrentDictionary(Of String, NameValueCollection)

    Public Sub New(ByVal Prefix As String)
        mListener.Prefixes.Add(Prefix)
        mListener.Start()
        Threading.Tasks.Task.Run(AddressOf Serve)
    End Sub

    Public Shared Sub Main(ByVal Args() As String)
        Using New QRDownloadService(Args(0))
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
            Dim liStatus As Integer = 200
            Dim lsAnswer As String
            If lContext.Request.HttpMethod = "POST" Then
                ' The form fields are decoded here: System.Web's decoder would switch Mono's
                ' configuration system to the web one for the whole process.
                Dim lFields As New NameValueCollection
                Using lReader As New StreamReader(lContext.Request.InputStream)
                    For Each lsPair As String In lReader.ReadToEnd.Split("&"c).Where(Function(p) p.Contains("="))
                        lFields.Add(WebUtility.UrlDecode(lsPair.Substring(0, lsPair.IndexOf("="c))), WebUtility.UrlDecode(lsPair.Substring(lsPair.IndexOf("="c) + 1)))
                    Next
                End Using
                If lFields("client") = "" OrElse (lFields("technique") = "2" AndAlso (lFields("street") = "" OrElse lFields("city") = "")) Then
                    liStatus = 400
                    lsAnswer = "Incomplete registration"
                Else
                    lsAnswer = Guid.NewGuid.ToString("D")
                    Registrations(lsAnswer) = lFields
                End If
            Else
                Dim lFields As NameValueCollection = Nothing
                If Registrations.TryGetValue(lContext.Request.Url.Segments.Last, lFields) Then
                    lsAnswer = String.Join(vbLf, lFields.AllKeys.Select(Function(k) k & "=" & lFields(k)))
                Else
                    liStatus = 404
                    lsAnswer = "Unknown"
                End If
            End If
            Dim lBytes() As Byte = Encoding.UTF8.GetBytes(lsAnswer)
            lContext.Response.StatusCode = liStatus
            lContext.Response.OutputStream.Write(lBytes, 0, lBytes.Length)
            lContext.Response.Close()
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mListener.Close()
    End Sub
End Class

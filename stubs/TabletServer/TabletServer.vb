' Stand-in for the tablet side of the send/receive wizard (WizardCommuniceren): the program the
' inspectors' tablets talk to, which can't be had here. It speaks the wizard's protocol on
' localhost: text commands on one port ("[NickName]", "[PushFile]", "[SendFilesType]", ...) and
' the package bytes on a second ("FTP") port. A package sent by an inspector is kept in
' <folder>\<nickname>\ and given back, oldest first, when that inspector asks for files; what
' klaarzetten put in <folder>\<nickname>\VelsaviaCE\ (or VelsaviaEindcontrole\) goes to it as
' one package.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace Global.TabletServer

    Public Class TabletServer
        Private ReadOnly msFolder As String
        Private ReadOnly mvCommands As TcpListener
        Private ReadOnly mvFiles As TcpListener
        Private mbStopped As Boolean

        Public Sub New(ByVal Folder As String, ByVal Port As Integer, ByVal FilePort As Integer)
            msFolder = Folder
            mvCommands = New TcpListener(IPAddress.Loopback, Port)
            mvFiles = New TcpListener(IPAddress.Loopback, FilePort)
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return CType(mvCommands.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Public ReadOnly Property FilePort As Integer
            Get
                Return CType(mvFiles.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Public Sub Start()
            mvCommands.Start()
            mvFiles.Start()
            Dim lvThread As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
            lvThread.Start()
        End Sub

        Public Sub [Stop]()
            mbStopped = True
            mvCommands.Stop()
            mvFiles.Stop()
        End Sub

        ''' <summary>The folder that holds the packages of one inspector.</summary>
        Public Function InspectorFolder(ByVal NickName As String) As String
            Dim lsFolder As String = Path.Combine(msFolder, NickName)
            Directory.CreateDirectory(lsFolder)
            Return lsFolder
        End Function

        Private Sub AcceptLoop()
            Do Until mbStopped
                Try
                    Dim lvClient As TcpClient = mvCommands.AcceptTcpClient()
                    ' A dropped connection ends that exchange, not the server.
                    Dim lvThread As New Thread(Sub()
                                                   Try
                                                       Session(lvClient)
                                                   Catch ex As IOException
                                                   Catch ex As SocketException
                                                   End Try
                                               End Sub) With {.IsBackground = True}
                    lvThread.Start()
                Catch ex As SocketException
                    Exit Do
                Catch ex As ObjectDisposedException
                    Exit Do
                End Try
            Loop
        End Sub

        Private Sub Session(ByVal Client As TcpClient)
            Dim lsNick As String = ""
            Using Client
                Dim lvStream As NetworkStream = Client.GetStream()
                Dim lbBuffer(8191) As Byte
                Do
                    Dim liCount As Integer
                    Try
                        liCount = lvStream.Read(lbBuffer, 0, lbBuffer.Length)
                    Catch ex As IOException
                        Exit Do
                    End Try
                    If liCount < 1 Then Exit Do
                    ' Commands may arrive together; each starts with "[".
                    For Each lsPart As String In Encoding.ASCII.GetString(lbBuffer, 0, liCount).Split("["c)
                        If lsPart.Trim = "" Then Continue For
                        Dim lsCommand As String = "[" & lsPart.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                        Dim lsTag As String = lsCommand.Substring(0, lsCommand.IndexOf("]") + 1)
                        Dim lsFields() As String = lsCommand.Substring(lsTag.Length).Split("|"c)
                        Select Case lsTag
                            Case "[NickName]"
                                lsNick = lsFields(0)
                                Send(lvStream, If(lsNick = "", "[NOTACCEPTED]", "[ACCEPTED]" & FilePort.ToString & "|"))
                            Case "[PushFile]"
                                ' The inspector sends a package: it comes in over the file port.
                                Dim lsName As String = Path.GetFileName(lsFields(0).Replace("\", "/"))
                                Send(lvStream, "[FTPstart]" & lsName)
                                ReceivePackage(Path.Combine(InspectorFolder(lsNick), lsName), CLng(lsFields(1)))
                                Send(lvStream, "[ACCEPTED]")
                            Case "[SendFilesType]"
                                PackPrepared(InspectorFolder(lsNick), If(lsFields(1) = "ASBESTEINDCONTROLE", "VelsaviaEindcontrole", "VelsaviaCE"))
                                GivePackage(lvStream, InspectorFolder(lsNick))
                        End Select
                    Next
                Loop
            End Using
        End Sub

        Private Sub Send(ByVal Stream As NetworkStream, ByVal Message As String)
            Dim lbData() As Byte = Encoding.ASCII.GetBytes(Message)
            Stream.Write(lbData, 0, lbData.Length)
            Stream.Flush()
        End Sub

        Private Sub ReceivePackage(ByVal FileName As String, ByVal Size As Long)
            Using lvClient As TcpClient = mvFiles.AcceptTcpClient(), lvFile As FileStream = File.Create(FileName & ".part")
                lvClient.GetStream().CopyTo(lvFile)
                If lvFile.Length <> Size Then Throw New IOException("Package " & FileName & " came in incomplete")
            End Using
            If File.Exists(FileName) Then File.Delete(FileName)
            File.Move(FileName & ".part", FileName)
        End Sub

        ''' <summary>
        ''' The files that klaarzetten put in the inspector's folder of this program (the software
        ''' name the wizard sends) become one package beside the others, and leave that folder.
        ''' </summary>
        Private Sub PackPrepared(ByVal Folder As String, ByVal Program As String)
            Dim lsPrepared As String = Path.Combine(Folder, Program)
            If Not Directory.Exists(lsPrepared) OrElse Directory.GetFileSystemEntries(lsPrepared).Length = 0 Then Exit Sub
            ZipFile.CreateFromDirectory(lsPrepared, Path.Combine(Folder, Program & "_" & Now.ToString("yyyyMMddHHmmssfff") & ".zip"))
            Directory.Delete(lsPrepared, True)
        End Sub

        ''' <summary>
        ''' Gives the oldest package the inspector holds over the file port, then drops it;
        ''' "[NODATA]" when there is none.
        ''' </summary>
        Private Sub GivePackage(ByVal Stream As NetworkStream, ByVal Folder As String)
            Dim lvPackage As FileInfo = New DirectoryInfo(Folder).GetFiles("*.zip").OrderBy(Function(f) f.LastWriteTimeUtc).FirstOrDefault()
            If lvPackage Is Nothing Then
                Send(Stream, "[NODATA]")
                Exit Sub
            End If
            Send(Stream, "[PushFile]" & lvPackage.Name & "|" & lvPackage.Length.ToString)
            Using lvClient As TcpClient = mvFiles.AcceptTcpClient(), lvFile As FileStream = lvPackage.OpenRead()
                lvFile.CopyTo(lvClient.GetStream())
            End Using
            lvPackage.Delete()
        End Sub
    End Class

    Public Module Program
        ''' <summary>TabletServer folder port fileport</summary>
        Public Sub Main(ByVal Args() As String)
            Dim lvServer As New TabletServer(Args(0), CInt(Args(1)), CInt(Args(2)))
            lvServer.Start()
            Console.WriteLine("Tablet stand-in on localhost:" & lvServer.Port & ", files on " & lvServer.FilePort)
            Thread.Sleep(Timeout.Infinite)
        End Sub
    End Module

End Namespace

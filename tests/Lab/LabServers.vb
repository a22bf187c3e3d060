Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Security.Cryptography

Namespace Lab

    ''' <summary>
    ''' The lab's FTP and SFTP servers on this machine (.ci/labservers.sh starts them when they are
    ''' not running), a temporary folder per test, and the texts of the message boxes the code shows:
    ''' each is closed at once, so a test never waits on one.
    ''' </summary>
    Public MustInherit Class LabTestBase
        Implements IDisposable

        Public Const FtpRoot As String = "ftp://127.0.0.1:21021/"
        Public Const SftpServer As String = "127.0.0.1:21022"
        Public Const LabUser As String = "labo"
        Public Const LabPassword As String = "labo-test"
        Public Const LabFolder As String = "/srv/labo/"

        Protected ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "lab" & Guid.NewGuid.ToString("N")) & "/"
        Protected ReadOnly msId As String = Guid.NewGuid.ToString("N")
        Protected ReadOnly Meldingen As New List(Of String)
        Private WithEvents mMeldingTimer As New Windows.Forms.Timer With {.Interval = 200}

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            mMeldingTimer.Start()
            StartServers()
        End Sub

        Friend Shared Sub StartServers()
            If Not (Listening(21021) And Listening(21022)) Then
                Dim loScript As Process = Process.Start("bash", """" & RepoFile(".ci/labservers.sh") & """")
                loScript.WaitForExit()
            End If
        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            mMeldingTimer.Dispose()
            Directory.Delete(msTemp, True)
            For Each lsMap As String In {"Aanbod/", "Opdrachten/"}
                If Directory.Exists(LabFolder & lsMap & msId) Then Directory.Delete(LabFolder & lsMap & msId, True)
            Next
        End Sub

        Private Sub SluitMeldingen(ByVal sender As Object, ByVal e As EventArgs) Handles mMeldingTimer.Tick
            For Each loForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList
                If loForm.GetType.Name = "MessageBoxForm" Then
                    Meldingen.Add(CStr(loForm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(loForm)))
                    loForm.Close()
                End If
            Next
        End Sub

        Private Shared Function Listening(ByVal liPort As Integer) As Boolean
            Try
                Using loClient As New TcpClient("127.0.0.1", liPort)
                    Return True
                End Using
            Catch ex As SocketException
                Return False
            End Try
        End Function

        Friend Shared Function RepoFile(ByVal lsName As String) As String
            Dim loDir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(loDir.FullName, "TelneVio.sln"))
                loDir = loDir.Parent
            End While
            Return Path.Combine(loDir.FullName, lsName)
        End Function

        Protected Function Folder(ByVal lsName As String) As String
            Directory.CreateDirectory(msTemp & lsName)
            Return msTemp & lsName & "/"
        End Function

        ''' <summary>
        ''' Puts a file on the lab server (as the lab user's own) and sets its time.
        ''' </summary>
        Friend Shared Sub PutOnServer(ByVal lsPath As String, ByVal lsText As String, ByVal ldTime As Date)
            Directory.CreateDirectory(Path.GetDirectoryName(LabFolder & lsPath))
            File.WriteAllText(LabFolder & lsPath, lsText)
            File.SetLastWriteTimeUtc(LabFolder & lsPath, ldTime)
            Process.Start("chown", "-R " & LabUser & ":" & LabUser & " " & LabFolder & "Aanbod " & LabFolder & "Opdrachten " & LabFolder & "Requests").WaitForExit()
        End Sub

        ''' <summary>
        ''' What a lab supplies for its orders, in lsMap: its code list (a registration and the code
        ''' it takes) with its template, the order schema, and the package, code-list and schema
        ''' sections of its information file (returned).
        ''' </summary>
        Friend Shared Function LabPakket(ByVal lsMap As String) As String
            File.Copy(Asbestos.AsbestosFunctionsTests.SampleConfig("LaboratoriumCommunicatie_1.schema"), lsMap & "LaboratoriumCommunicatie_1.schema", True)
            Dim loCodes As New DataSet("LabCode")
            loCodes.ReadXml(New StringReader("<LabCode><ConfigWaarden><Registratie>Asbest</Registratie><Zendcode>A</Zendcode></ConfigWaarden>" &
                "<Code><Code_ID>1</Code_ID><Code_Code>ASB</Code_Code><Code_Zendcode>A1</Code_Zendcode></Code>" &
                "<RegistratieCode><RegistratieCode_Id>1</RegistratieCode_Id><Registratie_ID>1</Registratie_ID></RegistratieCode>" &
                "<RegistratieCodeItem><RegistratieCode_Id>1</RegistratieCode_Id><RegistratieCode_Code>NEN5896</RegistratieCode_Code></RegistratieCodeItem></LabCode>"))
            loCodes.WriteXml(lsMap & "LabCode.Config")
            loCodes.WriteXmlSchema(lsMap & "LabCode.xsd")
            Return "[Pakket1]" & vbLf & "Naam=LabA" & vbLf & "[LabCodeConfigCode1]" & vbLf & "Code=LabA" & vbLf &
                "[LabCodeConfigRegistratieCodeList1]" & vbLf & "Value=K42" & vbLf & "[LabCodeConfigLabCode1]" & vbLf & "Value=LabCode.Config" & vbLf &
                "[LabCodeConfigTemplate1]" & vbLf & "Value=" & lsMap & "LabCode.xsd" & vbLf & "[LabCodeConfigTransfer_Type1]" & vbLf & "Value=Asbest" & vbLf &
                "[LabCodeConfigZendcodeLab1]" & vbLf & "Value=ASB" & vbLf & "[\LaboratoriumCommunicatie_1]" & vbLf & "#01.schema=" & lsMap & "LaboratoriumCommunicatie_1.schema" & vbLf
        End Function

        ''' <summary>
        ''' The server's host key fingerprint as ssh-keygen -l shows it, from its public key.
        ''' </summary>
        Friend Shared Function SftpFingerprint() As String
            Dim lsKey() As String = File.ReadAllText("/var/lib/labservers/ssh_host_ed25519_key.pub").Split(" "c)
            Using loSha As SHA256 = SHA256.Create()
                Return lsKey(0) & " 255 " & Convert.ToBase64String(loSha.ComputeHash(Convert.FromBase64String(lsKey(1)))).TrimEnd("="c)
            End Using
        End Function

    End Class

End Namespace

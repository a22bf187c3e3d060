Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports DalneRia.DetectWebserviceKoppeling

Namespace Detect

    ''' <summary>
    ''' The Détect web service stand-in on this machine (HTTPS on a free port, with the certificate of
    ''' .ci/detectcert.sh, which is run when it is missing), a temporary project folder, a request as
    ''' the order form builds it, and the texts of the message boxes the code shows: each is closed at
    ''' once, so a test never waits on one.
    ''' </summary>
    Public MustInherit Class DetectServiceBase
        Implements IDisposable

        ''' <summary>
        ''' These are constants, so LabPassword can serve as the optional default in Registreer.
        ''' </summary>
        Public Const LabUser As String = "detectlab"
        Public Const LabPassword As String = "detect-test"

        ''' <summary>
        ''' The service is created with the same user and password the tests send, so a different
        ''' password is refused by it.
        ''' </summary>
        Protected ReadOnly Service As DetectService.DetectService
        Protected ReadOnly Address As String
        ''' <summary>
        ''' The folder name ends in "/" so tests can append names directly.
        ''' </summary>
        Protected ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "detect" & Guid.NewGuid.ToString("N")) & "/"
        ''' <summary>
        ''' Collects the text of every message box the timer closed, in order of closing.
        ''' </summary>
        Protected ReadOnly Meldingen As New List(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks only while a message loop runs. A modal message box runs its
        ''' own loop, so the timer can close it.
        ''' </summary>
        Private WithEvents mMeldingTimer As New Windows.Forms.Timer With {.Interval = 200}

        Public Sub New()
            If Not File.Exists(DetectService.DetectService.DefaultCertificate) Then
                ' WaitForExit makes the service start only after the script has produced the
                ' certificate file.
                Process.Start("bash", """" & RepoFile(".ci/detectcert.sh") & """").WaitForExit()
            End If
            Directory.CreateDirectory(msTemp)
            ' Each test instance gets its own port, so instances never share one service.
            Address = "https://localhost:" & FreePort().ToString & "/Labuitwisseling.svc"
            Service = New DetectService.DetectService(Address, LabUser, LabPassword)
            ' The timer is started last, once the service exists.
            mMeldingTimer.Start()
        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the timer first keeps it from ticking while the service and folder are torn
            ' down.
            mMeldingTimer.Dispose()
            Service.Dispose()
            Directory.Delete(msTemp, True)
        End Sub

        Private Sub SluitMeldingen(ByVal sender As Object, ByVal e As EventArgs) Handles mMeldingTimer.Tick
            ' OpenForms is copied with ToList because closing a form changes that collection
            ' during the loop.
            For Each loForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList
                If loForm.GetType.Name = "MessageBoxForm" Then
                    ' The box's text is read through reflection from the private field
                    ' msgbox_text, before the box is closed.
                    Meldingen.Add(CStr(loForm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(loForm)))
                    loForm.Close()
                End If
            Next
        End Sub

        Protected Shared Function FreePort() As Integer
            ' Port 0 lets the system pick an unused port; the listener is stopped right away,
            ' leaving the port number to reuse.
            Dim loListener As New TcpListener(IPAddress.Loopback, 0)
            loListener.Start()
            FreePort = CType(loListener.LocalEndpoint, IPEndPoint).Port
            loListener.Stop()
        End Function

        Friend Shared Function RepoFile(ByVal lsName As String) As String
            ' Walks up from the test binaries until a folder holds TelneVio.sln, and resolves the
            ' name from there.
            Dim loDir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(loDir.FullName, "TelneVio.sln"))
                loDir = loDir.Parent
            End While
            Return Path.Combine(loDir.FullName, lsName)
        End Function

        ''' <summary>A material request with two samples, as frmLabOpdrachtDetect fills it.</summary>
        Protected Shared Function Aanvraag(ByVal lsProjectCode As String) As AnalyseAanvraagRequest
            ' Every call makes a new AanvraagId. The service keys its stored requests by it, so
            ' registering the same object twice sends the same id.
            Return New AnalyseAanvraagRequest With {
                .AanvraagId = Guid.NewGuid, .ProjectCode = lsProjectCode, .ActiefGemeten = False,
                .ProjectReferentie = New ProjectReferentie With {.Adres = "Dorpsstraat 1", .Plaats = "Utrecht"},
                .AdministratiefContactpersoon = New Contactpersoon With {.Voorletters = "J.", .Achternaam = "Jansen", .EmailAdres = "jansen@example.nl", .Telefoonnummer = "030-1234567"},
                .TechnischContactpersoon = New Contactpersoon With {.Achternaam = "Pietersen", .EmailAdres = "pietersen@example.nl", .Telefoonnummer = "030-7654321"},
                .AnalyseMethode = AnalyseMethode.NEN5896Materiaal, .DatumMonstername = New Date(2024, 3, 5), .Monsternemer = "Kees",
                .Monsters = New Monster() {New Materiaalmonster With {.Monsternummer = "M1", .Locatie = "Kelder", .Toepassing = "Golfplaat"},
                                           New Materiaalmonster With {.Monsternummer = "M2", .Locatie = "Zolder", .Toepassing = "Kit"}}}
        End Function

        ''' <summary>
        ''' If lsAddress is Nothing, the If falls back to the service's own address.
        ''' </summary>
        Protected Function Registreer(ByVal loRequest As AnalyseAanvraagRequest, Optional ByVal lsPassword As String = LabPassword, Optional ByVal lsAddress As String = Nothing) As String
            Dim loCommunicatie As New DalneRia.CommunicatieDetect
            ' The tests in DetectServiceTests show that "on" in lower case is refused with
            ' "Laboratorium niet actief".
            loCommunicatie.Activation = "ON"
            Return loCommunicatie.RegistreerAanvraagDetect(LabUser, lsPassword, If(lsAddress, Address), loRequest)
        End Function

        ''' <summary>The results reader as the program sets it up for a project folder.</summary>
        Protected Function Resultaten(ByVal lsProjectCode As String) As DalneRia.AnalyseResultatenDetect
            ' The project folder is where the reader writes its files, so tests can check that it
            ' stays empty.
            Directory.CreateDirectory(msTemp & "project")
            Dim loResultaten As New DalneRia.AnalyseResultatenDetect
            With loResultaten
                .Activation = "<ACTIVATION_KEY>"
                .RemoteAddressActive = Address
                .DLinkUsername = LabUser
                .DlinkPassword = LabPassword
                .DirProjectAktueel = msTemp & "project"
                .ProjectCode = lsProjectCode
                .ProjectAdres = "Dorpsstraat 1"
                .ProjectPlaats = "Utrecht"
                ' The schema file is found through RepoFile, so it does not depend on the test
                ' output folder.
                .XSDOpdrachtbestandToUse = RepoFile("sample-config/AnalyseResultaten.xsd")
            End With
            Return loResultaten
        End Function

    End Class

End Namespace

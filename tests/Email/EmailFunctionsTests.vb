Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports RALVORIA.Email
Imports Xunit

Namespace Email

    ' The mail windows are forms: these tests run one at a time, on a display (xvfb-run). The SMTP
    ' server is Debian's python3-aiosmtpd on a free local port, keeping what it receives in a Maildir.
    <Collection("Forms")>
    Public Class EmailFunctionsTests
        Implements IDisposable

        ''' <summary>
        ''' Each test instance gets its own temp folder, ending in a separator so that "Maildir" and
        ''' "EMailSent.mdb" can be appended directly. It is handed to the library as both of its
        ''' data folders and deleted with all its contents in Dispose.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "email_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        ''' <summary>
        ''' Folder of the test assembly with a trailing separator; the library looks for its mail
        ''' templates here.
        ''' </summary>
        Private ReadOnly msTemplates As String = Path.GetDirectoryName(GetType(EmailFunctionsTests).Assembly.Location) & Path.DirectorySeparatorChar
        Private mSmtpServer As Process
        Private miPort As Integer

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            ' Port 0 makes the OS pick a free loopback port. The listener stops at once, so
            ' nothing listens there until StartSmtpServer binds aiosmtpd to it. A test that sends
            ' before starting the server therefore gets a failed send.
            Dim lListener As New TcpListener(IPAddress.Loopback, 0)
            lListener.Start()
            miPort = CType(lListener.LocalEndpoint, IPEndPoint).Port
            lListener.Stop()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If mSmtpServer IsNot Nothing Then
                ' The process must have exited (WaitForExit) before its Maildir under the temp
                ' folder is deleted on the next line.
                mSmtpServer.Kill()
                mSmtpServer.WaitForExit()
            End If
            Directory.Delete(msTemp, True)
        End Sub

        Private Sub StartSmtpServer()
            ' aiosmtpd listens on the chosen loopback port, and its Mailbox handler writes each
            ' received message as a file under msTemp & "Maildir". UseShellExecute False starts
            ' python3 directly, without a shell.
            mSmtpServer = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & miPort & " -c aiosmtpd.handlers.Mailbox " & msTemp & "Maildir") With {.UseShellExecute = False})
            ' Polls until a TCP connect succeeds, up to 100 tries 100 ms apart (about 10 seconds).
            ' If every try fails the sub returns quietly and the test's later asserts show it.
            For liTry As Integer = 1 To 100
                Try
                    Using lClient As New TcpClient("127.0.0.1", miPort)
                        Exit Sub
                    End Using
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Sub

        Private Function Received() As String()
            ' Before the first delivery the Maildir's "new" folder does not exist yet, which means
            ' no mail; otherwise each file there is one received message.
            If Not Directory.Exists(msTemp & "Maildir/new") Then Return New String() {}
            Return Directory.GetFiles(msTemp & "Maildir/new").Select(Function(lsFile) File.ReadAllText(lsFile)).ToArray()
        End Function

        ' Only the tests pass the library's activation code. The templates are built beside the tests.
        Private Function Activated() As RALVORIA_Email_Functions
            Dim lbOk As Boolean
            ' The constructor reports activation through lbOk, which is asserted so that a refused
            ' activation is not mistaken for a failed send.
            Dim lEmail As New RALVORIA_Email_Functions("RALVORIA-EMAIL-4D9G-T7K2-X5M8", lbOk, msTemplates, msTemp, msTemp)
            Assert.True(lbOk)
            Return lEmail
        End Function

        ''' <summary>Runs the action on the library's window once it is on screen (inside its modal loop).</summary>
        Private Shared Sub WhenShown(Of T As Form)(ByVal lAction As Action(Of T))
            ' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the
            ' library's modal loop and checks every 100 ms until a visible form of type T exists.
            Dim lTimer As New Timer With {.Interval = 100}
            AddHandler lTimer.Tick, Sub()
                                        Dim lForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                        If lForm Is Nothing OrElse Not lForm.Visible Then Exit Sub
                                        ' Disposing first stops the timer, so the action runs once
                                        ' even if it opens a modal loop of its own.
                                        lTimer.Dispose()
                                        lAction(lForm)
                                    End Sub
            lTimer.Start()
        End Sub

        Private Function Send(ByVal lEmail As RALVORIA_Email_Functions, ByVal lsTo As String, ByVal lsSubject As String) As RALVORIA_Email_Functions.SendEmail_Result
            ' Registered before EmailCreateAndSend because that call blocks while EmailForm is
            ' shown modally.
            WhenShown(Of EmailForm)(Sub(lForm)
                                        lForm.cmbTo.Text = lsTo
                                        lForm.txtSubject.Text = lsSubject
                                        lForm.btnSend.PerformClick()
                                    End Sub)
            ' The tests expect Result 0 when the local server received the mail, 2 when nothing
            ' listens on the port, and -1 without activation.
            Return lEmail.EmailCreateAndSend("127.0.0.1", miPort, "inspecteur@example.nl", "Inspecteur", "inspecteur@example.nl", "0", "0", "", "", "", "Zie bijlage.", Nothing)
        End Function

        <Fact>
        Public Sub AMailIsSentToTheSmtpServerAndKeptAsSent()
            StartSmtpServer()
            Dim lEmail As RALVORIA_Email_Functions = Activated()
            Assert.True(lEmail.ValidateEmailSettings("127.0.0.1", "inspecteur@example.nl", "Inspecteur"))

            Assert.Equal(0, Send(lEmail, "opdrachtgever@example.nl", "Meldingsformulier P1").Result)

            Dim lsMails() As String = Received()
            ' Exactly one message file in Maildir/new means one delivery.
            Assert.Single(lsMails)
            Assert.Contains("Subject: Meldingsformulier P1", lsMails(0))
            Assert.Contains("opdrachtgever@example.nl", lsMails(0))
            ' Besides sending, the library keeps each mail in its EmailSent table with Sent = 1
            ' and remembers the recipient in its address list.
            Dim lKept As DataTable = lEmail.ReadMails("SELECT * FROM EmailSent")
            Assert.Equal(1, lKept.Rows.Count)
            Assert.Equal(1, CInt(lKept.Rows(0)("Sent")))
            Assert.Equal(0, lEmail.EmailCountNumberOfNotSentMail())
            Assert.Equal(New String() {"opdrachtgever@example.nl"}, lEmail.ReadAddresses())
        End Sub

        <Fact>
        Public Sub AMailThatCouldNotBeSentIsKeptAndSentAgainFromTheSummary()
            ' The server is not started yet, so the send fails with Result 2 and a message, and
            ' the mail is kept as not sent (count 1).
            Dim lEmail As RALVORIA_Email_Functions = Activated()
            Dim lResult As RALVORIA_Email_Functions.SendEmail_Result = Send(lEmail, "lab@example.nl", "Analyseopdracht P2")
            Assert.Equal(2, lResult.Result)
            Assert.NotEqual("", lResult.Message)
            Assert.Equal(1, lEmail.EmailCountNumberOfNotSentMail())

            StartSmtpServer()
            ' Must be registered before EmailSummaryOfSentEmail, which blocks while the summary
            ' window is open; Resend now reaches the started server.
            WhenShown(Of EmailSummaryForm)(Sub(lForm)
                                               lForm.btnResend.PerformClick()
                                               lForm.Close()
                                           End Sub)
            Assert.Equal(0, lEmail.EmailSummaryOfSentEmail("127.0.0.1", miPort, "inspecteur@example.nl", "Inspecteur", "inspecteur@example.nl", "0", "0", "", "", -1).Result)
            Assert.Equal(0, lEmail.EmailCountNumberOfNotSentMail())
            Assert.Contains("Subject: Analyseopdracht P2", Received().Single())
        End Sub

        <Fact>
        Public Sub IncompleteSettingsOrAMissingActivationSendNothing()
            Dim lbOk As Boolean = True
            ' The library refuses this code, so lbOk becomes False, sending returns -1 and no
            ' EMailSent.mdb appears in the data folder.
            Dim lNotActivated As New RALVORIA_Email_Functions("EMAIL_LICENSE_KEY_PLACEHOLDER", lbOk, msTemplates, msTemp, msTemp)
            Assert.False(lbOk)
            Assert.Equal(-1, lNotActivated.EmailCreateAndSend("127.0.0.1", miPort, "inspecteur@example.nl", "Inspecteur", "", "0", "0", "", "", "", "", Nothing).Result)
            Assert.False(File.Exists(msTemp & "EMailSent.mdb"))

            Dim lEmail As RALVORIA_Email_Functions = Activated()
            ' An empty server, or a sender without a domain, fails validation.
            Assert.False(lEmail.ValidateEmailSettings("", "inspecteur@example.nl", "Inspecteur"))
            Assert.False(lEmail.ValidateEmailSettings("127.0.0.1", "inspecteur", "Inspecteur"))
        End Sub

        <Fact>
        Public Sub AddressesAreCheckedOneByOneInAList()
            Assert.True(RALVORIA.General.Email.IsValidEmail("info@example.nl"))
            Assert.False(RALVORIA.General.Email.IsValidEmail("info@example"))
            ' A trailing separator leaves an empty last entry, which the list check accepts; one
            ' entry with a space and no "@" makes the whole list invalid.
            Assert.True(RALVORIA.General.Email.ValideerEmailadressen("a@example.nl;b@example.com;", ";"))
            Assert.False(RALVORIA.General.Email.ValideerEmailadressen("a@example.nl;b example.com", ";"))
        End Sub

    End Class

End Namespace

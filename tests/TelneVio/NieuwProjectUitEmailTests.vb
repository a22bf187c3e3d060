Imports System.IO
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>
    ''' A new project from an e-mail order: the order mailbox is MariaDB on this machine
    ''' ("Velsavia NPUE.ini" of the central config folder, .ci/mariadb.sh), the order form is
    ''' frmNieuwProjectFromPDF.
    ''' </summary>
    <Collection("TelneVio")>
    Public Class NieuwProjectUitEmailTests
        Inherits ProgramBase

        ''' <summary>
        ''' Connection string for the local order mailbox database. The constructor's probe and
        ''' every Voer call each open their own connection with it, so no two statements share a
        ''' connection or a transaction.
        ''' </summary>
        Private Const Mailbox As String = "server=localhost;database=velsavianpue;userid=velsavianpue;password=velsavianpue;SslMode=none"

        ''' <summary>
        ''' xUnit makes a new instance for each test, and ProgramBase's constructor has already
        ''' started the program before this runs. If the probe connection fails with a
        ''' MySqlException, the repository's .ci/mariadb.sh is run through bash and awaited. Then
        ''' both tables are emptied, so each test starts with no orders and no attachments.
        ''' </summary>
        Public Sub New()
            Try
                Using loConnection As New MySqlConnection(Mailbox)
                    loConnection.Open()
                End Using
            Catch ex As MySqlException
                Process.Start("bash", """" & RepoFile(".ci/mariadb.sh") & """").WaitForExit()
            End Try
            ' Attachment rows refer to an order through opdrachtID. Clearing them first means no
            ' attachment is left pointing at an order that has been removed.
            Voer("DELETE FROM bijlagen")
            Voer("DELETE FROM opdrachtinformatie")
        End Sub

        Private Shared Function Voer(ByVal lsSql As String, ParamArray loWaarden() As Object) As Object
            Using loConnection As New MySqlConnection(Mailbox), loCommand As New MySqlCommand(lsSql, loConnection)
                loConnection.Open()
                For i As Integer = 0 To loWaarden.Length - 1
                    loCommand.Parameters.AddWithValue("@p" & i, loWaarden(i))
                Next
                Return loCommand.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' The open order is shown with its order form; "create and open" makes the project
        ''' (its code from the new-project dialog), keeps the e-mail in the project folder, marks
        ''' the order done and opens the project.
        ''' </summary>
        <Fact>
        Public Sub OrderFromTheMailboxBecomesAProject()
            ' The INSERT and SELECT LAST_INSERT_ID() go in one command. LAST_INSERT_ID is per
            ' connection, and Voer opens a new connection for each call, so a separate call would
            ' not see this insert's id. The INSERT itself returns no rows, so the scalar is the
            ' new opdrachtID.
            Dim liOrder As Integer = CInt(Voer("INSERT INTO opdrachtinformatie (EmailDate, EmailFrom, EmailSubject, EmailBody, LocatieAdres, LocatieHuisnummer, LocatiePostcode, LocatiePlaats, opdrachtgeverNaam) " &
                                              "VALUES (NOW(), @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7); SELECT LAST_INSERT_ID()",
                                              "planning@woonstede.example", "Inventarisatie Stationsweg 4", "Graag een inventarisatie." & vbCrLf & "Sleutel bij de buren.",
                                              "Stationsweg", "4", "6711 PM", "Ede", "Woonstede"))
            ' The 'EML' attachment's bytes are expected to reappear as the "5555 opdracht.eml"
            ' file in the project folder. The 'A' attachment's bytes are expected to reach the
            ' order form's PDF viewer.
            Voer("INSERT INTO bijlagen (opdrachtID, typeBijlage, bestandsNaam, document) VALUES (@p0, 'EML', 'opdracht.eml', @p1)", liOrder, Text.Encoding.ASCII.GetBytes("Subject: Inventarisatie Stationsweg 4"))
            Voer("INSERT INTO bijlagen (opdrachtID, typeBijlage, bestandsNaam, document) VALUES (@p0, 'A', 'opdrachtformulier.pdf', @p1)", liOrder, Text.Encoding.ASCII.GetBytes("%PDF-1.4"))

            ' Each WhenShown below only arms a timer. The handlers run later, inside the modal
            ' loops opened by the menu click on the Kies line. The expected chain is: order form,
            ' then the new-project dialog opened by create-and-goto, then the inspection form.
            Dim lsOrder() As String = Nothing
            ' The order's subject, street, town and the viewer's src are captured before any
            ' click. Then the client name is filled in and create-and-goto is pressed.
            WhenShown(Of frmNieuwProjectFromPDF)(Sub(loForm)
                                                     lsOrder = {loForm.txtEmailSubject.Text, loForm.txtLocatieAdres.Text, loForm.txtLocatiePlaats.Text, loForm.AxAcroPDF1.src}
                                                     loForm.txtOpdrachtgever.Text = "Woonstede"
                                                     loForm.btnCreateAndGoto.PerformClick()
                                                 End Sub)
            ' The project code is left as the dialog proposes it; the assertions below expect
            ' 5555. Only the plan is chosen here.
            WhenShown(Of InputbNewProject)(Sub(loForm)
                                               loForm.cmbOnderzoekOpzet.Text = "Asbestinventarisatie"
                                               loForm.btnOK.PerformClick()
                                           End Sub)
            Dim lsProject As String = Nothing
            ' Records the inspection form's caption, street and client. Closing the form ends its
            ' modal loop, which lets the chain unwind back to the menu click.
            WhenShown(Of Inspectie)(Sub(loForm)
                                        lsProject = loForm.lblProjectName.Text & "|" & loForm.txtLocatieStreet.Text & "|" & loForm.txtOpdrachtgeverNaam.Text
                                        loForm.Close()
                                    End Sub)

            ' The assertions below rely on every handler having run by the time this click
            ' returns.
            Kies(Hoofdmenu(), "mnProjectNieuwUitEmail")

            ' The order's fields and its order form (the PDF viewer stand-in names the file).
            Assert.Equal({"Inventarisatie Stationsweg 4", "Stationsweg", "Ede"}, lsOrder.Take(3).ToArray)
            ' The viewer's src is read back as a file and compared with the PDF attachment's
            ' bytes.
            Assert.Equal("%PDF-1.4", File.ReadAllText(lsOrder(3)))
            ' The program names the project; the inspection form opens on it.
            Assert.Equal({"5555"}, Codes(frmHoofdmenu.grdvProjects))
            ' The caption is the program's text entry 200, a space, then the code.
            Assert.Equal(TEKST(200) & " 5555|Stationsweg|Woonstede", lsProject)
            ' This folder path is joined directly to the file name below, so it must already end
            ' in a separator.
            Dim lsMap As String = CStr(frmHoofdmenu.grdvProjects.Rows(0).Cells("AsbFileLocation").Value)
            Assert.Equal("Subject: Inventarisatie Stationsweg 4", File.ReadAllText(lsMap & "5555 opdracht.eml"))
            ' The order is done.
            Assert.Equal(1, CInt(Voer("SELECT verwerkt FROM opdrachtinformatie WHERE opdrachtID = @p0", liOrder)))
        End Sub

        ''' <summary>
        ''' A project of the same code already at the storage location typed in the new-project
        ''' dialog is not overwritten: the dialog asks again.
        ''' </summary>
        <Fact>
        Public Sub ExistingProjectAtTheChosenLocationIsKept()
            ' Only one order exists here, so its id is not read back.
            Voer("INSERT INTO opdrachtinformatie (EmailDate, EmailFrom, EmailSubject, EmailBody, LocatieAdres, LocatieHuisnummer, LocatiePostcode, LocatiePlaats, opdrachtgeverNaam) " &
                 "VALUES (NOW(), @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                 "planning@woonstede.example", "Inventarisatie Stationsweg 4", "Graag een inventarisatie.", "Stationsweg", "4", "6711 PM", "Ede", "Woonstede")
            ' A project file for code 5555 is placed in a second folder under the temporary root.
            ' Its content "1|5555|" lets the test check afterwards that the file was left
            ' unchanged.
            Directory.CreateDirectory(msRoot & "elders")
            File.WriteAllText(msRoot & "elders/5555.ASB", "1|5555|")

            ' Becomes True only if the new-project dialog appears a second time.
            Dim lbOpnieuw As Boolean = False
            WhenShown(Of frmNieuwProjectFromPDF)(Sub(loForm)
                                                     ' This handler is nested inside the order form's
                                                     ' handler, so its timer starts only once the order
                                                     ' form is on screen.
                                                     WhenShown(Of InputbNewProject)(Sub(loNew)
                                                                                        ' The storage folder is typed with backslashes, as a
                                                                                        ' user would enter it. The project file above was
                                                                                        ' written to the same folder using forward slashes.
                                                                                        loNew.txtLocatieOpslag.Text = msRoot & "elders\"
                                                                                        loNew.cmbOnderzoekOpzet.Text = "Asbestinventarisatie"
                                                                                        ' Armed before OK is pressed, so it is already
                                                                                        ' waiting when the dialog asks again. It cancels
                                                                                        ' that second request.
                                                                                        WhenShown(Of InputbNewProject)(Sub(loAgain)
                                                                                                                           lbOpnieuw = True
                                                                                                                           loAgain.btnCancel.PerformClick()
                                                                                                                       End Sub)
                                                                                        loNew.btnOK.PerformClick()
                                                                                    End Sub)
                                                     ' Uses btnCreate rather than create-and-goto, then
                                                     ' closes the order form directly. No inspection form
                                                     ' is expected.
                                                     loForm.btnCreate.PerformClick()
                                                     loForm.Close()
                                                 End Sub)
            Kies(Hoofdmenu(), "mnProjectNieuwUitEmail")

            Assert.True(lbOpnieuw)
            ' The existing project file still holds its original content.
            Assert.Equal("1|5555|", File.ReadAllText(msRoot & "elders/5555.ASB"))
        End Sub

        ''' <summary>
        ''' Two orders; while this form shows the first, another session takes the second. Chosen,
        ''' that order is announced as taken and cannot be rejected here: the other session keeps it,
        ''' and the first is rejected.
        ''' </summary>
        <Fact>
        Public Sub OrderTakenByAnotherSessionStaysWithIt()
            ' Creates two orders. For i = 0, EmailDate is NOW() minus 2 hours with subject "...
            ' Stationsweg 4". For i = 1, it is NOW() minus 1 hour with subject "... Stationsweg
            ' 5". The test relies on the grid listing them in that age order, so row 1 is the
            ' second order.
            Dim liOrders(1) As Integer
            For i As Integer = 0 To 1
                liOrders(i) = CInt(Voer("INSERT INTO opdrachtinformatie (EmailDate, EmailFrom, EmailSubject, EmailBody) VALUES (NOW() - INTERVAL @p0 HOUR, @p1, @p2, @p3); SELECT LAST_INSERT_ID()",
                                        2 - i, "planning@woonstede.example", "Inventarisatie Stationsweg " & (4 + i), "Graag een inventarisatie."))
            Next
            WhenShown(Of frmNieuwProjectFromPDF)(Sub(loForm)
                                                     ' Runs after the form has loaded its list. It marks
                                                     ' the second order as taken elsewhere, with verwerkt
                                                     ' 4242 and a timestamp, so the form's list is now
                                                     ' out of date.
                                                     Voer("UPDATE opdrachtinformatie SET verwerkt = 4242, tsverwerkt = NOW() WHERE opdrachtID = @p0", liOrders(1))
                                                     ' Rejecting the taken order should only raise the
                                                     ' message. Rejecting row 0 afterwards should mark
                                                     ' the first order.
                                                     loForm.DataGridView1.CurrentCell = loForm.DataGridView1.Rows(1).Cells("EmailSubject")
                                                     loForm.btnReject.PerformClick()
                                                     loForm.DataGridView1.CurrentCell = loForm.DataGridView1.Rows(0).Cells("EmailSubject")
                                                     loForm.btnReject.PerformClick()
                                                     loForm.Close()
                                                 End Sub)
            Kies(Hoofdmenu(), "mnProjectNieuwUitEmail")

            ' Meldingen holds the texts of the message boxes that ProgramBase's timer closed.
            Assert.Contains("Deze opdracht is op dit moment door iemand anders in behandeling genomen.", Meldingen)
            ' The first order is marked 1; the second keeps the 4242 that the other session set.
            Assert.Equal({1, 4242}, liOrders.Select(Function(o) CInt(Voer("SELECT verwerkt FROM opdrachtinformatie WHERE opdrachtID = @p0", o))))
        End Sub

    End Class

End Namespace

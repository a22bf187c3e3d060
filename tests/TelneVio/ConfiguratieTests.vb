Imports System.IO
Imports System.Windows.Forms
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>The configuration window (Configuratie), opened from the main window's menu.</summary>
    <Collection("TelneVio")>
    Public Class ConfiguratieTests
        Inherits ProgramBase

        <Fact>
        Public Sub ConfigurationIsSavedAndReadBack()
            ' The handlers must be registered before the menu item is chosen, because the window
            ' opens inside the Kies call below and only a registered handler can act on it while
            ' it is open.
            WhenShown(Of Configuratie)(Sub(loForm)
                                           loForm.txtEmailAlgSMTP.Text = "smtp.example.nl"
                                           loForm.txtEmailAlgSMTPPort.Text = "2525"
                                           loForm.BEDRIJFSNAAMTXT.Text = "Asbest Advies Ede"
                                           loForm.txtInspecteur.Text = "Jan Dé Vries"
                                           ' Pressing OK is what writes the settings; without it
                                           ' the ini reads below would fall back to their empty
                                           ' default and fail.
                                           loForm.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")

            ' No message may have been raised while saving, so a validation or write error fails
            ' the test here instead of passing unnoticed.
            Assert.Empty(Meldingen)
            ' The ini is read directly rather than through the program, so the check is on what
            ' reached the disk; the port's key is Algemeen_SMTPPoort, which differs from the
            ' field's name.
            Dim loIni As New RALVORIA.General.iniFile(gsDirConfig & "Velsavia.ini")
            Assert.Equal("smtp.example.nl", loIni.GetAppSetting("Email", "Algemeen_SMTP", ""))
            Assert.Equal("2525", loIni.GetAppSetting("Email", "Algemeen_SMTPPoort", ""))

            ' Without this reload the second window could show values still held from the first
            ' one, and the test would not prove they were read back from the stored settings.
            ReadTCPConfig() ' as the next start does
            Dim lsGelezen() As String = Nothing
            WhenShown(Of Configuratie)(Sub(loForm)
                                           ' The four fields are captured inside the handler
                                           ' because the window is closed by the time Kies
                                           ' returns.
                                           lsGelezen = {loForm.txtEmailAlgSMTP.Text, loForm.txtEmailAlgSMTPPort.Text, loForm.BEDRIJFSNAAMTXT.Text, loForm.txtInspecteur.Text}
                                           ' The Yes is queued before Close, so the question
                                           ' raised when the window closes without OK is answered
                                           ' without a user.
                                           Antwoorden.Enqueue(DialogResult.Yes)
                                           loForm.Close()
                                       End Sub)
            Kies(frmHoofdmenu, "mnConfigConfiguratie")
            ' The expected order matches the order in which the fields are captured above.
            Assert.Equal({"smtp.example.nl", "2525", "Asbest Advies Ede", "Jan Dé Vries"}, lsGelezen)
        End Sub

        ''' <summary>
        ''' A mail password kept in the ini as typed, not encrypted, is used as it is and keeps the
        ''' mail authentication on.
        ''' </summary>
        <Fact>
        Public Sub PlainMailPasswordInTheIniIsUsed()
            ' The three [Email] keys are written straight into the ini, bypassing the window, so
            ' the password sits there as plain text, as in a hand-edited file.
            Dim loIni As New RALVORIA.General.iniFile(gsDirConfig & "Velsavia.ini")
            loIni.WriteString("Email", "UseAuthentication", "1")
            loIni.WriteString("Email", "CredentialsAccount", "inspectie@example.nl")
            loIni.WriteString("Email", "CredentialsPassword", "Welkom12")
            ' ReadIni("START") loads the edited ini into the program before the window opens; the
            ' window is expected to show what was loaded.
            ReadIni("START")

            Dim lsGelezen() As String = Nothing
            WhenShown(Of Configuratie)(Sub(loForm)
                                           ' Checked.ToString gives "True" or "False", which is
                                           ' why the expected value below is the string "True".
                                           lsGelezen = {loForm.txtEmailCredentialsPassword.Text, loForm.chkEmailAuthentication.Checked.ToString}
                                           Antwoorden.Enqueue(DialogResult.Yes)
                                           loForm.Close()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")
            ' The password must come back unchanged, and authentication must stay on because the
            ' ini set UseAuthentication to "1".
            Assert.Equal({"Welkom12", "True"}, lsGelezen)
        End Sub

        ''' <summary>
        ''' The own project database's passwords are kept encrypted in KoppelEigenProjectdatabase.ini
        ''' and read back as typed; one kept in plain text reads as well.
        ''' </summary>
        <Fact>
        Public Sub OwnDatabasePasswordsAreKeptEncrypted()
            gsProjectNieuwEigenDatabase = "1" ' the module, as the licence's user field turns it on
            ' This ini lives in the central configuration folder, not in gsDirConfig like
            ' Velsavia.ini.
            Dim lsIni As String = gsDirConfigCentraal & "KoppelEigenProjectdatabase.ini"
            ' The Oracle password is seeded as plain text, so the first pass checks that a plain
            ' value still reads as typed.
            Call New RALVORIA.General.iniFile(lsIni).WriteString("General", "OraclePassword", "Oracle12")
            Dim lsGelezen As New List(Of String)
            ' Two passes: the first types a SQL password and saves; the second (Nothing) types
            ' nothing and only saves again, so it shows both passwords as read back from what the
            ' first pass stored.
            For Each lsSQL As String In {"Welkom12", Nothing}
                WhenShown(Of Configuratie)(Sub(loForm)
                                               ' Each pass records both password fields as shown on
                                               ' opening, before anything is typed.
                                               lsGelezen.AddRange({loForm.txtKopDatabaseOraclePassword.Text, loForm.txtKopDatabaseSQLPassword.Text})
                                               If lsSQL IsNot Nothing Then loForm.txtKopDatabaseSQLPassword.Text = lsSQL
                                               loForm.btnOK.PerformClick()
                                           End Sub)
                Kies(Hoofdmenu(), "mnConfigConfiguratie")
            Next

            ' Traced per pass: the first sees the seeded Oracle password and an empty SQL one; the
            ' second sees both as typed. That gives four entries, two per pass.
            Assert.Equal({"Oracle12", "", "Oracle12", "Welkom12"}, lsGelezen)
            ' The whole file text is searched, so neither password may appear as typed under any
            ' key after the saves.
            Assert.DoesNotContain("Oracle12", File.ReadAllText(lsIni))
            Assert.DoesNotContain("Welkom12", File.ReadAllText(lsIni))
        End Sub

        ''' <summary>
        ''' A new inspector (the last entry of the list) is refused without a name; with one it is
        ''' a line of INSPECTEURS.DAT and an item of the klaarzetten menus.
        ''' </summary>
        <Fact>
        Public Sub InspectorAddedIsStoredAndInTheMenus()
            WhenShown(Of Configuratie)(Sub(loForm)
                                           ' Selecting the last entry of the list starts a new
                                           ' inspector.
                                           loForm.lstInspecteurs.SelectedIndex = loForm.lstInspecteurs.Items.Count - 1
                                           ' This first OK comes while the name is still empty and
                                           ' is refused; it is the one message, TEKST(229),
                                           ' expected at the end.
                                           loForm.btnInspecteurSubOK.PerformClick()
                                           ' txtInsp1 holds the name and txtInsp7 the mail
                                           ' address, as the stored line checked below shows.
                                           loForm.txtInsp1.Text = "P. Jansen"
                                           loForm.txtInsp7.Text = "p.jansen@example.org"
                                           loForm.btnInspecteurSubOK.PerformClick()
                                           ' OK on the window itself saves the configuration and
                                           ' closes it.
                                           loForm.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")

            Assert.Equal({TEKST(229)}, Meldingen)
            ' Each line is name|number|mail|flag; the new inspector gets number 2 after the one
            ' already present, and flag "0", the in-service value used by the next test.
            Assert.Equal({"J. de Vries|1|j.devries@example.org|0", "P. Jansen|2|p.jansen@example.org|0"}, File.ReadAllLines(msRoot & "INSPECTEURS.DAT"))
            ' The menu item's name ends in the inspector's number, so number 2 is found as
            ' mnKlaarzettenConfig2.
            Assert.Equal("P. Jansen", frmHoofdmenu.mnConfiguratieKlaarzettenVoorVerzending.DropDownItems("mnKlaarzettenConfig2").Text)
        End Sub

        ''' <summary>The Default DIA list offers the inspectors of INSPECTEURS.DAT in service ("0"), not those out ("1").</summary>
        <Fact>
        Public Sub DefaultDiaListsTheInspectorsInService()
            ' One line with last field "1" and one with "0" are appended; vbCrLf ends each line so
            ' a later append does not run into it.
            File.AppendAllText(msRoot & "INSPECTEURS.DAT", "K. Smit|2|k.smit@example.org|1" & vbCrLf & "P. Jansen|3|p.jansen@example.org|0" & vbCrLf)
            ' ReadLijsten reloads the lists from disk, so the appended lines are known before the
            ' window builds its list.
            ReadLijsten()
            Dim lsLijst() As String = Nothing
            WhenShown(Of Configuratie)(Sub(loForm)
                                           ' The items are cast to Object and turned into text, so
                                           ' the check does not depend on the items' type.
                                           lsLijst = loForm.chlbInspecteurDefault.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
                                           loForm.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")
            ' Only the inspector already present and the appended one with flag "0" are expected;
            ' the line with "1" is left out.
            Assert.Equal({"J. de Vries", "P. Jansen"}, lsLijst)
        End Sub

        ''' <summary>
        ''' The client register opens from the configuration; clients added there are listed, and
        ''' the one chosen is selected when it opens again. A client without a name is refused
        ''' with a message over the dialog; once the closed dialogs are collected, no finalizer
        ''' lays a dialog out (under Mono, its fonts already freed, that is a fatal GDI+
        ''' exception, which the test host's legacy exception policy keeps silent).
        ''' </summary>
        <Fact>
        Public Sub ClientsAddedInTheRegisterAreOffered()
            Dim lsKlanten() As String = Nothing, lsGekozen As String = Nothing
            ' liTest keeps the test's thread id; a Layout event raised on any other thread is
            ' counted, since finalizers run on their own thread.
            Dim liTest As Integer = Threading.Thread.CurrentThread.ManagedThreadId, liFinalizerLayouts As Integer
            ' The KisForm and KisModify handlers are registered inside this one, because those
            ' windows only open while the configuration window is open.
            WhenShown(Of Configuratie)(Sub(loConfig)
                                           loConfig.TabControl1.SelectedTab = loConfig.TabDiversen
                                           WhenShown(Of KisForm)(Sub(loKis)
                                                                     For Each lsBedrijf As String In {"Bouwbedrijf De Wit", "Sloopbedrijf Ede"}
                                                                         ' A fresh KisModify handler is registered for each
                                                                         ' client just before tstrpMnAdd opens the dialog.
                                                                         WhenShown(Of KisModify)(Sub(loForm)
                                                                                                     AddHandler loForm.Layout, Sub() If Threading.Thread.CurrentThread.ManagedThreadId <> liTest Then liFinalizerLayouts += 1
                                                                                                     ' OK is first pressed with empty fields to get the
                                                                                                     ' refusal; once per client, which gives the two
                                                                                                     ' equal messages expected below.
                                                                                                     loForm.btnOK.PerformClick()
                                                                                                     loForm.BedrijfTextBox.Text = lsBedrijf
                                                                                                     loForm.Correspondentie_adresTextBox.Text = "Markt 1"
                                                                                                     loForm.PlaatsTextBox.Text = "Ede"
                                                                                                     loForm.btnOK.PerformClick()
                                                                                                 End Sub)
                                                                         Kies(loKis, "tstrpMnAdd")
                                                                     Next
                                                                     ' The client names are read from the grid's Bedrijf
                                                                     ' column in row order.
                                                                     lsKlanten = loKis.grdKlanten.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Bedrijf").Value)).ToArray
                                                                     ' Row 1, zero-based, is the second client; making it
                                                                     ' current is what the register should remember.
                                                                     loKis.grdKlanten.CurrentCell = loKis.grdKlanten.Rows(1).Cells(1)
                                                                     Kies(loKis, "tstrpClose")
                                                                 End Sub)
                                           ' This first press opens the register for the handler
                                           ' above; the second press below opens it for the
                                           ' handler registered in between.
                                           loConfig.btnKIS2.PerformClick()
                                           WhenShown(Of KisForm)(Sub(loKis)
                                                                     ' On the second opening the register must already
                                                                     ' have the client chosen before as its current row.
                                                                     lsGekozen = CStr(loKis.grdKlanten.CurrentRow.Cells("Bedrijf").Value)
                                                                     Kies(loKis, "tstrpMnQuit")
                                                                 End Sub)
                                           loConfig.btnKIS2.PerformClick()
                                           loConfig.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")

            Assert.Equal({"Bouwbedrijf De Wit", "Sloopbedrijf Ede"}, lsKlanten)
            Assert.Equal("Sloopbedrijf Ede", lsGekozen)
            Assert.Equal({"Bedrijfsnaam moet ingevuld zijn!", "Bedrijfsnaam moet ingevuld zijn!"}, Meldingen)
            ' The collection is followed by a wait, so the finalizers of the closed dialogs have
            ' run before the count is checked; without the wait the count could be read too early.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Assert.Equal(0, liFinalizerLayouts)
        End Sub

        ''' <summary>The register whose database has gone since the start says so and closes.</summary>
        <Fact>
        Public Sub RegisterWithoutItsDatabaseCloses()
            ' The register's database is removed after the start, so the register finds it missing
            ' only when it opens.
            File.Delete(gsKISDatabase)
            ' No WhenShown is registered for the register here, so a timer polls every 100 ms and
            ' quits the register once it is visible; the test cannot hang on a window left open,
            ' and Using disposes the timer afterwards.
            Using lTimer As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler lTimer.Tick, Sub() If frmKis.Visible Then Kies(frmKis, "tstrpMnQuit")
                WhenShown(Of Configuratie)(Sub(loConfig)
                                               loConfig.TabControl1.SelectedTab = loConfig.TabDiversen
                                               loConfig.btnKIS2.PerformClick()
                                               loConfig.btnOK.PerformClick()
                                           End Sub)
                Kies(Hoofdmenu(), "mnConfigConfiguratie")
            End Using

            ' Two messages are expected; only the second, index 1, is checked and must report that
            ' the database cannot be opened.
            Assert.Equal(2, Meldingen.Count)
            Assert.StartsWith("De database is niet te openen!", Meldingen(1))
        End Sub

        ''' <summary>
        ''' A client's standard note deleted in the register's notes dialog, the second of two with
        ''' one title, leaves the first and the other clients' notes in NotitieAfsprakenBedrijven.dat,
        ''' also where an earlier save left its "_back" copy behind.
        ''' </summary>
        <Fact>
        Public Sub NoteDeletedFromTwoWithOneTitleLeavesTheOtherInTheFile()
            Dim lsDat As String = msRoot & "NotitieAfsprakenBedrijven.dat"
            ' Two K100 lines share the title Asbestkaart and differ in file and text; the K200
            ' line belongs to another client.
            File.WriteAllLines(lsDat, {"K100|Asbestkaart|[config]kaart_2019.pdf|Oude kaart|", "K200|Werkinstructie|[config]instructie.pdf||", "K100|Asbestkaart|[config]kaart_2024.pdf|Nieuwe kaart|"})
            ' The "_back" file holds a leftover copy from an earlier save, which must not disturb
            ' the result.
            File.WriteAllLines(lsDat & "_back", {"K100|Asbestkaart|[config]kaart_2019.pdf|Oude kaart|"})
            WhenShown(Of Configuratie)(Sub(loConfig)
                                           loConfig.TabControl1.SelectedTab = loConfig.TabDiversen
                                           WhenShown(Of KisForm)(Sub(loKis)
                                                                     WhenShown(Of KisModify)(Sub(loForm)
                                                                                                 ' Client number K100 ties the new client to the K100
                                                                                                 ' notes already in the file.
                                                                                                 loForm.KlantnummerTextBox.Text = "K100"
                                                                                                 loForm.BedrijfTextBox.Text = "Bouwbedrijf De Wit"
                                                                                                 loForm.Correspondentie_adresTextBox.Text = "Markt 1"
                                                                                                 loForm.PlaatsTextBox.Text = "Ede"
                                                                                                 loForm.btnOK.PerformClick()
                                                                                             End Sub)
                                                                     Kies(loKis, "tstrpMnAdd")
                                                                     ' Row 0 is the only client, the one just added.
                                                                     loKis.grdKlanten.CurrentCell = loKis.grdKlanten.Rows(0).Cells(1)
                                                                     WhenShown(Of frmKisNotitieAfspraak)(Sub(loForm)
                                                                                                             ' Index 1 is the second of the two notes with the
                                                                                                             ' same title; the test checks that only that one
                                                                                                             ' goes.
                                                                                                             loForm.lstStandaardNotities.SelectedIndex = 1
                                                                                                             loForm.btnStandaardNotitiesDelete.PerformClick()
                                                                                                             loForm.btnOk.PerformClick()
                                                                                                         End Sub)
                                                                     ' ToolStripButton1 opens the notes dialog whose
                                                                     ' handler was registered just above.
                                                                     Kies(loKis, "ToolStripButton1")
                                                                     Kies(loKis, "tstrpClose")
                                                                 End Sub)
                                           loConfig.btnKIS2.PerformClick()
                                           loConfig.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")

            Assert.Empty(Meldingen)
            ' The first K100 line and the K200 line remain in their order; only the selected K100
            ' line is gone.
            Assert.Equal({"K100|Asbestkaart|[config]kaart_2019.pdf|Oude kaart|", "K200|Werkinstructie|[config]instructie.pdf||"}, File.ReadAllLines(lsDat))
        End Sub

    End Class

End Namespace

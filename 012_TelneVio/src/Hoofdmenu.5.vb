' Runs the communication wizard for the selected projects and checks the project database against
' the project files on disk, both from the main form. The communication handler passes each
' selected grid row through the same shared globals (gsProjnaam, gsDirProjectAktueel,
' gsDirArchiefLocatieAktueel), which are reloaded per row before use. It validates every project,
' warns about unsent order files and fills the wizard lists. It then shows the wizard modally and
' archives the rows afterwards when asked. The check handler gathers project files from one or
' more folders and passes them, with the database's project list, to a reconciling routine whose
' count decides the closing message.
Imports System.IO

Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Four menu and toolbar items share this handler, and the sender's Name alone decides whether
    ''' only receiving is done. The form stays disabled from here on, and each later exit re-enables
    ''' it before returning.
    ''' </summary>
    Private Sub mnProjectCommuniceren_Click(sender As System.Object, e As System.EventArgs) Handles mnProjectCommuniceren.Click, mnProjectCommunicerenAlleenOntvangen.Click, tstrpProjectCommuniceren.Click, tstrpProjectCommunicerenAlleenOntvangen.Click
        Dim lsDirArchiefLocatie As String = ""
        Dim lsDirProjectOud As String
        Dim lsProjectOud As String
        Dim liSelectedProject As Integer
        Dim lsWaarde As String
        Dim lsCommunicerenAlleenOntvangen As String

        '#### Version 4.0.3.8
        HideSplash()
        gbDeletedASB = False
        '### IF EMAIL NOT SEND 

        If frmHoofdmenu.tstrpEmailNotSent.Visible = True Then
            'IF POPUP  IS NOT SHOWN. SHOW PO POUP
            'IF EMAIL NOT SEND SHOW POP UP OTHERWISE CONTINUE
            If MsgBox(TEKST(3406), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = vbYes Then
                ' Choosing Yes runs the email summary instead and leaves without communicating. No
                ' is the default button.
                Call mnEmailSummary_Click(sender, e)
                Me.Enabled = True
                Application.DoEvents()
                Exit Sub
            End If
            '### IF EMAIL NOT SEND 
        End If


        ' "1" means send and receive and 2 means receive only. Both names are lowered before
        ' comparing, so the check ignores case.
        lsCommunicerenAlleenOntvangen = "1"
        If sender.Name.ToString.ToLower = "mnProjectCommunicerenAlleenOntvangen".ToLower OrElse sender.Name.ToString.ToLower = "tstrpProjectCommunicerenAlleenOntvangen".ToLower Then
            lsCommunicerenAlleenOntvangen = 2
        End If
        Me.Enabled = False

        Application.DoEvents()

        '#### De wizard wat presenteren
        Dim wizard As New WizardCommuniceren
        ' Both panels get the same size and origin and start hidden, so they overlay each other.
        ' The select panel is made visible just before the dialog opens.
        With wizard
            With .pnlSelectProject
                .Width = 417
                .Height = 230
                .Top = 0
                .Left = 0
                .Visible = False
            End With

            With .pnlVoortgang
                .Width = 417
                .Height = 230
                .Top = 0
                .Left = 0
                .Visible = False
            End With

            .btnQuit.Left = 165
            .btnQuit.Top = 249
            .btnNext.Left = 296
            .btnNext.Top = .btnQuit.Top

            ' Setting the extra font of Inventarisaties
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                .lstVerzend.Font = gfFontInventarisatie
                .lstVoortgang.Font = gfFontInventarisatie
                .chkArchiverenNaVerzenden.Font = gfFontInventarisatieCheckboxesOptions
                .chkArchiverenNaVerzenden.Top = .lstVerzend.Top + .lstVerzend.Height 'F17-0058
                .pnlSelectProject.Height = .chkArchiverenNaVerzenden.Top + .chkArchiverenNaVerzenden.Height + 2  'F17-0058
            End If

            'Clear the lists
            .lstVerzend.Items.Clear()
            .lstVerzendSchaduw.Items.Clear()

        End With

        'Check if the Alleen ontvangen is selected, if so, do not check for existing .oinf files and geselecteerde inventarisaties not send
        Dim lsProjectnamenNietVerzonden As String
        Dim lbMultiNietVerzonden As Boolean
        Dim liProject As Integer
        Dim liAntwoordProject As Integer
        Dim loInspectie As Inspectie
        Dim lsProjektNaamAktueel As String

        'Alleen ontvangen niet afhankelijk van openstaande projecten
        If lsCommunicerenAlleenOntvangen <> 2 Then

            ' First pass. Each selected row is loaded into the globals, its project file is read
            ' and validated, and any failure unlocks that file and cancels the whole run, so one
            ' bad project stops all of them.
            For liProject = 1 To grdvProjects.SelectedRows.Count
                ' SelectedRows is zero-based while the loop counts from 1, hence the minus one.
                liSelectedProject = grdvProjects.SelectedRows.Item(liProject - 1).Index
                EmptyGlobalVariables(False)
                If CheckAndGetProjectInfoSelectedRow(lsDirProjectOud, lsProjectOud, lsProjektNaamAktueel, liSelectedProject, grdvProjects, "OPEN", lsDirArchiefLocatie, "", "", "", "", "", "") = False Then
                    wizard.Dispose()
                    Me.Enabled = True
                    Application.DoEvents()
                    Exit Sub
                End If
                gsProjnaam = lsProjektNaamAktueel
                gsDirProjectAktueel = lsDirProjectOud
                gsDirArchiefLocatieAktueel = lsDirArchiefLocatie
                ' A result above zero means the file could not be used. Zero runs the checks
                ' below, and any other value skips both branches for this row.
                READASBASC(liAntwoordProject, lsDirProjectOud & lsProjectOud, True, TEKST(2992))
                If liAntwoordProject > 0 Then
                    '#### File niet beschikbaar
                    LockAsbFile("UNLOCK", lsDirProjectOud & lsProjectOud)
                    wizard.Dispose()
                    Me.Enabled = True
                    Application.DoEvents()
                    Exit Sub

                ElseIf liAntwoordProject = 0 Then
                    'Controleer het ingevulde asb bestand
                    gsDirProjectAktueel = lsDirProjectOud
                    gsDirArchiefLocatieAktueel = lsDirArchiefLocatie
                    gsASBFilenaam = lsDirProjectOud & lsProjectOud
                    ' Polls every 100 ms while pumping messages until the own forms are flagged as
                    ' loaded. There is no timeout, so the loop waits for as long as the flag stays
                    ' False.
                    If gbFlagEigenFormulierenIngelezen = False Then
                        Do
                            If gbFlagEigenFormulierenIngelezen = True Then
                                Exit Do
                            End If

                            Application.DoEvents()
                            System.Threading.Thread.Sleep(100)
                        Loop
                    End If


                    ' Own forms are read here only when no form data has been loaded yet.
                    If giNrFormulierData = 0 Then
                        ReadOwnForms()
                    End If

                    ' Hard validation is switched on only around this validation call and reset to
                    ' "0" once it passes.
                    gsRALVORIAAlgemeen.gsValidateHard = "1"
                    loInspectie = Nothing
                    If ValidateControlsInvoerShowHide(loInspectie) = False Then
                        LockAsbFile("UNLOCK", lsDirProjectOud & lsProjectOud)
                        wizard.Dispose()
                        Me.Enabled = True
                        Application.DoEvents()
                        Exit Sub
                    End If

                    gsRALVORIAAlgemeen.gsValidateHard = "0"

                    ' A non-empty result lists missing attachment files, and the user then chooses
                    ' whether to continue with this project.
                    Dim lsDeleted As String = BepaalOntbrekendeBijlageFiles(lsDirProjectOud)

                    If lsDeleted <> "" Then
                        ' The last four characters are cut off the file name for the message, e.g.
                        ' "Proj1.abc" becomes "Proj1".
                        If MsgBox(TEKST(3019) & " " & lsProjectOud.Substring(0, lsProjectOud.Length - 4) & " " & TEKST(3020) & vbCrLf & lsDeleted & vbCrLf & vbCrLf & TEKST(3021), vbQuestion + vbYesNo, gsSoftwareNaam) = vbNo Then
                            LockAsbFile("UNLOCK", lsDirProjectOud & lsProjectOud)
                            On Error Resume Next                            ' If TEKST text dialogbox is closed with escape this take the error away
                            wizard.Dispose()
                            wizard = Nothing
                            Me.Enabled = True
                            Application.DoEvents()
                            Exit Sub
                            On Error GoTo 0
                        End If
                    End If


                    ' The project file is unlocked once its checks pass, so it is not held open
                    ' while the wizard runs.
                    LockAsbFile("UNLOCK", lsDirProjectOud & lsProjectOud)
                End If
            Next

            '#### Controleer of er al oinf bestanden beschikbaar (bij multi-projecten geen)
            lsProjectnamenNietVerzonden = ""

            ' Second pass over the same rows. The globals are reloaded, unsent order files are
            ' looked up, and both wizard lists are filled in selection order.
            For liProject = 1 To grdvProjects.SelectedRows.Count
                liSelectedProject = grdvProjects.SelectedRows.Item(liProject - 1).Index
                EmptyGlobalVariables(False)
                ' Retrieve all very needed variables of from the selected datagridview row.
                If CheckAndGetProjectInfoSelectedRow(lsDirProjectOud, lsProjectOud, lsProjektNaamAktueel, liSelectedProject, grdvProjects, "OPEN", lsDirArchiefLocatie, "", "", "", "", "", "") = False Then
                    wizard.Dispose()
                    Me.Enabled = True
                    Application.DoEvents()
                    Exit Sub
                End If

                gsProjnaam = lsProjektNaamAktueel
                '#### Version 4.0.3.6
                Dim lsPathOinf As String = Path.GetDirectoryName(gsDirConfigCentraal & "Niet verzonden opdrachten\")
                Dim di As New DirectoryInfo(lsPathOinf)
                Dim aryFi As FileInfo() = di.GetFiles("O_" & lsProjektNaamAktueel & "_*.OINF", SearchOption.TopDirectoryOnly)

                If aryFi.Length > 0 Then
                    ' Matching project names are joined with a trailing pipe, e.g. "A|B|", for
                    ' formatting below.
                    lsProjectnamenNietVerzonden &= lsProjektNaamAktueel & "|"
                End If


                wizard.lstVerzend.Items.Add(lsProjektNaamAktueel)

                '#### Version 4.0.3.6 - Add new field toevoegen aan de ondergrond list.
                wizard.lstVerzendSchaduw.Items.Add(lsDirProjectOud & "|" & lsProjectOud & "|" & lsProjektNaamAktueel)

            Next

            If lsProjectnamenNietVerzonden <> "" Then
                ' OpmaakPipe reformats the pipe-separated names, and the flag it sets picks the
                ' plural or the singular pair of message texts.
                lsProjectnamenNietVerzonden = gsRALVORIAAlgemeen.OpmaakPipe(lsProjectnamenNietVerzonden, lbMultiNietVerzonden)
                If lbMultiNietVerzonden = True Then
                    lsProjectnamenNietVerzonden = TEKST(2326) & " " & lsProjectnamenNietVerzonden & " " & TEKST(2327)
                Else
                    lsProjectnamenNietVerzonden = TEKST(2324) & " " & lsProjectnamenNietVerzonden & " " & TEKST(2325)
                End If
                ' No is the default button, and answering No cancels the run before the wizard is
                ' shown.
                If MsgBox(lsProjectnamenNietVerzonden, vbQuestion + vbYesNo + vbDefaultButton2, gsSoftwareNaam) = vbNo Then
                    wizard.Dispose()
                    wizard = Nothing
                    Me.Enabled = True
                    Application.DoEvents()
                    Exit Sub
                End If
            End If
        End If
        '#### Check end

        '#### De wizard tonen
        wizard.pnlSelectProject.Visible = True


        gbResultCommunication = False
        ' The checkbox starts checked, and only a stored value of exactly "0" unchecks it. The
        ' default "1" covers a missing setting.
        lsWaarde = IniFileVelsaviaIni.GetString("Last", "ArchiverenNaVerzenden", "1")
        wizard.chkArchiverenNaVerzenden.Checked = True
        If lsWaarde = "0" Then
            wizard.chkArchiverenNaVerzenden.Checked = False
        End If

        '#### Version 4.0.2.1 - Inactive check for the option to archive if there is nothing to send.
        If wizard.lstVerzendSchaduw.Items.Count = 0 Then
            wizard.lstVerzend.Visible = False
            wizard.chkArchiverenNaVerzenden.Checked = False
            wizard.chkArchiverenNaVerzenden.Visible = False
            wizard.lblSelectProject1.Text = TEKST(216) 'Er zijn geen projecten aangetroffen.
        End If


        ' gbResultCommunication was cleared just before, so archiving below depends on the value
        ' it holds after this modal dialog returns.
        wizard.ShowDialog()

        'Save results
        If wizard.lstVerzendSchaduw.Items.Count > 0 Then
            If wizard.chkArchiverenNaVerzenden.Checked = False Then
                IniFileVelsaviaIni.WriteString("Last", "ArchiverenNaVerzenden", "0")
            Else
                IniFileVelsaviaIni.WriteString("Last", "ArchiverenNaVerzenden", "1")
            End If
        End If


        ' Archiving needs both the checkbox and a successful communication, and each selected row
        ' is reloaded because the globals changed during the wizard.
        If wizard.chkArchiverenNaVerzenden.Checked = True And gbResultCommunication = True Then
            For liProject = 1 To grdvProjects.SelectedRows.Count
                liSelectedProject = grdvProjects.SelectedRows.Item(liProject - 1).Index
                If CheckAndGetProjectInfoSelectedRow(lsDirProjectOud, lsProjectOud, lsProjektNaamAktueel, liSelectedProject, grdvProjects, "OPEN", lsDirArchiefLocatie, "", "", "", "", "", "") = False Then
                    wizard.Dispose()
                    Me.Enabled = True
                    Application.DoEvents()
                    Exit Sub
                End If
                gsProjnaam = lsProjektNaamAktueel

                ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "1", "ARCHIVE")
            Next
            ' Both grids are reloaded after the loop using the project name of the last archived
            ' row.
            LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")
            '#### Change Inventarisaties archief grid to show the newly archived inspection
            LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvInventarisatiesArchief, "1", "")
            '#### Change End
        Else
            '#### Version 4.0.4.1 Changes
            If gbResultCommunicationReceived = True Then
                LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")
            End If
            '#### Version 4.0.4.1 Changes 
        End If


        wizard.Dispose()
        wizard = Nothing
        Me.Enabled = True
        Application.DoEvents()
        '#### Selection renewal
        grdvInventarisaties_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Adds two entries per hour from liStart through liEind, the whole hour and half past. For
    ''' example, 8 to 10 gives 8:00, 8:30, 9:00, 9:30, 10:00 and 10:30, six items including half
    ''' past the last hour. A start above the end leaves the combo empty.
    ''' </summary>
    Public Sub SetTimeCombo(ByVal lvObject As ComboBox, ByVal liStart As Integer, ByVal liEind As Integer)
        Dim liTijd As Integer
        Dim liTeller As Integer

        With lvObject.Items
            .Clear()
            liTijd = liStart
            For liTeller = liTijd To liEind
                .Add(liTeller.ToString & ":00")
                .Add(liTeller.ToString & ":30")
            Next

        End With
    End Sub

    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Exits silently while the project database file does not exist, before any progress window is
    ''' created.
    ''' </summary>
    Private Sub mnFileOverzichtControleren_Click(sender As System.Object, e As System.EventArgs) Handles mnFileOverzichtControleren.Click
        '#### De eerste keer is het projectdatabase nog niet aanwezig.

        If System.IO.File.Exists(gsDirDatabase & gsProjectDatabase) = False Then Exit Sub

        '#### Extra controle F15-0419
        Dim lofrmVoortgang As New Voortgang
        Dim liNumberRefreshPaths As Integer
        Dim lsWorkingDir As String
        Dim lsAsbBestanden As List(Of String)
        Dim lasProjecten As String()
        Dim liAantalProjectenInDatabase As Integer
        Dim liAantalNieteProjectenInDatabase As Integer

        With lofrmVoortgang
            .lblVoortganghead.Text = TEKST(2410)
            .lblVoortgang.Text = ""
            .BringToFront()
            .Show()
        End With

        Call AddVoortgang(TEKST(4213), lofrmVoortgang)
        Application.DoEvents()

        liNumberRefreshPaths = 0
        lsWorkingDir = ""
        lsAsbBestanden = New List(Of String)

        ' Extra folders are scanned only in preparation mode with a positive count. Item 0 is
        ' always gsDirProject, and items 1 to N are the refresh paths, so N+1 folders are
        ' searched.
        If gbModusVoorbereiding = True And gsRALVORIAAlgemeen.SaveLocationRefreshPathsNumber > 0 Then
            liNumberRefreshPaths = gsRALVORIAAlgemeen.SaveLocationRefreshPathsNumber
        End If

        For liRefreshPathItem As Integer = 0 To liNumberRefreshPaths
            If liRefreshPathItem = 0 Then
                lsWorkingDir = gsDirProject
            Else
                lsWorkingDir = gsRALVORIAAlgemeen.SaveLocationRefreshPaths(liRefreshPathItem)
            End If
            If liNumberRefreshPaths > 0 Then
                Call AddVoortgang(TEKST(4213) & ": map " & (liRefreshPathItem + 1).ToString, lofrmVoortgang)
                Application.DoEvents()
            End If

            Try
                ' Subfolders are searched too. If a folder cannot be read, the progress window is
                ' closed and the exception is rethrown to the caller.
                lsAsbBestanden.AddRange(Directory.GetFiles(lsWorkingDir, "*." & gsASBExtension, SearchOption.AllDirectories))
            Catch
                lofrmVoortgang.Close()
                lofrmVoortgang.Dispose()
                Throw
            End Try
        Next

        ' The array starts with one element and is filled by the routine that counts the database
        ' projects.
        ReDim lasProjecten(0)
        liAantalProjectenInDatabase = BepaalAantalProjectenDatabase(gsDirDatabase & gsProjectDatabase, lasProjecten, lofrmVoortgang)
        liAantalNieteProjectenInDatabase = 0
        ' When this returns False, no message is shown and only the final cleanup runs. A positive
        ' count reloads the project grid before reporting.
        If WerkDatabaseBijBestanden(gsDirDatabase & gsProjectDatabase, lsAsbBestanden, lasProjecten, liAantalNieteProjectenInDatabase, lofrmVoortgang) = True Then
            If liAantalNieteProjectenInDatabase > 0 Then
                'Het lijkt er allemaal wel op dat een grdvItems.Rows.Clear een voorwaarde probleem doet ontstaan.
                'In ieder geval draait de volgende code het evenwicht weer wat hersteld.
                Call System.Windows.Forms.Application.DoEvents()
                Call System.Threading.Thread.Sleep(500)
                Call System.Windows.Forms.Application.DoEvents()

                LoadDbItems(gsDirDatabase & gsProjectDatabase, "", frmHoofdmenu.grdvProjects, "0", "")
            End If

            Try
                lofrmVoortgang.Close()
                lofrmVoortgang.Dispose()
                lofrmVoortgang = Nothing

            Catch ex As Exception

            End Try

            ' The count chooses the message: 0 gives a single text, 1 the singular pair, and any
            ' other number the plural pair, e.g. 3 shows TEKST(219), 3 and TEKST(220).
            If liAantalNieteProjectenInDatabase = 0 Then
                MsgBox(TEKST(221), MsgBoxStyle.Information, gsSoftwareNaam)

            ElseIf liAantalNieteProjectenInDatabase = 1 Then
                MsgBox(TEKST(217) & " " & liAantalNieteProjectenInDatabase & " " & TEKST(218), MsgBoxStyle.Information, gsSoftwareNaam)

            Else
                MsgBox(TEKST(219) & " " & liAantalNieteProjectenInDatabase & " " & TEKST(220), MsgBoxStyle.Information, gsSoftwareNaam)

            End If
        End If

        '#### Extra controle F15-0419
        Try
            ' This runs on every path. After the earlier cleanup the variable is Nothing, and the
            ' resulting exception is absorbed by the empty Catch.
            lofrmVoortgang.Close()
            lofrmVoortgang.Dispose()
            lofrmVoortgang = Nothing
        Catch ex As Exception
        End Try
    End Sub

End Class

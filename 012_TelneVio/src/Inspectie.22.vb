' Supports the inspection form: it gathers inspectors and inspection dates from the key-field
' records and the planning checklist into the header fields, and runs the LAVS actions (accept,
' deliver, send notification, query status, prune the communication log). It also keeps the risk
' and source option controls consistent and routes the barcode buttons to the scan helper. Several
' lists pair a visible list box with a hidden "Schaduw" list box at the same row index, whose
' items are the raw records or array indices. These records live in 1-based global arrays with a
' separate count (gs41Records/giNr41Records, gsNotitiesAfspraken/giNrNotitiesAfspraken). Most
' handlers end by calling SetControlsBronChange or SetControlsProjectChange, or by validating and
' saving the project.
Imports Excel = Microsoft.Office.Interop.Excel
Imports RALVORIA.BlowerDoor
Imports RALVORIA.BlowerDoorPlus
Imports RALVORIA.Projects
Imports System.Security.Cryptography
Imports System.Text
Imports Image = System.Drawing.Image
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Checksums
Imports ICSharpCode.SharpZipLib.Zip
Imports RALVORIA.General
Imports System.Drawing.Imaging
Imports RALVORIA.BarcodeScan
Imports System.Windows.Forms
Imports BRABEVIO
Imports RALVORIA.Informaat
Imports RALVORIA.Applications.DataTransfer

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds two pipe-framed, case-insensitive de-duplicated lists: one of inspectors and one of
    ''' dates. The inspectors come from field 5 of every record whose KEYFLD is "2" and from the
    ''' checked planning executors. The dates come from field 6 of the same records. The results are
    ''' written to cmbInspecteur/INSPECTEUR and txtDatumInspectie/DATUMINS.
    ''' </summary>
    Public Sub WerkUitvoerendInspecteursBij()

        ' Both accumulators start as a lone "|" so each entry is framed as "|item|", which lets
        ' IndexOf test whole items; "|" afterwards means nothing was collected.
        Dim lsGehele_WerkUitvoerendeInspecteurs As String = "|"
        Dim lsGehele_DatumWerkUitvoerendeInspecteurs As String = "|"

        Dim lsVeld As String
        Dim lsItem As String
        Dim lsValue As String
        Dim lidate As Boolean

        Dim lint As Integer
        Dim linr As Integer
        Dim lintDateField As Integer

        If NFLDS > 0 Then
            For lint = 1 To NFLDS
                ' inspecteurs
                If KEYFLD(lint) = "2" Then
                    lsVeld = FLDS(lint)

                    lsVeld = GetField(lsVeld, 5)
                    If lsVeld <> "" Then
                        ' Comma, semicolon and hash are all turned into pipes so GetField can walk
                        ' the names by position; e.g. "A;B,a" becomes "A|B|a", adding "A" and "B"
                        ' and skipping "a" because the check is lower-cased.
                        lsVeld = lsVeld.Replace(",", "|")
                        lsVeld = lsVeld.Replace(";", "|")
                        lsVeld = lsVeld.Replace("#", "|")

                        linr = 0
                        Do
                            linr = linr + 1
                            lsItem = GetField(lsVeld, linr)

                            ' The walk stops at the first empty item, so anything after an empty
                            ' position between separators is not collected.
                            If lsItem = "" Then Exit Do
                            ' The test uses the untrimmed item, but the trimmed item is what gets
                            ' appended, so an item with surrounding spaces is compared against a
                            ' differently framed text.
                            If lsGehele_WerkUitvoerendeInspecteurs.ToLower.IndexOf("|" & lsItem.ToLower & "|") < 0 Then
                                lsGehele_WerkUitvoerendeInspecteurs = lsGehele_WerkUitvoerendeInspecteurs & lsItem.Trim & "|"
                            End If
                        Loop
                    End If

                    lsVeld = FLDS(lint)

                    lsVeld = GetField(lsVeld, 6)
                    If lsVeld <> "" Then
                        ' Unlike the inspector field, "#" is not a separator here, only comma and
                        ' semicolon.
                        lsVeld = lsVeld.Replace(",", "|")
                        lsVeld = lsVeld.Replace(";", "|")

                        lintDateField = 0
                        Do
                            lintDateField = lintDateField + 1
                            lsItem = GetField(lsVeld, lintDateField)

                            If lsItem = "" Then Exit Do
                            ' VALDATES reports through lidate whether the item was recognised as a
                            ' date; only then is the normalised lsValue kept, otherwise the raw
                            ' text is stored.
                            VALDATES(lsItem, lsValue, lidate)
                            If lidate Then
                                lsItem = lsValue
                            End If
                            If lsGehele_DatumWerkUitvoerendeInspecteurs.ToLower.IndexOf("|" & lsItem.ToLower & "|") < 0 Then
                                lsGehele_DatumWerkUitvoerendeInspecteurs = lsGehele_DatumWerkUitvoerendeInspecteurs & lsItem.Trim & "|"
                            End If
                        Loop
                    End If
                End If
            Next
        End If


        ' Checked planning executors are merged into the same inspector list; CheckedItems is
        ' 0-based, hence linr - 1.
        If lstPlanningUitvoerenDoor.CheckedItems.Count > 0 Then
            For linr = 1 To lstPlanningUitvoerenDoor.CheckedItems.Count
                lsItem = lstPlanningUitvoerenDoor.CheckedItems(linr - 1).ToString
                If gbrapportagesFromCloud Then
                    If lsGehele_WerkUitvoerendeInspecteurs.ToLower.IndexOf("|" & lsItem.ToLower & "|") < 0 Then
                        lsGehele_WerkUitvoerendeInspecteurs = lsGehele_WerkUitvoerendeInspecteurs & lsItem.Trim & "|"
                    End If
                Else
                    If lsGehele_WerkUitvoerendeInspecteurs.ToLower.IndexOf("|" & lsItem.ToLower & "|") < 0 Then
                        lsGehele_WerkUitvoerendeInspecteurs = lsGehele_WerkUitvoerendeInspecteurs & lsItem.Trim & "|"
                    End If
                End If
            Next
        End If

        ' Fallback to the default inspector, with "#" shown as ", ". The result is no longer
        ' pipe-framed, and even an empty default passes the next test.
        If lsGehele_WerkUitvoerendeInspecteurs = "|" Then
            lsGehele_WerkUitvoerendeInspecteurs = gsDefaultInspecteur.Replace("#", ", ")
        End If

        If lsGehele_WerkUitvoerendeInspecteurs <> "|" Then
            ' OpmaakPipe turns the pipe-framed list into the display text; INSPECTEUR is then
            ' taken from the combo so both hold the same value.
            cmbInspecteur.Text = gsRALVORIAAlgemeen.OpmaakPipe(lsGehele_WerkUitvoerendeInspecteurs)
            INSPECTEUR = cmbInspecteur.Text
        End If

        ' The planned start date is shown using the date part of gsDateFormat, cut at its last
        ' space (e.g. "dd-MM-yyyy HH:mm" gives "dd-MM-yyyy"); gsDateFormat must contain a space or
        ' Substring(0, -1) throws.
        txtDatumInspectie.Text = Format(dtpPlanningAanvang.Value, gsDateFormat.Substring(0, gsDateFormat.LastIndexOf(" ")))


        ' Dates found in the records take priority over the planned start date set just above.
        If lsGehele_DatumWerkUitvoerendeInspecteurs <> "|" Then
            txtDatumInspectie.Text = gsRALVORIAAlgemeen.OpmaakPipe(lsGehele_DatumWerkUitvoerendeInspecteurs)
        End If
        ' DATUMINS is set on both paths so it always matches the displayed text.
        DATUMINS = txtDatumInspectie.Text

    End Sub

    ''' <summary>
    ''' Swallowing every key press keeps the combo read-only for typing; its text is filled by
    ''' WerkUitvoerendInspecteursBij.
    ''' </summary>
    Private Sub cmbInspecteur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbInspecteur.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtDatumInspectie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDatumInspectie.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Works as a toggle: clicking the checked option clears it and leaves neither option selected,
    ''' otherwise it selects it and clears the outer-remediation option, so at most one of the pair
    ''' is checked.
    ''' </summary>
    Private Sub optRisicoBinnensanering_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRisicoBinnensanering.Click
        If optRisicoBinnensanering.Checked Then
            optRisicoBinnensanering.Checked = False
        Else
            optRisicoBinnensanering.Checked = True
            optRisicoBuitensanering.Checked = False
        End If
        SetControlsBronChange(True, 1)
    End Sub

    ''' <summary>
    ''' Mirror of the inner-remediation handler, with the same toggle rule in the other direction.
    ''' </summary>
    Private Sub optRisicoBuitensanering_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRisicoBuitensanering.Click
        If optRisicoBuitensanering.Checked Then
            optRisicoBuitensanering.Checked = False
        Else
            optRisicoBinnensanering.Checked = False
            optRisicoBuitensanering.Checked = True
        End If

        SetControlsBronChange(True, 1)
    End Sub

    ''' <summary>
    ''' Shared by the accept and deliver menu items; the sender's name picks the LAVS function and
    ''' the status code ("2" with acceptance time, "5" with delivery time). The project is validated
    ''' and saved whether or not LAVS answered "OK".
    ''' </summary>
    Private Sub mnLAVSAccepteren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnLAVSAccepteren.Click, mnLAVSSluiten.Click
        ' A project case number is required before anything is sent; without one the handler stops
        ' before saving.
        If txtLAVSZaaknummerProject.Text.Trim = "" Then
            MsgBox(TEKST(3080), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Dim lsFunction As String

        Dim tsc As ToolStripMenuItem = sender

        lsFunction = "LAVSAccepteerOpdracht"
        If tsc.Name.ToString.ToLower = "mnLAVSSluiten".ToLower Then lsFunction = "LAVSOpleverenOpdracht"

        Dim objLAVSProgress As New BRABEVIO.Voortgang
        If LAVS.LAVSOpdrachtActie(lsFunction, txtLAVSZaaknummerProject.Text.ToUpper.Trim, "", True, objLAVSProgress) = "OK" Then
            If tsc.Name.ToString.ToLower = "mnLAVSSluiten".ToLower Then
                gsLAVSStatusExport = "5"
                ' The timestamp is stored as a 14-digit year-to-second text.
                gsLAVSDatumoplevering = Format(Now, "yyyyMMddHHmmss").ToString
            Else
                gsLAVSStatusExport = "2"
                gsLAVSDatumAcceptatie = Format(Now, "yyyyMMddHHmmss").ToString
            End If

            LAVS.FillLAVSStatus()
        End If

        If ProjectValideerEnSlaOpValideerVelden("NOMESSAGE") Then
            SaveProjectgegevens()
            If gbrapportagesFromCloud Then
                SaveASBToDB(Me)
                SaveNewProjecttoCloud()
            Else
                If Database.SchrijfASB(gsASBFilenaam, "OPSLAANDOORGAAN", "") = False Then
                    'Save failed
                End If
            End If
            lbDataGewijzigd = True
        End If

        ' Errors while closing the progress window are suppressed so they cannot interrupt the
        ' handler after the save.
        On Error Resume Next
        objLAVSProgress.Close()
        objLAVSProgress.Dispose()
        objLAVSProgress = Nothing
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Sends the LAVS notification and leaves an error code in gsResultaatLAVSMelding on each
    ''' failure exit: missing case number, missing or unreadable times, failed validation, or failed
    ''' sending. The success path does not assign it here.
    ''' </summary>
    Private Sub mnLAVSMelding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnLAVSMelding.Click
        Dim lsNotitieMelding As String


        If txtLAVSZaaknummerProject.Text.Trim = "" Then
            MsgBox(TEKST(3080), MsgBoxStyle.Information, gsSoftwareNaam)
            gsResultaatLAVSMelding = "ERRORLAVSZAAKNUMMER"
            Exit Sub
        End If
        'Controle tijd aangegeven bij get en voor alle bemonsteringen
        'Bij planning
        If cmbPlanningAanvangTijdstip.Text = "" Or cmbPlanningEindeVerwachtTijdstip.Text = "" Then
            'Controle tijd aangegeven
            Dim lscParenttreenodes As TreeNode()
            lscParenttreenodes = treeProject.Nodes.Find("N1T3", True)
            If lscParenttreenodes.Length > 0 Then
                treeProject.SelectedNode = lscParenttreenodes(0)
                lscParenttreenodes(0).EnsureVisible()
            End If
            MsgBox(TEKST(243), MsgBoxStyle.Information, gsSoftwareNaam)
            gsResultaatLAVSMelding = "ERRORTIME"
            Exit Sub
        End If
        Dim lsTijd As String = ""
        Dim lsNotitieTijd As String = ""

        ' With errors suppressed, a time text that CDate cannot parse leaves the variable as "",
        ' which the next test catches as invalid.
        On Error Resume Next
        lsTijd = CDate(frmInspectie.cmbPlanningAanvangTijdstip.Text)
        lsNotitieTijd = CDate(frmInspectie.cmbPlanningEindeVerwachtTijdstip.Text)
        On Error GoTo 0
        If lsTijd = "" Or lsNotitieTijd = "" Then
            Dim lscParenttreenodes As TreeNode()
            lscParenttreenodes = treeProject.Nodes.Find("N1T3", True)
            If lscParenttreenodes.Length > 0 Then
                treeProject.SelectedNode = lscParenttreenodes(0)
                lscParenttreenodes(0).EnsureVisible()
            End If
            MsgBox(TEKST(3049), MsgBoxStyle.Information, gsSoftwareNaam)
            gsResultaatLAVSMelding = "ERRORTIME"
            Exit Sub
        End If

        If ValideerVoorMelding("") = False Then
            gsResultaatLAVSMelding = "ERRORTIME"
            Exit Sub
        End If

        Dim objLAVSProgress As New BRABEVIO.Voortgang
        If LAVS.LAVSMeldingversturen(txtLAVSZaaknummerProject.Text.ToUpper.Trim, objLAVSProgress) = "OK" Then
            gsLAVSStatusExport = "3"
            gsLAVSDatumMelding = Format(Now, "yyyyMMddHHmmss").ToString

            LAVS.FillLAVSStatus()

            'Opslaan voortgangnotitie, de achterliggende sessie kan nog openstaan, op andere workstation
            On Error Resume Next

            lsNotitieMelding = ""
            lsNotitieMelding = TEKST(3085) & " " & CDate(frmInspectie.dtpPlanningAanvang.Value) & " "
            lsNotitieMelding = lsNotitieMelding & frmInspectie.cmbPlanningAanvangTijdstip.Text & ", "

            lsNotitieMelding = lsNotitieMelding & TEKST(3086) & " " & CDate(frmInspectie.dtpPlanningEindeVerwacht.Value) & " "
            lsNotitieMelding = lsNotitieMelding & frmInspectie.cmbPlanningEindeVerwachtTijdstip.Text & ", "


            ' The calamity flag is only written into the note when the PlanningCalamiteit section
            ' is not hidden (Show not "0"), matching the form layout.
            If IniFileShowHide.GetString("PlanningCalamiteit", "Show", "1") <> "0" Then
                If frmInspectie.chkMeldingCalamiteit.Checked Then
                    lsNotitieMelding = lsNotitieMelding & TEKST(4551) & ", "
                End If
            End If

            lsNotitieMelding = lsNotitieMelding & TEKST(3087) & " " & frmInspectie.lstPlanningUitvoerenDoor.CheckedItems.Count.ToString
            On Error GoTo 0

            ' The note is packed as a single record and appended at index count + 1 of the 1-based
            ' notes array. The visible list gets its caption, and the shadow list gets the array
            ' index as text so a row can be mapped back to its record.
            Dim lsNotitieAfspraak As String = gsRALVORIAAlgemeen.Maak12Record("Melding via LAVS " & Date.Now.ToString, Date.Now.ToString, "", lsNotitieMelding, Now.ToString)

            giNrNotitiesAfspraken = giNrNotitiesAfspraken + 1
            ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
            gsNotitiesAfspraken(giNrNotitiesAfspraken) = lsNotitieAfspraak
            lstNotitiesAfspraken.Items.Add("Melding via LAVS " & Date.Now.ToString)
            lstNotitiesAfsprakenSchaduw.Items.Add(giNrNotitiesAfspraken.ToString)

            Dim iniFile As New iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")

            Dim lsSetstatusna_Melding As String = "0"

            ' A non-"0" SetStatusnaMelding value from the central config is written straight into
            ' the phase combo; the default "0" leaves the phase unchanged.
            lsSetstatusna_Melding = iniFile.GetAppSetting("General", "SetStatusnaMelding", "0")
            If lsSetstatusna_Melding <> "0" Then
                tstrpCmbFase.Text = lsSetstatusna_Melding
            End If

            gsMeldingsformulierAangemaakt = "1"


            On Error Resume Next
            ' The progress window is released here and again after the save; on this path the
            ' variable is already Nothing, and the error from the second release is suppressed by
            ' On Error Resume Next.
            objLAVSProgress.Close()
            objLAVSProgress.Dispose()
            objLAVSProgress = Nothing
            On Error GoTo 0

        Else
            gsResultaatLAVSMelding = "ERRORSENDING"
        End If

        'Ook opslaan als het verzenden niet gelukt is
        If ProjectValideerEnSlaOpValideerVelden("NOMESSAGE") Then
            SaveProjectgegevens()
            If gbrapportagesFromCloud Then
                SaveASBToDB(Me)
                SaveNewProjecttoCloud()
            Else
                If Database.SchrijfASB(gsASBFilenaam, "OPSLAANDOORGAAN", "") = False Then
                    'Save failed
                End If
            End If
            lbDataGewijzigd = True
        End If

        On Error Resume Next
        objLAVSProgress.Close()
        objLAVSProgress.Dispose()
        objLAVSProgress = Nothing
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' The view and delete buttons need a selection; the status button needs exactly one row whose
    ''' shadow record has a non-empty field 6, the value later passed to LAVSStatusOpvragen.
    ''' </summary>
    Private Sub lstLAVSCommunicatie_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLAVSCommunicatie.SelectedIndexChanged
        Dim lstLAVSIndexChanged As Integer
        Dim lsGelogd As String = ""

        If lstLAVSCommunicatie.SelectedItems.Count > 0 Then
            btnLAVSCommunicatieBekijken.Enabled = True
            btnLAVSCommunicatieVerwijder.Enabled = True
            If lstLAVSCommunicatie.SelectedItems.Count > 1 Then
                btnLAVSCommunicatieStatus.Enabled = False
            Else
                lstLAVSIndexChanged = lstLAVSCommunicatie.SelectedIndices(0)
                lsGelogd = lstLAVSCommunicatieSchaduw.Items(lstLAVSIndexChanged).ToString
                If GetField(lsGelogd, 6) <> "" Then
                    btnLAVSCommunicatieStatus.Enabled = True
                Else
                    btnLAVSCommunicatieStatus.Enabled = False
                End If
            End If
        Else
            btnLAVSCommunicatieBekijken.Enabled = False
            btnLAVSCommunicatieVerwijder.Enabled = False
            btnLAVSCommunicatieStatus.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only the first selected row is used. Every entry of gs41Records equal to its shadow record
    ''' is removed, including duplicates. For example, records [x, y, x] with x selected leave [y]
    ''' and giNr41Records = 1.
    ''' </summary>
    Private Sub btnLAVSCommunicatieVerwijder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLAVSCommunicatieVerwijder.Click
        Dim lstLAVSIndexChanged As Integer
        Dim lsGelogd As String

        If lstLAVSCommunicatie.SelectedItems.Count > 0 Then
            If MsgBox(TEKST(3105), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.Yes Then
                lstLAVSIndexChanged = lstLAVSCommunicatie.SelectedIndices(0)
                lsGelogd = lstLAVSCommunicatieSchaduw.Items(lstLAVSIndexChanged).ToString

                ' The temporary array is 1-based like gs41Records, so index 0 stays unused and the
                ' kept count equals the last index.
                Dim lint41item As Integer = 0
                Dim lsGS41records(lint41item) As String
                For lnr As Integer = 1 To giNr41Records
                    If gs41Records(lnr) <> lsGelogd Then
                        lint41item += 1
                        ReDim Preserve lsGS41records(lint41item)
                        lsGS41records(lint41item) = gs41Records(lnr)
                    End If
                Next
                giNr41Records = lint41item
                ' ReDim without Preserve clears the global array before the kept records are
                ' copied back.
                ReDim gs41Records(giNr41Records)

                If giNr41Records > 0 Then
                    For lnr As Integer = 1 To lint41item
                        gs41Records(lnr) = lsGS41records(lnr)
                    Next
                End If
                ' The list boxes are rebuilt from the shortened array, so the old selection is
                ' gone and all three buttons are disabled until a new row is picked.
                LAVS.FillLAVSCommunicatie("")
                SetControlsProjectChange(True, 0)
                btnLAVSCommunicatieBekijken.Enabled = False
                btnLAVSCommunicatieVerwijder.Enabled = False
                btnLAVSCommunicatieStatus.Enabled = False
            End If
        End If

    End Sub

    Private Sub btnLAVSCommunicatieBekijken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLAVSCommunicatieBekijken.Click
    End Sub

    Private Sub btnLAVSCommunicatieStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLAVSCommunicatieStatus.Click
        Dim lstLAVSIndexChanged As Integer
        Dim lsGelogd As String = ""
        Dim lint41record As Integer = -1

        ' The shadow record must match an entry in gs41Records; the first match gives the 1-based
        ' index handed to the status call together with the array, so that call can address that
        ' record.
        If lstLAVSCommunicatie.SelectedIndices.Count <> 1 Then Exit Sub
        lstLAVSIndexChanged = lstLAVSCommunicatie.SelectedIndices(0)
        lsGelogd = lstLAVSCommunicatieSchaduw.Items(lstLAVSIndexChanged).ToString
        For lnr As Integer = 1 To giNr41Records
            If gs41Records(lnr) = lsGelogd Then
                lint41record = lnr
                Exit For
            End If
        Next
        If lint41record < 1 Then Exit Sub
        'vraag status op
        Dim objLAVSProgress As New BRABEVIO.Voortgang
        Dim objLAVS As New BRABEVIO_Export
        ' Field 6 of the logged record identifies the message whose status is requested; on "OK"
        ' the communication list is rebuilt and the project marked as changed.
        If objLAVS.LAVSStatusOpvragen(txtLAVSZaaknummerProject.Text.ToUpper.Trim, GetField(lsGelogd, 6), lint41record, gs41Records, objLAVSProgress, gsSoftwareNaam, gsDirConfigCentraal, gsDirConfig, gbOntwikkelomgeving, "YOUR_LAVS_TOKEN") = "OK" Then
            '41 opslaan
            'lijst ledigen, maken, vullen
            LAVS.FillLAVSCommunicatie("")
            SetControlsProjectChange(True, 0)
            btnLAVSCommunicatieBekijken.Enabled = False
            btnLAVSCommunicatieVerwijder.Enabled = False
            btnLAVSCommunicatieStatus.Enabled = False
        End If
    End Sub

    Private Sub lstPotentieelRisicovolMaatregelen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPotentieelRisicovolMaatregelen.SelectedIndexChanged
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub optPotentieelRisicovol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPotentieelRisicovolJa.CheckedChanged, optPotentieelRisicovolNee.CheckedChanged
        If optPotentieelRisicovolJa.Checked Then
            lblPotentieelRisicovolMaatregelen.Enabled = True
            lstPotentieelRisicovolMaatregelen.Enabled = True
        End If
        If optPotentieelRisicovolNee.Checked Then
            lblPotentieelRisicovolMaatregelen.Enabled = False
            lstPotentieelRisicovolMaatregelen.Enabled = False
        End If
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub optBronAsbesthoudend_CheckedChanged(sender As Object, e As EventArgs) Handles optBronAsbesthoudendNee.CheckedChanged, optBronAsbesthoudendJa.CheckedChanged
        If optBronAsbesthoudendNee.Checked = True Then
            optPotentieelRisicovolNee.Checked = True
        End If
        SetControlsBronChange(True, 1)
    End Sub

    ''' <summary>
    ''' One handler serves three barcode controls and dispatches on the sender's control name,
    ''' compared case-insensitively. A sender without a Name property raises in the late-bound call
    ''' and the handler exits silently.
    ''' </summary>
    Private Sub BarcodeFunctions(sender As Object, e As EventArgs) Handles tstrpScanSearchBarcode.Click, btnBronMonstersAddByScanningBarcodes.Click, tstrpShowBarcodesAndScan.Click
        Dim lsResult As String
        Dim gsCalledFrom As String = ""

        Try
            gsCalledFrom = sender.name.ToString
        Catch ex As Exception
            Exit Sub
        End Try

        If IsNothing(gsCalledFrom) = True OrElse gsCalledFrom.Trim = "" Then
            Exit Sub
        End If

        Try

            'Aanklikken
            If gsCalledFrom.ToLower = "btnBronMonstersAddByScanningBarcodes".ToLower Then
                lsResult = ScanBarcodeAndHandle("ScanMultiAddSamples", Me)
                ' Only the multi-add scan reports "CHANGED"; the show and search modes do not mark
                ' the source data as changed.
                If lsResult = "CHANGED" Then
                    SetControlsBronChange(True, 1)
                End If

            ElseIf gsCalledFrom.ToLower = "tstrpShowBarcodesAndScan".ToLower Then
                lsResult = ScanBarcodeAndHandle("ShowBarcodesAndScan", Me)
                'TOOLSTRIP BUTTON 2: zoeken 1 bemonstering via gescande barcode
            ElseIf gsCalledFrom.ToLower = "tstrpScanSearchBarcode".ToLower Then
                lsResult = ScanBarcodeAndHandle("ScanAndSearchItem", Me)
            End If
        Catch ex As Exception
            MsgBox(TEKST(3286), MsgBoxStyle.Information, gsSoftwareNaam)
            ToDump("Error in BarcodeFunctions: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Combines the barcode flag and the sample input method. With gsFlagBarcode "1", the function
    ''' returns True and lbBarcodeTemp is True unless the method is "0". Otherwise lbBarcodeTemp
    ''' stays False and the result is False when the method is not "0".
    ''' </summary>
    Function CheckGetOnMonsterInvoerMethode(ByRef lbBarcodeTemp As Boolean) As Boolean

        lbBarcodeTemp = False

        Dim lbReturn As Boolean = True

        If gsFlagBarcode = "1" Then
            If gsMonsterinvoerMethode = "0" Then
            Else
                lbBarcodeTemp = True
            End If
        Else
            If gsMonsterinvoerMethode <> "0" Then
                lbReturn = False
            End If
        End If

        If Not lbReturn Then
            Return lbReturn
        Else
            Return lbReturn
        End If

    End Function

    ''' <summary>
    ''' Enables scan-and-search only when GetBarcodes reports at least one barcode overall, with
    ''' empty filter arguments. Enables show-and-scan whenever any 14-records exist.
    ''' </summary>
    Sub CheckBarcodesSamplesAndSetBarcodeButtons()
        Dim sBarcodes() As String
        Dim iAantalBarcodes As Integer = 0
        Dim iAlleBarocodes As Integer = 0

        ReDim sBarcodes(iAantalBarcodes)
        GetBarcodes(sBarcodes, iAantalBarcodes, iAlleBarocodes, "", "")
        tstrpScanSearchBarcode.Enabled = False
        If iAlleBarocodes > 0 Then
            tstrpScanSearchBarcode.Enabled = True
        End If
        tstrpShowBarcodesAndScan.Enabled = False
        If giNr14Records > 0 Then
            tstrpShowBarcodesAndScan.Enabled = True
        End If
    End Sub

    Private Sub dgvBronMonsters_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBronMonsters.CellContentDoubleClick
        ' The row index is forwarded unchecked, so a double click on the header row arrives as -1.
        dgvBronMonstersOpenDetailsForm(sender, e.RowIndex)
    End Sub

End Class

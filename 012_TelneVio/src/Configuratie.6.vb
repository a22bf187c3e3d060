' Handles a settings form's browse buttons, its inspector editor, its standard-note list and its
' database-type panels. One click handler serves eleven browse buttons. From the button's name it
' picks a caption, a start location, a target text box and folder or file mode, then fills that
' text box from a FolderBrowserDialog or an OpenFileDialog. Inspectors and standard notes are
' edited in overlay panels: opening one disables the tab control, OK and Cancel, and each panel's
' quit handler enables them again; the save handlers call that quit handler too. Inspector changes
' are written to INSPECTEURS.DAT straight away, while standard-note changes only alter the array
' lsStandaardNotities and its count.
Imports RALVORIA.Applications
Imports RALVORIA.General
Imports MelleRia
Imports BRABEVIO.LaboratoriumCommunicatieDatabase
Imports System.Windows.Forms.DataGridViewCellStyle
Imports RALVORIA.Asbestos.Utils
Imports RALVORIA.Asbestos.MonsterProjectNummer
Imports RALVORIA.Asbestos
Imports RALVORIA.Applications.Utility
Imports System.Net.Mail
Imports System.IO
Imports System.ComponentModel
Imports RALVORIA.Barcode

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

#Region "Variabelen"

#End Region

#Region "Sub-Functions"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared browse handler: each Case string must match a button name in the Handles list,
    ''' because the button is identified only by its Name.
    ''' </summary>
    Sub btnBrowseDir(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseDirConfigCentraal.Click, btnBrowseDirProjecten.Click, btnDirImportApex.Click, btnBrowseDirDatabase.Click,
        btnBrowseDirCommunicatie.Click, btnDirConfigRALVORIAServer.Click, btnDirUitwisselmapFotos.Click, btnLaboratoriumBasisXSD.Click, btnSelectStandaardNotitieDocument.Click, btnBrowseKopDatabaseBestand.Click, btnBrowseKopDSNBestand.Click
        Dim lsButton As Button
        Dim lsLabel As String = ""
        Dim lsInitialDirectory As String = ""
        Dim lsInitialFileName As String = ""
        Dim lsTextSender As TextBox
        Dim lsTextDefault As String = ""
        Dim lsFilter As String

        lsButton = CType(sender, Button)
        ' Cases marked "DIR" use the folder dialog and fill the text box with ProperPath of the
        ' chosen folder; cases marked "FILE" use the file dialog with a type filter and fill it
        ' with the full file path.
        Select Case lsButton.Name
            Case "btnBrowseDirConfigCentraal"
                lsLabel = "Selecteer locatie centrale configuratiebestanden"
                lsInitialDirectory = Me.txtDirConfigCentraal.Text
                lsTextSender = Me.txtDirConfigCentraal
                lsTextDefault = "DIR"
            Case "btnBrowseDirProjecten"
                lsLabel = "Selecteer standaard locatie voor opslag projectbestanden"
                lsInitialDirectory = Me.txtDirProjecten.Text
                lsTextSender = Me.txtDirProjecten
                lsTextDefault = "DIR"
            Case "btnDirImportApex"
                lsLabel = "Selecteer map voor importbestanden Apex opdrachten"
                lsInitialDirectory = Me.txtApexImportPath.Text
                lsTextSender = Me.txtApexImportPath
                lsTextDefault = "DIR"
            Case "btnBrowseDirDatabase"
                lsLabel = "Selecteer locatie voor database met projectgegevens"
                lsInitialDirectory = Me.txtDirDatabase.Text
                lsTextSender = Me.txtDirDatabase
                lsTextDefault = "DIR"
            Case "btnBrowseDirCommunicatie"
                lsLabel = "Selecteer locatie voor uitwisseling tijdens communcicatie"
                lsInitialDirectory = Me.txtDirCommunicatie.Text
                lsTextSender = Me.txtDirCommunicatie
                lsTextDefault = "DIR"

            Case "btnDirConfigRALVORIAServer"
                lsLabel = "Selecteer locatie met configuratie RALVORIA Server"
                lsInitialDirectory = Me.txtDirConfigRALVORIAServer.Text
                lsTextSender = Me.txtDirConfigRALVORIAServer
                lsTextDefault = "DIR"

            Case "btnDirUitwisselmapFotos"
                lsLabel = "Selecteer uitwisselmap voor foto's bij gebruik externe fotocamera of applicatie"
                lsInitialDirectory = Me.txtDirUitwisselmapFotos.Text
                lsTextSender = Me.txtDirUitwisselmapFotos
                lsTextDefault = "DIR"

            Case "btnSelectStandaardNotitieDocument"
                lsLabel = "Selecteer document voor standaard notitie/afspraak"
                lsInitialDirectory = Me.txtStandNotDocument.Text
                lsTextSender = Me.txtStandNotDocument
                lsTextDefault = "FILE"
                lsInitialFileName = ""
                ' For file cases the two variables are used crosswise: lsInitialFileName gets the
                ' folder part up to and including the last backslash, and lsInitialDirectory keeps
                ' only the name. For example, "C:\Data\note.doc" gives "C:\Data\" and "note.doc".
                If lsInitialDirectory <> "" Then
                    If lsInitialDirectory.LastIndexOf("\") > -1 Then
                        lsInitialFileName = lsInitialDirectory.Substring(0, lsInitialDirectory.LastIndexOf("\") + 1)
                        lsInitialDirectory = lsInitialDirectory.Substring(lsInitialDirectory.LastIndexOf("\") + 1)
                    End If
                End If
                ' An empty box, or text without a backslash, leaves no folder part, so the dialog
                ' starts in gsDirConfigCentraal. Text without a backslash is still offered as the
                ' file name.
                If lsInitialFileName = "" Then
                    lsInitialFileName = gsDirConfigCentraal
                End If
                lsFilter = "Alle bestanden|*.*"
            Case "btnBrowseKopDatabaseBestand"
                lsLabel = "Selecteer uw eigen externe database met projectgegevens"
                lsInitialDirectory = Me.txtKopDatabaseAccessBestand.Text
                lsTextSender = Me.txtKopDatabaseAccessBestand
                lsTextDefault = "FILE"
                lsInitialFileName = ""
                ' Same folder/name split as the note document, with the central configuration
                ' folder as the fallback.
                If lsInitialDirectory <> "" Then
                    If lsInitialDirectory.LastIndexOf("\") > -1 Then
                        lsInitialFileName = lsInitialDirectory.Substring(0, lsInitialDirectory.LastIndexOf("\") + 1)
                        lsInitialDirectory = lsInitialDirectory.Substring(lsInitialDirectory.LastIndexOf("\") + 1)
                    End If
                End If
                If lsInitialFileName = "" Then
                    lsInitialFileName = gsDirConfigCentraal
                End If
                lsFilter = "Access database|*.mdb"
            Case "btnLaboratoriumBasisXSD"
                lsLabel = TEKST(2358)
                lsInitialDirectory = Me.txtLaboratoriumBasisXSD.Text
                ' Only this folder case checks that the stored path exists; the other folder cases
                ' pass the text box value unchecked as SelectedPath.
                If lsInitialDirectory = "" OrElse Not IO.Directory.Exists(lsInitialDirectory) Then
                    lsInitialDirectory = gsDirConfigCentraal
                End If
                lsTextSender = Me.txtLaboratoriumBasisXSD
                lsTextDefault = "DIR"
            Case "btnBrowseKopDSNBestand"
                lsLabel = TEKST(3901)
                lsInitialDirectory = Me.txtKopDatabaseDSN.Text
                lsTextSender = Me.txtKopDatabaseDSN
                lsTextDefault = "FILE"
                lsInitialFileName = ""
                ' Same folder/name split for the DSN file.
                If lsInitialDirectory <> "" Then
                    If lsInitialDirectory.LastIndexOf("\") > -1 Then
                        lsInitialFileName = lsInitialDirectory.Substring(0, lsInitialDirectory.LastIndexOf("\") + 1)
                        lsInitialDirectory = lsInitialDirectory.Substring(lsInitialDirectory.LastIndexOf("\") + 1)
                    End If
                End If
                If lsInitialFileName = "" Then
                    lsInitialFileName = gsDirConfigCentraal
                End If
                lsFilter = "DSN File|*.dsn"
        End Select

        If lsTextDefault = "DIR" Then
            With FolderBrowserDialog1
                .Description = lsLabel
                .SelectedPath = lsInitialDirectory
                If .ShowDialog() = DialogResult.OK Then
                    ' Only the database and central-configuration folders raise gbConfigFromStart,
                    ' and only when the new folder differs from the old one. Both are passed
                    ' through ProperPath and compared in lower case, so a change in letter case
                    ' alone does not count.
                    If lsButton.Name = "btnBrowseDirDatabase" Or lsButton.Name = "btnBrowseDirConfigCentraal" Then
                        If ProperPath(lsInitialDirectory).ToLower <> ProperPath(.SelectedPath).ToLower Then
                            gbConfigFromStart = True
                        End If
                    End If
                    lsTextSender.Text = ProperPath(.SelectedPath)
                End If
            End With
        Else
            With OpenFileDialog1
                .Title = lsLabel
                ' CheckFileExists makes the dialog accept only an existing file. FileName receives
                ' the bare name and InitialDirectory the folder part from the split above.
                .CheckFileExists = True
                .Multiselect = False
                .RestoreDirectory = True
                .Filter = lsFilter
                .FileName = lsInitialDirectory
                .InitialDirectory = lsInitialFileName
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    lsTextSender.Text = .FileName
                End If
            End With
        End If

    End Sub

    Private Sub Label70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label70.Click

    End Sub

    ''' <summary>
    ''' The inspectors of INSPECTEURS.DAT, then an entry for a new one.
    ''' </summary>
    Private Sub VulLijstInspecteurs()
        lstInspecteurs.Items.Clear()
        For i As Integer = 1 To giNrInspecteurs
            lstInspecteurs.Items.Add(gsInspecteurs(i))
        Next
        ' The "<Nieuw>" entry comes after the last inspector. With 3 inspectors it sits at list
        ' index 3, so the selection handler computes number 4, which is greater than
        ' giNrInspecteurs and therefore means a new inspector.
        lstInspecteurs.Items.Add("<Nieuw>")
    End Sub

    ''' <summary>
    ''' The picked inspector (its number in the list, one past the last for a new one, kept in
    ''' lblInspecteursDefModus) is shown in the inspector panel; the rest of the form waits.
    ''' </summary>
    Private Sub lstInspecteurs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstInspecteurs.SelectedIndexChanged
        ' Also reached when the list is cleared or when the quit handler resets the selection to
        ' -1; nothing is shown then.
        If lstInspecteurs.SelectedIndex < 0 Then Exit Sub
        Dim liIndex As Integer = lstInspecteurs.SelectedIndex + 1
        lblInspecteursDefModus.Text = liIndex.ToString
        ' The name and e-mail come from the 1-based global arrays; for a new entry both boxes
        ' start empty.
        txtInsp1.Text = If(liIndex <= giNrInspecteurs, gsInspecteurs(liIndex), "")
        txtInsp7.Text = If(liIndex <= giNrInspecteurs, gsInspecteursEmail(liIndex), "")
        With frmInspecteurs
            .Left = (Me.Width - .Width) / 2
            .Top = (Me.Height - .Height) / 2
            .Visible = True
            .BringToFront()
        End With
        ' These controls stay disabled until btnInspecteurSubQuit_Click runs, either directly or
        ' at the end of a successful save.
        Me.TabControl1.Enabled = False
        Me.btnOK.Enabled = False
        Me.btnCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Stores the inspector as a "name|number|e-mail|out of service" line of INSPECTEURS.DAT (a new
    ''' one gets its place in the list as number and is in service), then the lists are read
    ''' again. A name is required.
    ''' </summary>
    Private Sub btnInspecteurSubOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInspecteurSubOK.Click
        If txtInsp1.Text.Trim = "" Then
            MsgBox(TEKST(229), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        ' The number stored by the selection handler decides between overwriting an existing
        ' inspector and appending a new one.
        Dim liIndex As Integer = CInt(lblInspecteursDefModus.Text)
        Dim lsRegels As New List(Of String)
        ' Every existing inspector is rebuilt from the global arrays because the whole file is
        ' rewritten, not appended to.
        For i As Integer = 1 To giNrInspecteurs
            lsRegels.Add(gsInspecteurs(i) & "|" & gsInspecteursNummer(i) & "|" & gsInspecteursEmail(i) & "|" & gsInspecteursUitDienst(i))
        Next
        ' An existing inspector keeps its stored number and out-of-service flag. A new one takes
        ' its list position as number: with 3 inspectors it becomes number "4" with flag "0".
        Dim lsRegel As String = txtInsp1.Text.Trim & "|" & If(liIndex <= giNrInspecteurs, gsInspecteursNummer(liIndex), liIndex.ToString) & "|" & txtInsp7.Text.Trim & "|" & If(liIndex <= giNrInspecteurs, gsInspecteursUitDienst(liIndex), "0")
        ' lsRegels is zero-based, so inspector n is replaced at position n - 1.
        If liIndex <= giNrInspecteurs Then lsRegels(liIndex - 1) = lsRegel Else lsRegels.Add(lsRegel)
        Try
            ' Overwrites the file with one line per inspector, each ending in CRLF, in the
            ' system's default ANSI encoding.
            IO.File.WriteAllText(CheckCfgMap("INSPECTEURS.DAT"), String.Join(vbCrLf, lsRegels) & vbCrLf, System.Text.Encoding.Default)
        Catch ex As Exception
            ' If the write fails, the panel stays open and the global lists keep their old
            ' contents.
            MsgBox(TEKST(2997), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End Try
        ' The globals are read again before the list is refilled, so the list shows what is now in
        ' the file; the main menu is refreshed from the same data.
        ReadLijsten()
        frmHoofdmenu.SetMenusKlaarzetten()
        VulLijstInspecteurs()
        btnInspecteurSubQuit_Click(sender, e)
    End Sub

    Private Sub btnInspecteurSubQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInspecteurSubQuit.Click
        Me.TabControl1.Enabled = True
        Me.btnOK.Enabled = True
        Me.btnCancel.Enabled = True
        Me.frmInspecteurs.Visible = False
        ' So that picking the same inspector again shows the panel again.
        lstInspecteurs.SelectedIndex = -1
    End Sub

    Private Sub TextBoxNumbers_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtApexImportPPCPort.KeyPress, txtApexImportTimeOutAccept.KeyPress, txtTimeOutAccept.KeyPress
        'Alleen Nummers toewijzen in tekstvak
        If Not Char.IsNumber(e.KeyChar) Then
            ' Backspace is let through so digits can still be deleted. Any other non-numeric key
            ' is swallowed. Char.IsNumber also accepts Unicode digits from other scripts and
            ' numeric symbols.
            If e.KeyChar = vbBack Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btnStandaardNotitiesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandaardNotitiesAdd.Click
        ' The panel is shared by every add, so the previous entry's values are cleared; the panel
        ' only ever appends new notes.
        txtStandNotTitel.Text = ""
        txtStandNotDocument.Text = ""
        txtStandNotOpmerkingen.Text = ""

        ' These controls stay disabled until btnStandaardNotitiesQuit_Click runs.
        Me.TabControl1.Enabled = False
        Me.btnOK.Enabled = False
        Me.btnCancel.Enabled = False
        Me.pnlStandaardNotitiesAfspraken.Visible = True
    End Sub

    Private Sub btnStandaardNotitiesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandaardNotitiesDelete.Click
        If lstStandaardNotities.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' lsStandaardNotities is 1-based with liNrStandaardNotities in use, so list index i maps
        ' to array slot i + 1.
        Dim liIndex As Integer = lstStandaardNotities.SelectedIndex + 1

        ' Later notes move down one slot. With 4 notes, deleting the 2nd moves notes 3 and 4 into
        ' slots 2 and 3.
        If liIndex < liNrStandaardNotities Then
            For i As Integer = liIndex To liNrStandaardNotities - 1
                lsStandaardNotities(i).Titel = lsStandaardNotities(i + 1).Titel
                lsStandaardNotities(i).Document = lsStandaardNotities(i + 1).Document
                lsStandaardNotities(i).Opmerkingen = lsStandaardNotities(i + 1).Opmerkingen
            Next
        End If
        ' The array is not shrunk: the last used slot is blanked and the count drops, so the next
        ' add reuses that slot through ReDim Preserve.
        lsStandaardNotities(liNrStandaardNotities).Titel = ""
        lsStandaardNotities(liNrStandaardNotities).Document = ""
        lsStandaardNotities(liNrStandaardNotities).Opmerkingen = ""
        liNrStandaardNotities -= 1
        ' The list item is removed last, while SelectedIndex still points at the deleted note.
        lstStandaardNotities.Items.RemoveAt(lstStandaardNotities.SelectedIndex)
    End Sub

    Private Sub txtStandNotDocument_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStandNotDocument.KeyPress
        ' Every key is swallowed, so the document path can only be set by the browse button or by
        ' code.
        e.Handled = True
    End Sub

    Private Sub txtStandNotDocument_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStandNotDocument.TextChanged

    End Sub

    Private Sub btnStandaardNotitiesDoorvoeren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandaardNotitiesDoorvoeren.Click
        If txtStandNotTitel.Text.Trim() = "" Then
            MsgBox(TEKST(2379), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        ' The count is raised first and the array is then resized to that upper bound, so the new
        ' note lands in the 1-based slot right after the last one.
        liNrStandaardNotities += 1
        ReDim Preserve lsStandaardNotities(liNrStandaardNotities)
        lsStandaardNotities(liNrStandaardNotities).Titel = txtStandNotTitel.Text.Trim()
        ' The title and remarks are trimmed, but the document path is stored exactly as the browse
        ' dialog returned it.
        lsStandaardNotities(liNrStandaardNotities).Document = txtStandNotDocument.Text
        lsStandaardNotities(liNrStandaardNotities).Opmerkingen = txtStandNotOpmerkingen.Text.Trim()

        lstStandaardNotities.Items.Add(txtStandNotTitel.Text.Trim())
        ' Reuses the quit handler to hide the panel and enable the form again.
        btnStandaardNotitiesQuit_Click(sender, e)
    End Sub

    Private Sub btnStandaardNotitiesQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandaardNotitiesQuit.Click
        Me.TabControl1.Enabled = True
        Me.btnOK.Enabled = True
        Me.btnCancel.Enabled = True
        Me.pnlStandaardNotitiesAfspraken.Visible = False
    End Sub

    Private Sub txtDirDatabase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirDatabase.TextChanged

    End Sub

    Private Sub txtKopDatabaseBestand_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtKopDatabaseAccess.KeyPress, txtKopDatabaseAccessBestand.KeyPress
        ' Blocks typing in both Access text boxes, so the database file can only be chosen through
        ' the browse dialog.
        e.Handled = True
    End Sub

    Private Sub optDatabaseAccess_CheckedChanged(sender As Object, e As EventArgs) Handles optDatabaseAccess.CheckedChanged
        ' CheckedChanged is raised both when the button becomes checked and when it is cleared, so
        ' this call also runs as Access is deselected.
        SetExportTypeVelden("ACCESS")
    End Sub

    ''' <summary>
    ''' Exactly one of the four connection panels is left visible. "SQL", "ORACLE" and "ODBC" select
    ''' their own panels, and any other value, "ACCESS" included, shows the Access panel.
    ''' </summary>
    Public Sub SetExportTypeVelden(lsType As String)
        If lsType = "SQL" Then
            Me.pnlKopDatabaseAccess.Visible = False
            Me.pnlKopDatabaseSQL.Visible = True
            Me.pnlKopDatabaseOracle.Visible = False
            Me.pnlKopDatabseODBC.Visible = False
        ElseIf lsType = "ORACLE" Then
            Me.pnlKopDatabaseAccess.Visible = False
            Me.pnlKopDatabaseSQL.Visible = False
            Me.pnlKopDatabaseOracle.Visible = True
            Me.pnlKopDatabseODBC.Visible = False
        ElseIf lsType = "ODBC" Then
            Me.pnlKopDatabaseAccess.Visible = False
            Me.pnlKopDatabaseSQL.Visible = False
            Me.pnlKopDatabaseOracle.Visible = False
            Me.pnlKopDatabseODBC.Visible = True
        Else
            Me.pnlKopDatabaseAccess.Visible = True
            Me.pnlKopDatabaseSQL.Visible = False
            Me.pnlKopDatabaseOracle.Visible = False
            Me.pnlKopDatabseODBC.Visible = False
        End If
    End Sub

    Private Sub optDatabaseOracle_CheckedChanged(sender As Object, e As EventArgs) Handles optDatabaseOracle.CheckedChanged
        SetExportTypeVelden("ORACLE")
    End Sub

    Private Sub optDatabaseSQL_CheckedChanged(sender As Object, e As EventArgs) Handles optDatabaseSQL.CheckedChanged
        SetExportTypeVelden("SQL")
    End Sub

#End Region

End Class

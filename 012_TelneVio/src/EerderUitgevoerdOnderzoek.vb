' Maintains the list of previously performed investigations held in the global 1-based arrays
' gsEerderUitgevoerdOnderzoek and gs62Records, where each entry is one pipe-separated record. A
' tree names each item "N1I" plus its array index, so selecting a node loads that record into the
' fields and saving writes the fields back into the same slot. Result records are linked to an
' item through that item's unique ID and are edited in a child dialog, with a hidden shadow list
' holding the full records. Deleting only blanks entries so node indexes stay valid, and the
' arrays are compacted when the form closes.
Imports RALVORIA.Saver
Imports RALVORIA.Applications
Imports MelleRia
Imports RALVORIA.LAVS
Public Class EerderUitgevoerdOnderzoek
    'Needed for calling startfunction
    Private lbStartup As Boolean = True

    'Needed for add/edit
    Private lsModus As String = "EDIT"

    'Needed for check changes
    Private lbChanged As Boolean = False
    Private lbVerwijderd As Boolean = False

    'Needed for startup screen
    Private liStartupScreenIndex As Integer = -1

    ''' <summary>
    ''' Set by the caller before showing the form; the default -1 makes Load size the form to 80% of
    ''' the primary screen and centre it, while any other value leaves size and position to the
    ''' caller.
    ''' </summary>
    Public WriteOnly Property StartupScreenIndex As Integer
        Set(value As Integer)
            liStartupScreenIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Closing is refused while the save button is enabled, which SetControlsChange does for as
    ''' long as an edit is pending, so the user must save or cancel first.
    ''' </summary>
    Private Sub EerderUitgevoerdOnderzoek_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnOpslaan.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If

        If lbChanged Then
            ' Deleting only blanks entries so the "N1I" node names keep matching array slots; here
            ' the blanks are squeezed out. For example, with a count of 3 and entry 2 blank,
            ' entries 1 and 3 move to slots 1 and 2 and the count becomes 2.
            If lbVerwijderd Then
                Dim liListCount As Integer = 0
                Dim lsArray() As String
                ReDim lsArray(liListCount)
                If giNrEerderUitgevoerdOnderzoek > 0 Then
                    For liIndex = 1 To giNrEerderUitgevoerdOnderzoek
                        If gsEerderUitgevoerdOnderzoek(liIndex) <> "" Then
                            liListCount = liListCount + 1
                            ReDim Preserve lsArray(liListCount)
                            lsArray(liListCount) = gsEerderUitgevoerdOnderzoek(liIndex)
                        End If
                    Next
                End If
                giNrEerderUitgevoerdOnderzoek = liListCount
                ReDim gsEerderUitgevoerdOnderzoek(giNrEerderUitgevoerdOnderzoek)
                If liListCount > 0 Then
                    For liIndex = 1 To liListCount
                        gsEerderUitgevoerdOnderzoek(liIndex) = lsArray(liIndex)
                    Next
                End If
            End If
            'Load algemene gegevens
            frmInspectie.FillEerderUitgevoerdOnderzoek()
        End If

        ' Runs on every close that is not cancelled, whether or not anything changed.
        frmInspectie.SetControlsProjectChange(True, 0)
    End Sub
    Private Sub EerderUitgevoerdOnderzoek_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmHoofdmenu.Icon
        Me.Text = TEKST(3467)
        tabpageInventarisatieGegevens.Text = TEKST(3468) 'Inventariseerder

        lblToelichting.Text = TEKST(2677)
        lblEerderOnderzoek1.Text = TEKST(2678)
        lblEerderOnderzoek2.Text = TEKST(2679)
        lblEerderOnderzoek6.Text = TEKST(2680)
        lblEerderOnderzoek3.Text = TEKST(2681)
        lblEerderOnderzoek5.Text = TEKST(2682)
        lblEerderOnderzoek4.Text = TEKST(2683)
        lblActualisatie.Text = TEKST(3179)
        chkActualisatie.Text = TEKST(3180)
        lblResultatenOnderzoek.Text = TEKST(3454)
        lblEerderOnderzoekType.Text = TEKST(3595)

        'Set startpositie en afmetingen scherm
        If liStartupScreenIndex > -1 Then
            'NotPrimaryMonitor
        Else
            ' For example, a 1920-pixel-wide screen gives a width of 1536 and a left edge of (1920
            ' - 1536) / 2 = 192, so the form is centred.
            Dim ScreenPrimaryScreen As Rectangle = Screen.PrimaryScreen.Bounds
            Me.Width = (ScreenPrimaryScreen.Width) * 0.8
            Me.Height = (ScreenPrimaryScreen.Height) * 0.8
            Me.Location = New Point((ScreenPrimaryScreen.Width - (ScreenPrimaryScreen.Width * 0.8)) / 2, (ScreenPrimaryScreen.Height - (ScreenPrimaryScreen.Height * 0.8)) / 2)
        End If

        SplitContainer1.Panel1MinSize = 260
        SplitContainer1.SplitterDistance = 350
        With tabEerderuitgevoerdOnderzoek
            .Left = 5
            .Top = 42
            ' The tab starts at 42, so subtracting 63 from the button top leaves a gap of about 21
            ' pixels above the buttons.
            .Height = btnOpslaan.Top - 63
            .Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            .Width = SplitContainer1.Panel2.Width - 20
            .Visible = True
        End With

        'Als geen item in de treeOverzicht is geladen dan eerst indien mogelijk het eerste item laden
        Dim lsIndex As String = ""
        ' SelectedNode is Nothing when no node is selected; the error is ignored and lsIndex stays
        ' empty.
        On Error Resume Next
        lsIndex = Me.treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Assumes the tree already holds its root node; when that root has no children, the fields
        ' are cleared and disabled.
        If lsIndex = "" And treeOverzicht.Nodes(0).Nodes.Count = 0 Then
            LoadEerderUitgevoerdOnderzoekItem(-1)
        End If
    End Sub
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' A new item has no stored record to fall back to, so cancelling it needs no confirmation.
        If lsModus = "ADD" Then
            'Met toevoegen van een eerder uitgevoerd onderzoek wordt er geen popup weergegeven bij de cancel button
            lsModus = "EDIT"
        Else
            If MsgBox(TEKST(259), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
        End If

        Dim lsSelectedItem As String = "N0"
        If treeOverzicht.SelectedNode IsNot Nothing Then lsSelectedItem = treeOverzicht.SelectedNode.Name
        Dim liIndex As Integer
        ' The root node, or no selection at all, maps to -1, which clears and disables the fields;
        ' "N1I4" maps to record 4, which reloads that record and discards the edits.
        If lsSelectedItem = "N0" Then liIndex = -1 Else liIndex = CInt(lsSelectedItem.Substring(3))
        LoadEerderUitgevoerdOnderzoekItem(liIndex)

        'Reset form for edit mode and enable all controls
        Me.SetControlsChange(False, 1)
    End Sub
    Private Sub btnOpslaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpslaan.Click
        ' The title is the tree node text and the report number is required, so the save stops
        ' before anything is written if either is empty.
        If txtTitel.Text.Trim = "" Then
            MsgBox("Titel voor item moet ingevoerd zijn!", MsgBoxStyle.Information, gsSoftwareNaam)
            If txtTitel.CanFocus = True Then txtTitel.Focus()
            Exit Sub
        End If

        If txtEerderOnderzoekRapportnummer.Text = "" Then
            MsgBox("Rapportnummer moet ingevoerd zijn!", MsgBoxStyle.Information, gsSoftwareNaam)
            If txtEerderOnderzoekRapportnummer.CanFocus = True Then txtEerderOnderzoekRapportnummer.Focus()
            Exit Sub
        End If

        Dim liMRecord As Integer
        Dim lsSelectedItem As String
        Dim tmpTreeOverzicht() As TreeNode
        Dim tmpTree As TreeNode

        Dim lsRecordtype = "29|"
        lsRecordtype = lsRecordtype & txtEerderOnderzoekDoor.Text & "|" 'Niet nodig in deze routine, wel opvragen
        lsRecordtype = lsRecordtype & txtEerderOnderzoekSCA.Text & "|"
        lsRecordtype = lsRecordtype & txtEerderOnderzoekDIA.Text & "|"
        lsRecordtype = lsRecordtype & txtEerderOnderzoekIDDia.Text & "|"
        lsRecordtype = lsRecordtype & txtEerderOnderzoekRapportnummer.Text & "|"
        Dim newVrijgave As String = ""
        On Error Resume Next
        newVrijgave = Format(txtEerderOnderzoekVrijgave.Value, gsDateFormat.Substring(0, gsDateFormat.IndexOf(" ")))
        If (newVrijgave.Trim = "") Then
            newVrijgave = CStr(txtEerderOnderzoekVrijgave.Value)
        End If
        On Error GoTo 0

        lsRecordtype = lsRecordtype & newVrijgave & "|"

        lsRecordtype = lsRecordtype & ResolveCarigeReturns(txtEerderOnderzoekToelichting.Text) & "|"
        lsRecordtype = lsRecordtype & txtTitel.Text & "|"
        lsRecordtype = lsRecordtype & "1|"

        If chkActualisatie.Checked Then lsRecordtype = lsRecordtype & "1|" Else lsRecordtype = lsRecordtype & "0|"

        ' Makes sure the item has a unique ID, a 14-digit timestamp to the second, before any
        ' result records are linked to it below.
        If lblUniqueID.Text.Trim = "" Then
            lblUniqueID.Text = Format(Now, "yyyyMMddHHmmss")
        End If
        lsRecordtype = lsRecordtype & lblUniqueID.Text & "|"

        lsRecordtype = lsRecordtype & cmbEerderOnderzoekType.Text & "|"

        Dim lsVrijgave As String

        ' Result records are only written back when final checking is active, or when the project
        ' flag is "1" and the ini setting shows the results section.
        If (gsFlagEindcontrole) OrElse (gsProjectNEN2991 = "1" AndAlso IniFileShowHide.GetString("EerderUitgevoerdOnderzoekResultaten", "Show", "1") = "1") Then
            If giNr62Records > 0 Then
                Dim liListCount As Integer = 0
                Dim lsArray() As String
                ReDim lsArray(liListCount)
                ' Keeps every result record that belongs to other items, then rebuilds gs62Records
                ' from the survivors, so this item's old results are dropped and replaced as a
                ' whole by the shadow list below.
                For liIndex = 1 To giNr62Records
                    If gsRALVORIAAlgemeen.GetField(gs62Records(liIndex), 8) <> lblUniqueID.Text Then
                        liListCount = liListCount + 1
                        ReDim Preserve lsArray(liListCount)
                        lsArray(liListCount) = gs62Records(liIndex)
                    End If
                Next
                giNr62Records = 0
                ReDim gs62Records(giNr62Records)
                If liListCount > 0 Then
                    For liIndex = 1 To liListCount
                        giNr62Records = giNr62Records + 1
                        ReDim Preserve gs62Records(giNr62Records)
                        gs62Records(giNr62Records) = lsArray(liIndex)
                    Next
                End If
            End If
            ' The shadow list holds the complete result records of this item, while
            ' lstResultsInventory shows only their field 2.
            If lstResultsInventoryShadow.Items.Count > 0 Then
                For liIndex = 1 To lstResultsInventoryShadow.Items.Count
                    giNr62Records = giNr62Records + 1
                    ReDim Preserve gs62Records(giNr62Records)
                    gs62Records(giNr62Records) = lstResultsInventoryShadow.Items(liIndex - 1).ToString
                Next
            End If
        End If


        'Add data
        If lsModus = "ADD" Then
            ' Adding grows the array by one slot; the new record's index is also the number used
            ' in its node name.
            giNrEerderUitgevoerdOnderzoek = giNrEerderUitgevoerdOnderzoek + 1
            ReDim Preserve gsEerderUitgevoerdOnderzoek(giNrEerderUitgevoerdOnderzoek)
            liMRecord = giNrEerderUitgevoerdOnderzoek
        Else
            'Edit data
            lsSelectedItem = treeOverzicht.SelectedNode.Name
            ' Editing writes back to the slot encoded in the selected node name, for example
            ' "N1I3" gives 3.
            liMRecord = CInt(lsSelectedItem.Substring(3))
        End If

        ' Field order, counting "29" as field 1: 2 by, 3 SCA, 4 DIA, 5 ID dia, 6 report number, 7
        ' release date, 8 notes, 9 title, 10 fixed "1", 11 update flag, 12 unique ID, 13 type.
        ' LoadEerderUitgevoerdOnderzoekItem reads the same positions back.
        gsEerderUitgevoerdOnderzoek(liMRecord) = "29|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= txtEerderOnderzoekDoor.Text & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= txtEerderOnderzoekSCA.Text & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= txtEerderOnderzoekDIA.Text & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= txtEerderOnderzoekIDDia.Text & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= txtEerderOnderzoekRapportnummer.Text & "|"
        lsVrijgave = ""
        On Error Resume Next
        ' Keeps only the date part of gsDateFormat, for example "dd-MM-yyyy HH:mm" becomes
        ' "dd-MM-yyyy". If the format has no space, IndexOf gives -1, Substring raises an error,
        ' Resume Next skips the assignment, and the value falls back to CStr below.
        lsVrijgave = Format(txtEerderOnderzoekVrijgave.Value, gsDateFormat.Substring(0, gsDateFormat.IndexOf(" ")))
        If (lsVrijgave.Trim = "") Then
            lsVrijgave = CStr(txtEerderOnderzoekVrijgave.Value)
        End If
        On Error GoTo 0

        gsEerderUitgevoerdOnderzoek(liMRecord) &= lsVrijgave & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= ResolveCarigeReturns(txtEerderOnderzoekToelichting.Text) & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= txtTitel.Text & "|"
        gsEerderUitgevoerdOnderzoek(liMRecord) &= "1|"

        If chkActualisatie.Checked Then gsEerderUitgevoerdOnderzoek(liMRecord) &= "1|" Else gsEerderUitgevoerdOnderzoek(liMRecord) &= "0|"

        gsEerderUitgevoerdOnderzoek(liMRecord) &= lblUniqueID.Text & "|"

        gsEerderUitgevoerdOnderzoek(liMRecord) &= cmbEerderOnderzoekType.Text & "|"

        'Disable controls
        SetControlsChange(False, 1)
        ' Tells FormClosing to refresh the main form.
        lbChanged = True

        If lsModus = "ADD" Then
            ' The node name carries the array index, so later selection, edit and delete can find
            ' the record without searching.
            treeOverzicht.Nodes("N0").Nodes.Add("N1I" & liMRecord.ToString, txtTitel.Text)

            'Define added item as selected
            tmpTreeOverzicht = treeOverzicht.Nodes.Find("N1I" & liMRecord.ToString, True)
            If tmpTreeOverzicht.Length > 0 Then
                treeOverzicht.SelectedNode = tmpTreeOverzicht(0)
                tmpTreeOverzicht(0).EnsureVisible()
                tmpTreeOverzicht(0).Expand()
            End If
        Else
            If lsModus = "EDIT" Then
                'Initialize and save data in treeOverzicht
                tmpTree = treeOverzicht.Nodes("N0").Nodes(lsSelectedItem)
                tmpTree.Text = txtTitel.Text
            End If
        End If

        ' After every save the form returns to EDIT, so a following save overwrites the same slot
        ' instead of adding a duplicate.
        lsModus = "EDIT"
    End Sub
    ''' <summary>
    ''' lbModus True means an edit is pending: save and cancel are enabled, and the tree, add and
    ''' delete are locked so the selection cannot move away from unsaved data.
    ''' </summary>
    Public Sub SetControlsChange(ByVal lbModus As Boolean, ByVal liTabActive As Short)
        ' LoadEerderUitgevoerdOnderzoekItem raises this flag while it fills the fields, so the
        ' TextChanged and ValueChanged events it causes do not count as user edits.
        If gbNietReageren = True Then Exit Sub

        If lbModus = False Then
        Else

        End If

        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus
        treeOverzicht.Enabled = Not lbModus
        ToolStrip1.Enabled = Not lbModus
        btnAdd.Enabled = Not lbModus
        btnDelete.Enabled = Not lbModus
        ' When the shared graphics marker object exists, the tool strip itself stays enabled while
        ' its items follow the edit state, except the show-on-screen button, which always stays
        ' usable.
        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            ToolStrip1.Enabled = True
            For Each lToolStripItem As ToolStripItem In ToolStrip1.Items
                lToolStripItem.Enabled = Not lbModus
            Next
            tstrProjectTekeningenShowOnScreenEO.Enabled = True
        End If
    End Sub
    Public Sub treeOverzicht_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeOverzicht.AfterSelect
        'Als geen item in de treeOverzicht is geladen dan eerst indien mogelijk het eerste item laden
        Dim lsIndex As String = ""
        On Error Resume Next
        lsIndex = Me.treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Selecting the root jumps to its first child, which raises AfterSelect again and loads
        ' that item; with no children, the fields are cleared and disabled instead.
        If lsIndex = "N0" Then
            If treeOverzicht.Nodes(0).Nodes.Count >= 1 Then
                Dim lTreeNode = treeOverzicht.Nodes(0).Nodes(0)
                treeOverzicht.SelectedNode = lTreeNode
                lTreeNode.EnsureVisible()
                lTreeNode.Expand()

            Else
                LoadEerderUitgevoerdOnderzoekItem(-1)
            End If
        Else
            If lsIndex.StartsWith("N1I") Then
                ' Strips the "N1I" prefix to get the array index.
                Dim liIndex As Integer = CInt(lsIndex.Substring(3))
                LoadEerderUitgevoerdOnderzoekItem(liIndex)
            End If
        End If
    End Sub
    Private Sub textbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitel.GotFocus, txtEerderOnderzoekIDDia.GotFocus, txtEerderOnderzoekDIA.GotFocus, txtEerderOnderzoekRapportnummer.GotFocus, txtEerderOnderzoekToelichting.GotFocus, txtEerderOnderzoekDoor.GotFocus, txtEerderOnderzoekSCA.GotFocus, cmbEerderOnderzoekType.GotFocus
        ShowKeyboard("")
    End Sub
    Private Sub textbox_KeyPress(ByVal sender As Object, ByVal e As Windows.Forms.KeyPressEventArgs) Handles txtTitel.KeyPress, txtEerderOnderzoekIDDia.KeyPress, txtEerderOnderzoekDIA.KeyPress, txtEerderOnderzoekRapportnummer.KeyPress, txtEerderOnderzoekToelichting.KeyPress, txtEerderOnderzoekDoor.KeyPress, txtEerderOnderzoekSCA.KeyPress, cmbEerderOnderzoekType.KeyPress
        ' The pipe separates the record fields and a double hash stands for a line break in the
        ' stored notes, so neither character may be typed.
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then e.Handled = True
        If sender.Name.ToLower = "cmbtype" Then e.Handled = True
    End Sub
    Private Sub txtTitel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitel.KeyUp, txtEerderOnderzoekIDDia.KeyUp, txtEerderOnderzoekDIA.KeyUp, txtEerderOnderzoekRapportnummer.KeyUp, txtEerderOnderzoekToelichting.KeyUp, txtEerderOnderzoekDoor.KeyUp, txtEerderOnderzoekSCA.KeyUp
        Dim lText As TextBox = CType(sender, TextBox)
        If lText.Name.ToLower = "txttitel" Then
            ' Keeps the heading in step with the title while the user types.
            lblItemName.Text = "Item: " & Me.txtTitel.Text
        End If
    End Sub
    Private Sub txtDocument_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub
    Private Sub textbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitel.LostFocus, txtEerderOnderzoekIDDia.LostFocus, txtEerderOnderzoekDIA.LostFocus, txtEerderOnderzoekRapportnummer.LostFocus, txtEerderOnderzoekToelichting.LostFocus, txtEerderOnderzoekDoor.LostFocus, txtEerderOnderzoekSCA.LostFocus, cmbEerderOnderzoekType.LostFocus
        HideKeyboard("")
    End Sub
    Private Sub textbox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitel.TextChanged, txtEerderOnderzoekIDDia.TextChanged, txtEerderOnderzoekDIA.TextChanged, txtEerderOnderzoekRapportnummer.TextChanged, txtEerderOnderzoekToelichting.TextChanged, txtEerderOnderzoekDoor.TextChanged, txtEerderOnderzoekSCA.TextChanged
        ' Any text change puts the form into edit state; the guard in SetControlsChange ignores
        ' changes made while a record is loading.
        SetControlsChange(True, 1)
    End Sub
    ''' <summary>
    ''' Index above 0 fills the fields from that record; -1 clears and disables them; 0 or other
    ''' negatives only clear them.
    ''' </summary>
    Public Sub LoadEerderUitgevoerdOnderzoekItem(ByVal liIndexEerderUitgevoerdOnderzoekRecord As Integer)
        gbNietReageren = True

        lblItemName.Text = ""
        txtTitel.Text = ""
        txtEerderOnderzoekDoor.Text = ""
        txtEerderOnderzoekSCA.Text = ""
        txtEerderOnderzoekDIA.Text = ""
        txtEerderOnderzoekIDDia.Text = ""
        txtEerderOnderzoekRapportnummer.Text = ""
        ' The date picker cannot be blank, so the current time is the cleared value.
        txtEerderOnderzoekVrijgave.Value = Now
        txtEerderOnderzoekToelichting.Text = ""
        chkActualisatie.Checked = False
        lstResultsInventory.Items.Clear()
        lblUniqueID.Text = ""
        cmbEerderOnderzoekType.Text = ""
        lblEnriaID.Text = ""
        lblEnriaDocumentID.Text = ""

        'Load Inventarisatie Inventariseerder items
        lstResultsInventory.Items.Clear()
        lstResultsInventoryShadow.Items.Clear()

        If liIndexEerderUitgevoerdOnderzoekRecord > 0 Then
            Dim lsValue, lsVrijgave As String
            Dim lbDatum As Boolean
            'Tab: Deskresearch
            lblItemName.Text = "Item: " & GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 9)
            txtTitel.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 9)
            txtEerderOnderzoekDoor.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 2)
            txtEerderOnderzoekSCA.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 3)
            txtEerderOnderzoekDIA.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 4)
            txtEerderOnderzoekIDDia.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 5)
            txtEerderOnderzoekRapportnummer.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 6)
            cmbEerderOnderzoekType.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 13)

            lsValue = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 7)
            ' VALDATES receives the stored date and leaves its result in lsVrijgave; if CDate then
            ' fails, Resume Next leaves the picker on Now.
            If lsValue <> "" Then VALDATES(lsValue, lsVrijgave, lbDatum)
            On Error Resume Next
            txtEerderOnderzoekVrijgave.Value = Now
            If lsValue <> "" Then txtEerderOnderzoekVrijgave.Value = CDate(lsVrijgave)
            On Error GoTo 0

            lsValue = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 11)
            ' Any value other than "1", including an empty field from an older record, leaves the
            ' update box unchecked.
            If lsValue <> "1" And lsValue <> "0" Then lsValue = "0"
            If lsValue = "1" Then chkActualisatie.Checked = True Else chkActualisatie.Checked = False
            lblUniqueID.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 12)
            ' Records without an ID get a fresh timestamp here so that result records can be
            ' linked to them; it is stored only when the item is saved.
            If lblUniqueID.Text.Trim = "" Then
                lblUniqueID.Text = Format(Now, "yyyyMMddHHmmss")
            End If

            'Load Inventarisatie Inventariseerder items
            lstResultsInventory.Items.Clear()
            lstResultsInventoryShadow.Items.Clear()
            If giNr62Records > 0 Then
                For liIndex = 1 To giNr62Records
                    ' Field 8 of a result record holds the unique ID of its owning item; field 2
                    ' is the text shown in the list.
                    If gsRALVORIAAlgemeen.GetField(gs62Records(liIndex), 8) = lblUniqueID.Text Then
                        lstResultsInventory.Items.Add(gsRALVORIAAlgemeen.GetField(gs62Records(liIndex), 2))
                        lstResultsInventoryShadow.Items.Add(gs62Records(liIndex))
                    End If
                Next
            End If

            ' Stored notes use "##" in place of line breaks; this turns them back into real line
            ' breaks for display.
            txtEerderOnderzoekToelichting.Text = GetField(gsEerderUitgevoerdOnderzoek(liIndexEerderUitgevoerdOnderzoekRecord), 8).Replace("##", vbCrLf)
        Else
            If liIndexEerderUitgevoerdOnderzoekRecord = -1 Then EnableVelden(False)
        End If
        gbNietReageren = False
    End Sub
    ''' <summary>
    ''' lbModus True enables every input field of the item, including the results list and its
    ''' button; False locks them all.
    ''' </summary>
    Public Sub EnableVelden(ByVal lbModus As Boolean)
        lblItemName.Enabled = lbModus
        txtTitel.Enabled = lbModus

        'Tab: Inventarisatie
        txtEerderOnderzoekDoor.Enabled = lbModus
        txtEerderOnderzoekSCA.Enabled = lbModus
        txtEerderOnderzoekDIA.Enabled = lbModus
        txtEerderOnderzoekIDDia.Enabled = lbModus
        txtEerderOnderzoekRapportnummer.Enabled = lbModus
        txtEerderOnderzoekVrijgave.Enabled = lbModus
        txtEerderOnderzoekToelichting.Enabled = lbModus
        lblEnriaID.Enabled = lbModus
        lblEnriaDocumentID.Enabled = lbModus
        chkActualisatie.Enabled = lbModus
        lstResultsInventory.Enabled = lbModus
        btnResultsInventory.Enabled = lbModus
        cmbEerderOnderzoekType.Enabled = lbModus
    End Sub
    Private Sub tstrpClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpClose.Click
        Me.Close()
    End Sub
    Private Sub tstrpMnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpMnAdd.Click, btnAdd.Click
        'Initialize add mode and switch to tab Inventarisatie
        lsModus = "ADD"
        ' Passing -1 clears and disables the fields, so EnableVelden must run after it to make
        ' them editable again.
        LoadEerderUitgevoerdOnderzoekItem(-1)
        EnableVelden(True)
        lblItemName.Text = "Item: "
        txtTitel.Focus()
        SetControlsChange(True, 1)
    End Sub
    Private Sub tstrpMnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpMnDelete.Click, btnDelete.Click
        Dim lsItem As String = ""
        On Error Resume Next
        lsItem = Me.treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Only item nodes can be deleted; the root node is ignored.
        If lsItem.StartsWith("N1I") Then
            If MsgBox("Weet u zeker dat u het geselecteerde item '" & treeOverzicht.SelectedNode.Text & "' wilt verwijderen en alle data verloren laten gaan?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub

            Dim liMRecord As Integer = CInt(lsItem.Substring(3))
            ' Reads the item's unique ID before the record is blanked, because it is needed to
            ' find the linked result records.
            Dim lsUniqueID As String = gsRALVORIAAlgemeen.GetField(gsEerderUitgevoerdOnderzoek(liMRecord), 12)

            If giNr62Records > 0 Then
                For liIndex = 1 To giNr62Records
                    If gsRALVORIAAlgemeen.GetField(gs62Records(liIndex), 8) = lsUniqueID Then
                        ' Result records are blanked rather than removed, so their positions in
                        ' gs62Records stay the same.
                        gs62Records(liIndex) = ""
                    End If
                Next
            End If

            ' Blanking keeps the indexes of the other nodes valid; lbVerwijderd below makes
            ' FormClosing compact the array.
            gsEerderUitgevoerdOnderzoek(liMRecord) = ""

            treeOverzicht.SelectedNode.Remove()

            lbChanged = True
            lbVerwijderd = True
        End If

    End Sub
    Private Sub txtEerderOnderzoekVrijgave_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEerderOnderzoekVrijgave.ValueChanged
        SetControlsChange(True, 1)
    End Sub
    Private Sub chkActualisatie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActualisatie.CheckedChanged
        SetControlsChange(True, 1)
    End Sub
    Private Sub btnResultsInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResultsInventory.Click
        ' Remembers whether a result was selected, so the dialog can open with the same entry
        ' selected.
        Dim liIndexSelected As Integer = -1
        If lstResultsInventory.SelectedIndex > -1 Then liIndexSelected = lstResultsInventory.SelectedIndex

        Dim lfrmEerderUitgevoerdOnderzoekResultaten As New EerderUitgevoerdOnderzoekResultaten()

        With lfrmEerderUitgevoerdOnderzoekResultaten
            ' A new item may not have an ID yet; one is made here so results created in the dialog
            ' are linked to it.
            If lblUniqueID.Text.Trim = "" Then
                lblUniqueID.Text = Format(Now, "yyyyMMddHHmmss")
            End If
            .lblEerderOnderzoekID.Text = lblUniqueID.Text

            ' The dialog works on a copy of the shadow records; this form's lists change only if
            ' the dialog closes with "SAVE".
            .lstRecordsEerderOndResultatenShadow.Items.Clear()
            If lstResultsInventoryShadow.Items.Count > 0 Then
                For liIndex = 1 To lstResultsInventoryShadow.Items.Count
                    .lstRecordsEerderOndResultatenShadow.Items.Add(lstResultsInventoryShadow.Items(liIndex - 1).ToString)
                Next
            End If

            ShowHide.SetControlsResultsInventory(lfrmEerderUitgevoerdOnderzoekResultaten)

            With .treeOverzicht
                .Nodes.Clear()
                'Items toevoegen
                .Nodes.Add("N0", TEKST(3455)) 'Bronnen

                If lstResultsInventory.Items.Count > 0 Then

                    For liIndex = 1 To lstResultsInventory.Items.Count
                        ' Child nodes are named "N1I" plus their zero-based list position, which
                        ' is how the current list selection is matched below.
                        .Nodes("N0").Nodes.Add("N1I" & (liIndex - 1).ToString, lstResultsInventory.Items(liIndex - 1).ToString)
                    Next
                End If

                Dim tmpTreeOverzicht() As TreeNode = .Nodes.Find("N0", True)
                If tmpTreeOverzicht.Length > 0 Then
                    tmpTreeOverzicht(0).EnsureVisible()
                    tmpTreeOverzicht(0).Expand()
                End If
                .HideSelection = False
                If liIndexSelected > -1 Then
                    If lstResultsInventory.SelectedIndex > -1 Then
                        tmpTreeOverzicht = .Nodes.Find("N1I" & lstResultsInventory.SelectedIndex.ToString, True)
                        If tmpTreeOverzicht.Length > 0 Then
                            .SelectedNode = tmpTreeOverzicht(0)
                            tmpTreeOverzicht(0).EnsureVisible()
                            tmpTreeOverzicht(0).Expand()
                        End If
                    End If
                Else
                    If .Nodes(0).Nodes.Count > 0 Then
                        Dim lTreeNode = .Nodes(0).Nodes(0)
                        .SelectedNode = lTreeNode
                        lTreeNode.EnsureVisible()
                        lTreeNode.Expand()
                    End If
                End If
            End With

            'Set startpositie en afmetingen scherm
            Dim liScreenIndex = gsRALVORIAGeneral.StartUpPositionFormGetIndex(Me)
            .StartupScreenIndex = liScreenIndex
            ' When StartUpPositionFormGetIndex returns a screen index, the dialog is sized to 80%
            ' of the smallest screen and placed at the top-left corner of that screen.
            If liScreenIndex > -1 Then
                'Set afmetingen scherm
                Dim lSmallestSize As Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen()
                .Width = lSmallestSize.Width * 0.8
                .Height = lSmallestSize.Height * 0.8
                .StartPosition = FormStartPosition.Manual
                .Location = Screen.AllScreens(liScreenIndex).Bounds.Location
            End If

            'Open form
            .ShowDialog(Me)
            Me.Show()

            ' A "SAVE" close replaces both lists with the dialog's records, skipping blank ones,
            ' and puts the form into edit state; the results reach gs62Records only when the item
            ' itself is saved.
            If .lblCloseMethode.Text = "SAVE" Then
                lstResultsInventory.Items.Clear()
                lstResultsInventoryShadow.Items.Clear()
                If .lstRecordsEerderOndResultatenShadow.Items.Count > 0 Then
                    For liIndex = 1 To .lstRecordsEerderOndResultatenShadow.Items.Count
                        If .lstRecordsEerderOndResultatenShadow.Items(liIndex - 1).ToString = "" Then Continue For
                        lstResultsInventory.Items.Add(gsRALVORIAAlgemeen.GetField(.lstRecordsEerderOndResultatenShadow.Items(liIndex - 1), 2))
                        lstResultsInventoryShadow.Items.Add(.lstRecordsEerderOndResultatenShadow.Items(liIndex - 1))
                    Next
                End If
                SetControlsChange(True, 1)
            End If

        End With

        On Error Resume Next
        lfrmEerderUitgevoerdOnderzoekResultaten.Dispose()
        lfrmEerderUitgevoerdOnderzoekResultaten = Nothing
        On Error GoTo 0
    End Sub
    Private Sub lstResultsInventory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResultsInventory.DoubleClick
        ' A double-click opens the same dialog as the button.
        sender = btnResultsInventory
        btnResultsInventory_Click(sender, e)
    End Sub
    Private Sub cmbEerderOnderzoekType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEerderOnderzoekType.SelectedIndexChanged

    End Sub
    Private Sub cmbEerderOnderzoekType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEerderOnderzoekType.TextChanged
        ' Type changes count as edits; the combo box is also passed to the shared pipe and hash
        ' check.
        SetControlsChange(True, 1)
        gsRALVORIAAlgemeen.CheckPipeAndHashInText(sender)
    End Sub
    Private Sub lstResultsInventory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResultsInventory.SelectedIndexChanged

    End Sub
    Private Sub tstrpImportFromApex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpImportFromApex.Click
        Dim lbSecurityOK As Boolean
        ' The constructor reports the licence check through lbSecurityOK; on failure the method
        ' leaves before the form is disabled, so nothing needs to be restored.
        Dim lApexFunctions As New RALVORIA.APEX.RALVORIA_ApeX_Functions("APEX-LICENSE-KEY-PLACEHOLDER", lbSecurityOK, gsDirConfigCentraal, gsModeProjectTypeApex)
        If Not lbSecurityOK Then
            MsgBox(TEKST(3257), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If

        ' DoEvents lets the wait cursor appear before the form is disabled for the import.
        Me.UseWaitCursor = True
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Me.Enabled = False

        Dim lOpenfileDialog1 As New OpenFileDialog
        With lOpenfileDialog1
            .Title = TEKST(4094) 'Kies APEX export bestand...
            .CheckFileExists = True
            .Multiselect = False
            .RestoreDirectory = True
            .Filter = "XML bestanden|*.XML"
            .InitialDirectory = ""
            If lOpenfileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If .FileName.ToLower.EndsWith(".xml") Then
                    Dim lsFileName As String = .FileName

                    With lApexFunctions
                        .TimeOutAccept = 10
                        .SoftwareNaam = gsSoftwareNaam
                        .Icon = Me.Icon
                        .ConversionType = RALVORIA.APEX.RALVORIA_ApeX_Functions.DataConversionType.ASBtoAPEXXML
                        .ShowMessage = True
                        If gbMakeDataDump Then .LogFile = gsDirConfig & gsNameLogFile

                        Dim lVoortgang As RALVORIA.APEX.RALVORIA_ApeX_Functions.VoortGangStruct
                        Dim lsEerderUitgevoerdOnderzoekItem As String = ""

                        Dim liNr62Records_Change As Integer = 0
                        Dim lsNew62Records() As String

                        ' On success, the library returns one item record in
                        ' lsEerderUitgevoerdOnderzoekItem, plus a count and a 1-based array of
                        ' result records to append.
                        Dim lResult = lApexFunctions.GetEerderOnderzoekRecords(lsFileName, lVoortgang, lsEerderUitgevoerdOnderzoekItem, liNr62Records_Change, lsNew62Records)
                        If lResult.Code = RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateASBFileFromApexXml_ResultCode.Result_Succes Then
                            ' An empty item means there is nothing to add, even when the call
                            ' itself succeeded.
                            If Not IsNothing(lsEerderUitgevoerdOnderzoekItem) AndAlso lsEerderUitgevoerdOnderzoekItem <> "" Then

                                'add Eerder Uitgevoerd Onderzoek Item
                                giNrEerderUitgevoerdOnderzoek = giNrEerderUitgevoerdOnderzoek + 1
                                ReDim Preserve gsEerderUitgevoerdOnderzoek(giNrEerderUitgevoerdOnderzoek)
                                gsEerderUitgevoerdOnderzoek(giNrEerderUitgevoerdOnderzoek) = lsEerderUitgevoerdOnderzoekItem
                                If liNr62Records_Change > 0 Then
                                    For liIndex = 1 To liNr62Records_Change
                                        giNr62Records = giNr62Records + 1
                                        ReDim Preserve gs62Records(giNr62Records)
                                        gs62Records(giNr62Records) = lsNew62Records(liIndex)
                                    Next
                                End If

                                lbChanged = True

                                ' The node is named after the new last index and labelled with
                                ' field 9, the title; selecting it raises AfterSelect, which loads
                                ' the imported item.
                                treeOverzicht.Nodes("N0").Nodes.Add("N1I" & giNrEerderUitgevoerdOnderzoek.ToString, gsRALVORIAGeneral.GetField(lsEerderUitgevoerdOnderzoekItem, 9))
                                Dim tmpTreeOverzicht() As TreeNode = treeOverzicht.Nodes.Find("N1I" & giNrEerderUitgevoerdOnderzoek.ToString, True)

                                If tmpTreeOverzicht.Length > 0 Then
                                    treeOverzicht.SelectedNode = tmpTreeOverzicht(0)
                                    tmpTreeOverzicht(0).EnsureVisible()
                                    tmpTreeOverzicht(0).Expand()
                                End If
                                lsModus = "EDIT"
                                EnableVelden(True)
                            End If
                        End If

                    End With

                End If
            End If
        End With

        ' Releasing the import object must not stop the form from being enabled again below, so
        ' any error is ignored.
        Try
            lApexFunctions.Dispose()
            lApexFunctions = Nothing
        Catch ex As Exception

        End Try

        Me.Enabled = True
        Me.UseWaitCursor = False
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub tstrProjectTekeningenShowOnScreenEO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrProjectTekeningenShowOnScreenEO.Click
        ' Runs the main form's show-on-screen handler, then copies that button's image and enabled
        ' state so both buttons look the same.
        frmInspectie.tstrProjectTekeningenShowOnScreen_Click(sender, e)
        tstrProjectTekeningenShowOnScreenEO.Image = frmInspectie.tstrProjectTekeningenShowOnScreen.Image
        tstrProjectTekeningenShowOnScreenEO.Enabled = frmInspectie.tstrProjectTekeningenShowOnScreen.Enabled
    End Sub

End Class

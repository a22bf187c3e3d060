''' <summary>
''' Lets the user add, edit and delete exclusion, limitation and ZBE records for the ID shown in
''' lblIDRuimte, held as pipe-delimited strings in the shared array gsUitslBepZBE, which is filled
''' from index 1 and counted by giNrUitslBepZBE. Each record is shown in treeOverzicht as a child of
''' root node "N0" named "N1I" plus its array index, so selecting a node parses that index and
''' LoadUitslBepZBEItem fills the fields from the record. Typing or changing an option calls
''' SetControlsChange to enter edit mode, which locks the tree, toolbar and add/delete until
''' btnOpslaan_Click writes the record or btnQuit_Click reloads it; gbNietReageren suppresses this
''' while code fills the fields. Deleting only blanks the array slot, and on closing the blank slots
''' are compacted away and frmInspectie is refreshed if anything changed.
''' </summary>
Public Class UitsluitingBeperkingZBE

#Region "Globals"
    Private lbStartup As Boolean = True
    ''' <summary>
    ''' "ADD" while a new record is being entered, otherwise "EDIT"; btnOpslaan_Click appends a slot
    ''' in ADD mode and overwrites the selected node's slot in EDIT mode.
    ''' </summary>
    Private lsModus As String = "EDIT"
    ''' <summary>
    ''' Set by a save or a delete; on closing, frmInspectie is refreshed only when this is True.
    ''' </summary>
    Private lbChanged As Boolean = False
    ''' <summary>
    ''' Set by a delete, which leaves an empty string in the array; on closing, it triggers
    ''' compaction of those empty slots.
    ''' </summary>
    Private lbVerwijderd As Boolean = False
#End Region

#Region "Form-management"
    Private Sub UitsluitingBeperkingZBE_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Save stays enabled while an edit is pending, so the form cannot close until the user
        ' saves or cancels.
        If btnOpslaan.Enabled Then
            'Gebruiker verplichten om eerst de wijzigingen op te slaan
            e.Cancel = True
        Else
            If lbChanged Then
                If lbVerwijderd Then
                    ' Compacts the array: non-empty records are copied to a temporary array in
                    ' order. For example, with four records and slot 2 blanked, slots 1, 3 and 4
                    ' become 1, 2 and 3, and the count becomes 3.
                    Dim liNrUitslBepZBE As Integer = 0
                    Dim laUitslBepZBE(liNrUitslBepZBE) As String

                    If giNrUitslBepZBE > 0 Then
                        For iLoop As Integer = 1 To giNrUitslBepZBE
                            If gsUitslBepZBE(iLoop) <> "" Then
                                liNrUitslBepZBE += 1
                                ReDim Preserve laUitslBepZBE(liNrUitslBepZBE)
                                laUitslBepZBE(liNrUitslBepZBE) = gsUitslBepZBE(iLoop)
                            End If
                        Next
                    End If

                    giNrUitslBepZBE = liNrUitslBepZBE
                    ' ReDim without Preserve clears the array, so the records must be copied back
                    ' from the temporary array afterwards.
                    ReDim gsUitslBepZBE(giNrUitslBepZBE)

                    If liNrUitslBepZBE > 0 Then
                        For iLoop As Integer = 1 To liNrUitslBepZBE
                            gsUitslBepZBE(iLoop) = laUitslBepZBE(iLoop)
                        Next
                    End If
                End If

                ' Runs for saves as well as deletes, so the inspection form shows the current
                ' records for this ID.
                frmInspectie.FillUitsluitingenBeperkingenZBE(lblIDRuimte.Text)
            End If

            ' Runs on every permitted close, even if nothing changed.
            frmInspectie.SetControlsProjectChange(True, 0)
        End If
    End Sub

    Private Sub UitsluitingBeperkingZBE_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Initialisatie
        Me.Icon = frmHoofdmenu.Icon

        '----- Taalafhankelijke tekstuele inhoud van de form -----
        Me.Text = TEKST(108) 'Uitsluiting/Beperking
        btnOpslaan.Text = TEKST(39)
        btnCancel.Text = TEKST(7)
        lblType.Text = TEKST(40)
        btnAdd.Text = TEKST(46)
        tabpageInventarisatieGegevens.Text = TEKST(47)

        lblNaderOnderzoek.Text = TEKST(101) 'Nader onderzoek:
        lblOmschrijvingVoorkomen.Text = TEKST(102) 'Omschrijving voorkomen:
        optZBE.Text = TEKST(103) 'ZBE:
        optBeperking.Text = TEKST(104) 'Beperking:
        optUitsluiting.Text = TEKST(105)
        lblBetreft.Text = TEKST(106) 'Betreft:
        lblReden.Text = TEKST(107) 'Reden:

        btnDelete.Text = TEKST(508) ' Verwijderen

        'Menu - toolstrip
        tstrpClose.Text = TEKST(52) 'Sluiten en selecteren
        tstrpMnAdd.Text = TEKST(53) 'Item toevoegen
        tstrpMnAdd.ToolTipText = TEKST(53) 'Item toevoegen
        tstrpMnDelete.Text = TEKST(54) 'Item verwijderen
        tstrpMnDelete.ToolTipText = TEKST(54) 'Item verwijderen

        '----- Plaats de form optimaal op het scherm -----
        Dim rect As Rectangle = Screen.PrimaryScreen.Bounds
        ' Sizes the form to 80% of the primary screen and centres it; on a 1920x1080 screen this
        ' gives 1536x864 at (192,108).
        Me.Width = rect.Width * 0.8
        Me.Height = rect.Height * 0.8
        Me.Location = New System.Drawing.Point(((rect.Width - rect.Width * 0.8) / 2), ((rect.Height - rect.Height * 0.8) / 2))
        ' The splitter and the tab-control layout are set in code, and tabInventarisatie's height
        ' follows the position of btnOpslaan.
        SplitContainer1.Panel1MinSize = 260
        SplitContainer1.SplitterDistance = 350

        'Bepaal de positie en de afmetingen van de container voor het inladen van de inventarisatie-eigenschappen
        With tabInventarisatie
            .Left = 5
            .Top = 42
            .Height = btnOpslaan.Top - 63
            .Anchor = AnchorStyles.Top + AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
            .Width = SplitContainer1.Panel2.Width - 20
            .Visible = True
        End With

        '----- Check op de gekozen selectie in de treeview -----
        Dim lsNodeName As String = ""

        ' SelectedNode is Nothing when no node is selected; the error is swallowed and lsNodeName
        ' stays "".
        On Error Resume Next
        lsNodeName = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Nodes(0) assumes the root node exists. With no selection and no records, the fields are
        ' cleared and disabled.
        If lsNodeName = "" And treeOverzicht.Nodes(0).Nodes.Count = 0 Then
            LoadUitslBepZBEItem(-1)
        End If
    End Sub
#End Region

#Region "Form-interactie"
    Private Sub btnQuit_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        '----- Stel de gebruiker gerust. Sedert version 7.3 geen verdere stappen meer ondernemen -----
        If lsModus = "ADD" Then
            'Niks doen
            lsModus = "EDIT"
        Else
            If MsgBox(TEKST(259), vbQuestion + vbYesNo, gsSoftwareNaam) = vbNo Then Exit Sub
        End If

        Dim liIndexUitsluitingBeperking As Integer
        Dim lsNodeName As String = "N0"
        ' With no selection, or with the root selected, -1 is passed, which clears and disables
        ' the fields.
        If treeOverzicht.SelectedNode IsNot Nothing Then lsNodeName = treeOverzicht.SelectedNode.Name

        If lsNodeName = "N0" Then
            liIndexUitsluitingBeperking = -1
        Else
            ' Node names are "N1I" followed by the array index, so "N1I12" gives 12.
            liIndexUitsluitingBeperking = CInt(lsNodeName.Substring(3))
        End If

        LoadUitslBepZBEItem(liIndexUitsluitingBeperking)

        ' Leaves edit mode, which unlocks the tree and the add/delete controls again.
        SetControlsChange(False, 1)
    End Sub

    Private Sub btnOpslaan_Click(sender As Object, e As System.EventArgs) Handles btnOpslaan.Click
        '----- Gegevens in het treeview-object stoppen en opslaan in de arrays -----
        Dim liIndexUitsluitingBeperking As Integer
        Dim lsNodeName As String
        Dim lsRecord As String
        '----- Controleren of alle velden voldoen aan eisen -----
        If optUitsluiting.Checked = False And optBeperking.Checked = False And optZBE.Checked = False Then
            MsgBox(TEKST(109), vbInformation, gsSoftwareNaam)
        Else
            '----- Controle op lege velden -----
            If txtBetreft.Text.Trim() = "" Then
                MsgBox(TEKST(110), vbInformation, gsSoftwareNaam)
                If txtBetreft.CanFocus() Then txtBetreft.Focus()
            Else
                '----- Gegevens in het treeview-object stoppen en opslaan in de arrays -----
                lsRecord = "13|"
                lsRecord = lsRecord & lblIDRuimte.Text & "|"
                If optUitsluiting.Checked Then
                    lsRecord = lsRecord & "0|"
                ElseIf optBeperking.Checked Then
                    lsRecord = lsRecord & "1|"
                ElseIf optZBE.Checked Then 'Zone Buiten Expertise
                    lsRecord = lsRecord & "2|"
                Else
                    lsRecord = lsRecord & "|"
                End If
                lsRecord = lsRecord & txtBetreft.Text & "|"
                lsRecord = lsRecord & txtReden.Text.Replace(vbCrLf, "##") & "|"
                lsRecord = lsRecord & txtOmschrijvingVoorkomen.Text & "|"

                Dim lsNaderOnderzoek As String
                lsNaderOnderzoek = ""

                If cmbNaderOnderzoek.Text = "Type A" Then
                    lsNaderOnderzoek = "0"
                End If

                If cmbNaderOnderzoek.Text = "Type B" Then
                    lsNaderOnderzoek = "1"
                End If


                lsRecord = lsRecord & lsNaderOnderzoek & "|"
                lsRecord = lsRecord & lblEnriaID.Text & "|"

                ' In ADD mode the array grows by one and the new record goes at the new count;
                ' with a count of 3, the record goes into slot 4 and its node becomes "N1I4".
                If lsModus = "ADD" Then
                    'In de 0-index zit niets -> vanaf 1-Index gaan vullen!
                    giNrUitslBepZBE += 1
                    ReDim Preserve gsUitslBepZBE(giNrUitslBepZBE)
                    liIndexUitsluitingBeperking = giNrUitslBepZBE
                Else
                    ' In EDIT mode the tree is locked during editing, so the selected node is
                    ' still the one that was loaded.
                    lsNodeName = treeOverzicht.SelectedNode.Name
                    liIndexUitsluitingBeperking = CInt(lsNodeName.Substring(3))
                End If

                ' Record layout: "13", ID, type (0 = exclusion, 1 = limitation, 2 = ZBE), subject,
                ' reason, description, follow-up type, Enria ID, each ended by "|".
                ' LoadUitslBepZBEItem reads these back as GetField numbers 3 to 8.
                gsUitslBepZBE(liIndexUitsluitingBeperking) = "13|"
                gsUitslBepZBE(liIndexUitsluitingBeperking) &= lblIDRuimte.Text & "|"
                If optUitsluiting.Checked Then
                    gsUitslBepZBE(liIndexUitsluitingBeperking) &= "0|"
                ElseIf optBeperking.Checked Then
                    gsUitslBepZBE(liIndexUitsluitingBeperking) &= "1|"
                ElseIf optZBE.Checked Then 'Zone Buiten Expertise
                    gsUitslBepZBE(liIndexUitsluitingBeperking) &= "2|"
                Else
                    gsUitslBepZBE(liIndexUitsluitingBeperking) &= "|"
                End If
                ' "|" is stripped from user text so it cannot shift the field positions. Line
                ' breaks in the reason are stored as "##" and restored on load.
                gsUitslBepZBE(liIndexUitsluitingBeperking) &= txtBetreft.Text.Replace("|", "") & "|"
                gsUitslBepZBE(liIndexUitsluitingBeperking) &= txtReden.Text.Replace("|", "").Replace(vbCrLf, "##") & "|"
                gsUitslBepZBE(liIndexUitsluitingBeperking) &= txtOmschrijvingVoorkomen.Text.Replace("|", "") & "|"
                lsNaderOnderzoek = ""
                ' The stored follow-up code depends on the combo text; "0" and "1" load back as
                ' list entries 1 and 2, so the round trip relies on those entries reading "Type A"
                ' and "Type B".
                If cmbNaderOnderzoek.Text = "Type A" Then
                    lsNaderOnderzoek = "0"
                End If
                If cmbNaderOnderzoek.Text = "Type B" Then
                    lsNaderOnderzoek = "1"
                End If
                gsUitslBepZBE(liIndexUitsluitingBeperking) &= lsNaderOnderzoek & "|"
                gsUitslBepZBE(liIndexUitsluitingBeperking) &= lblEnriaID.Text & "|"
                ' Edit mode is left before the tree is changed, so the new node can be selected
                ' and the tree is enabled again.
                SetControlsChange(False, 1)
                lbChanged = True

                lsNaderOnderzoek = ""

                ' The variable is reused here for the node caption suffix, the translated type
                ' name in brackets.
                If optUitsluiting.Checked Then
                    lsNaderOnderzoek = "(" & TEKST(105) & ")"
                ElseIf optBeperking.Checked Then
                    lsNaderOnderzoek = "(" & TEKST(104) & ")"
                ElseIf optZBE.Checked Then
                    lsNaderOnderzoek = "(" & TEKST(103) & ")"
                End If

                If lsModus = "ADD" Then
                    treeOverzicht.Nodes("N0").Nodes.Add("N1I" & liIndexUitsluitingBeperking.ToString, Trim(txtBetreft.Text & " " & lsNaderOnderzoek))
                    Dim TFoundTreeNode() As TreeNode
                    ' Selecting the new node fires treeOverzicht_AfterSelect, which reloads the
                    ' fields from the record just stored.
                    TFoundTreeNode = treeOverzicht.Nodes.Find("N1I" & liIndexUitsluitingBeperking.ToString, True)

                    If TFoundTreeNode.Length > 0 Then
                        treeOverzicht.SelectedNode = TFoundTreeNode(0)
                        TFoundTreeNode(0).EnsureVisible()
                        TFoundTreeNode(0).Expand()
                    End If
                ElseIf lsModus = "EDIT" Then
                    Dim myNode As TreeNode = treeOverzicht.Nodes("N0").Nodes(lsNodeName)
                    myNode.Text = Trim(txtBetreft.Text & " " & lsNaderOnderzoek)
                End If

                lsModus = "EDIT"
            End If
        End If
    End Sub

    ''' <summary>
    ''' lbModus True means an edit is pending: Save and Cancel are enabled, and the tree, toolbar,
    ''' Add and Delete are disabled so the selection cannot change mid-edit.
    ''' </summary>
    Sub SetControlsChange(ByVal lbModus As Boolean, ByVal liTabActive As Short)
        'Laat gewenste wijzigingen controls toe in en buiten codematig geactiveerde events.
        Dim lbWaarde As Boolean

        ' While LoadUitslBepZBEItem fills fields, the TextChanged and CheckedChanged events it
        ' raises must not put the form into edit mode.
        If gbNietReageren Then Exit Sub

        If lbModus = False Then
            lbWaarde = True
        Else
            lbWaarde = False
        End If

        'Geassocieerd met een actieve alle tabbladen
        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus
        treeOverzicht.Enabled = lbWaarde
        ToolStrip1.Enabled = lbWaarde
        btnAdd.Enabled = lbWaarde
        btnDelete.Enabled = lbWaarde
    End Sub

    Private Sub Add_Click(sender As System.Object, e As System.EventArgs) Handles tstrpMnAdd.Click, btnAdd.Click
        lsModus = "ADD"
        ' The reload with -1 clears and disables the fields, so EnableVelden(True) has to follow
        ' it.
        LoadUitslBepZBEItem(-1)
        EnableVelden(True)
        lblItemName.Text = TEKST(31) & " " 'Item
        txtBetreft.Focus()
        ' Called last, because Focus and the field clearing above run while no edit is pending
        ' yet.
        SetControlsChange(True, 1)
    End Sub

    Private Sub Delete_Click(sender As System.Object, e As System.EventArgs) Handles tstrpMnDelete.Click, btnDelete.Click
        Dim lsNodeName As String

        lsNodeName = ""

        ' Swallows the error when no node is selected; lsNodeName then stays "" and nothing is
        ' deleted.
        On Error Resume Next

        lsNodeName = treeOverzicht.SelectedNode.Name

        On Error GoTo 0

        ' Only record nodes can be deleted, never the root "N0". The default button of the
        ' confirmation is No.
        If lsNodeName.StartsWith("N1I") = True Then
            If MsgBox(TEKST(34) & " '" & treeOverzicht.SelectedNode.Text & "' " & TEKST(35), vbQuestion + vbYesNo + vbDefaultButton2, gsSoftwareNaam) = vbNo Then Exit Sub
            Dim liIndexUitsluitingBeperking As Integer = CInt(lsNodeName.Substring(3))
            ' The slot is only blanked, not removed, so the other nodes keep their "N1I" index
            ' names until compaction on close.
            gsUitslBepZBE(liIndexUitsluitingBeperking) = ""
            treeOverzicht.SelectedNode.Remove()
            lbChanged = True
            lbVerwijderd = True
        End If
    End Sub

    Public Sub treeOverzicht_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeOverzicht.AfterSelect
        '----- Check op de gekozen selectie  -----
        Dim lsNodeName As String = ""

        On Error Resume Next
        lsNodeName = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Selecting the root jumps to its first record, which raises this event again for that
        ' child; with no records, the fields are cleared and disabled.
        If lsNodeName = "N0" Then
            If treeOverzicht.Nodes(0).Nodes.Count >= 1 Then
                Dim TFoundTreeNode As TreeNode
                TFoundTreeNode = treeOverzicht.Nodes(0).Nodes(0)
                treeOverzicht.SelectedNode = TFoundTreeNode
                TFoundTreeNode.EnsureVisible()
                TFoundTreeNode.Expand()
            Else
                LoadUitslBepZBEItem(-1)
            End If
            Exit Sub
        End If

        If lsNodeName.StartsWith("N1I") = True Then
            Dim liIndexUitsluitingBeperking As Integer = CInt(lsNodeName.Substring(3))
            LoadUitslBepZBEItem(liIndexUitsluitingBeperking)
        End If
    End Sub

    Private Sub textbox_GotFocus(sender As Object, e As System.EventArgs) Handles txtOmschrijvingVoorkomen.GotFocus, txtReden.GotFocus, txtBetreft.GotFocus, cmbNaderOnderzoek.GotFocus
        ShowKeyboard("")
    End Sub

    Private Sub textbox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOmschrijvingVoorkomen.KeyPress, txtReden.KeyPress, txtBetreft.KeyPress, cmbNaderOnderzoek.KeyPress
        ' "|" is the field separator and "#" would make "##" in a reason be read back as a line
        ' break, so both keys are blocked. Every key is blocked in the combo, so a value can only
        ' be picked from the list.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then e.Handled = True
        If sender.Name.ToLower = "cmbnaderonderzoek" Then e.Handled = True
    End Sub

    Private Sub txtTitel_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBetreft.KeyUp
        Dim ltxb As TextBox
        ltxb = sender

        If ltxb.Name.ToLower = "txtbetreft" Then
            ' Keeps the item caption in step with the subject while typing.
            lblItemName.Text = TEKST(31) & " " & txtBetreft.Text 'Item
        End If
    End Sub

    Private Sub textbox_LostFocus(sender As Object, e As System.EventArgs) Handles txtOmschrijvingVoorkomen.LostFocus, txtReden.LostFocus, txtBetreft.LostFocus, cmbNaderOnderzoek.LostFocus
        HideKeyboard("")
    End Sub

    Private Sub textbox_TextChanged(sender As Object, e As System.EventArgs) Handles txtOmschrijvingVoorkomen.TextChanged, txtReden.TextChanged, txtBetreft.TextChanged, cmbNaderOnderzoek.TextChanged
        SetControlsChange(True, 1)
    End Sub

    ''' <summary>
    ''' Index &gt; 0 fills the fields from that record, -1 clears and disables them, and 0 only
    ''' clears them.
    ''' </summary>
    Sub LoadUitslBepZBEItem(ByVal liIndexUitslBepZBERecord As Integer)
        ' Set before any field is touched and reset at the end, so the changes made here do not
        ' trigger SetControlsChange.
        gbNietReageren = True

        lblItemName.Text = ""

        optUitsluiting.Checked = False
        optBeperking.Checked = False
        optZBE.Checked = False
        txtBetreft.Text = ""
        txtReden.Text = ""
        txtOmschrijvingVoorkomen.Text = ""
        cmbNaderOnderzoek.Text = ""
        cmbNaderOnderzoek.SelectedIndex = -1
        lblEnriaID.Text = ""

        If liIndexUitslBepZBERecord > 0 Then
            ' The caption uses field 4, the subject, the same text as txtBetreft.
            lblItemName.Text = TEKST(31) & " " & GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 4) 'Item
            'Velden
            If GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 3) = "0" Then
                optUitsluiting.Checked = True
            ElseIf GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 3) = "1" Then
                optBeperking.Checked = True
            ElseIf GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 3) = "2" Then
                optZBE.Checked = True
            End If
            txtBetreft.Text = GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 4)
            txtReden.Text = GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 5).Replace("##", vbCrLf)
            txtOmschrijvingVoorkomen.Text = GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 6)
            ' Any other code, including an empty one, leaves the combo with no selection.
            Select Case GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 7)
                Case "0"
                    cmbNaderOnderzoek.SelectedIndex = 1
                Case "1"
                    cmbNaderOnderzoek.SelectedIndex = 2
            End Select
            lblEnriaID.Text = GetField(gsUitslBepZBE(liIndexUitslBepZBERecord), 8)
        ElseIf liIndexUitslBepZBERecord = -1 Then
            EnableVelden(False)
        End If

        gbNietReageren = False
    End Sub

    Sub EnableVelden(ByVal lbModus As Boolean)
        lblItemName.Enabled = lbModus
        lblType.Enabled = lbModus
        optBeperking.Enabled = lbModus
        optUitsluiting.Enabled = lbModus
        optZBE.Enabled = lbModus
        lblBetreft.Enabled = lbModus
        txtBetreft.Enabled = lbModus
        lblReden.Enabled = lbModus
        txtReden.Enabled = lbModus
        lblOmschrijvingVoorkomen.Enabled = lbModus
        txtOmschrijvingVoorkomen.Enabled = lbModus
        lblNaderOnderzoek.Enabled = lbModus
        cmbNaderOnderzoek.Enabled = lbModus
        lblEnriaID.Enabled = lbModus
    End Sub

    Private Sub tstrpClose_Click(sender As Object, e As EventArgs) Handles tstrpClose.Click
        Me.Close()
    End Sub

    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles optUitsluiting.CheckedChanged, optZBE.CheckedChanged, optBeperking.CheckedChanged
        ' Fires for both the option being cleared and the one being set, and also when code sets
        ' Checked while gbNietReageren is off.
        SetControlsChange(True, 1)
    End Sub
#End Region

End Class

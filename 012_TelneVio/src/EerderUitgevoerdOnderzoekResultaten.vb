''' <summary>
''' Edits the list of earlier investigation results, kept as pipe-delimited records in
''' lstRecordsEerderOndResultatenShadow, while treeOverzicht shows one child node per record under
''' the root node "N0". Each child node's key is "N1I" plus the record's index in that shadow list.
''' Selecting a node loads that record into the detail controls through LoadResultsInventory, and
''' saving writes the controls back to the same index or appends a new record. SetControlsChange
''' switches between browsing, where the tree and add/delete are usable, and editing, where only
''' save and cancel are usable. Any change to text, options or asbestos entries starts editing,
''' while gbNietReageren stops LoadResultsInventory's own control updates from doing so.
''' </summary>
Public Class EerderUitgevoerdOnderzoekResultaten
    Dim lbStartup As Boolean = True
    Dim lsModus As String = "EDIT"
    ''' <summary>
    ''' Set after any save or delete; on close it makes FormClosing notify frmInspectie, and
    ''' tstrpClose marks lblCloseMethode with "SAVE".
    ''' </summary>
    Dim lbChanged As Boolean = False
    Dim lbVerwijderd As Boolean = False
    ''' <summary>
    ''' Stays -1 unless the caller sets StartupScreenIndex; at -1, Load sizes and centres the form
    ''' on the primary screen.
    ''' </summary>
    Dim liStartupScreenIndex As Integer = -1

    ''' <summary>
    ''' Write-only; must be set before the form loads to have any effect on sizing.
    ''' </summary>
    Public WriteOnly Property StartupScreenIndex() As Integer
        Set(value As Integer)
            liStartupScreenIndex = value
        End Set
    End Property

    Private Sub EerderUitgevoerdOnderzoekResultaten_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An enabled save button means an edit is still pending, so the close is refused until the
        ' user saves or cancels.
        If btnOpslaan.Enabled Then e.Cancel = True : Exit Sub
        If lbChanged Then frmInspectie.SetControlsProjectChange(True, 0)
    End Sub

    Private Sub EerderUitgevoerdOnderzoekResultaten_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Me.Icon = frmHoofdmenu.Icon

        '**************************************************************************************************
        '*** VORM LADEN MET JUISTE TEKSTEN
        '**************************************************************************************************

        Me.Text = TEKST(3457)
        btnOpslaan.Text = TEKST(39)
        btnCancel.Text = TEKST(7)
        lblHechtgebonden.Text = TEKST(3458)
        btnAdd.Text = TEKST(46)
        tabpageInventarisatieGegevens.Text = TEKST(47)
        lblSize.Text = TEKST(3459)
        optHechtgebondenNee.Text = TEKST(3460)
        optHechtgebondenJa.Text = TEKST(3461)
        optHechtgebondenOnbekend.Text = TEKST(3462)
        lblEUORMaterial.Text = TEKST(3463)
        lblRemarks.Text = TEKST(3464)
        lblDescription.Text = TEKST(3465)
        lblAsbestos.Text = TEKST(3466)
        btnDelete.Text = TEKST(508)
        tstrpClose.Text = TEKST(52)
        tstrpMnAdd.Text = TEKST(53)
        tstrpMnAdd.ToolTipText = TEKST(53)
        tstrpMnDelete.Text = TEKST(54)
        tstrpMnDelete.ToolTipText = TEKST(54)
        btnAsbestosAdd.Text = TEKST(3475)
        btnAsbestosDelete.Text = TEKSTEN(3476)
        lblEUORBevestiging.Text = TEKST(4250)
        lblEUORRisicoklasse.Text = TEKST(4251)

        '**************************************************************************************************
        '*** SCHERM POSITIE OM UITLIJNING ZORGEN
        '**************************************************************************************************

        Dim lsizeScherm As Drawing.Rectangle
        ' With a startup screen index supplied, Load leaves the size and position as they are.
        If liStartupScreenIndex > -1 Then
        Else
            lsizeScherm = Screen.PrimaryScreen.Bounds
            ' The form takes 80% of each dimension of the primary screen, e.g. 1920x1080 gives
            ' 1536x864.
            Me.Width = lsizeScherm.Width * 0.8
            Me.Height = lsizeScherm.Height * 0.8
            ' Centres the form: the leftover space is split evenly, e.g. (1920-1536)/2 = 192 and
            ' (1080-864)/2 = 108.
            Me.Location = New Drawing.Point((lsizeScherm.Width - lsizeScherm.Width * 0.8) / 2, (lsizeScherm.Height - lsizeScherm.Height * 0.8) / 2)
        End If

        '**************************************************************************************************
        '*** VORMREFERENTIE OPSLAAN
        '**************************************************************************************************

        gvFormCallFormerInvestigationsResultsTemp = Me

        SplitContainer1.Panel1MinSize = 260
        SplitContainer1.SplitterDistance = 350

        '**************************************************************************************************
        '*** TABCONTROLS AANPASSEN AAN BESCHIKBARE RUIMTE
        '**************************************************************************************************

        Dim lsNode As String
        With tabInventarisatie
            .Left = 5
            .Top = 42
            ' Starting at Top 42, this height makes the tab control end 21 pixels above the save
            ' button.
            .Height = btnOpslaan.Top - 63
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
            .Width = SplitContainer1.Panel2.Width - 20
            .Visible = True
        End With

        '**************************************************************************************************
        '*** EIGENSCHAPPEN VAN EERDER UITGEVOERD ONDERZOEK INVULLEN
        '**************************************************************************************************

        lsNode = ""
        ' SelectedNode can be Nothing on first load; the error is ignored and lsNode stays "".
        On Error Resume Next
        lsNode = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' With nothing selected and no records in the tree, the detail fields are cleared and
        ' disabled.
        If lsNode = "" And treeOverzicht.Nodes(0).Nodes.Count = 0 Then
            LoadResultsInventory(-1)
        End If

        frmHoofdmenu.FillComboLijst(cmbDescription, "EerderOnderzoekResultatenOmschrijving.dat", -1)
        frmHoofdmenu.FillComboLijst(cmbEUORMaterial, "EerderOnderzoekResultatenMateriaal.dat", -1)
        frmHoofdmenu.FillComboLijst(cmbEUORBevestiging, "EerderOnderzoekResultatenBevestiging.dat", -1)
        frmHoofdmenu.FillComboLijst(cmbEUORRisicoklasse, "EerderOnderzoekResultatenRisicoklasse.dat", -1)

        ' Starts empty, so the label reads "SAVE" only when tstrpClose closes the form after a
        ' change.
        lblCloseMethode.Text = ""

    End Sub

    Private Sub btnQuit_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

        ' Cancelling a new record needs no confirmation; cancelling an edit of an existing record
        ' asks first.
        If lsModus = "ADD" Then
            lsModus = "EDIT"
        Else
            If MsgBox(TEKST(259), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
        End If

        Dim lsNode As String = "N0"
        If treeOverzicht.SelectedNode IsNot Nothing Then lsNode = treeOverzicht.SelectedNode.Name
        Dim liNode As Integer
        ' Node keys are "N1I" followed by the shadow-list index, so "N1I5" gives 5; the root "N0"
        ' maps to -1, which clears and disables the fields.
        If lsNode = "N0" Then liNode = -1 Else liNode = lsNode.Substring(3)

        LoadResultsInventory(liNode)

        ' Leaving edit mode re-enables the tree and the add/delete controls.
        SetControlsChange(False, 1)

    End Sub

    Private Sub btnOpslaan_Click(sender As System.Object, e As System.EventArgs) Handles btnOpslaan.Click

        ' Description and material are always required, whatever the colour settings.
        If cmbDescription.Text.Trim = "" Then
            MsgBox(TEKST(3452), MsgBoxStyle.Information, gsSoftwareNaam)
            If cmbDescription.CanFocus Then cmbDescription.Focus()
            Exit Sub
        End If

        If cmbEUORMaterial.Text.Trim = "" Then
            MsgBox(TEKST(3453), MsgBoxStyle.Information, gsSoftwareNaam)
            If cmbEUORMaterial.CanFocus Then cmbEUORMaterial.Focus()
            Exit Sub
        End If

        Dim livolgnummerShadow As Integer
        Dim lsNode As String
        Dim lama() As System.Windows.Forms.TreeNode

        '****VERPLICHT VELD
        Dim lkleurVerplicht As New Color

        ' A control counts as mandatory when its BackColor equals this colour. The colour comes
        ' from the setting for the current mode, falls back to the built-in value when conversion
        ' fails, and a setting of "16777215" clears it.
        If gbModusVoorbereiding Then
            lkleurVerplicht = Color.FromArgb(-10281)
            Try
                lkleurVerplicht = Color.FromArgb(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)
            Catch ex As Exception
            End Try
            If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then lkleurVerplicht = Nothing
        Else
            lkleurVerplicht = Color.FromArgb(-10281)
            Try
                lkleurVerplicht = Color.FromArgb(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)
            Catch ex As Exception
            End Try
            If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then lkleurVerplicht = Nothing
        End If

        If Not IsNothing(lkleurVerplicht) Then
            ' Each check applies only to a control that is visible and painted in the mandatory
            ' colour, and stops the save at the first empty one.
            If lstAsbestos.Visible AndAlso lstAsbestos.BackColor = lkleurVerplicht Then
                If lstAsbestos.Items.Count < 1 Then
                    MsgBox(TEKST(3472), MsgBoxStyle.Information, gsSoftwareNaam)
                    Exit Sub
                End If
            End If
            If txtSize.Visible AndAlso txtSize.BackColor = lkleurVerplicht Then
                If txtSize.Text.Trim = "" Then
                    MsgBox(TEKST(3473), MsgBoxStyle.Information, gsSoftwareNaam)
                    If txtSize.CanFocus Then txtSize.Focus()
                    Exit Sub
                End If
            End If
            If txtRemarks.Visible AndAlso txtRemarks.BackColor = lkleurVerplicht Then
                If txtRemarks.Text.Trim = "" Then
                    MsgBox(TEKST(3474), MsgBoxStyle.Information, gsSoftwareNaam)
                    If txtRemarks.CanFocus Then txtRemarks.Focus()
                    Exit Sub
                End If
            End If
            If cmbEUORBevestiging.Visible AndAlso cmbEUORBevestiging.BackColor = lkleurVerplicht Then
                If cmbEUORBevestiging.Text.Trim = "" Then
                    MsgBox(TEKST(4248), MsgBoxStyle.Information, gsSoftwareNaam)
                    If cmbEUORBevestiging.CanFocus Then cmbEUORBevestiging.Focus()
                    Exit Sub
                End If
            End If
            If cmbEUORRisicoklasse.Visible AndAlso cmbEUORRisicoklasse.BackColor = lkleurVerplicht Then
                If cmbEUORRisicoklasse.Text.Trim = "" Then
                    MsgBox(TEKST(4249), MsgBoxStyle.Information, gsSoftwareNaam)
                    If cmbEUORRisicoklasse.CanFocus Then cmbEUORRisicoklasse.Focus()
                    Exit Sub
                End If
            End If
        End If

        Dim lsRecord As String

        ' Fields are 1-based for GetField: 1 is "62", 2 description, 3 material, 4 asbestos
        ' entries, 5 bonded-option text, 6 size, 7 remarks, 8 lblEerderOnderzoekID, 9
        ' confirmation, 10 risk class.
        lsRecord = "62|"
        lsRecord += cmbDescription.Text & "|"
        lsRecord += cmbEUORMaterial.Text & "|"
        Dim lsAsbestos As String = ""
        If lstAsbestos.Items.Count > 0 Then
            ' Each entry is followed by "##", e.g. items A and B give "A##B##", which
            ' LoadResultsInventory splits back into list items.
            For lix As Integer = 1 To lstAsbestos.Items.Count
                lsAsbestos += lstAsbestos.Items(lix - 1).ToString & "##"
            Next
        End If
        lsRecord += lsAsbestos & "|"

        If optHechtgebondenJa.Checked Then
            ' The bonded state is stored as the option's caption, and LoadResultsInventory matches
            ' it against the captions again, ignoring case.
            lsRecord += optHechtgebondenJa.Text & "|"
        ElseIf optHechtgebondenNee.Checked Then
            lsRecord += optHechtgebondenNee.Text & "|"
        Else
            lsRecord += optHechtgebondenOnbekend.Text & "|"
        End If
        lsRecord += txtSize.Text & "|"
        ' LoadResultsInventory turns "##" in field 7 back into line breaks.
        lsRecord += ResolveCarigeReturns(txtRemarks.Text) & "|"

        lsRecord += lblEerderOnderzoekID.Text & "|"
        lsRecord += cmbEUORBevestiging.Text & "|"
        lsRecord += cmbEUORRisicoklasse.Text & "|"

        If lsModus = "ADD" Then
            ' A new record is appended, and its index becomes the node key: with 3 records already
            ' present, it gets index 3 and node "N1I3".
            lstRecordsEerderOndResultatenShadow.Items.Add(lsRecord)
            livolgnummerShadow = lstRecordsEerderOndResultatenShadow.Items.Count - 1
        Else
            lsNode = treeOverzicht.SelectedNode.Name
            ' In EDIT mode the record at the shadow list's SelectedIndex is replaced;
            ' treeOverzicht_AfterSelect keeps that index in step with the selected node.
            lstRecordsEerderOndResultatenShadow.Items(lstRecordsEerderOndResultatenShadow.SelectedIndex) = lsRecord
            livolgnummerShadow = lstRecordsEerderOndResultatenShadow.SelectedIndex
        End If
        SetControlsChange(False, 1)
        lbChanged = True

        ' The record is already stored at this point, so a failure while updating the tree is
        ' ignored.
        Try
            If lsModus = "ADD" Then
                treeOverzicht.Nodes("N0").Nodes.Add("N1I" & livolgnummerShadow.ToString, Trim(cmbDescription.Text))
                lama = treeOverzicht.Nodes.Find("N1I" & livolgnummerShadow.ToString, True)
                If lama.Length > 0 Then treeOverzicht.SelectedNode = lama(0) : lama(0).EnsureVisible() : lama(0).Expand()
            ElseIf lsModus = "EDIT" Then
                With treeOverzicht.Nodes("N0").Nodes(lsNode)
                    .Text = Trim(cmbDescription.Text)
                End With
            End If
        Catch ex As Exception
        End Try

        ' Once saved, a new record is treated as the selected one for any later save or cancel.
        lsModus = "EDIT"

    End Sub

    ''' <summary>
    ''' lbModus True means editing: save and cancel are enabled, and the tree, toolstrip, add and
    ''' delete are locked so the selection cannot change mid-edit.
    ''' </summary>
    Sub SetControlsChange(ByVal lbModus As Boolean, ByVal liTabActive As Short)

        ' Nothing changes while LoadResultsInventory is filling controls, so loading a record does
        ' not enter edit mode.
        If gbNietReageren Then Exit Sub

        If lbModus Then
        Else
        End If

        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus

        treeOverzicht.Enabled = Not lbModus
        ToolStrip1.Enabled = Not lbModus
        btnAdd.Enabled = Not lbModus
        btnDelete.Enabled = Not lbModus

        Select Case liTabActive

            Case 1

            Case Else

        End Select

    End Sub

    Private Sub Add_Click(sender As Object, e As System.EventArgs) Handles tstrpMnAdd.Click, btnAdd.Click
        ' LoadResultsInventory(-1) clears the fields and disables them, so EnableVelden must run
        ' after it to make them editable.
        lsModus = "ADD"
        LoadResultsInventory(-1)
        EnableVelden(True)
        lblItemName.Text = TEKST(31) & " "
        If cmbDescription.CanFocus Then cmbDescription.Focus()
        SetControlsChange(True, 1)
    End Sub

    Private Sub Delete_Click(sender As Object, e As System.EventArgs) Handles tstrpMnDelete.Click, btnDelete.Click

        Dim lsNode As String = ""

        On Error Resume Next
        lsNode = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Only record nodes can be deleted; the root "N0" is skipped.
        If lsNode.StartsWith("N1I") Then
            If MsgBox(TEKST(34) & " '" & treeOverzicht.SelectedNode.Text & "' " & TEKST(35), MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim liIndexInList As Integer = lsNode.Substring(3)

            ' The entry is blanked instead of removed, so indexes in other nodes' keys, such as
            ' "N1I5", still point to the right records.
            lstRecordsEerderOndResultatenShadow.Items(liIndexInList) = ""
            treeOverzicht.SelectedNode.Remove()

            lbChanged = True
            lbVerwijderd = True

        End If

    End Sub

    Sub treeOverzicht_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles treeOverzicht.AfterSelect

        Dim lsNode As String = ""
        On Error Resume Next
        lsNode = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Choosing the root opens its first record by selecting that child, which raises
        ' AfterSelect again for the child.
        If lsNode = "N0" Then
            If treeOverzicht.Nodes(0).Nodes.Count < 1 Then
                LoadResultsInventory(-1)
            Else
                Dim lsNodechild As TreeNode = treeOverzicht.Nodes(0).Nodes(0)
                treeOverzicht.SelectedNode = lsNodechild
                lsNodechild.EnsureVisible()
                lsNodechild.Expand()
            End If
        ElseIf lsNode.StartsWith("N1I") Then
            Dim liIndexInList As Integer = lsNode.Substring(3)
            ' The save in EDIT mode writes back to this SelectedIndex.
            lstRecordsEerderOndResultatenShadow.SelectedIndex = liIndexInList
            LoadResultsInventory(liIndexInList)
        End If

    End Sub

    Private Sub textbox_GotFocus(sender As Object, e As System.EventArgs) Handles txtSize.GotFocus, cmbDescription.GotFocus, txtRemarks.GotFocus, cmbEUORMaterial.GotFocus, cmbEUORRisicoklasse.GotFocus, cmbEUORBevestiging.GotFocus

        ShowKeyboard("")

    End Sub

    Private Sub textbox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSize.KeyPress, cmbDescription.KeyPress, txtRemarks.KeyPress, cmbEUORMaterial.KeyPress, cmbEUORRisicoklasse.KeyPress, cmbEUORBevestiging.KeyPress

        ' "|" separates record fields and "##" separates entries and lines, so both characters are
        ' blocked while typing.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then e.Handled = True

    End Sub

    Private Sub cmbDescription_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbDescription.KeyUp

        Dim lComboBox As ComboBox = DirectCast(sender, ComboBox)
        ' The handler is wired only to cmbDescription, so the name test always matches, and the
        ' header label follows the description as it is typed.
        If lComboBox.Name.ToLower = "cmbDescription".ToLower Then lblItemName.Text = TEKST(31) & " " & cmbDescription.Text

    End Sub

    Private Sub textbox_LostFocus(sender As Object, e As System.EventArgs) Handles txtSize.LostFocus, cmbDescription.LostFocus, txtRemarks.LostFocus, cmbEUORMaterial.LostFocus, cmbEUORRisicoklasse.LostFocus, cmbEUORBevestiging.LostFocus

        ' Pairs with ShowKeyboard on GotFocus for the same controls.
        HideKeyboard("")

    End Sub

    Private Sub cmbDescription_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbDescription.SelectedValueChanged

        Dim lComboBox As ComboBox = DirectCast(sender, ComboBox)
        If lComboBox.Name.ToLower = "cmbDescription".ToLower Then lblItemName.Text = TEKST(31) & " " & cmbDescription.Text

    End Sub

    Private Sub textbox_TextChanged(sender As Object, e As System.EventArgs) Handles txtSize.TextChanged, txtRemarks.TextChanged, cmbDescription.TextChanged, cmbEUORMaterial.TextChanged, cmbEUORRisicoklasse.TextChanged, cmbEUORBevestiging.TextChanged

        Dim lbFound As Boolean = False

        Try
            Dim ltextBox As TextBox = Nothing
            ' The cast fails for the combo boxes, leaving lbFound False, so the combo branch below
            ' handles them.
            ltextBox = DirectCast(sender, TextBox)
            Dim lsBuffer As String = ltextBox.Text
            ' Catches "|" and "#" that arrive by paste or code, which KeyPress does not block;
            ' e.g. "a|b#c" becomes "abc" with the caret at the end, and the re-raised event finds
            ' nothing more to strip.
            If lsBuffer.IndexOf("|") > -1 Or lsBuffer.IndexOf("#") > -1 Then
                Try
                    lsBuffer = lsBuffer.Replace("|", "")
                    lsBuffer = lsBuffer.Replace("#", "")
                    ltextBox.Text = lsBuffer
                    ltextBox.SelectionStart = ltextBox.Text.Length
                Catch ex As Exception
                End Try
            End If
            lbFound = True
        Catch ex As Exception
        End Try

        If Not lbFound Then
            Try
                Dim lcombobox As ComboBox = Nothing
                lcombobox = DirectCast(sender, ComboBox)
                Dim lsBuffer As String = lcombobox.Text
                If lsBuffer.IndexOf("|") > -1 Or lsBuffer.IndexOf("#") > -1 Then
                    Try
                        lsBuffer = lsBuffer.Replace("|", "")
                        lsBuffer = lsBuffer.Replace("#", "")
                        lcombobox.Text = lsBuffer
                        lcombobox.SelectionStart = lcombobox.Text.Length
                    Catch ex As Exception
                    End Try
                End If
                lbFound = True
            Catch ex As Exception
            End Try
        End If

        ' Any text change enters edit mode, unless gbNietReageren is set during loading.
        SetControlsChange(True, 1)

    End Sub

    Sub LoadResultsInventory(ByVal liIndexInShadowList As Integer)

        ' Suppresses SetControlsChange while the Text and Checked assignments below raise their
        ' change events; it is reset at the end.
        gbNietReageren = True

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        lblItemName.Text = ""
        optHechtgebondenJa.Checked = False
        optHechtgebondenNee.Checked = False
        optHechtgebondenOnbekend.Checked = True
        cmbDescription.Text = ""
        cmbEUORMaterial.Text = ""
        txtSize.Text = ""
        lstAsbestos.Items.Clear()
        btnAsbestosDelete.Enabled = False
        txtRemarks.Text = ""
        lblUniekeID.Text = ""
        cmbEUORBevestiging.Text = ""
        cmbEUORRisicoklasse.Text = ""

        ' -1 also disables the fields; other negative values only clear them.
        If liIndexInShadowList < 0 Then
            If liIndexInShadowList = -1 Then EnableVelden(False)
        Else
            Dim lrecord As String = lstRecordsEerderOndResultatenShadow.Items(liIndexInShadowList)
            lblItemName.Text = TEKST(31) & " " & GetField(lrecord, 2)
            cmbDescription.Text = GetField(lrecord, 2)
            cmbEUORMaterial.Text = GetField(lrecord, 3)
            Dim lsAsbestos As String = GetField(lrecord, 4)
            Dim lix As Integer = 0
            If lsAsbestos <> "" Then
                ' "A##B##" becomes "A|B|"; GetField then yields "A" and "B", and the loop ends at
                ' the first empty field.
                lsAsbestos = lsAsbestos.Replace("##", "|")
                lix = 0
                Do
                    lix += 1
                    Dim lsvalue As String = gsRALVORIAAlgemeen.GetField(lsAsbestos, lix)
                    If lsvalue = "" Then Exit Do
                    lstAsbestos.Items.Add(lsvalue)
                Loop
            End If
            lsAsbestos = GetField(lrecord, 5)
            ' A stored caption that matches neither Ja nor Nee, ignoring case, falls back to
            ' Onbekend.
            If lsAsbestos.ToLower = optHechtgebondenJa.Text.ToLower Then
                optHechtgebondenJa.Checked = True
            ElseIf lsAsbestos.ToLower = optHechtgebondenNee.Text.ToLower Then
                optHechtgebondenNee.Checked = True
            Else
                optHechtgebondenOnbekend.Checked = True
            End If
            txtSize.Text = GetField(lrecord, 6)
            txtRemarks.Text = GetField(lrecord, 7).Replace("##", vbNewLine)

            ' Field 8 holds the text of lblEerderOnderzoekID and is not read back here.
            cmbEUORBevestiging.Text = GetField(lrecord, 9)
            cmbEUORRisicoklasse.Text = GetField(lrecord, 10)

        End If

        gbNietReageren = False

        Cursor.Current = Cursors.Default
        Application.DoEvents()

    End Sub

    Sub EnableVelden(ByVal lbModus As Boolean)

        lblItemName.Enabled = lbModus
        lblHechtgebonden.Enabled = lbModus
        optHechtgebondenOnbekend.Enabled = lbModus
        optHechtgebondenNee.Enabled = lbModus
        optHechtgebondenJa.Enabled = lbModus
        lblEUORMaterial.Enabled = lbModus
        cmbEUORMaterial.Enabled = lbModus
        lblDescription.Enabled = lbModus
        cmbDescription.Enabled = lbModus
        lblRemarks.Enabled = lbModus
        txtRemarks.Enabled = lbModus
        btnStandaardtekstenRemarks.Enabled = lbModus
        lblSize.Enabled = lbModus
        txtSize.Enabled = lbModus
        lblEerderOnderzoekID.Enabled = lbModus
        lstAsbestos.Enabled = lbModus
        lblAsbestos.Enabled = lbModus
        lblEUORBevestiging.Enabled = lbModus
        lblEUORRisicoklasse.Enabled = lbModus
        cmbEUORBevestiging.Enabled = lbModus
        cmbEUORRisicoklasse.Enabled = lbModus
        btnAsbestosAdd.Enabled = lbModus
        ' The asbestos delete button is enabled only when an entry is selected.
        btnAsbestosDelete.Enabled = lbModus
        If lbModus Then
            If lstAsbestos.SelectedIndex = -1 Then
                btnAsbestosDelete.Enabled = False
            End If
        End If

    End Sub

    Private Sub tstrpClose_Click(sender As System.Object, e As System.EventArgs) Handles tstrpClose.Click
        ' Me.Close still goes through FormClosing, which refuses while an edit is pending.
        If lbChanged Then lblCloseMethode.Text = "SAVE"
        Me.Close()
    End Sub

    Private Sub opt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optHechtgebondenJa.CheckedChanged, optHechtgebondenNee.CheckedChanged, optHechtgebondenOnbekend.CheckedChanged
        ' Raised for both the option being cleared and the one being checked; during loading it is
        ' suppressed by gbNietReageren.
        SetControlsChange(True, 1)
    End Sub

    Private Sub btnStandaardtekstenRemarks_Click(sender As System.Object, e As System.EventArgs) Handles btnStandaardtekstenRemarks.Click

        Dim lButtonCalling As Button = DirectCast(sender, Button)
        Dim lsFiletype As String = ""
        Dim lsCategory As String = ""
        Dim lbAllowChosenFromList As Boolean
        Dim ltextbox As TextBox = Nothing

        ' Only the remarks button is recognised; for any other sender lsCategory stays "" and
        ' nothing opens.
        If lButtonCalling.Name.ToLower = "btnStandaardtekstenRemarks".ToLower Then
            lsCategory = TEKST(3456)
            lbAllowChosenFromList = True
            lsFiletype = "*.EOR"
            ltextbox = txtRemarks
        End If

        If lsCategory = "" Then Exit Sub

        Dim lInvoerGroot As New InvoerGroot
        With lInvoerGroot
            .Text = TEKST(2917) & ": '" & lsCategory & "'"
            .Icon = frmHoofdmenu.Icon
            General_2017.SetSplitterInvoerGroot(lInvoerGroot)

            .lblStandaardTeksten.Enabled = False
            .filStandaardTeksten.Enabled = False

            If lbAllowChosenFromList Then
                ' Standard texts are the *.EOR files in the folder that contains
                ' gsDirConfigCentraal, not in subfolders.
                Dim lsDirectoryOfFilesStandard As String = IO.Path.GetDirectoryName(gsDirConfigCentraal)
                Dim di As New IO.DirectoryInfo(lsDirectoryOfFilesStandard)
                Dim aryFiles As IO.FileInfo() = di.GetFiles(lsFiletype, IO.SearchOption.TopDirectoryOnly)
                With .filStandaardTeksten
                    .Items.Clear()
                    If aryFiles.Length > 0 Then
                        For lix As Integer = 1 To aryFiles.Length
                            .Items.Add(aryFiles(lix - 1).Name)
                        Next
                    End If
                End With
                ' The file list is enabled only when at least one file was found.
                If .filStandaardTeksten.Items.Count > 0 Then
                    .lblStandaardTeksten.Enabled = True
                    .filStandaardTeksten.Enabled = True
                End If
            End If

            .txtGroot.Text = ltextbox.Text
            .txtGroot.SelectionStart = 0
            .txtGroot.SelectionLength = 0
            .ShowDialog()
            ' The edited text is copied back only when the dialog leaves cmdOK disabled; otherwise
            ' txtRemarks is unchanged. Setting it raises TextChanged, which enters edit mode.
            If .cmdOK.Enabled = False Then ltextbox.Text = Trim(.txtGroot.Text)
            General_2017.SaveSplitterInvoerGroot(lInvoerGroot)
        End With
        ' The dialog is disposed after its splitter position is saved.
        lInvoerGroot.Dispose()
    End Sub

    Private Sub lstAsbestos_DoubleClick(sender As Object, e As System.EventArgs) Handles lstAsbestos.DoubleClick

        Dim lsender As New Button()
        ' This name is neither the add nor the delete button's name, so btnAsbestos_Click exits
        ' when nothing is selected and otherwise opens the add prompt.
        lsender.Name = "btnLaboratoriaEdit"
        btnAsbestos_Click(lsender, e)

    End Sub

    Private Sub lstAsbestos_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstAsbestos.SelectedIndexChanged

        ' Keeps the delete button in step with the selection, because delete removes the selected
        ' entry.
        If lstAsbestos.SelectedIndex > -1 Then
            btnAsbestosDelete.Enabled = True
        Else
            btnAsbestosDelete.Enabled = False
        End If

    End Sub

    Private Sub btnAsbestos_Click(sender As System.Object, e As System.EventArgs) Handles btnAsbestosAdd.Click, btnAsbestosDelete.Click

        Dim ltelknop As Button = DirectCast(sender, Button)

        ' Stops only a caller other than the two buttons when no entry is selected.
        If ltelknop.Name <> "btnAsbestosDelete" And ltelknop.Name <> "btnAsbestosAdd" And lstAsbestos.SelectedIndex < 0 Then Exit Sub

        If ltelknop.Name = "btnAsbestosDelete" Then
            Dim liIndex As Integer = lstAsbestos.SelectedIndex
            ' The delete button is enabled only while an entry is selected, so liIndex is not -1
            ' here.
            lstAsbestos.Items.RemoveAt(liIndex)
            SetControlsChange(True, 1)
            If lstAsbestos.CanFocus Then lstAsbestos.Focus()
        Else
            ' Asks for one asbestos entry from a pick list; an empty answer means cancel and
            ' changes nothing.
            Dim ldOntvangen As String = RALVORIAInputboxKeuzelijst(TEKST(3470), TEKST(3471), "", "EerderOnderzoekResultatenKeuzelijst.dat", "", 50)
            If ldOntvangen = "" Then Exit Sub
            lstAsbestos.Items.Add(ldOntvangen)
            btnAsbestosDelete.Enabled = False
            If lstAsbestos.SelectedIndex > -1 Then btnAsbestosDelete.Enabled = True
            ' Changing the list raises no TextChanged, so edit mode is entered explicitly.
            SetControlsChange(True, 1)
        End If

    End Sub

    Private Sub cmbDescription_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbDescription.SelectedIndexChanged

    End Sub

End Class

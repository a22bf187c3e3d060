''' <summary>
''' Edits the general records kept in the global 1-based array gsUitslBepZBE (count
''' giNrUitslBepZBE), together with their photo records in gs19Records. treeOverzicht has a root
''' node "N0" with one child per record, named "N1I" plus the record's array index. Selecting a
''' child loads that slot into the edit controls through LoadUitslBepItem; any later change calls
''' SetControlsChange, which locks navigation until Save or Cancel. Saving writes a pipe-delimited
''' record back into the slot, or into a new slot in ADD mode, and rebuilds gs19Records from the
''' photo list. Deleting only blanks a slot, so node indices stay valid until FormClosing compacts
''' the array and calls back into frmInspectie. Photos appear as thumbnail panels whose child
''' controls are named by a numeric index into objThumbUitslBep and objThumbUitslBepPnl, and
''' multi-selection is held as a panel back colour.
''' </summary>
Public Class UitsluitingBeperkingAlgemeen
    Public WriteOnly Property StartupScreenIndex() As Integer
        Set(ByVal Value As Integer)
            ' Any value above -1 makes Load skip its own sizing and centring, so the window keeps
            ' whatever size and position it already has.
            liStartupScreenIndex = Value
        End Set
    End Property

    Dim lbStartup As Boolean = True
    ''' <summary>
    ''' Holds "EDIT" or "ADD". Add_Click sets "ADD" so that saving appends a new slot. Save and
    ''' Cancel set it back to "EDIT", where the selected tree node decides which slot is written.
    ''' </summary>
    Dim lsModus As String = "EDIT"
    ''' <summary>
    ''' Set after a save or a delete. While it is still False, FormClosing skips compaction and the
    ''' refresh calls to frmInspectie.
    ''' </summary>
    Dim lbChanged As Boolean = False
    ''' <summary>
    ''' Set by Delete_Click, which only blanks array slots. FormClosing uses this flag to compact
    ''' gsUitslBepZBE.
    ''' </summary>
    Dim lbVerwijderd As Boolean = False
    Dim dragcursor As Cursor
    Dim dragtype As Type
    ''' <summary>
    ''' The default of -1 makes Load size the form to 80% of the primary screen and centre it.
    ''' </summary>
    Dim liStartupScreenIndex As Integer = -1

    Private Sub UitsluitingBeperkingAlgemeen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An enabled save button means an unsaved edit is in progress, so closing is refused until
        ' the user saves or cancels.
        If btnOpslaan.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If

        Call Opstarten.frmInspectie.StopTimerFotoMapUitlezen()

        ' Without a save or a delete there is nothing to compact or refresh.
        If lbChanged = False Then Exit Sub

        If lbVerwijderd Then
            ' Copies every non-empty slot into a temporary 1-based array and then back, leaving
            ' slot 0 unused. Example: count 3 with slots "a", "", "c" becomes count 2 with "a",
            ' "c". Tree node names built from the old indices stop matching after this, and it
            ' runs only while the form closes.
            Dim liNrNew As Integer = 0
            Dim lsUitslBepZBENEW(liNrNew) As String
            If giNrUitslBepZBE > 0 Then
                For liIndex = 1 To giNrUitslBepZBE
                    If gsUitslBepZBE(liIndex) <> "" Then
                        liNrNew += 1
                        ReDim Preserve lsUitslBepZBENEW(liNrNew)
                        lsUitslBepZBENEW(liNrNew) = gsUitslBepZBE(liIndex)
                    End If
                Next
            End If
            giNrUitslBepZBE = liNrNew
            ' ReDim without Preserve empties the array, so the loop below refills it from the
            ' temporary copy.
            ReDim gsUitslBepZBE(giNrUitslBepZBE)
            If liNrNew > 0 Then
                For liIndex = 1 To liNrNew
                    gsUitslBepZBE(liIndex) = lsUitslBepZBENEW(liIndex)
                Next
            End If
        End If

        ' Only reached when lbChanged is True, so frmInspectie is called only after a save or a
        ' delete.
        Call Opstarten.frmInspectie.FillUitsluitingenBeperkingenProject()
        Call Opstarten.frmInspectie.SetControlsProjectChange(True, 0)

    End Sub

    Private Sub UitsluitingBeperkingAlgemeen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rect As Rectangle

        Me.Icon = Opstarten.frmHoofdmenu.Icon

        Me.Text = TEKST(2219)
        Dim size_ As New System.Drawing.Size
        size_.Width = 1000
        size_.Height = 600
        Me.MinimumSize = size_

        btnOpslaan.Text = TEKST(39)
        btnCancel.Text = TEKST(7)
        lblTypeUitsluitingBeperking.Text = TEKST(40)
        lblVanToepassingVoor.Text = TEKST(3812)
        btnVanToepassingVoorSelect.Text = TEKST(3813)
        btnVanToepassingVoorDeselect.Text = TEKST(3814)
        btnAdd.Text = TEKST(46)
        tabpageInventarisatieGegevens.Text = TEKST(47)
        lblNaderOnderzoek.Text = TEKST(2216)
        lblOmschrijvingVoorkomen.Text = TEKST(2217)
        optBeperking.Text = TEKST(104)
        optUitsluiting.Text = TEKST(105)
        lblBetreft.Text = TEKST(106)
        lblReden.Text = TEKST(2218)
        btnDelete.Text = TEKST(508)


        '*****************************************************************
        ' Text Toolbar
        '*****************************************************************

        tstrpClose.Text = TEKST(52)
        tstrpMnAdd.Text = TEKST(53)
        tstrpMnAdd.ToolTipText = TEKST(53)
        tstrpMnDelete.Text = TEKST(54)
        tstrpMnDelete.ToolTipText = TEKST(54)

        '*****************************************************************
        'Set position en size screen
        '*****************************************************************
        If liStartupScreenIndex > -1 Then
        Else
            ' Example: a 1920x1080 primary screen gives a 1536x864 window at (192, 108). Each
            ' offset is half of the 20% margin, and the Double results are converted to Integer on
            ' assignment.
            rect = Screen.PrimaryScreen.Bounds
            Me.Width = rect.Width * 0.8
            Me.Height = rect.Height * 0.8
            Me.Location = New System.Drawing.Point((rect.Width - rect.Width * 0.8) / 2, (rect.Height - rect.Height * 0.8) / 2)
        End If

        ' Stores this form in the global gvFormAanroepUitslBepTemp, so code outside this class can
        ' reach the open instance.
        gvFormAanroepUitslBepTemp = Me

        ' Panel1 can never be narrower than 260 pixels, and the splitter starts at 350.
        SplitContainer1.Panel1MinSize = 260

        SplitContainer1.SplitterDistance = 350

        With tabInventarisatie
            .Left = 5
            .Top = 42
            ' The tab control reaches from the top to 63 pixels above the save button and
            ' stretches with the form through its anchors.
            .Height = btnOpslaan.Top - 63
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .Width = SplitContainer1.Panel2.Width - 20
            .Visible = True
        End With

        Dim lsNodeSelected As String = ""
        ' SelectedNode is Nothing when no node is selected. The error that follows is swallowed
        ' and the name stays "".
        On Error Resume Next
        lsNodeSelected = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Assumes the tree already has a root at index 0. With no selection and no record nodes,
        ' LoadUitslBepItem(-1) clears and disables the edit area.
        If lsNodeSelected = "" And treeOverzicht.Nodes.Item(0).Nodes.Count = 0 Then
            Call LoadUitslBepItem(-1)
        End If

        Dim toolTip1 As New ToolTip()

        ' Set up the delays for the ToolTip.
        toolTip1.AutoPopDelay = 5000
        ' The tooltip waits one second before showing, stays five seconds and waits half a second
        ' between controls. AutoSize lets the option grow to fit its caption.
        toolTip1.InitialDelay = 1000
        toolTip1.ReshowDelay = 500
        ' Force the ToolTip text to be displayed whether or not the form is active.
        toolTip1.ShowAlways = True

        ' Set up the ToolTip text for the Object.
        toolTip1.SetToolTip(optVelsaviaVerdacht, TEKST(3902))
        optVelsaviaVerdacht.AutoSize = True
        optVelsaviaVerdacht.Text = TEKST(3903)

    End Sub
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancelling a new record needs no confirmation and simply returns to edit mode. In edit
        ' mode, answering No keeps the unsaved changes on screen.
        If lsModus = "ADD" Then
            'Do nothing
            lsModus = "EDIT"
        ElseIf MsgBox(TEKST(259), vbYesNo + MsgBoxStyle.Question, gsSoftwareNaam) = vbNo Then
            Exit Sub
        End If
        ' "N0" is the root and maps to -1, which clears and disables the fields. Child names are
        ' "N1I" plus the slot, so Substring(3) of "N1I7" gives 7, converted implicitly to Integer.
        Dim lsUitslNode As String = "N0"
        If treeOverzicht.SelectedNode IsNot Nothing Then lsUitslNode = treeOverzicht.SelectedNode.Name
        Dim liUitslBepZBEIndex As Integer
        If lsUitslNode = "N0" Then
            liUitslBepZBEIndex = -1
        Else
            liUitslBepZBEIndex = lsUitslNode.Substring(3)
        End If

        ' Reloading from the global array throws away the on-screen edits.
        ' SetControlsChange(False) then unlocks the tree and toolbar.
        Call LoadUitslBepItem(liUitslBepZBEIndex)
        Call SetControlsChange(False, 1)

    End Sub
    Private Sub btnOpslaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpslaan.Click
        ' At least one of the three type options must be checked before anything is written.
        If optUitsluiting.Checked = False And optBeperking.Checked = False And optVelsaviaVerdacht.Checked = False Then
            MsgBox(TEKST(109), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        ' With gbComplex set, at least one row of lstVanToepassingVoor must be selected.
        If gbComplex Then
            If lstVanToepassingVoor.SelectedIndices.Count < 1 Then
                MsgBox(TEKST(3815), MsgBoxStyle.Information, gsSoftwareNaam)
                Exit Sub
            End If
        End If
        ' A Betreft that is empty or only whitespace stops the save and moves focus to that field.
        If txtBetreft.Text.Trim = "" Then
            MsgBox(TEKST(110), MsgBoxStyle.Information, gsSoftwareNaam)
            If txtBetreft.CanFocus Then txtBetreft.Focus()
        Else


            Dim lsUitsluitingBeperkingZBE As String = "13|"
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & "ALGEMEEN|"
            '--------------
            If optUitsluiting.Checked Then
                lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & "0|"
            ElseIf optBeperking.Checked Then
                lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & "1|"
            ElseIf optVelsaviaVerdacht.Checked Then
                lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & "3|"
            End If
            '--------------
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & txtBetreft.Text & "|"
            '--------------
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & txtReden.Text.Replace(vbNewLine, "##") & "|"
            '--------------
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & txtOmschrijvingVoorkomen.Text & "|"
            '--------------
            Dim lsNaderOnderzoek As String = ""
            lsNaderOnderzoek = cmbNaderOnderzoek.Text
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & lsNaderOnderzoek & "|"
            '--------------
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & lblEnriaID.Text & "|"

            If lblUniekeUitslBepID.Text = "" Then lblUniekeUitslBepID.Text = Format(Now, "yyyyMMddHHmmss")
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & lblUniekeUitslBepID.Text & "|"

            '--------------
            lsNaderOnderzoek = ""
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & lsNaderOnderzoek & "|"
            '--------------
            lsNaderOnderzoek = ""
            Dim lsAantalUitsluitingBeperkingZBEVanToepassingVoor As String = ""
            If gbComplex Then
                For liIndex = 0 To lstVanToepassingVoor.Items.Count - 1
                    If lstVanToepassingVoor.SelectedIndices.Contains(liIndex) Then
                        lsNaderOnderzoek = lsNaderOnderzoek & gsRALVORIAGeneral.GetField(lstVanToepassingVoorShadow.Items.Item(liIndex).ToString, 13) & "#"
                    Else
                        lsAantalUitsluitingBeperkingZBEVanToepassingVoor = lsAantalUitsluitingBeperkingZBEVanToepassingVoor & gsRALVORIAGeneral.GetField(lstVanToepassingVoorShadow.Items.Item(liIndex).ToString, 13) & "#"
                    End If
                Next
            End If
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & lsNaderOnderzoek & "|"
            lsUitsluitingBeperkingZBE = lsUitsluitingBeperkingZBE & lsAantalUitsluitingBeperkingZBEVanToepassingVoor & "|"

            Dim liUitsluitingBeperkingZBEIndex As Integer
            Dim lsUitslNode As String

            ' ADD grows the 1-based array by one and writes into the new last slot. EDIT writes
            ' back into the slot named by the selected node, so "N1I4" means slot 4.
            If lsModus = "ADD" Then
                giNrUitslBepZBE = giNrUitslBepZBE + 1
                ReDim Preserve gsUitslBepZBE(giNrUitslBepZBE)
                liUitsluitingBeperkingZBEIndex = giNrUitslBepZBE
            Else
                lsUitslNode = treeOverzicht.SelectedNode.Name
                liUitsluitingBeperkingZBEIndex = lsUitslNode.Substring(3)
            End If

            ' The stored record has these pipe-delimited fields. 1 is "13" and 2 is "ALGEMEEN". 3
            ' is "0", "1" or "3" from the checked option. 4 is Betreft, 5 is Reden, 6 is
            ' Omschrijving and 7 is the Nader onderzoek text. 8 is the Enria label, 9 is the
            ' unique ID and 10 is empty. 11 and 12 hold ID lists. Every field ends in "|", and
            ' LoadUitslBepItem reads these same positions back.
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) = "13|"
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += "ALGEMEEN|"
            If optUitsluiting.Checked Then
                gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += "0|"
            ElseIf optBeperking.Checked Then
                gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += "1|"
            ElseIf optVelsaviaVerdacht.Checked Then
                gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += "3|"
            End If
            ' "|" is removed from user text so a value cannot push the later fields out of place.
            ' Line breaks in Reden are stored as "##" and restored by LoadUitslBepItem.
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += txtBetreft.Text.Replace("|", "") & "|"
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += txtReden.Text.Replace("|", "").Replace(vbNewLine, "##") & "|"
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += txtOmschrijvingVoorkomen.Text.Replace("|", "") & "|"
            lsNaderOnderzoek = ""
            lsNaderOnderzoek = cmbNaderOnderzoek.Text.Replace("|", "")
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += lsNaderOnderzoek & "|"
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += lblEnriaID.Text & "|"

            ' On the first save the unique ID becomes a 14-digit timestamp. It links this record
            ' to its photo records, which start with "19|" plus this ID.
            If lblUniekeUitslBepID.Text = "" Then lblUniekeUitslBepID.Text = Format(Now, "yyyyMMddHHmmss")
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += lblUniekeUitslBepID.Text & "|"

            lsNaderOnderzoek = ""
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += lsNaderOnderzoek & "|"
            lsNaderOnderzoek = ""

            lsAantalUitsluitingBeperkingZBEVanToepassingVoor = ""
            ' Each visible row is paired with the raw record at the same index in
            ' lstVanToepassingVoorShadow, whose field 13 is taken as the ID. Selected IDs go into
            ' field 11 and unselected ones into field 12, each followed by "#". Example: rows A, B
            ' and C with only B selected give "B#" and "A#C#".
            If gbComplex Then
                For liIndex = 0 To lstVanToepassingVoor.Items.Count - 1
                    If lstVanToepassingVoor.SelectedIndices.Contains(liIndex) Then
                        lsNaderOnderzoek = lsNaderOnderzoek & gsRALVORIAGeneral.GetField(lstVanToepassingVoorShadow.Items.Item(liIndex).ToString, 13) & "#"
                    Else
                        lsAantalUitsluitingBeperkingZBEVanToepassingVoor = lsAantalUitsluitingBeperkingZBEVanToepassingVoor & gsRALVORIAGeneral.GetField(lstVanToepassingVoorShadow.Items.Item(liIndex).ToString, 13) & "#"
                    End If
                Next
            End If

            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += lsNaderOnderzoek & "|"
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) += lsAantalUitsluitingBeperkingZBEVanToepassingVoor & "|"

            '*****************************************************************************************
            'Bewaren foto's
            Dim liNrNewFoto As Integer = 0
            Dim lsFotosVanProjectNEW(liNrNewFoto) As String
            ' Keeps every global photo record that does not start with "19|" plus this unique ID,
            ' then appends this item's records from lstFotosVoorUitslBep. Removed photos therefore
            ' disappear, and edited ones replace the old versions. Example: 5 global records, 2 of
            ' them for this ID, plus 3 listed, give 6.
            If giNr19Records > 0 Then
                For liIndex = 1 To giNr19Records
                    If gs19Records(liIndex).StartsWith("19|" & lblUniekeUitslBepID.Text & "|") = False Then
                        'Add foto record from project
                        liNrNewFoto += 1
                        ReDim Preserve lsFotosVanProjectNEW(liNrNewFoto)
                        lsFotosVanProjectNEW(liNrNewFoto) = gs19Records(liIndex)
                    End If
                Next
            End If
            If lstFotosVoorUitslBep.Items.Count > 0 Then
                For liIndexLs = 1 To lstFotosVoorUitslBep.Items.Count
                    'Add foto record from project
                    liNrNewFoto += 1
                    ReDim Preserve lsFotosVanProjectNEW(liNrNewFoto)
                    lsFotosVanProjectNEW(liNrNewFoto) = lstFotosVoorUitslBep.Items.Item(liIndexLs - 1).ToString
                    ' A photo record with an empty legend in field 4 takes the Betreft text.
                    If GetField(lsFotosVanProjectNEW(liNrNewFoto), 4) = "" Then
                        Call SetField(lsFotosVanProjectNEW(liNrNewFoto), 4, txtBetreft.Text)
                    End If
                Next
            End If
            ' The global photo array is rebuilt from slot 1, with slot 0 left unused, as for
            ' gsUitslBepZBE.
            giNr19Records = 0
            ReDim gs19Records(giNr19Records)
            If liNrNewFoto > 0 Then
                For liIndexGR = 1 To liNrNewFoto
                    giNr19Records = giNr19Records + 1
                    ReDim Preserve gs19Records(giNr19Records)
                    gs19Records(giNr19Records) = lsFotosVanProjectNEW(liIndexGR)
                Next
            End If

            '*****************************************************************************************
            '*****************************************************************************************

            Call SetControlsChange(False, 1)
            ' SetControlsChange(False) has already re-enabled the tree before it is changed below.
            ' lbChanged makes FormClosing refresh frmInspectie.
            lbChanged = True

            ' The node caption is the Betreft text followed by the chosen type label in brackets,
            ' trimmed when no option text applies.
            lsNaderOnderzoek = ""
            If optUitsluiting.Checked Then
                lsNaderOnderzoek = "(" & TEKST(105) & ")"
            ElseIf optBeperking.Checked Then
                lsNaderOnderzoek = "(" & TEKST(104) & ")"
            ElseIf optVelsaviaVerdacht.Checked Then
                lsNaderOnderzoek = "(" & TEKST(3903) & ")"
            End If
            ' In ADD the new node is named "N1I" plus the new slot. Selecting it raises
            ' treeOverzicht_AfterSelect, which reloads the record just saved and restarts the
            ' photo-folder timer.
            If lsModus = "ADD" Then
                treeOverzicht.Nodes.Item("N0").Nodes.Add("N1I" & liUitsluitingBeperkingZBEIndex.ToString, Trim(txtBetreft.Text & " " & lsNaderOnderzoek))
                Dim lsTmp() As TreeNode
                lsTmp = treeOverzicht.Nodes.Find("N1I" & liUitsluitingBeperkingZBEIndex.ToString, True)
                If lsTmp.Length > 0 Then
                    treeOverzicht.SelectedNode = lsTmp(0)
                    lsTmp(0).EnsureVisible()
                    lsTmp(0).Expand()
                End If
            ElseIf lsModus = "EDIT" Then
                Dim lsnode As TreeNode
                ' In EDIT only the caption of the existing node changes; its name and slot stay
                ' the same.
                lsnode = treeOverzicht.Nodes.Item("N0").Nodes.Item(lsUitslNode)
                lsnode.Text = Trim(txtBetreft.Text & " " & lsNaderOnderzoek)

            End If


            ' Both branches leave the form in edit mode, so the next save targets the selected
            ' node.
            lsModus = "EDIT"

        End If

    End Sub

    ''' <summary>
    ''' lbModus True means editing: save and cancel are on, and the tree, toolbar, add and delete
    ''' are off. False reverses this. While gbNietReageren is set, which happens during
    ''' LoadUitslBepItem, the call returns at once, so filling controls from a record is not treated
    ''' as an edit. liTabActive is not read here.
    ''' </summary>
    Sub SetControlsChange(ByVal lbModus As Boolean, liTabActive As Int16)
        If gbNietReageren Then
            Exit Sub
        End If

        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus
        treeOverzicht.Enabled = Not lbModus

        ToolStrip1.Enabled = Not lbModus

        btnAdd.Enabled = Not lbModus
        btnDelete.Enabled = Not lbModus

        'Hides the toolbar of the RALVORIA.GraphicsMarkerPlus control when set to enabled = false (running internally on the toolstrip buttons). 
        'So set the toolbar of the RALVORIA.GraphicsMarkerPlus always on enabled true and control the children of the toolbar and the 
        'show on screen button with property tstrProjectTekeningenShowOnScreen.enabled (in this sub).
        If gsRALVORIAGraphicsMarkerPlusGeneral Is Nothing Then Exit Sub
        ' Reached only when gsRALVORIAGraphicsMarkerPlusGeneral exists. It undoes the
        ' ToolStrip-wide setting above and switches each item instead.
        ToolStrip1.Enabled = True
        For Each TBItem As ToolStripItem In ToolStrip1.Items
            TBItem.Enabled = Not lbModus
        Next
        tstrProjectTekeningenShowOnScreenUB.Enabled = True

    End Sub

    Private Sub Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpMnAdd.Click, btnAdd.Click
        ' LoadUitslBepItem(-1) clears and disables the fields, so EnableVelden(True) must come
        ' after it. SetControlsChange(True) then locks navigation until save or cancel, and the
        ' photo-folder timer starts for "UitslBep".
        lsModus = "ADD"
        Call LoadUitslBepItem(-1)
        Call EnableVelden(True)
        lblItemName.Text = TEKST(31) & " "
        txtBetreft.Focus()
        SetControlsChange(True, 1)
        Call Opstarten.frmInspectie.StartTimerFotoMapUitlezen("UitslBep")

    End Sub
    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpMnDelete.Click, btnDelete.Click

        Dim lsUitslNode As String = ""
        On Error Resume Next
        lsUitslNode = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Only record nodes, whose names start with "N1I", can be deleted; the root cannot. The
        ' photo-folder timer is stopped before the confirmation question.
        If lsUitslNode.StartsWith("N1I") Then
            Call Opstarten.frmInspectie.StopTimerFotoMapUitlezen()
            If MsgBox(TEKST(34) & " '" & treeOverzicht.SelectedNode.Text & "' " & TEKST(35), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
            Dim liUitsluitingBeperkingZBEIndex As Integer = lsUitslNode.Substring(3)
            ' The slot is blanked rather than removed, so the indices in the other nodes' names
            ' stay valid until FormClosing compacts the array.
            gsUitslBepZBE(liUitsluitingBeperkingZBEIndex) = ""
            treeOverzicht.SelectedNode.Remove()

            lbChanged = True
            lbVerwijderd = True
        End If

    End Sub

    Sub treeOverzicht_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeOverzicht.AfterSelect
        ' Every selection change stops the photo-folder timer. It restarts only when a record node
        ' has been loaded.
        Call Opstarten.frmInspectie.StopTimerFotoMapUitlezen()

        Dim lsUitslNode As String = ""
        On Error Resume Next
        lsUitslNode = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Selecting the root moves the selection to its first child, which raises AfterSelect
        ' again for that child. With no children the edit area is cleared and disabled.
        If lsUitslNode = "N0" Then

            If treeOverzicht.Nodes.Item(0).Nodes.Count < 1 Then
                Call LoadUitslBepItem(-1)
                Exit Sub
            Else
                Dim lsNewSelectedNode As TreeNode = treeOverzicht.Nodes.Item(0).Nodes.Item(0)
                treeOverzicht.SelectedNode = lsNewSelectedNode
                lsNewSelectedNode.EnsureVisible()
                lsNewSelectedNode.Expand()
            End If
        ElseIf lsUitslNode.StartsWith("N1I") Then
            ' A node named "N1I12" loads slot 12.
            Dim liUitsluitingBeperkingZBEIndex As Integer = lsUitslNode.Substring(3)
            Call LoadUitslBepItem(liUitsluitingBeperkingZBEIndex)
            '******************************
            '      Foto's op scherm!!
            '******************************
            Call Opstarten.frmInspectie.StartTimerFotoMapUitlezen("UitslBep")
        End If

    End Sub

    Private Sub textbox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReden.GotFocus, _
txtOmschrijvingVoorkomen.GotFocus, txtBetreft.GotFocus, cmbNaderOnderzoek.GotFocus

        Call ShowKeyboard("")

    End Sub

    Private Sub textbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReden.KeyPress, _
    txtOmschrijvingVoorkomen.KeyPress, txtBetreft.KeyPress, cmbNaderOnderzoek.KeyPress
        ' "|" separates record fields, and "#" separates ID lists and marks stored line breaks, so
        ' both are refused when typed.
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then e.Handled = True
    End Sub

    Private Sub txtTitel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lstxt As System.Windows.Forms.TextBox = DirectCast(sender, TextBox)
        If lstxt.Name.ToLower = "txttitel" Then
            lblItemName.Text = TEKST(31) & " " & txtBetreft.Text
        End If

    End Sub

    Private Sub txtBetreft_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBetreft.KeyUp
        ' txtBetreft is a ComboBox. The header label mirrors its text while the user types.
        Dim lstxt As System.Windows.Forms.ComboBox = DirectCast(sender, ComboBox)
        If lstxt.Name.ToLower = "txtbetreft" Then
            lblItemName.Text = TEKST(31) & " " & txtBetreft.Text
        End If

    End Sub


    Private Sub textbox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtReden.LostFocus, txtOmschrijvingVoorkomen.LostFocus, txtBetreft.LostFocus, cmbNaderOnderzoek.LostFocus
        Call HideKeyboard("")

    End Sub

    ''' <summary>
    ''' Picking an entry from the list updates the header label in the same way as typing.
    ''' </summary>
    Private Sub txtBetreft_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBetreft.SelectedValueChanged
        Dim lstxt As System.Windows.Forms.ComboBox = DirectCast(sender, ComboBox)
        If lstxt.Name.ToLower = "txtbetreft" Then lblItemName.Text = TEKST(31) & " " & txtBetreft.Text
    End Sub

    Private Sub textbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles _
        txtReden.TextChanged, txtBetreft.TextChanged, txtOmschrijvingVoorkomen.TextChanged, cmbNaderOnderzoek.TextChanged
        ' Any text change puts the form in edit mode, except during LoadUitslBepItem, where
        ' gbNietReageren makes SetControlsChange return at once.
        Call SetControlsChange(True, 1)
    End Sub


    ''' <summary>
    ''' A positive argument shows that slot of gsUitslBepZBE, and -1 clears and disables the fields.
    ''' Zero only clears them and leaves their enabled state as it is.
    ''' </summary>
    Sub LoadUitslBepItem(ByVal liIndexUitslBepRecord As Integer)

        ' The flag stays set for the whole load, so CheckedChanged, TextChanged and
        ' SelectedIndexChanged do not switch to edit mode. DoEvents lets the wait cursor appear
        ' before the work starts.
        gbNietReageren = True
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        lblItemName.Text = ""
        optUitsluiting.Checked = False
        optBeperking.Checked = False
        optVelsaviaVerdacht.Checked = False
        txtBetreft.Text = ""
        txtReden.Text = ""
        txtOmschrijvingVoorkomen.Text = ""
        cmbNaderOnderzoek.SelectedIndex = -1
        cmbNaderOnderzoek.Text = ""
        lblEnriaID.Text = ""
        lblUniekeUitslBepID.Text = ""
        lstFotosVoorUitslBep.Items.Clear()

        Dim lsText As String

        If gbComplex Then
            ' Both lists are filled only while the shadow list is empty. The visible list gets a
            ' readable caption and the shadow list gets the raw gs3Records entry at the same
            ' index. Save and this method pair visible row i with shadow item i, so the two must
            ' be filled together.
            If lstVanToepassingVoorShadow.Items.Count < 1 Then  'Nog niet gevuld??
                lstVanToepassingVoorShadow.Items.Clear()
                With lstVanToepassingVoor.Items
                    .Clear()
                    If giNr3Records > 0 Then
                        For liIndex = 1 To giNr3Records
                            lsText = gsRALVORIAGeneral.GetField(gs3Records(liIndex), 11) & ": "
                            ' The caption is field 11 and ": ", followed by fields 3 and 9 when
                            ' field 2 is "2". Otherwise it is fields 3, 4, 5 and 6 (4 to 6 run
                            ' together) and then field 8.
                            If gsRALVORIAGeneral.GetField(gs3Records(liIndex), 2) = "2" Then
                                lsText = lsText & (gsRALVORIAGeneral.GetField(gs3Records(liIndex), 3) & " " & gsRALVORIAGeneral.GetField(gs3Records(liIndex), 9)).Trim
                            Else
                                lsText += gsRALVORIAGeneral.GetField(gs3Records(liIndex), 3) & " " & gsRALVORIAGeneral.GetField(gs3Records(liIndex), 4) & gsRALVORIAGeneral.GetField(gs3Records(liIndex), 5) & gsRALVORIAGeneral.GetField(gs3Records(liIndex), 6) & " " & gsRALVORIAGeneral.GetField(gs3Records(liIndex), 8)
                            End If
                            .Add(lsText)
                            lstVanToepassingVoorShadow.Items.Add(gs3Records(liIndex))
                        Next
                    End If
                End With
            End If
            ' Every row starts selected; a stored record narrows this further on.
            If lstVanToepassingVoor.Items.Count > 0 Then
                For liIndexItems = 0 To lstVanToepassingVoor.Items.Count - 1
                    lstVanToepassingVoor.SelectedIndices.Add(liIndexItems)
                Next
            End If
        End If

        Dim lsTmp As String

        ' Slot 0 is never loaded because the array is 1-based.
        If liIndexUitslBepRecord > 0 Then
            lblItemName.Text = TEKST(31) & " " & GetField(gsUitslBepZBE(liIndexUitslBepRecord), 4)
            If GetField(gsUitslBepZBE(liIndexUitslBepRecord), 3) = "0" Then
                optUitsluiting.Checked = True
            ElseIf GetField(gsUitslBepZBE(liIndexUitslBepRecord), 3) = "1" Then
                optBeperking.Checked = True
            ElseIf GetField(gsUitslBepZBE(liIndexUitslBepRecord), 3) = "3" Then
                ' A stored type "3" shows as checked only when the ini entry reads "1", which is
                ' also its default. Otherwise no type option is checked.
                If IniFileShowHide.GetString("UitsluitingBeperkingBuitenToepassingsGebiedOptie", "Show", "1") = "1" Then
                    optVelsaviaVerdacht.Checked = True
                End If
            End If
            txtBetreft.Text = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 4)
            txtReden.Text = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 5).Replace("##", vbNewLine)
            txtOmschrijvingVoorkomen.Text = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 6)

            ' "0" and "2" show as "Type A" and "1" as "Type B". Once the first line has turned "2"
            ' into "Type A", the second test no longer matches it. Any other stored value is shown
            ' unchanged.
            lsTmp = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 7) 'Naderonderzoek type
            If lsTmp = "0" Or lsTmp = "2" Then lsTmp = "Type A"
            If lsTmp = "1" Or lsTmp = "2" Then lsTmp = "Type B"
            cmbNaderOnderzoek.Text = lsTmp
            lblEnriaID.Text = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 8)
            lblUniekeUitslBepID.Text = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 9)

            If gbComplex Then
                ' Field 11's "#"-separated IDs are changed to "|" so GetField can walk them from
                ' position 1 until an empty result or an exception. Each ID selects the first
                ' shadow row whose field 13 equals it. Example: "A#C#" selects rows A and C. Field
                ' 12 is not read back.
                lsTmp = GetField(gsUitslBepZBE(liIndexUitslBepRecord), 11).Replace("#", "|") 'aantal uitsluiting van toepassing
                lstVanToepassingVoor.SelectedIndices.Clear()
                Dim liIndex As Integer = 0
                While True
                    liIndex += 1
                    Dim sID As String = ""
                    Try
                        sID = gsRALVORIAGeneral.GetField(lsTmp, liIndex)
                    Catch ex As Exception

                    End Try

                    If sID = "" Then
                        Exit While
                    End If
                    For liIndexLst As Integer = 0 To lstVanToepassingVoorShadow.Items.Count - 1
                        If gsRALVORIAGeneral.GetField(lstVanToepassingVoorShadow.Items(liIndexLst).ToString, 13) = sID.ToString Then
                            lstVanToepassingVoor.SelectedIndices.Add(liIndexLst)
                            Exit For
                        End If
                    Next
                End While
            End If

            ' The listbox becomes this record's working copy of its photos: every global photo
            ' record starting with "19|" plus this unique ID. Save writes the list back to
            ' gs19Records.
            lstFotosVoorUitslBep.Items.Clear()
            'Add Fotos!!!!
            If lblUniekeUitslBepID.Text <> "" And giNr19Records > 0 Then
                For liIndexLs = 1 To giNr19Records
                    If gs19Records(liIndexLs).StartsWith("19|" & lblUniekeUitslBepID.Text & "|") Then
                        lstFotosVoorUitslBep.Items.Add(gs19Records(liIndexLs))
                    End If
                Next liIndexLs
            End If
            ' FillFotosUitslBeperk(-1, Me) is called after each change to the photo list, here and
            ' in every handler that adds a photo.
            Call FillFotosUitslBeperk(-1, Me)


        ElseIf liIndexUitslBepRecord = -1 Then
            ' -1 leaves the cleared fields disabled until Add_Click enables them.
            EnableVelden(False)
        End If

        ' Events are handled again only after every control has been set.
        gbNietReageren = False

        Cursor.Current = Cursors.Default
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Switches the edit fields and photo buttons on or off. Disabling also hides the photo panel,
    ''' while enabling leaves its visibility unchanged.
    ''' </summary>
    Sub EnableVelden(ByVal lbModus As Boolean)

        lblItemName.Enabled = lbModus
        lblTypeUitsluitingBeperking.Enabled = lbModus
        lblVanToepassingVoor.Enabled = lbModus
        btnVanToepassingVoorSelect.Enabled = lbModus
        btnVanToepassingVoorDeselect.Enabled = lbModus
        lstVanToepassingVoor.Enabled = lbModus


        optBeperking.Enabled = lbModus
        optUitsluiting.Enabled = lbModus

        optVelsaviaVerdacht.Enabled = lbModus

        lblBetreft.Enabled = lbModus
        txtBetreft.Enabled = lbModus
        lblReden.Enabled = lbModus
        txtReden.Enabled = lbModus
        lblOmschrijvingVoorkomen.Enabled = lbModus
        txtOmschrijvingVoorkomen.Enabled = lbModus
        lblNaderOnderzoek.Enabled = lbModus
        cmbNaderOnderzoek.Enabled = lbModus
        lblEnriaID.Enabled = lbModus
        lblAfbeelding.Enabled = lbModus
        btnMaakFotoUitslBep.Enabled = lbModus
        btnSelectFotoUitslBep.Enabled = lbModus
        If lbModus = False Then
            flowpanelFotoUitslBep.Visible = False
        End If

    End Sub

    Private Sub tstrpClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstrpClose.Click
        Me.Close()


    End Sub

    Private Sub opt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBeperking.CheckedChanged, _
    optUitsluiting.CheckedChanged, optVelsaviaVerdacht.CheckedChanged
        Call SetControlsChange(True, 1)

    End Sub

    Private Sub btnStandaardtekstenRedenUitsluitingen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandaardtekstenRedenUitsluitingen.Click
        Dim lbStandaardTeksten As Boolean
        Dim lsFilespec As String = ""
        Dim lsTitle As String = ""
        Dim lstxtGroot As System.Windows.Forms.TextBox

        Dim lsBtn As System.Windows.Forms.Button = DirectCast(sender, System.Windows.Forms.Button)

        ' Only this button's name sets a title. For any other sender lsTitle stays "" and the
        ' method returns before lstxtGroot is used.
        If lsBtn.Name = "btnStandaardtekstenRedenUitsluitingen" Then
            lsTitle = TEKST(2950)
            lbStandaardTeksten = True
            lsFilespec = "*.UBR"
            lstxtGroot = txtReden
        End If

        If lsTitle = "" Then Exit Sub

        Dim lInvoerGroot As New InvoerGroot
        With lInvoerGroot
            .Text = TEKST(2917) & ": '" & lsTitle & "'"
            .Icon = Opstarten.frmHoofdmenu.Icon
            Call SetSplitterInvoerGroot(lInvoerGroot)

            .lblStandaardTeksten.Enabled = False
            .filStandaardTeksten.Enabled = False

            If lbStandaardTeksten Then
                ' Lists the "*.UBR" files at the top level of the folder that contains
                ' gsDirConfigCentraal. The list and its label are enabled only when at least one
                ' file is found.
                Dim lsDirectory As String = IO.Path.GetDirectoryName(gsDirConfigCentraal)
                Dim di As New IO.DirectoryInfo(lsDirectory)
                Dim Files As IO.FileInfo() = di.GetFiles(lsFilespec, IO.SearchOption.TopDirectoryOnly)

                With .filStandaardTeksten
                    .Items.Clear()

                    Dim lsFilename As String

                    If Files.Length > 0 Then
                        For liIndexFile = 1 To Files.Length
                            lsFilename = Files(liIndexFile - 1).Name
                            .Items.Add(lsFilename)
                        Next
                    End If

                End With

                If .filStandaardTeksten.Items.Count > 0 Then
                    .lblStandaardTeksten.Enabled = True
                    .filStandaardTeksten.Enabled = True
                End If
            End If

            ' The dialog opens with the current Reden text and the cursor at the start.
            .txtGroot.Text = lstxtGroot.Text
            .txtGroot.SelectionStart = 0
            .txtGroot.SelectionLength = 0

            .ShowDialog()

            ' The text is copied back, trimmed, only when cmdOK is disabled once the dialog has
            ' closed. The splitter state is saved before the dialog is disposed.
            If Not .cmdOK.Enabled Then
                lstxtGroot.Text = Trim(.txtGroot.Text)
            End If
            Call SaveSplitterInvoerGroot(lInvoerGroot)
        End With
        lInvoerGroot.Dispose()

    End Sub

    Private Sub btnMaakFotoUitslBep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaakFotoUitslBep.Click
        Dim btn As System.Windows.Forms.Button = DirectCast(sender, System.Windows.Forms.Button)

        Dim lsFotoId As String
        Call MakeFotoAll(btn, "", "", lsFotoId, Me, Nothing)
        ' lsFotoId may hold several IDs, which GetField walks from position 1 until it returns an
        ' empty value. Each ID becomes a photo record: "19|", the unique ID, the photo ID, Betreft
        ' as legend, then "0", "1", an empty field and "NEW". The unique ID is created first when
        ' missing, so new photos are linked even before the record is saved.
        If lsFotoId <> "" Then 'is aangemaakt en opgeslagen 
            Dim lsFotos As String = lsFotoId
            Dim liindex As Integer = 0
            While True
                liindex += 1
                lsFotoId = GetField(lsFotos, liindex)
                If lsFotoId = "" Then Exit While

                'Add foto record 
                Dim lsFotoRecord As String = ""
                If lblUniekeUitslBepID.Text = "" Then lblUniekeUitslBepID.Text = Format(Now, "yyyyMMddHHmmss")
                lsFotoRecord = "19|" & lblUniekeUitslBepID.Text & "|" & lsFotoId & "|" & txtBetreft.Text & "|0|1||NEW|"

                lstFotosVoorUitslBep.Items.Add(lsFotoRecord)

                '*****************************************************************************************
                Call FillFotosUitslBeperk(-1, Me)
                '*****************************************************************************************

            End While

            Call SetControlsChange(True, 1)
        End If
    End Sub

    Sub btnThumbUitslBepDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox(TEKST(3023), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub

        Dim lspb As System.Windows.Forms.Button = DirectCast(sender, System.Windows.Forms.Button)

        Dim lsFotoRecord As String
        ' Thumbnail buttons are named by their index into objThumbUitslBep and
        ' objThumbUitslBepPnl.
        Dim liIndexLijst As Integer = CInt(lspb.Name)
        Dim lsText As String
        ' The file name is the part of ImageLocation after the last "\". A thumbnail name is
        ' rebuilt from its two parts via FilenameIsThumb, then passed through FileNameJHT2JPG so
        ' it can be compared with field 3 of the photo records.
        lsText = objThumbUitslBep(liIndexLijst).ImageLocation.Substring(objThumbUitslBep(liIndexLijst).ImageLocation.LastIndexOf("\") + 1)
        Dim lsIDA As String
        Dim lsIDB As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(lsText, lsIDA, lsIDB) Then
            lsText = lsIDA & "." & lsIDB
        End If
        lsText = FileNameJHT2JPG(lsText)

        ' Only the first record whose field 3 matches, ignoring case, is removed. gs19Records
        ' changes only when the record is saved.
        For liIndex As Integer = 0 To lstFotosVoorUitslBep.Items.Count - 1
            lsFotoRecord = lstFotosVoorUitslBep.Items.Item(liIndex).ToString
            If GetField(lsFotoRecord, 3).ToLower = lsText.ToLower Then
                lstFotosVoorUitslBep.Items.RemoveAt(liIndex)
                SetControlsChange(True, 1)
                Exit For
            End If
        Next

        ' The thumbnail's panel is disposed even when no record matched.
        objThumbUitslBepPnl(liIndexLijst).Dispose()

    End Sub

    Sub chkThumbUitslBepInRapport_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lschk As CheckBox = DirectCast(sender, System.Windows.Forms.CheckBox)

        ' The checkbox name is the thumbnail index, and the record is found by the same file-name
        ' rebuild as in the delete handler.
        Dim liIndexLijst As Integer = CInt(lschk.Name)
        Dim lsText = objThumbUitslBep(liIndexLijst).ImageLocation.Substring(objThumbUitslBep(liIndexLijst).ImageLocation.LastIndexOf("\") + 1)
        Dim lsIDA As String
        Dim lsIDB As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(lsText, lsIDA, lsIDB) Then
            lsText = lsIDA & "." & lsIDB
        End If
        lsText = FileNameJHT2JPG(lsText)

        For liIndex As Integer = 1 To lstFotosVoorUitslBep.Items.Count
            ' Matching uses the prefix "19|", unique ID, file name and "|", ignoring case. The
            ' record's last character is dropped before SetField sets field 6 to "1" or "0". It is
            ' then put back at the same index so the list keeps the order of the thumbnails.
            If lstFotosVoorUitslBep.Items.Item(liIndex - 1).ToString.ToLower.StartsWith(("19|" & lblUniekeUitslBepID.Text & "|" & lsText & "|").ToString.ToLower) Then
                lsText = lstFotosVoorUitslBep.Items.Item(liIndex - 1).ToString
                lsText = lsText.Substring(0, lsText.Length - 1)
                If lschk.Checked Then
                    SetField(lsText, 6, "1")
                Else
                    SetField(lsText, 6, "0")
                End If

                lstFotosVoorUitslBep.Items.RemoveAt(liIndex - 1)
                lstFotosVoorUitslBep.Items.Insert(liIndex - 1, lsText)


                SetControlsChange(True, 1)
                Exit For
            End If
        Next

        ' The rest copies this check state to the other selected panels. Selection is read as a
        ' panel back colour equal to BackColorSelectedPanel.
        If gbNietReagerenMultiSelectFlowPanel Then Exit Sub
        ''Multiselectie!!!
        Dim liSelectedControls() As Integer
        Call gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(flowpanelFotoUitslBep, liSelectedControls, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(liSelectedControls) = False AndAlso liSelectedControls.Count > 0 Then
            Dim lspanel As System.Windows.Forms.Panel = Nothing
            lspanel = objThumbUitslBepPnl(liIndexLijst)
            Dim lschk2 As CheckBox = DirectCast(sender, System.Windows.Forms.CheckBox)
            Dim lbSet As Boolean = lschk2.Checked

            ' Setting lschk3.Checked raises this handler again for that box. With the flag set,
            ' those nested calls stop before this part, so the change spreads only one level. The
            ' clicked panel is skipped by name, and the checkbox is found by its caption
            ' TEKSTEN(83). Errors for a single panel are ignored.
            gbNietReagerenMultiSelectFlowPanel = True
            For liCount = 0 To liSelectedControls.Count - 1
                Try
                    Dim lspanel1 As System.Windows.Forms.Panel = Nothing
                    lspanel1 = flowpanelFotoUitslBep.Controls(liSelectedControls(liCount))

                    If lspanel1.Name <> lspanel.Name Then
                        For liCountcontrol = 0 To lspanel1.Controls.Count - 1
                            If lspanel1.Controls(liCountcontrol).Text.ToLower = TEKSTEN(83).ToLower Then
                                Dim lschk3 As CheckBox = DirectCast(lspanel1.Controls(liCountcontrol), System.Windows.Forms.CheckBox)
                                lschk3.Checked = lbSet
                                Exit For
                            End If

                        Next
                    End If
                Catch ex As Exception
                End Try
            Next
            gbNietReagerenMultiSelectFlowPanel = False
        End If

    End Sub

    Sub txtThumbUitslBepLegenda_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call HideKeyboard("")
        Dim lstxt As System.Windows.Forms.TextBox = DirectCast(sender, System.Windows.Forms.TextBox)

        ' The legend textbox is named by thumbnail index; its text goes into field 4 of the
        ' matching photo record.
        Dim liIndexLijst As Integer = CInt(lstxt.Name)
        Dim lsText = objThumbUitslBep(liIndexLijst).ImageLocation.Substring(objThumbUitslBep(liIndexLijst).ImageLocation.LastIndexOf("\") + 1)
        Dim lsIDA As String
        Dim lsIDB As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(lsText, lsIDA, lsIDB) Then
            lsText = lsIDA & "." & lsIDB
        End If
        lsText = FileNameJHT2JPG(lsText)

        For liIndex As Integer = 1 To lstFotosVoorUitslBep.Items.Count
            If lstFotosVoorUitslBep.Items.Item(liIndex - 1).ToString.ToLower.StartsWith(("19|" & lblUniekeUitslBepID.Text & "|" & lsText & "|").ToString.ToLower) Then
                lsText = lstFotosVoorUitslBep.Items.Item(liIndex - 1).ToString
                lsText = lsText.Substring(0, lsText.Length - 1)
                SetField(lsText, 4, lstxt.Text)
                lstFotosVoorUitslBep.Items.RemoveAt(liIndex - 1)
                lstFotosVoorUitslBep.Items.Insert(liIndex - 1, lsText)
                Exit For
            End If
        Next

    End Sub
    Sub txtThumbUitslBepLegenda_Keypress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Any key press marks the form as edited, even one that is refused.
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then e.Handled = True
        Call SetControlsChange(True, 1)
    End Sub

    Sub txtThumbUitslBepLegenda_gotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ShowKeyboard("")
    End Sub

    Sub txtThumbUitslBepLegenda_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Copies the typed legend to the textbox tagged "legenda" in every selected panel and to
        ' field 4 of each panel's photo record.
        If gbNietReagerenMultiSelectFlowPanel Then Exit Sub

        Dim liSelectedControls() As Integer
        Call gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(flowpanelFotoUitslBep, liSelectedControls, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(liSelectedControls) = False AndAlso liSelectedControls.Count > 0 Then
            Dim lstxt As System.Windows.Forms.TextBox = DirectCast(sender, System.Windows.Forms.TextBox)
            Dim lsValue As String = lstxt.Text
            ' Setting objthumbText.Text raises this handler again, and the flag makes those nested
            ' calls return at once. Errors for a single panel are ignored.
            gbNietReagerenMultiSelectFlowPanel = True
            For liCount = 0 To liSelectedControls.Count - 1
                Try
                    Dim lspanel As System.Windows.Forms.Panel = Nothing
                    lspanel = flowpanelFotoUitslBep.Controls(liSelectedControls(liCount))

                    For liCountcontrol = 0 To lspanel.Controls.Count - 1
                        If Not IsNothing(lspanel.Controls(liCountcontrol).Tag) AndAlso lspanel.Controls(liCountcontrol).Tag.ToString.ToLower = "legenda" Then
                            Dim objthumbText As System.Windows.Forms.TextBox = DirectCast(lspanel.Controls(liCountcontrol), System.Windows.Forms.TextBox)
                            objthumbText.Text = lsValue

                            Dim liIndexLijst As Integer = CInt(objthumbText.Name)
                            Dim lsText As String
                            Dim lsIDA As String
                            Dim lsIDB As String
                            lsText = objThumbUitslBep(liIndexLijst).ImageLocation.Substring(objThumbUitslBep(liIndexLijst).ImageLocation.LastIndexOf("\") + 1)
                            If gsRALVORIAAlgemeen.FilenameIsThumb(lsText, lsIDA, lsIDB) Then
                                lsText = lsIDA & "." & lsIDB
                            End If
                            lsText = FileNameJHT2JPG(lsText)

                            For liIndex As Integer = 1 To lstFotosVoorUitslBep.Items.Count
                                If lstFotosVoorUitslBep.Items.Item(liIndex - 1).ToString.ToLower.StartsWith(("19|" & lblUniekeUitslBepID.Text & "|" & lsText & "|").ToString.ToLower) Then
                                    lsText = lstFotosVoorUitslBep.Items.Item(liIndex - 1).ToString
                                    lsText = lsText.Substring(0, lsText.Length - 1)
                                    SetField(lsText, 4, lsValue)
                                    lstFotosVoorUitslBep.Items.RemoveAt(liIndex - 1)
                                    lstFotosVoorUitslBep.Items.Insert(liIndex - 1, lsText)
                                    Exit For
                                End If

                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next
            gbNietReagerenMultiSelectFlowPanel = False
        End If
    End Sub

    Public Sub objThumbPanelUitslBep_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lspic As Control = DirectCast(sender, Control)
        ' Clicks on a thumbnail's child control arrive with an index name, which is mapped to its
        ' panel in objThumbUitslBepPnl.
        If lspic.Name.StartsWith("panel") = False Then
            lspic = objThumbUitslBepPnl(CInt(lspic.Name))
        End If
        Dim liLastSelectedControl As Integer
        ' Ctrl toggles the clicked panel between the selection colour and the flow panel's colour.
        If (Control.ModifierKeys And Keys.Control) <> Keys.None Then


            If lspic.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel Then
                lspic.BackColor = flowpanelFotoUitslBep.BackColor
            Else
                lspic.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
            End If


        ElseIf (Control.ModifierKeys And Keys.Shift) <> Keys.None Then
            ' Shift selects the range from the first selected panel to the clicked one. When
            ' nothing is selected yet, only the clicked panel is marked.
            Dim liFirstSelectedControl As Integer
            liFirstSelectedControl = gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItemsDuringSelection(flowpanelFotoUitslBep, lspic.Name.ToString, liLastSelectedControl, gsRALVORIAAlgemeen.BackColorSelectedPanel)
            If liFirstSelectedControl < 0 Then
                lspic.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
            ElseIf liFirstSelectedControl > -1 AndAlso liLastSelectedControl > -1 Then
                gsRALVORIAGeneral.FlowLayoutPanelSelectRangeOfItems(flowpanelFotoUitslBep, liFirstSelectedControl, liLastSelectedControl, gsRALVORIAAlgemeen.BackColorSelectedPanel)
            End If

        Else
            ' A plain click clears the whole selection.
            gsRALVORIAGeneral.FlowLayoutPanelResetSelectedItems(flowpanelFotoUitslBep)
        End If

    End Sub

    Private Sub btnSelectFotoUitslBep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFotoUitslBep.Click
        Dim lsFotoID As String = ""
        Dim btn As System.Windows.Forms.Button = DirectCast(sender, System.Windows.Forms.Button)

        Call SelectFotoAll(btn, lsFotoID, Nothing)
        If lsFotoID <> "" Then 'is aangemaakt en opgeslagen 
            'Add foto record 

            If lblUniekeUitslBepID.Text = "" Then lblUniekeUitslBepID.Text = Format(Now, "yyyyMMddHHmmss")

            ' A chosen file gives one photo record with the same layout as a taken photo, using
            ' the unique ID that is created here when missing.
            Dim lsFotoRecord As String = "19|" & lblUniekeUitslBepID.Text & "|" & lsFotoID & "|" & txtBetreft.Text & "|0|1||NEW|"

            lstFotosVoorUitslBep.Items.Add(lsFotoRecord)

            '*****************************************************************************************
            Call FillFotosUitslBeperk(-1, Me)
            '*****************************************************************************************
            Call SetControlsChange(True, 1)

        End If

    End Sub
    Private Sub flowpanelFotoUitslBep_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flowpanelFotoUitslBep.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Call lsDragDrop(sender, e)
        End If
    End Sub

    Private Sub flowpanelFotoUitslBep_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flowpanelFotoUitslBep.DragEnter
        ' Files dragged from outside are accepted as a copy; anything else is refused.
        If e.AllowedEffect = DragDropEffects.Move AndAlso e.Data.GetDataPresent(dragtype) Then
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub SplitContainer1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Handles drops on SplitContainer1 and its Panel2 directly, and drops on the photo panel are
    ''' forwarded here. Accepted extensions are listed below, and every other file is collected for
    ''' one combined message. DragAndDropBepaalFilenaam returns the name relative to
    ''' gsDirProjectAktueel, and a photo record is added only when that file exists there.
    ''' </summary>
    Private Sub lsDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer1.DragDrop, SplitContainer1.Panel2.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub

        Dim lsText, lsNewFilename As String
        lsText = ""
        Dim lbTimeStamp As Boolean = False

        Dim lsLstAfbNaam As String = sender.name.ToString
        Dim lsNietFotoAfbeeldingenNaam As String = ""

        For Each file As String In e.Data.GetData(DataFormats.FileDrop)

            Dim lbOK As Boolean = True
            If file.ToLower.EndsWith(".jpg".ToLower) Or _
               file.ToLower.EndsWith(".jpeg".ToLower) Or _
               file.ToLower.EndsWith(".png".ToLower) Or _
               file.ToLower.EndsWith(".bmp".ToLower) Or _
               file.ToLower.EndsWith(".dib".ToLower) Or _
               file.ToLower.EndsWith(".wmf".ToLower) Or _
               file.ToLower.EndsWith(".ico".ToLower) Or _
               file.ToLower.EndsWith(".wpg".ToLower) Or _
               file.ToLower.EndsWith(".cgm".ToLower) Or _
               file.ToLower.EndsWith(".eps".ToLower) Or _
               file.ToLower.EndsWith(".tif".ToLower) Or _
               file.ToLower.EndsWith(".pcx".ToLower) Or _
               file.ToLower.EndsWith(".gif".ToLower) Or _
               file.ToLower.EndsWith(".pct".ToLower) Or _
               file.ToLower.EndsWith(".adi".ToLower) Or _
               file.ToLower.EndsWith(".plt".ToLower) Or _
               file.ToLower.EndsWith(".dxf".ToLower) Or _
               file.ToLower.EndsWith(".cdr".ToLower) Or _
               file.ToLower.EndsWith(".hgl".ToLower) Or _
               file.ToLower.EndsWith(".hpg".ToLower) Or _
               file.ToLower.EndsWith(".pcd".ToLower) Or _
               file.ToLower.EndsWith(".pic".ToLower) Or _
               file.ToLower.EndsWith(".tga".ToLower) Or _
                file.ToLower.EndsWith(".svg".ToLower) Then
            Else
                Dim lsAfbNaam As String
                lsAfbNaam = file.Substring(file.LastIndexOf("\") + 1)
                lsNietFotoAfbeeldingenNaam = lsNietFotoAfbeeldingenNaam & lsAfbNaam & "|"
                lbOK = False
            End If

            If lbOK = True Then
                '---------------------------------------------------------------------------
                lsNewFilename = gsRALVORIAAlgemeen.DragAndDropBepaalFilenaam(file, gsDirProjectAktueel, lbTimeStamp, "")
                ' A file missing from the project folder is not linked. Its name is kept for the
                ' second message instead.
                If System.IO.File.Exists(gsDirProjectAktueel & lsNewFilename) Then
                    If lblUniekeUitslBepID.Text = "" Then lblUniekeUitslBepID.Text = Format(Now, "yyyyMMddHHmmss")

                    Dim lsFotoRecord As String = "19|" & lblUniekeUitslBepID.Text & "|" & lsNewFilename & "|" & txtBetreft.Text & "|0|1||NEW|"

                    lstFotosVoorUitslBep.Items.Add(lsFotoRecord)

                    Call FillFotosUitslBeperk(-1, Me)
                    Call SetControlsChange(True, 1)
                Else
                    ' The first five characters are cut off before the name is listed.
                    lsText = lsText & lsNewFilename.Substring(5) & "|" 'Remove "temp_"
                End If
                '---------------------------------------------------------------------------
            End If
        Next

        ' Example: "a.txt|b.doc|" loses its final "|", and each remaining "|" becomes a new line
        ' plus "     - ", giving one indented line per rejected file.
        If lsNietFotoAfbeeldingenNaam <> "" Then
            lsNietFotoAfbeeldingenNaam = lsNietFotoAfbeeldingenNaam.Substring(0, lsNietFotoAfbeeldingenNaam.Length - 1)
            lsNietFotoAfbeeldingenNaam = lsNietFotoAfbeeldingenNaam.Replace("|", vbNewLine & "     - ")
            MsgBox(TEKST(2897) & " " & TEKST(2903) & "     - " & lsNietFotoAfbeeldingenNaam, MsgBoxStyle.Information, gsSoftwareNaam)
        End If

        If lsText <> "" Then
            lsText = lsText.Substring(0, lsText.Length - 1)
            lsText = lsText.Replace("|", vbNewLine & "     - ")
            MsgBox(TEKST(2904) & "     - " & lsText, MsgBoxStyle.Information, gsSoftwareNaam)
        End If

    End Sub

    Private Sub lstVanToepassingVoor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVanToepassingVoor.SelectedIndexChanged
        ' Changing the selection counts as an edit. The select-all in LoadUitslBepItem does not,
        ' because gbNietReageren is set then.
        SetControlsChange(True, 1)
    End Sub

    Private Sub btnVanToepassingVoorSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVanToepassingVoorSelect.Click, btnVanToepassingVoorDeselect.Click
        ' One handler serves both buttons, told apart by sender name ignoring case. The selection
        ' changes raise SelectedIndexChanged, which puts the form in edit mode.
        If sender.name.ToString.ToLower = "btnVanToepassingVoorDeselect".ToLower Then
            lstVanToepassingVoor.SelectedIndices.Clear()
        Else
            If lstVanToepassingVoor.Items.Count > 0 Then
                For liIndexItems = 0 To lstVanToepassingVoor.Items.Count - 1
                    lstVanToepassingVoor.SelectedIndices.Add(liIndexItems)
                Next
            End If
        End If
    End Sub

    Private Sub tstrProjectTekeningenShowOnScreenUB_Click(sender As Object, e As EventArgs) Handles tstrProjectTekeningenShowOnScreenUB.Click
        ' Forwards the click to frmInspectie's handler, then copies that button's image and
        ' enabled state so both buttons look the same.
        Call Opstarten.frmInspectie.tstrProjectTekeningenShowOnScreen_Click(sender, e)
        tstrProjectTekeningenShowOnScreenUB.Image = Opstarten.frmInspectie.tstrProjectTekeningenShowOnScreen.Image
        tstrProjectTekeningenShowOnScreenUB.Enabled = Opstarten.frmInspectie.tstrProjectTekeningenShowOnScreen.Enabled
    End Sub

End Class

' Keeps a list of desk research items, or of notes when lblAanroepModus reads NOTITIES, in a
' shared 1-based string array (gsDeskresearchRecords or gsNotitiesAfspraken). Each item is one
' pipe-delimited record and shows in the tree as a child of root "N0" with the key "N1I" plus its
' array index. Selecting a node parses that index and loads the record. Add loads a blank item and
' sets lsModus to ADD, and saving appends or overwrites the slot. SetControlsChange switches
' between browsing and editing, and any field change enters editing. The field handlers keep "|"
' and "#" out of the text.
Partial Public Class Deskresearchbronnen
    Inherits System.Windows.Forms.Form

    Private Sub btnOpslaan_Click(sender As System.Object, e As System.EventArgs) Handles btnOpslaan.Click
        Dim i As Integer
        Dim lsTag As String

        Dim lsRecord As String
        Dim lsOpnemen As String

        ' Holds the type code found for the combo description. It stays "0" in NOTITIES mode and
        ' when no description matches.
        Dim lsGevalideerd As String = "0"

        ' A title is required in both modes because it becomes the text of the tree node.
        If txtTitel.Text.Trim = "" Then
            MsgBox(TEKST(29), vbInformation + vbOKOnly, gsSoftwareNaam)
            If txtTitel.CanFocus Then txtTitel.Focus()
            Exit Sub
        End If

        If Not lblAanroepModus.Text = "NOTITIES" Then
            'Van description naar type converteren
            If cmbType.Text.Trim = "" Then
                MsgBox(TEKST(30), vbInformation + vbOKOnly, gsSoftwareNaam)
                If cmbType.CanFocus Then cmbType.Focus()
                Exit Sub
            End If

            lsGevalideerd = "0"
            ' Matches case-insensitively over entries 1 to liNrTypeDeskresearchItems and stops at
            ' the first match, so "FOTO" in the combo matches a description "foto".
            If liNrTypeDeskresearchItems > 0 Then
                For liTeller As Integer = 1 To liNrTypeDeskresearchItems
                    If cmbType.Text.ToLower = lsTypeDeskresearchItems(liTeller).Omschrijving.ToLower Then
                        lsGevalideerd = lsTypeDeskresearchItems(liTeller).Type
                        Exit For
                    End If
                Next
            End If
        End If

        If lblAanroepModus.Text = "NOTITIES" Then
            lsRecord = gsRALVORIAAlgemeen.Maak12Record(txtTitel.Text, dtpDatum.Value.ToString, txtDocument.Text, txtConclusie.Text.Replace(vbCrLf, "##"), Now.ToString)
        Else
            lsRecord = "11|"
            lsRecord = lsRecord & txtTitel.Text & "|"
            lsRecord = lsRecord & dtpDatum.Value.ToString & "|"
            lsRecord = lsRecord & cmbType.Text & "|"
            lsRecord = lsRecord & txtDocument.Text & "|"
            lsOpnemen = "1"
            If Not chkOpnemenRapport.Checked Then lsOpnemen = "0"
            lsRecord = lsRecord & lsOpnemen & "|"
            lsRecord = lsRecord & ResolveCarigeReturns(txtConclusie.Text)
            lsRecord = lsRecord & lsGevalideerd & "|"
            lsRecord = lsRecord & Now.ToString & "|"

            lsRecord = lsRecord & lblEnriaID.Text & "|"
            lsRecord = lsRecord & txtLocatieOpname.Text & "|"
            lsRecord = lsRecord & txtFunctie.Text & "|"
            lsRecord = lsRecord & txtTelefoonnummer.Text & "|"
            lsRecord = lsRecord & txtHerkomstDocument.Text & "|"
            lsRecord = lsRecord & lblEnriaDocumentID.Text & "|"
            lsRecord = lsRecord & txtNaamGeinterviewde.Text & "|"
            If optGevalideerdJa.Checked Then
                lsRecord = lsRecord & "1|"
            Else
                lsRecord = lsRecord & "0|"
            End If

            lsRecord = lsRecord & txtJaar.Text & "|"
            lsRecord = lsRecord & txtbgVerbouwingsJaar.Text & "|"
            lsRecord = lsRecord & txtbgMogelijkeVelsavia.Text & "|"
            lsRecord = lsRecord & txtbgPlannen.Text & "|"
            lsRecord = lsRecord & txtbgEerdereInventarisatie.Text & "|"
            lsRecord = lsRecord & txtbgEerdereSanering.Text & "|"
            If chkbbgGeenInfo.Checked Then
                lsRecord = lsRecord & "1|"
            Else
                lsRecord = lsRecord & "0|"
            End If

        End If

        ' ADD grows the array by one, and ReDim Preserve keeps the existing records. For example,
        ' a count of 3 becomes 4, the array becomes 0..4, the record goes to slot 4 and its node
        ' key is "N1I4". Slot 0 is never filled here.
        If lsModus = "ADD" Then
            If lblAanroepModus.Text = "NOTITIES" Then
                giNrNotitiesAfspraken = giNrNotitiesAfspraken + 1
                ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
                i = giNrNotitiesAfspraken
            Else
                giNrDeskresearchRecords = giNrDeskresearchRecords + 1
                ReDim Preserve gsDeskresearchRecords(giNrDeskresearchRecords)
                i = giNrDeskresearchRecords
            End If

        Else
            ' EDIT takes the index from the selected node's name, so "N1I12".Substring(3) gives
            ' "12", which becomes the Integer 12. A node must be selected.
            lsTag = treeOverzicht.SelectedNode.Name
            i = lsTag.Substring(3)
        End If

        If lblAanroepModus.Text = "NOTITIES" Then
            ' Notes records are built by Maak12Record, with the conclusion's line breaks passed
            ' through ResolveCarigeReturns.
            gsNotitiesAfspraken(i) = gsRALVORIAAlgemeen.Maak12Record(txtTitel.Text, dtpDatum.Value.ToString, txtDocument.Text, ResolveCarigeReturns(txtConclusie.Text), Now.ToString)
        Else

            ' The "11|" prefix starts a desk research record, and every field after it ends with a
            ' pipe. The field order is title, date, type text, document, include flag, conclusion,
            ' type code, timestamp, Enria ID, location, function, phone, origin, Enria document
            ' ID, interviewee, validated flag, year, the five bg fields and the no-info flag. Code
            ' that reads these records depends on this layout.
            gsDeskresearchRecords(i) = "11|"
            gsDeskresearchRecords(i) &= txtTitel.Text & "|"
            gsDeskresearchRecords(i) &= dtpDatum.Value.ToString & "|"
            gsDeskresearchRecords(i) &= cmbType.Text & "|"
            gsDeskresearchRecords(i) &= txtDocument.Text & "|"

            lsOpnemen = "1"
            If Not chkOpnemenRapport.Checked Then lsOpnemen = "0"
            gsDeskresearchRecords(i) &= lsOpnemen & "|"
            ' The conclusion is the only multi-line field. Its line breaks go through
            ' ResolveCarigeReturns so they do not break the single-line record.
            gsDeskresearchRecords(i) &= ResolveCarigeReturns(txtConclusie.Text) & "|"
            ' The looked-up type code is stored here in addition to the combo's own text stored a
            ' few fields earlier.
            gsDeskresearchRecords(i) &= lsGevalideerd & "|"
            ' Now.ToString uses the current culture's date format, as the dtpDatum value above
            ' does.
            gsDeskresearchRecords(i) &= Now.ToString & "|"

            gsDeskresearchRecords(i) &= lblEnriaID.Text & "|"
            gsDeskresearchRecords(i) &= txtLocatieOpname.Text & "|"
            gsDeskresearchRecords(i) &= txtFunctie.Text & "|"
            gsDeskresearchRecords(i) &= txtTelefoonnummer.Text & "|"
            gsDeskresearchRecords(i) &= txtHerkomstDocument.Text & "|"
            gsDeskresearchRecords(i) &= lblEnriaDocumentID.Text & "|"
            gsDeskresearchRecords(i) &= txtNaamGeinterviewde.Text & "|"
            ' The radio button and the check box are stored as "1" or "0".
            If optGevalideerdJa.Checked Then
                gsDeskresearchRecords(i) &= "1|"
            Else
                gsDeskresearchRecords(i) &= "0|"
            End If
            gsDeskresearchRecords(i) &= txtJaar.Text & "|"

            gsDeskresearchRecords(i) &= txtbgVerbouwingsJaar.Text & "|"
            gsDeskresearchRecords(i) &= txtbgMogelijkeVelsavia.Text & "|"
            gsDeskresearchRecords(i) &= txtbgPlannen.Text & "|"
            gsDeskresearchRecords(i) &= txtbgEerdereInventarisatie.Text & "|"
            gsDeskresearchRecords(i) &= txtbgEerdereSanering.Text & "|"
            If chkbbgGeenInfo.Checked Then
                gsDeskresearchRecords(i) &= "1|"
            Else
                gsDeskresearchRecords(i) &= "0|"
            End If

        End If

        ' Leaves edit mode so the tree, Add and Delete work again. lbChanged records that a shared
        ' array was modified.
        SetControlsChange(False, 1)
        lbChanged = True

        If lsModus = "ADD" Then
            ' The node key uses the same "N1I" plus index scheme that AfterSelect and Delete_Click
            ' parse.
            treeOverzicht.Nodes.Item("N0").Nodes.Add("N1I" & i.ToString, txtTitel.Text)

            'Nieuwe node zoeken en selecteren
            Dim lstvTreeVw() As TreeNode = treeOverzicht.Nodes.Find("N1I" & i.ToString, True)
            If lstvTreeVw.Length > 0 Then
                ' Assigning SelectedNode raises AfterSelect, which reloads the record just stored
                ' at index i into the fields.
                treeOverzicht.SelectedNode = lstvTreeVw(0)
                lstvTreeVw(0).EnsureVisible()
                lstvTreeVw(0).Expand()
            End If

        ElseIf lsModus = "EDIT" Then

            Dim lsTreeNode As TreeNode
            ' Finds the edited node among N0's children by its key and renames it to the new
            ' title.
            lsTreeNode = treeOverzicht.Nodes.Item("N0").Nodes.Item(lsTag)

            lsTreeNode.Text = txtTitel.Text

        End If

        ' After any save the item counts as existing, so the next save overwrites the same slot
        ' instead of appending again.
        lsModus = "EDIT"
    End Sub

    ''' <summary>
    ''' A True lbModus means editing: only Save and Cancel are usable, and the tree, Add and Delete
    ''' are locked so the selection cannot move away from unsaved input.
    ''' </summary>
    Public Sub SetControlsChange(ByVal lbModus As Boolean, ByVal liTabActive As Int16)

        ' While gbNietReageren is True this returns at once, so changes made then do not switch
        ' the form into edit mode.
        If gbNietReageren = True Then Exit Sub

        If lbModus = False Then   'Inactief maken

        Else   'Actief maken
        End If

        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus

        treeOverzicht.Enabled = Not lbModus
        Me.ToolStrip1.Enabled = Not lbModus
        btnAdd.Enabled = Not lbModus
        btnDelete.Enabled = Not lbModus

        ' When the graphics object exists, the toolbar itself stays enabled and each item is
        ' toggled instead. tstrProjectTekeningenShowOnScreenDR is enabled in both states.
        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            Me.ToolStrip1.Enabled = True
            For Each item As System.Windows.Forms.ToolStripItem In Me.ToolStrip1.Items
                item.Enabled = Not lbModus
            Next
            Me.tstrProjectTekeningenShowOnScreenDR.Enabled = True
        End If
    End Sub

    Private Sub Add_Click(sender As System.Object, e As System.EventArgs) Handles tstrpMnAdd.Click, btnAdd.Click
        lsModus = "ADD"

        If lblAanroepModus.Text = "NOTITIES" Then
            ' An index of -1 loads a blank item, as AfterSelect also does when the tree has no
            ' items.
            LoadNotitieAfspraak(-1)
        Else
            LoadDeskresearchItem(-1)
        End If
        EnableVelden(True)

        If lblAanroepModus.Text = "NOTITIES" Then
            lblItemName.Text = TEKST(31) & " "
        Else
            lblItemName.Text = TEKST(31) & " "
        End If

        txtTitel.Focus()
        ' Edit mode is entered last, and lsModus stays ADD until Save appends the new slot.
        SetControlsChange(True, 1)
    End Sub

    Private Sub Delete_Click(sender As System.Object, e As System.EventArgs) Handles tstrpMnDelete.Click, btnDelete.Click
        Dim lsTag As String = ""
        Dim liItem As Integer

        ' When no node is selected, reading Name fails. The error is skipped, lsTag stays "" and
        ' nothing is deleted.
        On Error Resume Next
        lsTag = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Only item nodes can be deleted, never the root N0.
        If lsTag.StartsWith("N1I") Then
            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
            If MsgBox(TEKST(34) & " '" & treeOverzicht.SelectedNode.Text & "' " & TEKST(35), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub

            liItem = lsTag.Substring(3)
            If lblAanroepModus.Text = "NOTITIES" Then
                ' The slot is emptied rather than removed, so the indices in the other nodes' keys
                ' still point to their records. The count is unchanged.
                gsNotitiesAfspraken(liItem) = ""
            Else
                gsDeskresearchRecords(liItem) = ""
            End If
            treeOverzicht.SelectedNode.Remove()
            lbChanged = True
            lbVerwijderd = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the record that belongs to the newly selected node into the fields.
    ''' </summary>
    Public Sub treeOverzicht_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeOverzicht.AfterSelect
        Dim lStag As String = ""
        Dim liItem As Integer

        On Error Resume Next
        lStag = treeOverzicht.SelectedNode.Name
        On Error GoTo 0

        ' Selecting the root moves the selection to its first child. This raises AfterSelect
        ' again, and that child is loaded.
        If lStag = "N0" Then
            If treeOverzicht.Nodes(0).Nodes.Count >= 1 Then
                Dim lsTreeNode As TreeNode
                lsTreeNode = treeOverzicht.Nodes(0).Nodes(0)
                treeOverzicht.SelectedNode = lsTreeNode
                lsTreeNode.EnsureVisible()
                lsTreeNode.Expand()
            Else
                'Geen records in de treeview --> leeg item laden
                If lblAanroepModus.Text = "NOTITIES" Then
                    LoadNotitieAfspraak(-1)
                Else
                    LoadDeskresearchItem(-1)
                End If
            End If
        Else
            If lStag.StartsWith("N1I") Then
                ' The index is parsed as in Save, so "N1I5" loads slot 5.
                liItem = lStag.Substring(3)
                If lblAanroepModus.Text = "NOTITIES" Then
                    LoadNotitieAfspraak(liItem)
                Else
                    LoadDeskresearchItem(liItem)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills txtDocument with the name of a dropped file that must end up in gsDirProjectAktueel.
    ''' Dropped paths are gathered into a 1-based array first and then tried in order.
    ''' </summary>
    Private Sub txtDocument_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles txtDocument.DragDrop
        Dim lsHTMLTempFilename As String = ""
        Dim lbOKInhoud As Boolean = False
        Dim lbIsWebAdres As Boolean = False

        Dim liNrBestanden As Integer = 0
        ' The array starts as 0..0, and entries are stored from index 1 upward.
        Dim lsBestanden(liNrBestanden) As String

        Dim lsFilename As String

        Dim lsFouteBestanden As String

        ToDump("Start txtDocument_DragDrop")

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Dit is het copieren van een bestand naar deze control
            ToDump("FileDrop actief")
            ' Each dropped path is appended after the array grows by one.
            For Each lsBestandOrg As String In e.Data.GetData(DataFormats.FileDrop)
                liNrBestanden += 1
                ReDim Preserve lsBestanden(liNrBestanden)
                lsBestanden(liNrBestanden) = lsBestandOrg
            Next

            lbOKInhoud = True
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then
            ToDump("Via FileGroupDescriptor")

            ' Virtual files that are not on disk arrive as FileGroupDescriptor and are handed to a
            ' helper together with the count, the array and the OK flag.
            If gsRALVORIAGeneral.DragDropHandleFileGroupDescriptor(e, liNrBestanden, lsBestanden, lbOKInhoud) <> "OK" Then

            End If
        ElseIf e.Data.GetDataPresent(DataFormats.Html) Then
            ToDump("HTML drop actief")
            ' Dit kan webtext zijn

            lbOKInhoud = gsRALVORIAAlgemeen.DragAndDropMaakHTMLBestand(sender, e, liNrBestanden, lsBestanden, gsDirProject, lsHTMLTempFilename, TEKST(2905), TEKST(2906))
            ' Only HTML drops pass lbIsWebAdres as True to DragAndDropBepaalFilenaam.
            lbIsWebAdres = True

        End If

        lsFouteBestanden = ""

        ToDump("Aantal bestanden te verwerken: " & liNrBestanden)
        ' Nothing is processed unless the content was accepted and at least one name was gathered.
        If lbOKInhoud And liNrBestanden > 0 Then

            For liTellerBst As Integer = 1 To liNrBestanden
                Dim lsBestandOrg As String = lsBestanden(liTellerBst)

                ToDump("    > " & lsBestandOrg)

                ' The helper returns a name relative to gsDirProjectAktueel, and the existence
                ' check below confirms the file is there.
                lsFilename = gsRALVORIAAlgemeen.DragAndDropBepaalFilenaam(lsBestandOrg, gsDirProjectAktueel, lbIsWebAdres, "")

                ' Controleer of het bestand is aangemaakt met succes in directory project
                If System.IO.File.Exists(gsDirProjectAktueel & lsFilename) Then
                    ToDump("       Correct aangemaakt: " & gsDirProjectAktueel & lsFilename)
                    ' The first file found becomes the document, and the loop stops, so later
                    ' dropped files are not examined.
                    txtDocument.Text = lsFilename

                    Exit For
                Else
                    ToDump("       NIET correct aangemaakt: " & gsDirProjectAktueel & lsFilename)
                    ' Missing files are collected pipe-separated with the first five characters of
                    ' the name left off.
                    lsFouteBestanden &= lsFilename.Substring(5) & "|"
                End If
            Next

            If lsFouteBestanden <> "" Then
                ' Ontbrekende objecten
                lsFouteBestanden = lsFouteBestanden.Substring(0, lsFouteBestanden.Length - 1)
                lsFouteBestanden = lsFouteBestanden.Replace("|", vbCrLf & "     - ")
                MsgBox(TEKST(2904) & "     - " & lsFouteBestanden, vbInformation + vbOKOnly, gsSoftwareNaam)
            End If
        End If

        ' The temporary HTML file is removed. Its attributes are reset first so a read-only flag
        ' cannot block deletion, and any failure is ignored.
        If lsHTMLTempFilename <> "" Then
            Try
                System.IO.File.SetAttributes(lsHTMLTempFilename, IO.FileAttributes.Normal)
                System.IO.File.Delete(lsHTMLTempFilename)
            Catch ex As Exception

            End Try
        End If

        ToDump("Eind txtDocument_DragDrop")

    End Sub

    ''' <summary>
    ''' Accepts the same three formats that DragDrop handles, so the cursor shows Copy only when the
    ''' drop can be processed.
    ''' </summary>
    Private Sub txtDocument_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles txtDocument.DragEnter
        Dim lsData() As String

        ToDump("txtDocument_DragEnter Start")

        lsData = e.Data.GetFormats

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Dit is het copieren van een bestand naar deze control
            ToDump("Filedrop")
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then
            ToDump("FileGroupDescriptor")
            e.Effect = DragDropEffects.Copy

        ElseIf e.Data.GetDataPresent(DataFormats.Html) Then
            ToDump("HTML Drop")
            ' Willekeurige teksten via web
            e.Effect = DragDropEffects.Copy

        Else
            ToDump("None drop")
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub textbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitel.GotFocus, _
                txtLocatieOpname.GotFocus, txtNaamGeinterviewde.GotFocus, txtFunctie.GotFocus, txtHerkomstDocument.GotFocus, txtTelefoonnummer.GotFocus, _
                txtConclusie.GotFocus, txtDocument.GotFocus, txtJaar.GotFocus, cmbType.GotFocus
        ' The same ten fields call HideKeyboard in textbox_LostFocus, so focus changes keep the
        ' two calls paired.
        Call ShowKeyboard("")
    End Sub

    Private Sub textbox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTitel.KeyPress, _
            txtLocatieOpname.KeyPress, txtNaamGeinterviewde.KeyPress, txtFunctie.KeyPress, txtHerkomstDocument.KeyPress, txtTelefoonnummer.KeyPress, _
            txtConclusie.KeyPress, txtJaar.KeyPress, cmbType.KeyPress
        ' "|" separates fields in stored records, and "#" is blocked because "##" stands for a
        ' line break in the notes record built in Save.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then e.Handled = True

        ' Every typed key is swallowed for cmbType, so its value can only be picked from the list.
        ' This keeps the description lookup in Save matching.
        If sender.Name.ToLower = "cmbtype" Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtTitel_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTitel.KeyUp
        Dim txtTextbox As TextBox

        txtTextbox = sender
        If txtTextbox.Name.ToLower = "txttitel" Then
            ' Keeps the header label in step with the title as it is typed.
            lblItemName.Text = TEKST(31) & " " & txtTitel.Text
        End If
    End Sub

    Private Sub txtDocument_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtDocument.KeyPress

        ' Typing is blocked completely, so the document name can only be set by dropping a file or
        ' from code.
        e.Handled = True
    End Sub

    Private Sub textbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocatieOpname.LostFocus, _
                txtTitel.LostFocus, txtDocument.LostFocus, txtFunctie.LostFocus, txtHerkomstDocument.LostFocus, txtTelefoonnummer.LostFocus, _
                txtConclusie.LostFocus, txtJaar.LostFocus, cmbType.LostFocus, txtNaamGeinterviewde.LostFocus
        HideKeyboard("")
    End Sub

    Private Sub textbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitel.TextChanged, _
                                        txtDocument.TextChanged, txtConclusie.TextChanged, dtpDatum.ValueChanged, _
                                        chkOpnemenRapport.CheckedChanged, txtLocatieOpname.TextChanged, txtFunctie.TextChanged, txtHerkomstDocument.TextChanged, txtTelefoonnummer.TextChanged, _
                                        txtNaamGeinterviewde.TextChanged, txtJaar.TextChanged, _
                                        txtbgVerbouwingsJaar.TextChanged, txtbgMogelijkeVelsavia.TextChanged, _
                                        txtbgPlannen.TextChanged, txtbgEerdereInventarisatie.TextChanged, txtbgEerdereSanering.TextChanged
        Dim txtTekstbox As TextBox

        Dim lTextInvoer As TextBox

        ' The date picker and the check box are skipped because the cast to TextBox below would
        ' fail for them.
        If Not sender.name.ToString.ToLower = "dtpDatum".ToLower And Not sender.name.ToString.ToLower = "chkOpnemenRapport".ToLower Then

            txtTekstbox = sender
            Select Case txtTekstbox.Name
                Case "txtTitel"
                    lTextInvoer = Me.txtTitel
                Case "txtDocument"
                    lTextInvoer = Me.txtDocument
                Case "txtConclusie"
                    lTextInvoer = Me.txtConclusie
                Case "txtLocatieOpname"
                    lTextInvoer = Me.txtLocatieOpname
                Case "txtHerkomstDocument"
                    lTextInvoer = Me.txtHerkomstDocument
                Case "txtFunctie"
                    lTextInvoer = Me.txtFunctie
                Case "txtTelefoonnummer"
                    lTextInvoer = Me.txtTelefoonnummer
                Case "txtNaamGeinterviewde"
                    lTextInvoer = Me.txtNaamGeinterviewde
                Case "txtJaar"
                    lTextInvoer = Me.txtJaar
                Case "txtbgVerbouwingsJaar"
                    lTextInvoer = Me.txtbgVerbouwingsJaar
                Case "txtbgMogelijkeVelsavia"
                    lTextInvoer = Me.txtbgMogelijkeVelsavia
                Case "txtbgPlannen"
                    lTextInvoer = Me.txtbgPlannen
                Case "txtbgEerdereInventarisatie"
                    lTextInvoer = Me.txtbgEerdereInventarisatie
                Case "txtbgEerdereSanering"
                    lTextInvoer = Me.txtbgEerdereSanering

            End Select

            ' Pasted text bypasses KeyPress, so "|" and "#" are stripped here. Setting Text raises
            ' TextChanged again, but that pass finds nothing to strip. The caret is moved to the
            ' end because replacing Text resets it.
            If lTextInvoer.Text.IndexOf("|") > -1 Or lTextInvoer.Text.IndexOf("#") > -1 Then
                Try
                    lTextInvoer.Text = lTextInvoer.Text.Replace("|", "")
                    lTextInvoer.Text = lTextInvoer.Text.Replace("#", "")
                    lTextInvoer.SelectionStart = lTextInvoer.Text.Length
                Catch ex As Exception

                End Try
            End If

        End If

        ' Any change to a field puts the form into edit mode, which locks the tree until Save or
        ' Cancel.
        SetControlsChange(True, 1)
    End Sub

End Class

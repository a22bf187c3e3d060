Imports TelneVio.Opstarten
Public Class CreateNewObjectClass
    ''' <summary>
    ''' Index last handled in lstEerderAangemaakteBronnen_SelectedIndexChanged. It starts at -2,
    ''' which matches neither a real index nor the -1 that means no selection, so the first
    ''' selection is never treated as a repeat.
    ''' </summary>
    Dim liLastEerderIngevoerd As Integer = -2
    Dim liLastStandaardBronnen As Integer = -2

    ''' <summary>
    ''' Sizes the form, shows a wait cursor during setup and fills the disclaimer label. Focusing
    ''' the name box here may not take effect before the form is visible, so a 50 ms timer retries
    ''' it after loading.
    ''' </summary>
    Private Sub CreateNewObjectClass_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Height = 480
        Me.Width = 700

        'Laadschermpje openzetten
        Cursor.Current = Cursors.WaitCursor
        ' Lets the wait cursor be drawn before the rest of the setup runs.
        Application.DoEvents()
        btnNext.Enabled = True

        'Teksten die niet in properties kunnen worden vastgelegd in chs of op opstarten
        On Error Resume Next
        txtObjectNaam.Focus()
        On Error GoTo 0

        lblDisclaimerStandaardbronnen.Text = "De gegevens die zijn gebruikt voor standaardbronnen zijn afkomstig van een externe bron en niet geverifieerd. Bij gebruik komen wij met u overeen dat u de aangeleverde gegevens geheel controleert en aanpast indien nodig. Als u de gegevens niet wenst te controleren, gebruik deze gegevens dan niet en raadpleeg uw eigen bronnen. Voorbeeld Software B.V. is niet verantwoordelijk voor de juistheid van de gegevens die in uw rapportage worden opgenomen."
        ' The disclaimer uses a 7-point font in the application's default font family; clicking
        ' the label shows the full text.
        lblDisclaimerStandaardbronnen.Font = New Font(gsRALVORIAAlgemeen.DefaultFontFamily, 7)

        'Laadschermpje weghalen
        Cursor.Current = Cursors.Default
        Application.DoEvents()


        ' One-shot timer, because the Tick handler disables it on its first run.
        tmrSetFocusInvoerveld.Interval = 50
        tmrSetFocusInvoerveld.Enabled = True
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As System.EventArgs) Handles btnQuit.Click
        Me.Hide()
    End Sub

    Private Sub txtObjectNaam_GotFocus(sender As Object, e As System.EventArgs) Handles txtObjectNaam.GotFocus

        ' The on-screen keyboard is shown while the name box has focus and hidden again in
        ' txtObjectNaam_LostFocus.
        ShowKeyboard("")
    End Sub

    Private Sub txtObjectNaam_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtObjectNaam.KeyDown
        ' Enter runs the same validation and close logic as the Next button.
        If e.KeyCode = Keys.Enter Then
            btnNext_Click(sender, e)
        End If
    End Sub

    Private Sub txtObjectNaam_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtObjectNaam.KeyPress
        ' Typed "|" and "#" are swallowed, so they never reach the name text.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtObjectNaam_TextChanged(sender As Object, e As System.EventArgs) Handles txtObjectNaam.TextChanged
        ' Typing a name removes the copy and standard-source tabs, leaving only the new-object
        ' tab. Clearing the box appends them again: the copy tab only when the list has items, the
        ' standard tab only when giNrStandaardbronnen is above 0.
        If txtObjectNaam.Text.Length > 0 Then
            TabNieuwObjectAanmaken.TabPages.Remove(TabPageKopieBestaande)
            TabNieuwObjectAanmaken.TabPages.Remove(TabPageStandaardbron)
        Else
            If lstEerderAangemaakteBronnen.Items.Count > 0 Then TabNieuwObjectAanmaken.TabPages.Add(TabPageKopieBestaande)
            If giNrStandaardbronnen > 0 Then TabNieuwObjectAanmaken.TabPages.Add(TabPageStandaardbron)
        End If
    End Sub

    Private Sub lstEerderAangemaakteBronnen_DoubleClick(sender As Object, e As System.EventArgs) Handles lstEerderAangemaakteBronnen.DoubleClick
        btnNext_Click(sender, e)
    End Sub

    Private Sub lstEerderAangemaakteBronnen_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstEerderAangemaakteBronnen.SelectedIndexChanged
        ' A selection equal to the stored index counts as a repeat, and the list is cleared.
        ' Setting SelectedIndex to -1 raises this event again, which takes the -1 branch below,
        ' restores all tabs and stores -1.
        If lstEerderAangemaakteBronnen.SelectedIndex <> -1 And liLastEerderIngevoerd > -1 And lstEerderAangemaakteBronnen.SelectedIndex = liLastEerderIngevoerd Then
            liLastEerderIngevoerd = lstEerderAangemaakteBronnen.SelectedIndex
            lstEerderAangemaakteBronnen.SelectedIndex = -1
        Else
            If lstEerderAangemaakteBronnen.SelectedIndex > -1 Then
                ' Choosing an earlier source leaves only the copy tab visible.
                TabNieuwObjectAanmaken.TabPages.Remove(TabPageNieuwAanmaken)
                TabNieuwObjectAanmaken.TabPages.Remove(TabPageStandaardbron)
            Else
                On Error Resume Next
                ' Removing all three tabs and adding them back rebuilds the fixed order new, copy,
                ' standard, whatever was shown before. Errors from removing absent tabs are
                ' ignored. The copy tab is reselected so the user stays on the list.
                TabNieuwObjectAanmaken.TabPages.Remove(TabPageNieuwAanmaken)
                TabNieuwObjectAanmaken.TabPages.Remove(TabPageKopieBestaande)
                TabNieuwObjectAanmaken.TabPages.Remove(TabPageStandaardbron)
                TabNieuwObjectAanmaken.TabPages.Add(TabPageNieuwAanmaken)
                TabNieuwObjectAanmaken.TabPages.Add(TabPageKopieBestaande)
                If giNrStandaardbronnen > 0 Then TabNieuwObjectAanmaken.TabPages.Add(TabPageStandaardbron)
                TabNieuwObjectAanmaken.SelectedTab = TabPageKopieBestaande
                On Error GoTo 0
            End If
            liLastEerderIngevoerd = lstEerderAangemaakteBronnen.SelectedIndex
        End If
    End Sub
    ''' <summary>
    ''' Validates the input of the active tab. On failure it shows a message and sets DialogResult
    ''' to None, which keeps the dialog open. On success DialogResult OK closes a modal dialog, and
    ''' the caller reads the chosen values from the controls.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles btnNext.Click
        Dim tp As TabPage = TabNieuwObjectAanmaken.SelectedTab

        ' Tabs are matched on their lower-cased Name, not on their index, because pages are added
        ' and removed at runtime.
        If tp.Name.ToLower = "tabpagenieuwaanmaken" Then
            ' With gsProjectNEN2991 = "1", the name is not typed but replaced by one of two fixed
            ' texts chosen by the option button, so the empty-name check is skipped.
            If gsProjectNEN2991 = "1" Then
                If optNEN2991TypeMonsterKleef.Checked Then
                    txtObjectNaam.Text = TEKST(4034)
                Else
                    txtObjectNaam.Text = TEKST(4035)
                End If
            Else
                If txtObjectNaam.Text.Trim = "" Then
                    MsgBox(TEKST(17), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsSoftwareNaam)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If

        ElseIf tp.Name.ToLower = "tabpagekopiebestaande" Then
            If lstEerderAangemaakteBronnen.SelectedIndex = -1 Then
                MsgBox(TEKST(18), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsSoftwareNaam)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

        ElseIf tp.Name.ToLower = "tabpagestandaardbron" Then
            ' No selection, or a node whose Name starts with "C", is rejected. A node starting
            ' with "D" is replaced by its parent, so the caller always sees the parent in that
            ' case.
            If IsNothing(treeStandaardbronnen.SelectedNode) OrElse treeStandaardbronnen.SelectedNode.Name.StartsWith("C") Then
                MsgBox(TEKST(19), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsSoftwareNaam)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            Else
                If treeStandaardbronnen.SelectedNode.Name.StartsWith("D") Then
                    Dim node As TreeNode = treeStandaardbronnen.SelectedNode.Parent
                    treeStandaardbronnen.SelectedNode = node
                End If

            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub txtStandaardBronnenZoeken_TextChanged(sender As Object, e As EventArgs) Handles txtStandaardBronnenZoeken.TextChanged

    End Sub

    ''' <summary>
    ''' Searches forward from the current selection and wraps around. Pass one only tests nodes
    ''' after the selected one. lbStartSearch is not reset, so if pass one set it, pass two tests
    ''' from the top. Example: roots A, B (selected) and C, with only A matching: pass one turns the
    ''' flag on at B and tests C without a hit, then pass two finds A.
    ''' </summary>
    Private Sub btnStandaardBronnenZoeken_Click(sender As Object, e As EventArgs) Handles btnStandaardBronnenZoeken.Click
        Dim lbStartSearch As Boolean = False


        If txtStandaardBronnenZoeken.Text.Trim = "" Then Exit Sub
        ' With nothing selected, the search starts after the first root node.
        If IsNothing(treeStandaardbronnen.SelectedNode) Then
            Dim var As TreeNode = treeStandaardbronnen.Nodes(0)
            treeStandaardbronnen.SelectedNode = var
        End If
        For Each var As TreeNode In treeStandaardbronnen.Nodes
            Dim lrTemp As TreeNode = PrintRecursive(var, treeStandaardbronnen.SelectedNode, lbStartSearch)
            If Not IsNothing(lrTemp) Then
                Dim lrSelectNode As TreeNode = lrTemp
                treeStandaardbronnen.SelectedNode = lrSelectNode
                treeStandaardbronnen.SelectedNode.Expand()
                treeStandaardbronnen.Focus()
                Exit Sub
            End If
        Next

        For Each var As TreeNode In treeStandaardbronnen.Nodes
            Dim lrTemp As TreeNode = PrintRecursive(var, treeStandaardbronnen.Nodes(0), lbStartSearch)
            If Not IsNothing(lrTemp) Then
                Dim lrSelectNode As TreeNode = lrTemp
                treeStandaardbronnen.SelectedNode = lrSelectNode
                treeStandaardbronnen.SelectedNode.Expand()
                treeStandaardbronnen.Focus()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, each node before its children. The flag flips on the first node
    ''' whose Name equals StartNode's Name, and that node itself is never tested. After that, a node
    ''' is returned when its Text contains the search text, ignoring case.
    ''' </summary>
    Function PrintRecursive(ByVal n As TreeNode, ByVal StartNode As TreeNode, ByRef lbStartSearch As Boolean) As TreeNode

        If lbStartSearch = True Then
            If n.Text.ToLower.Contains(txtStandaardBronnenZoeken.Text.ToLower) Then Return n
        Else
            If n.Name = StartNode.Name Then lbStartSearch = True
        End If


        For Each var As TreeNode In n.Nodes
            Dim lrRes As TreeNode = PrintRecursive(var, StartNode, lbStartSearch)
            If Not IsNothing(lrRes) Then Return lrRes
        Next

        Return Nothing
    End Function

    Private Sub lblDisclaimerStandaardbronnen_Click(sender As Object, e As EventArgs) Handles lblDisclaimerStandaardbronnen.Click
        ' Shows the whole disclaimer in a message box, because the label text is small.
        MsgBox(lblDisclaimerStandaardbronnen.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsSoftwareNaam)
    End Sub

    Private Sub TabNieuwObjectAanmaken_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabNieuwObjectAanmaken.SelectedIndexChanged
        ' The disclaimer is visible only on the standard-source tab. Switching to the new-object
        ' tab puts the cursor in the name box, ignoring focus errors.
        lblDisclaimerStandaardbronnen.Visible = False
        If TabNieuwObjectAanmaken.SelectedTab.Name = TabPageStandaardbron.Name Then lblDisclaimerStandaardbronnen.Visible = True
        If TabNieuwObjectAanmaken.SelectedTab.Name = TabPageNieuwAanmaken.Name Then
            On Error Resume Next
            If txtObjectNaam.CanFocus Then
                txtObjectNaam.Focus()
            End If
            On Error GoTo 0
        End If
    End Sub

    Private Sub tmrSetFocusInvoerveld_Tick(sender As Object, e As EventArgs) Handles tmrSetFocusInvoerveld.Tick
        ' Disabled first so the timer fires once. DoEvents lets pending show and paint messages
        ' run before focusing, and a failed Focus is ignored.
        tmrSetFocusInvoerveld.Enabled = False
        Application.DoEvents()
        Try
            txtObjectNaam.Focus()
        Catch ex As Exception
        End Try

    End Sub


    Private Sub txtObjectNaam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtObjectNaam.SelectedIndexChanged

    End Sub

    Private Sub txtObjectNaam_LostFocus(sender As Object, e As EventArgs) Handles txtObjectNaam.LostFocus
        HideKeyboard("")
    End Sub
End Class

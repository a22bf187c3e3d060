' Handles drag-and-drop reordering and file drops for the thumbnails in flowpanelProject,
' flowpanelRuimte and flowpanelBron. It also handles their selection colouring, the button layout
' when each panel resizes, and the desk-research tab and dialog. A thumbnail MouseDown handler
' sets the highlight colours, builds dragcursor from a snapshot of the control, stores its type in
' dragtype and starts a Move drag; DragEnter vets the data, GiveFeedback shows dragcursor, and
' DragDrop either hands files to ListboxDragDrop or moves the dragged control to the index of the
' child under the pointer. dragcursor and dragtype are shared form state that only holds meaning
' while a drag started by a MouseDown handler runs. The desk-research button handler fills and
' shows a modal Deskresearchbronnen dialog, then scans gsDeskresearchRecords to tick the matching
' checkboxes.
Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cursor made from the dragged control's image in a MouseDown handler and shown by the
    ''' GiveFeedback handlers; it is disposed as soon as DoDragDrop returns, so it must not be used
    ''' after the drag.
    ''' </summary>
    Private dragcursor As Cursor
    ''' <summary>
    ''' Runtime type of the dragged control, set just before DoDragDrop; DragEnter and DragDrop use
    ''' it as the data format name to get the control back out of the drag data. It is Nothing until
    ''' the first drag starts.
    ''' </summary>
    Private dragtype As System.Type

    ''' <summary>
    ''' Files dropped from outside go to ListboxDragDrop; any other drop is a reorder within this
    ''' panel, because DragEnter grants Move only for a control whose Parent is the same panel.
    ''' </summary>
    Private Sub flowpanelProject_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles flowpanelProject.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ListboxDragDrop(sender, e)
        Else

            ' The control is fetched with its own type as the format, matching the object handed
            ' to DoDragDrop in objThumbPanelProject_MouseDown.
            Dim c As Control = ((CType(e.Data.GetData(dragtype), Control)))
            ' e.X and e.Y are screen coordinates, so they are converted to panel client
            ' coordinates before hit testing; a drop on empty space between thumbnails finds no
            ' child and changes nothing.
            Dim target As Control = flowpanelProject.GetChildAtPoint(flowpanelProject.PointToClient(New Point(e.X, e.Y)))
            If target IsNot Nothing Then
                Dim tIndex As Int32 = flowpanelProject.Controls.GetChildIndex(target)
                ' SetChildIndex puts the dragged control at the target's index and shifts the
                ' rest, and the flow layout reflows; e.g. in six items, dragging index 4 onto
                ' index 1 gives the order 0,4,1,2,3,5, so old indexes 1 to 3 each move up by one.
                flowpanelProject.Controls.SetChildIndex(c, tIndex)
                SetControlsProjectChange(True, 0)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the flowpanelProject drop, acting on flowpanelRuimte and reporting through
    ''' SetControlsRuimteChange.
    ''' </summary>
    Private Sub flowpanelRuimte_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles flowpanelRuimte.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ListboxDragDrop(sender, e)
        Else
            Dim target As Control
            Dim c As Control = ((CType(e.Data.GetData(dragtype), Control)))

            target = flowpanelRuimte.GetChildAtPoint(flowpanelRuimte.PointToClient(New Point(e.x, e.y)))
            If Not (target Is Nothing) Then
                Dim tIndex As Int32 = flowpanelRuimte.Controls.GetChildIndex(target)
                flowpanelRuimte.Controls.SetChildIndex(c, tIndex)
                SetControlsRuimteChange(True, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops carrying FileGroupDescriptor are also forwarded here, matching what DragEnter allows
    ''' for this panel only, so ListboxDragDrop must cope with both formats when the sender is
    ''' flowpanelBron.
    ''' </summary>
    Private Sub flowpanelBron_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles flowpanelBron.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) OrElse e.Data.GetDataPresent("FileGroupDescriptor") Then
            ListboxDragDrop(sender, e)
        Else
            Dim target As Control
            Dim c As Control = ((CType(e.Data.GetData(dragtype), Control)))

            target = flowpanelBron.GetChildAtPoint(flowpanelBron.PointToClient(New Point(e.x, e.y)))
            If Not (target Is Nothing) Then
                Dim tIndex As Int32 = flowpanelBron.Controls.GetChildIndex(target)
                flowpanelBron.Controls.SetChildIndex(c, tIndex)
                ' The reorder is reported with 1 as the second argument, where the other two
                ' panels pass 0.
                SetControlsBronChange(True, 1)
            End If
        End If
    End Sub

    Private Sub flowpanelProject_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles flowpanelProject.DragEnter,
                                                                                                     flowpanelRuimte.DragEnter,
                                                                                                     flowpanelBron.DragEnter
        ' One handler serves all three panels. A move is accepted only when Move is the exact
        ' allowed effect and data of dragtype from this same panel is present, which is what the
        ' thumbnail MouseDown handlers offer. Files get Copy, and on the source panel so do shell
        ' items without a file path. Anything else gets None, so DragDrop is not raised for
        ' it.
        If e.AllowedEffect = DragDropEffects.Move AndAlso e.Data.GetDataPresent(dragtype) AndAlso CType(e.Data.GetData(dragtype), Control).Parent Is sender Then
            ' Diagnostic output through ToDump runs only while gbMakeDataDump is set.
            If gbMakeDataDump Then ToDump("Move en datapresent")
            e.Effect = DragDropEffects.Move
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) OrElse (sender Is flowpanelBron AndAlso e.Data.GetDataPresent("FileGroupDescriptor")) Then
            If gbMakeDataDump Then ToDump("Filedrop")
            e.Effect = DragDropEffects.Copy

        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Replaces the system drag cursor with the snapshot built at MouseDown; Ruimte and Bron share
    ''' a handler with the same body further down.
    ''' </summary>
    Private Sub flowpanelProject_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles flowpanelProject.GiveFeedback
        e.UseDefaultCursors = False
        Cursor.Current = dragcursor
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for controls attached to it with AddHandler. Ctrl
    ''' toggles the clicked thumbnail's highlight, Shift asks the helper for a range and colours it,
    ''' and a plain click resets the panel's selection; in every case a Move drag then starts, so
    ''' even a click without moving goes through DoDragDrop, which returns when the button is
    ''' released.
    ''' </summary>
    Public Sub objThumbPanelProject_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim liTemp As Integer
        Dim GCSPNL As Control
        Dim i As Integer
        Dim is_control As Boolean

        ' The flags are tested bitwise, so Ctrl counts even when Shift or Alt is held as well;
        ' Ctrl then wins over Shift.
        is_control = (Control.ModifierKeys And Keys.Control) <> 0

        'If ctrl portion is false this gonna set selected group members to normal state
        GCSPNL = sender
        ' A sender whose name does not start with "panel" is replaced by the control found in
        ' objThumbProjectPnl under that name, and that control is what gets coloured, snapshotted
        ' and dragged.
        If GCSPNL.Name.StartsWith("panel") = False Then
            GCSPNL = objThumbProjectPnl(GCSPNL.Name)
        End If

        If is_control Then
            ' Selection lives only in BackColor: a thumbnail counts as selected when its colour
            ' equals BackColorSelectedPanel, and deselecting restores the panel's own background.
            If GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel Then
                GCSPNL.BackColor = flowpanelProject.BackColor
            Else
                GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
            End If
        Else
            ' ModifierKeys And Keys.Shift yields a Keys value that VB converts to Boolean, true
            ' when it is nonzero.
            If Control.ModifierKeys And Keys.Shift Then

                'This seems not to work. Can't select with Shift
                i = gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItemsDuringSelection(flowpanelProject, _
                                                                             GCSPNL.Name.ToString, _
                                                                             liTemp, _
                                                                             gsRALVORIAAlgemeen.BackColorSelectedPanel)
                ' A negative index means no range start was found, so only the clicked thumbnail
                ' is highlighted; a range is coloured only when both i and liTemp are valid
                ' indexes.
                If i < 0 Then
                    GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
                ElseIf i > -1 AndAlso liTemp > -1 Then
                    gsRALVORIAGeneral.FlowLayoutPanelSelectRangeOfItems(flowpanelProject, i, liTemp, gsRALVORIAAlgemeen.BackColorSelectedPanel)
                End If
            Else
                gsRALVORIAGeneral.FlowLayoutPanelResetSelectedItems(flowpanelProject)
            End If

        End If
        ' The control is rendered at its current size into a bitmap whose icon handle becomes the
        ' drag cursor; Using disposes the bitmap once the cursor exists.
        Using bmp As Bitmap = New Bitmap(GCSPNL.Width, GCSPNL.Height)
            GCSPNL.DrawToBitmap(bmp, New Rectangle(Point.Empty, GCSPNL.Size))
            dragcursor = New Cursor(bmp.GetHicon())
        End Using

        ' dragtype has to be set before DoDragDrop, because DragEnter and DragDrop read it during
        ' the drag to find the control.
        dragtype = GCSPNL.GetType
        ' DoDragDrop blocks until the drop or cancel, and DragDrop runs inside this call, so
        ' disposing dragcursor afterwards comes after the last GiveFeedback.
        flowpanelProject.DoDragDrop(GCSPNL, DragDropEffects.Move)
        dragcursor.Dispose()

    End Sub

    ''' <summary>
    ''' Same selection and drag logic as objThumbPanelProject_MouseDown, run against flowpanelRuimte
    ''' and objThumbRuimtePnl.
    ''' </summary>
    Public Sub objThumbPanelRuimte_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim liTemp As Integer
        Dim GCSPNL As Control
        Dim i As Integer
        Dim is_control As Boolean

        is_control = (Control.ModifierKeys And Keys.Control) <> 0

        'If ctrl portion is false this gonna set selected group members to normal state
        GCSPNL = sender
        If GCSPNL.Name.StartsWith("panel") = False Then
            GCSPNL = objThumbRuimtePnl(GCSPNL.Name)
        End If

        If is_control Then
            If GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel Then
                GCSPNL.BackColor = flowpanelRuimte.BackColor
            Else
                GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
            End If
        Else
            If Control.ModifierKeys And Keys.Shift Then

                'This seems not to work. Can't select with Shift
                i = gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItemsDuringSelection(flowpanelRuimte, _
                                                                             GCSPNL.Name.ToString, _
                                                                             liTemp, _
                                                                             gsRALVORIAAlgemeen.BackColorSelectedPanel)
                If i < 0 Then
                    GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
                ElseIf i > -1 AndAlso liTemp > -1 Then
                    gsRALVORIAGeneral.FlowLayoutPanelSelectRangeOfItems(flowpanelRuimte, i, liTemp, gsRALVORIAAlgemeen.BackColorSelectedPanel)
                End If
            Else
                gsRALVORIAGeneral.FlowLayoutPanelResetSelectedItems(flowpanelRuimte)
            End If

        End If
        Using bmp As Bitmap = New Bitmap(GCSPNL.Width, GCSPNL.Height)
            GCSPNL.DrawToBitmap(bmp, New Rectangle(Point.Empty, GCSPNL.Size))
            dragcursor = New Cursor(bmp.GetHicon())
        End Using

        dragtype = GCSPNL.GetType
        flowpanelRuimte.DoDragDrop(GCSPNL, DragDropEffects.Move)
        dragcursor.Dispose()

    End Sub

    ''' <summary>
    ''' Same logic for flowpanelBron and objThumbBronPnl; its thumbnails can likewise be reordered
    ''' only within flowpanelBron, since DragEnter compares the control's Parent with the sender.
    ''' </summary>
    Public Sub objThumbPanelBron_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim liTemp As Integer
        Dim GCSPNL As Control
        Dim i As Integer
        Dim is_control As Boolean

        is_control = (Control.ModifierKeys And Keys.Control) <> 0

        'If ctrl portion is false this gonna set selected group members to normal state
        GCSPNL = sender
        If GCSPNL.Name.StartsWith("panel") = False Then
            GCSPNL = objThumbBronPnl(GCSPNL.Name)
        End If

        If is_control Then
            If GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel Then
                GCSPNL.BackColor = flowpanelBron.BackColor
            Else
                GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
            End If
        Else
            If Control.ModifierKeys And Keys.Shift Then

                'This seems not to work. Can't select with Shift
                i = gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItemsDuringSelection(flowpanelBron, _
                                                                             GCSPNL.Name.ToString, _
                                                                             liTemp, _
                                                                             gsRALVORIAAlgemeen.BackColorSelectedPanel)
                If i < 0 Then
                    GCSPNL.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
                ElseIf i > -1 AndAlso liTemp > -1 Then
                    gsRALVORIAGeneral.FlowLayoutPanelSelectRangeOfItems(flowpanelBron, i, liTemp, gsRALVORIAAlgemeen.BackColorSelectedPanel)
                End If
            Else
                gsRALVORIAGeneral.FlowLayoutPanelResetSelectedItems(flowpanelBron)
            End If

        End If
        Using bmp As Bitmap = New Bitmap(GCSPNL.Width, GCSPNL.Height)
            GCSPNL.DrawToBitmap(bmp, New Rectangle(Point.Empty, GCSPNL.Size))
            dragcursor = New Cursor(bmp.GetHicon())
        End Using

        dragtype = GCSPNL.GetType
        flowpanelBron.DoDragDrop(GCSPNL, DragDropEffects.Move)
        dragcursor.Dispose()

    End Sub


    ''' <summary>
    ''' Shared cursor feedback for drags started from flowpanelRuimte or flowpanelBron.
    ''' </summary>
    Private Sub flowpanelRuimte_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles flowpanelRuimte.GiveFeedback, _
                                                                                                              flowpanelBron.GiveFeedback
        e.UseDefaultCursors = False
        Cursor.Current = dragcursor
    End Sub

    ''' <summary>
    ''' Places the photo buttons under flowpanelRuimte when it has children, or under
    ''' lblRuimteAfbeelding when it is empty, then positions chkbRuimteFotosOpKantoor beside them.
    ''' All controls are reached through Opstarten.frmInspectie rather than Me, and On Error Resume
    ''' Next swallows failures from that reference.
    ''' </summary>
    Private Sub flowpanelRuimte_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles flowpanelRuimte.SizeChanged
        Dim bValue As Boolean = False
        ' If Opstarten.frmInspectie is Nothing the read fails silently and bValue stays False, so
        ' the empty-panel branch runs.
        On Error Resume Next
        bValue = Opstarten.frmInspectie.flowpanelRuimte.HasChildren
        On Error GoTo 0
        ' Resume Next stays active through the filled branch and the checkbox placement after it;
        ' the empty branch ends with On Error GoTo 0, so on that path the checkbox placement is
        ' untrapped, and the Nothing check guards it.
        On Error Resume Next
        If bValue Then
            ' Both buttons go 10 pixels below the panel's bottom edge; e.g. panel Top 200 and
            ' Height 150 put them at 360.
            Opstarten.frmInspectie.btnRuimteSelectFoto.Top = Opstarten.frmInspectie.flowpanelRuimte.Top + Opstarten.frmInspectie.flowpanelRuimte.Height + 10
            Opstarten.frmInspectie.btnRuimteMaakFoto.Top = Opstarten.frmInspectie.btnRuimteSelectFoto.Top
            ' The panel is hidden and shown again only when IniFileShowHide returns "1" for
            ' RuimteFotoAfbeelding and Show, default "0", so having thumbnails alone does not make
            ' this panel visible, unlike the other two.
            Opstarten.frmInspectie.flowpanelRuimte.Visible = False
            If IniFileShowHide.GetString("RuimteFotoAfbeelding", "Show", "0") = "1" Then
                Opstarten.frmInspectie.flowpanelRuimte.Visible = True
            End If
        Else
            On Error Resume Next
            ' With no children the buttons move up to 10 pixels below the label's top, taking the
            ' panel's place, and the panel is hidden.
            Opstarten.frmInspectie.btnRuimteSelectFoto.Top = Opstarten.frmInspectie.lblRuimteAfbeelding.Top + 10
            Opstarten.frmInspectie.btnRuimteMaakFoto.Top = Opstarten.frmInspectie.btnRuimteSelectFoto.Top
            Opstarten.frmInspectie.flowpanelRuimte.Visible = False
            On Error GoTo 0
        End If

        'plaats de knop Fotos: Niet tonen. Die staat in mijn vrije plek rechts onder de tekenigenknoppen.
        If Not IsNothing(Opstarten.frmInspectie) Then
            ' The checkbox sits 10 pixels below btnRuimteMaakFoto with its right edge on
            ' btnRuimteSelectFoto's left edge; e.g. button Left 400 and checkbox Width 120 give
            ' Left 280.
            Opstarten.frmInspectie.chkbRuimteFotosOpKantoor.Top = Opstarten.frmInspectie.btnRuimteMaakFoto.Top + 10
            Opstarten.frmInspectie.chkbRuimteFotosOpKantoor.Left = Opstarten.frmInspectie.btnRuimteSelectFoto.Left - Opstarten.frmInspectie.chkbRuimteFotosOpKantoor.Width
        End If
    End Sub

    ''' <summary>
    ''' Buttons are measured from lblProjectAfbeelding's top plus the panel height plus 30, not from
    ''' the panel's own top, and the panel becomes visible whenever it has children, with no ini
    ''' check.
    ''' </summary>
    Private Sub flowpanelProject_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flowpanelProject.SizeChanged
        Dim bValue As Boolean = False
        On Error Resume Next
        bValue = Opstarten.frmInspectie.flowpanelProject.HasChildren
        Dim lwidth As Int32 = Opstarten.frmInspectie.flowpanelProject.Width
        ' Trapping is turned off again before the branches, so errors in the filled branch
        ' propagate, while the empty branch traps its own assignments.
        On Error GoTo 0
        On Error Resume Next

        On Error GoTo 0
        If bValue Then
            ' E.g. label Top 40 and panel Height 200 put both buttons at 270.
            Opstarten.frmInspectie.btnProjectSelectFoto.Top = Opstarten.frmInspectie.lblProjectAfbeelding.Top + Opstarten.frmInspectie.flowpanelProject.Height + 30
            Opstarten.frmInspectie.btnProjectMaakFoto.Top = Opstarten.frmInspectie.btnProjectSelectFoto.Top
            Opstarten.frmInspectie.flowpanelProject.Visible = True
        Else
            On Error Resume Next
            Opstarten.frmInspectie.btnProjectSelectFoto.Top = Opstarten.frmInspectie.lblProjectAfbeelding.Top + 30
            Opstarten.frmInspectie.btnProjectMaakFoto.Top = Opstarten.frmInspectie.btnProjectSelectFoto.Top
            Opstarten.frmInspectie.flowpanelProject.Visible = False
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as the Ruimte handler for flowpanelBron, without the ini check: the panel shows
    ''' whenever it has children.
    ''' </summary>
    Private Sub flowpanelBron_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flowpanelBron.SizeChanged
        Dim bValue As Boolean = False
        On Error Resume Next
        bValue = Opstarten.frmInspectie.flowpanelBron.HasChildren
        On Error GoTo 0
        On Error Resume Next
        If bValue Then
            Opstarten.frmInspectie.btnBronSelectFoto.Top = Opstarten.frmInspectie.flowpanelBron.Top + Opstarten.frmInspectie.flowpanelBron.Height + 10
            Opstarten.frmInspectie.btnBronMaakFoto.Top = Opstarten.frmInspectie.btnBronSelectFoto.Top
            Opstarten.frmInspectie.flowpanelBron.Visible = True
        Else
            On Error Resume Next
            Opstarten.frmInspectie.btnBronSelectFoto.Top = Opstarten.frmInspectie.lblBronAfbeelding.Top + 10
            Opstarten.frmInspectie.btnBronMaakFoto.Top = Opstarten.frmInspectie.btnBronSelectFoto.Top
            Opstarten.frmInspectie.flowpanelBron.Visible = False
            On Error GoTo 0
        End If

        'plaats de knop Fotos: Niet tonen. Die staat in mijn vrije plek rechts onder de tekenigenknoppen.
        If Not IsNothing(Opstarten.frmInspectie) Then
            ' Here the checkbox is measured from btnBronSelectFoto, while the Ruimte version uses
            ' btnRuimteMaakFoto; both button pairs share one Top, so the results match.
            Opstarten.frmInspectie.chkbBronFotosOpKantoor.Top = Opstarten.frmInspectie.btnBronSelectFoto.Top + 10
            Opstarten.frmInspectie.chkbBronFotosOpKantoor.Left = Opstarten.frmInspectie.btnBronSelectFoto.Left - Opstarten.frmInspectie.chkbBronFotosOpKantoor.Width
        End If
    End Sub


    ''' <summary>
    ''' Switches back to the tab at giTabAktueelDeskresearch when a disabled tab gets selected;
    ''' otherwise selects and scrolls to the treeProject node whose key is tied to the newly
    ''' selected tab page.
    ''' </summary>
    Private Sub tabDeskresearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabDeskresearch.SelectedIndexChanged
        Dim tn As TreeNode()
        Dim NodeKey As String
        Dim sNodeKey As String

        'Nodig om een deselectie van een tabblad te voorkomen
        If giTabAktueelDeskresearch > -1 And Not tabDeskresearch.TabPages(tabDeskresearch.SelectedIndex).Enabled Then
            ' Setting SelectedTab raises SelectedIndexChanged again, so this handler re-enters for
            ' the stored tab before the focus steps below run.
            tabDeskresearch.SelectedTab = tabDeskresearch.TabPages(giTabAktueelDeskresearch)
        Else
            NodeKey = tabDeskresearch.SelectedTab.Name
            Try

                ' Each case maps a tab page to a fixed node key and searches the whole tree for
                ' it; a missing key leaves the tree selection as it was, and any exception is
                ' caught and dropped.
                Select Case NodeKey

                    Case tabpageDeskresearchBronnen.Name
                        sNodeKey = "N2T2AS1"

                        'search the entire treeview by node key, searchDepth is optional
                        tn = treeProject.Nodes.Find(sNodeKey, True)
                        If tn.Length > 0 Then
                            treeProject.SelectedNode = tn(0)
                            tn(0).EnsureVisible()
                        End If
                    Case tabpageLocatie.Name

                        sNodeKey = "N2T2AS4"
                        'search the entire treeview by node key, searchDepth is optional
                        tn = treeProject.Nodes.Find(sNodeKey, True)
                        If tn.Length > 0 Then
                            treeProject.SelectedNode = tn(0)
                            tn(0).EnsureVisible()
                        End If

                    Case tabpageDeskresearchResultaten.Name

                        sNodeKey = "N2T2AS2"
                        'search the entire treeview by node key, searchDepth is optional
                        tn = treeProject.Nodes.Find(sNodeKey, True)
                        If tn.Length > 0 Then
                            treeProject.SelectedNode = tn(0)
                            tn(0).EnsureVisible()
                        End If

                    Case tabpageDeskresearchChecklist.Name
                        sNodeKey = "N2T2AS3"
                        'search the entire treeview by node key, searchDepth is optional
                        tn = treeProject.Nodes.Find(sNodeKey, True)
                        If tn.Length > 0 Then
                            treeProject.SelectedNode = tn(0)
                            tn(0).EnsureVisible()
                        End If
                End Select
            Catch ex As System.Exception

            End Try
        End If
        ' gbNietReageren is True only while focus moves across these combo boxes, so handlers that
        ' test it can tell these focus changes apart; focus ends on txtprojectfocusbox.
        gbNietReageren = True
        cmbProjectTechnischeRuimte.Focus()
        cmbProjectKelder.Focus()
        cmbProjectTypeobject.Focus()
        cmbProjectZolder.Focus()
        txtprojectfocusbox.Focus()
        gbNietReageren = False
    End Sub

    ''' <summary>
    ''' Handles the Add, Edit and Delete buttons for lstDeskresearchbron through one modal
    ''' Deskresearchbronnen dialog. The sender is told apart only by its lower-cased Name, which
    ''' lets lstDeskresearchbron_DoubleClick pass a bare Button named like the Edit button.
    ''' </summary>
    Sub btnDeskresearchbron_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeskresearchbronAdd.Click, btnDeskresearchbronEdit.Click, btnDeskresearchbronDelete.Click
        Dim btnaangeklikt As Button = sender
        Dim liNrTypeAangeklikt As Integer
        Dim sMuteerAangeklikt As String
        Dim tn As TreeNode()
        Dim node As TreeNode

        ' -1 marks that no existing item was chosen; it stays -1 for Add, for Delete and for Edit
        ' without a selection, and later decides whether the tree selects the clicked item or the
        ' first one.
        liNrTypeAangeklikt = -1
        If btnaangeklikt.Name.ToLower = "btndeskresearchbronadd" Then
            sMuteerAangeklikt = "NEW"
        ElseIf btnaangeklikt.Name.ToLower = "btndeskresearchbronedit" Then
            sMuteerAangeklikt = "CHANGE"
            If lstDeskresearchbron.SelectedIndex > -1 Then
                ' lstDeskresearchbronSchaduw runs parallel to lstDeskresearchbron, holding each
                ' item's number at the same index, so the two lists must stay in the same order.
                liNrTypeAangeklikt = lstDeskresearchbronSchaduw.Items(lstDeskresearchbron.SelectedIndex)
            End If
        ElseIf btnaangeklikt.Name.ToLower = "btndeskresearchbrondelete" Then
        End If

        Dim gvFormDeskresearchNotitie As New Deskresearchbronnen


        With gvFormDeskresearchNotitie
            .lblConclusie.Text = TEKST(256)

            'fill the types combobox
            Dim iTeller As Integer
            ' lsTypeDeskresearchItems is read from index 1 through liNrTypeDeskresearchItems,
            ' filling cmbType and lstTypeShadow in step, so a combo index maps to the type at the
            ' same shadow index.
            With .cmbType
                .Items.Clear()
                If liNrTypeDeskresearchItems > 0 Then
                    For iTeller = 1 To liNrTypeDeskresearchItems
                        .Items.Add(lsTypeDeskresearchItems(iTeller).Omschrijving)
                        gvFormDeskresearchNotitie.lstTypeShadow.Items.Add(lsTypeDeskresearchItems(iTeller).Type)
                    Next
                End If
            End With


            ' Every detail field starts hidden; ShowHide.SetControlsDeskresearch runs after this
            ' block and can still show any of them, while the bg fields hidden after it stay
            ' hidden whatever it did.
            .txtDocument.Visible = False
            .txtHerkomstDocument.Visible = False
            .txtTelefoonnummer.Visible = False
            .txtNaamGeinterviewde.Visible = False
            .txtFunctie.Visible = False
            .txtConclusie.Visible = False

            .lblDocument.Visible = False
            .lblHerkomstDocument.Visible = False
            .lblTelefoonnummer.Visible = False
            .lblFunctie.Visible = False
            .lblConclusie.Visible = False

            .btnOpenDocument.Visible = False
            .btnTakePicture.Visible = False
            .btnSelectDocument.Visible = False
            .btnEditRALVORIAMarker.Visible = False
            .txtNaamGeinterviewde.Visible = False
            .lblNaamGeinterviewde.Visible = False

            .lblGevalideerd.Visible = False
            .pnlGevalideerd.Visible = False

            .lblJaar.Visible = False
            .txtJaar.Visible = False


            ShowHide.SetControlsDeskresearch(gvFormDeskresearchNotitie)

            .lblbgverbouwingsjaar.Visible = False
            .txtbgVerbouwingsJaar.Visible = False

            .lblbgMogelijkeVelsavia.Visible = False
            .txtbgMogelijkeVelsavia.Visible = False

            .lblbgPlannen.Visible = False
            .txtbgPlannen.Visible = False

            .lblbgEerdereInventarisatie.Visible = False
            .lblbgEerdereSanering.Visible = False
            .txtbgEerdereInventarisatie.Visible = False
            .txtbgEerdereSanering.Visible = False

            .btnStandaardTekstenEerdereInventarisatie.Visible = False
            .btnStandaardTekstenEerdereSanering.Visible = False

            .lblbgGeenInfo.Visible = False
            .chkbbgGeenInfo.Visible = False

            With .treeOverzicht
                .Nodes.Clear()
                ' Root node N0 gets one child per list entry, keyed "N1I" plus the shadow value;
                ' e.g. shadow value 17 gives key N1I17, which the Edit case below searches for.
                .Nodes.Add("N0", TEKST(266))
                ' Items.Count converts to Boolean, so the loop runs only for a non-empty list; the
                ' 1-based counter is shifted by one to index the 0-based lists.
                If lstDeskresearchbron.Items.Count Then
                    For i As Int32 = 1 To lstDeskresearchbron.Items.Count
                        .Nodes("N0").Nodes.Add("N1I" & lstDeskresearchbronSchaduw.Items(i - 1).ToString(), lstDeskresearchbron.Items(i - 1).ToString())
                    Next
                End If

                'select the first visible node
                tn = .Nodes.Find("N0", True)
                If tn.Length > 0 Then
                    tn(0).EnsureVisible()
                    tn(0).Expand()

                End If

                .HideSelection = False

                ' In Edit mode with a list selection, the node of that list item is selected and
                ' shown.
                If liNrTypeAangeklikt > -1 Then

                    'select the first time clicked node
                    If lstDeskresearchbron.SelectedIndex > -1 Then
                        tn = .Nodes.Find("N1I" & lstDeskresearchbronSchaduw.Items(lstDeskresearchbron.SelectedIndex).ToString(), True)
                        If tn.Length > 0 Then
                            .SelectedNode = tn(0)
                            tn(0).EnsureVisible()
                            tn(0).Expand()

                        End If
                    End If

                Else
                    'selecteer het eerste subitems
                    If .Nodes(0).Nodes.Count > 1 Then
                        node = .Nodes(0).Nodes(0)
                        .SelectedNode = node
                        node.EnsureVisible()
                        node.Expand()
                    End If
                End If

            End With

            .tstrProjectTekeningenShowOnScreenDR.Visible = False


            ' The photo folder timer runs only while the dialog is open: started here with "Desk"
            ' and stopped once ShowDialog returns.
            StartTimerFotoMapUitlezen("Desk")


            ' gvFormDeskresearchNotitieTemp exposes the open dialog to other code for as long as
            ' it is shown and is cleared after it closes.
            gvFormDeskresearchNotitieTemp = gvFormDeskresearchNotitie

            'Als de foto is dat de cursor van de button Photo Camera gedisabled moet worden
            If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then
                .btnTakePicture.Enabled = False
            End If

            'zet het aan te klikken icoon op het formulier naar het scherm
            Dim liScreenIndex As Int32 = gsRALVORIAGeneral.StartUpPositionFormGetIndex(CType(Me, Form))
            'de set scherm index in het nieuwe formulier
            .StartupScreenIndex = liScreenIndex

            'if the index is larger haan -1 then we have found a screen
            If liScreenIndex > -1 Then
                Dim screenSize As Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen

                .Width = screenSize.Width * 0.8
                .Height = screenSize.Height * 0.8

                .StartPosition = FormStartPosition.Manual

                .Location = Screen.AllScreens(liScreenIndex).Bounds.Location

            End If

            .ShowDialog()

        End With

        ' Runs after ShowDialog returns, once the dialog has closed.
        gbNietReageren = False

        StopTimerFotoMapUitlezen()


        gvFormDeskresearchNotitieTemp = Nothing

        ' Free text is appended only on a pass where txtControleOverige starts empty, so a later
        ' pass never adds the same texts twice.
        Dim bNotitieForm As Boolean = True

        If txtControleOverige.Text <> "" Then
            bNotitieForm = False
        End If

        ' gsDeskresearchRecords is read from index 1, and field 8 of each record picks the
        ' checkbox; checkboxes are only set here, never cleared.
        If giNrDeskresearchRecords > 0 Then
            For liTeller As Integer = 1 To giNrDeskresearchRecords

                Select Case GetField(gsDeskresearchRecords(liTeller), 8)
                    Case "1" '"Bewoners"
                        chkInterviewBewoners.Checked = True
                    Case "2" '"Gebruiker"
                        chkInterviewGebruiker.Checked = True
                    Case "3" '"Aannemers"
                        chkInterviewAannemers.Checked = True
                    Case "4" '"Technische dienst"
                        chkInterviewTechnischeDienst.Checked = True
                    Case "5" '"Overige"
                        chkInterviewOverige.Checked = True

                    Case "6" '"Plattegrond",
                        chkAangeleverdeDocumentPlattegrond.Checked = True
                    Case "7"
                        chkAangeleverdeDocumentKadKaart.Checked = True
                    Case "8"
                        chkAangeleverdeDocumentRapportages.Checked = True
                    Case "9"
                        chkAangeleverdeDocumentFotos.Checked = True
                    Case "0"
                        chkControleOverige.Checked = True
                        If bNotitieForm Then
                            Dim sTemp As String = txtControleOverige.Text
                            If sTemp <> "" Then
                                ' Texts are joined with ". " unless the text already ends in a
                                ' period; e.g. "A" then "B" gives "A. B", while "A." then "B"
                                ' gives "A.B".
                                If sTemp.EndsWith(".") = False Then
                                    sTemp &= ". "
                                End If
                            End If
                            sTemp &= GetField(gsDeskresearchRecords(liTeller), 2)

                            txtControleOverige.Text = sTemp
                        End If
                End Select
            Next
        End If


        ' Errors while disposing the dialog are ignored.
        On Error Resume Next
        gvFormDeskresearchNotitie.Dispose()
        gvFormDeskresearchNotitie = Nothing
        On Error GoTo 0


    End Sub


    ''' <summary>
    ''' Opens the dialog in edit mode by passing a new, unparented Button whose Name matches the
    ''' Edit button, since btnDeskresearchbron_click looks only at the sender's Name.
    ''' </summary>
    Private Sub lstDeskresearchbron_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDeskresearchbron.DoubleClick
        Dim btn As New Button
        btn.Name = "btnDeskresearchbronEdit"
        btnDeskresearchbron_click(btn, e)

    End Sub
End Class

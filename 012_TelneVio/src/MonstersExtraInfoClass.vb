' Edits extra details for one sample in a modal dialog: material, barcode, packaging, bonding,
' remarks, place, pump and instrument data for air samples, and a set of photos shown as
' thumbnails in flowpanelFoto. Each photo is kept as one pipe-separated record string in
' lstMonsterFotos, and removed photos are moved to lstMonsterFotosDelete. Taking, choosing or
' dropping a photo adds a record and rebuilds the thumbnails through
' FotosOnFlowpanel.FillFotosMonster. Thumbnail legend and checkbox handlers find their record
' again by rebuilding its prefix from the thumbnail's file name. Every edit sets lblChanged to "1"
' and calls CheckVerplichtAndSetButton, which enables Save from ini settings; FormClosing then
' checks unsaved changes, air-sample timing and the minimum photo count.
Option Explicit On
Option Strict Off
Imports System
Imports System.IO
Imports MySql.Data.MySqlClient

Public Class MonstersExtraInfoClass
    ''' <summary>
    ''' True until the first Activated event has set the initial focus; Load sets it to True again.
    ''' </summary>
    Private lbStarted As Boolean = True
    ''' <summary>
    ''' Set to "OK" only by the Save button, so FormClosing can tell a save from any other way of
    ''' closing.
    ''' </summary>
    Private lsUitWaarde As String = ""
    Dim dragcursor As Cursor
    Dim dragtype As Type
    ''' <summary>
    ''' Holds "1" when the minimum photo count check is switched off for this sample and "0" when it
    ''' is on; it is set by the office-photos checkbox or by the ignore dialog in FormClosing.
    ''' </summary>
    Dim lsDisableCommitmentFoto As Object

    ''' <summary>
    ''' Object-typed, so FormClosing compares it with "1" through late binding under Option Strict
    ''' Off.
    ''' </summary>
    Public Property DisableCommitmentFoto() As Object
        Get
            Return lsDisableCommitmentFoto
        End Get
        Set(ByVal value As Object)
            lsDisableCommitmentFoto = value
        End Set
    End Property
    ''' <summary>
    ''' Runs its body only on the first activation after Load, because lbStarted is cleared at the
    ''' end.
    ''' </summary>
    Private Sub MonstersExtraInfoClass_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If lbStarted = True Then
            Try
                ' Each CanFocus test skips a combo box that is hidden or disabled; any focus error
                ' is swallowed so activation still finishes.
                If cmbMonsterVerpakking.CanFocus Then cmbMonsterVerpakking.Focus()
                If cmbMateriaalDet.CanFocus Then cmbMateriaalDet.Focus()
                ' txtFocusVeld gets focus last, so it holds the focus once activation is done.
                txtFocusVeld.Focus()
            Catch exc As Exception
            End Try
            lbStarted = False
        End If
    End Sub

    Private Sub MonstersExtraInfoClass_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Asks before closing only when the close is not a save and an edit has set lblChanged to
        ' "1"; answering No keeps the form open.
        If lsUitWaarde <> "OK" And lblChanged.Text = "1" Then
            If MsgBox(TEKST(2209), vbYesNo + vbQuestion, gsSoftwareNaam) = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' These air-sample checks run before the DialogResult test, so they also block Cancel and
        ' the close box, not only Save.
        If gsProjectNEN2991 = "1" Then
            If lblBronNaam.Text.ToLower = "luchtmonster" Then
                If lblBronNaam.Text.ToLower = "luchtmonster" Then
                    ' A start or end flow of 0 cancels the close; for example start 2 and end 0
                    ' shows TEKST(4280) and keeps the form open.
                    If updEindDebiet.Value = 0 Or updStartDebiet.Value = 0 Then
                        MsgBox(TEKST(4280), MsgBoxStyle.Information, gsSoftwareNaam)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                ' An end time equal to the start time also fails, because the test uses <=.
                If dtpEindtijd.Value <= dtpStarttijd.Value Then
                    MsgBox(TEKST(4090), MsgBoxStyle.Information, gsSoftwareNaam)
                    e.Cancel = True
                    Exit Sub
                End If
            End If

        End If


        ' The photo minimum is enforced only when the dialog is closing with OK.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim liTmp, liMinimum As Integer
            liTmp = lstMonsterFotos.Items.Count
            liMinimum = 0
            If gbModusVoorbereiding = True Then
                ' The minimum is read from MinimumValue, under a different key for preparation
                ' mode than for inventory mode, and defaults to 0, which never triggers.
                liMinimum = IniFileShowHide.GetInteger("MinimumValue", "MonsterPhotosWvb", 0)
            Else
                liMinimum = IniFileShowHide.GetInteger("MinimumValue", "MonsterPhotosInv", 0)
            End If

            ' The check is skipped when it is switched off for this sample or globally through
            ' gsDisableCommitmentFotos.
            If Me.lsDisableCommitmentFoto <> "1" And gsDisableCommitmentFotos <> "1" Then
                If liTmp < liMinimum Then
                    ' NNN in the text is replaced by the minimum; with a minimum of 2 and one
                    ' photo, the message shows 2.
                    Dim lsMessage As String = Opstarten.TEKST(4566).Replace("NNN", liMinimum.ToString)

                    Dim lfrmMessageIgnore As New frmMessageIgnore()
                    lfrmMessageIgnore.Message = lsMessage
                    lfrmMessageIgnore.Text = gsSoftwareNaam
                    lfrmMessageIgnore.checkboxText = "Schakel deze controle uit voor dit Monster."
                    lfrmMessageIgnore.ShowDialog()

                    ' IgnoreSet is read before Dispose; if the user ticks the box, the check is
                    ' turned off for this sample and the close goes on, and otherwise the form
                    ' stays open.
                    Dim Result As Boolean = lfrmMessageIgnore.IgnoreSet
                    lfrmMessageIgnore.Dispose()
                    If Result = True Then
                        lsDisableCommitmentFoto = "1"
                    Else
                        e.Cancel = True
                    End If
                Else
                End If
            Else
            End If
        Else
        End If

    End Sub

    Private Sub MonstersExtraInfoClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor and DoEvents keep the UI responsive while labels are filled and the
        ' thumbnails are built.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Me.Icon = frmHoofdmenu.Icon
        lblMateriaal.Text = TEKST(2825)
        lblBarcode.Text = TEKST(2826)
        lblMonsterVerpakkingDet.Text = TEKST(2837)
        lblBemonsterdVolume.Text = TEKST(2838)
        lblHechtgebonden.Text = TEKST(2839)
        lblOpmerkingen.Text = TEKST(2840)
        lblStartTijdDebietEI.Text = TEKST(4279)
        lblPlaats.Text = TEKST(4255)
        lblPompnummer.Text = TEKST(4256)
        lblInstrument.Text = TEKST(4257)
        lblFiltertype.Text = TEKST(4258)
        lblEindTijdDebietEI.Text = TEKST(4278)
        lblStartEindDebietExt.Text = "l/min"
        lblStartEindDebietExt2.Text = "l/min"
        ' Builds the thumbnail panels from the records already in lstMonsterFotos; -1 is the
        ' argument used here at load time, while the add handlers pass the new record count.
        Call FotosOnFlowpanel.FillFotosMonster(Me, -1)
        Cursor.Current = Cursors.Default
        Application.DoEvents()


        ' Both the split container and its second panel accept file drops, and both are routed to
        ' lsDragDrop.
        SplitContainer1.AllowDrop = True
        SplitContainer1.Panel2.AllowDrop = True

        ' Stores this form in a shared variable that other modules can use to reach the open
        ' dialog.
        gvFormAanroepTemp = Me
        lbStarted = True
        ' lblChanged is reset after all loading, so change events raised while the form was being
        ' filled do not count as user edits.
        lblChanged.Visible = False
        lblChanged.Text = "0"
        lsUitWaarde = ""
        ' Sets the initial Save state from the values loaded into the controls.
        CheckVerplichtAndSetButton()
    End Sub

    Private Sub btnNextClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstrpSave.Click
        ' With ShowDialog, the form closes only after this handler returns, so lsUitWaarde is
        ' already "OK" when FormClosing runs.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        lsUitWaarde = "OK"
    End Sub

    Private Sub btnQuitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstrpAnnuleren.Click
        lsUitWaarde = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Shared key filter for the editable fields; | separates fields in the photo records this form
    ''' builds, and # is blocked with it.
    ''' </summary>
    Private Sub textbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress, txtOpmerkingen.KeyPress, txtSyrilinLocatieInDeRuimte.KeyPress, txtSyrilinRuimteVoorEenMonster.KeyPress, cmbMonsterVerpakking.KeyPress, updStartDebiet.KeyPress, updEindDebiet.KeyPress, cmbFiltertype.KeyPress, cmbInstrument.KeyPress, cmbPompnummer.KeyPress, cmbPlaats.KeyPress, cmbMateriaalDet.KeyPress
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then
            e.Handled = True
        End If
        ' Any key press marks the form as changed, including blocked keys and navigation keys.
        lblChanged.Text = "1"
    End Sub

    Public Sub TextboxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarcode.GotFocus, txtOpmerkingen.GotFocus, txtSyrilinLocatieInDeRuimte.GotFocus, txtSyrilinRuimteVoorEenMonster.GotFocus, cmbMonsterVerpakking.GotFocus, cmbMateriaalDet.GotFocus, cmbPlaats.GotFocus, updEindDebiet.GotFocus, updStartDebiet.GotFocus, cmbFiltertype.GotFocus, cmbInstrument.GotFocus, cmbPompnummer.GotFocus
        ' Shows the on-screen keyboard when a data field gains focus; TextboxLostFocus hides it
        ' again.
        Call ShowKeyboard("")
    End Sub

    Public Sub TextboxLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarcode.LostFocus, txtOpmerkingen.LostFocus, txtSyrilinLocatieInDeRuimte.LostFocus, txtSyrilinRuimteVoorEenMonster.LostFocus, cmbMonsterVerpakking.LostFocus, cmbMateriaalDet.LostFocus, cmbPlaats.LostFocus, updEindDebiet.LostFocus, updStartDebiet.LostFocus, cmbFiltertype.LostFocus, cmbInstrument.LostFocus, cmbPompnummer.LostFocus
        Call HideKeyboard("")
    End Sub
    Private Sub btnMaakFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaakFoto.Click
        Dim objbtn As Button = sender
        Dim lsFileName As String
        ' MakeFotoAll returns the new file name through lsFileName; an empty name means no photo
        ' was taken, so nothing is added.
        Call FotosOnFlowpanel.MakeFotoAll(objbtn, "", "", lsFileName, Me, Me)
        If lsFileName <> "" Then
            Dim lsMonsterFotos As String = ""
            ' The new record carries the record index from lblUniekeIndex14RecordMonsterVeld19,
            ' the file name, a default legend "Monster " plus the sample label, a 0, a 1 for the
            ' in-report flag and NEW. For example, index 7, file a.jpg and sample 3 give
            ' "18|7|a.jpg|Monster 3|0|1||NEW|".
            lsMonsterFotos = "18|" & lblUniekeIndex14RecordMonsterVeld19.Text & "|" & lsFileName & "|" & "Monster " & lblMonsterHidden.Text & "|0|1||NEW|"
            lstMonsterFotos.Items.Add(lsMonsterFotos)
            ' The thumbnails are rebuilt with the new record count, so the panel shows the added
            ' photo.
            Call FotosOnFlowpanel.FillFotosMonster(Me, lstMonsterFotos.Items.Count)
            lblChanged.Text = "1"
            CheckVerplichtAndSetButton()
        End If
    End Sub


    Private Sub btnSelectFoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectFoto.Click
        Dim lsFileName As String = ""
        Dim objbtn As Button = sender
        ' Works like btnMaakFoto_Click, except that the file comes from a selection dialog instead
        ' of the camera.
        Call FotosOnFlowpanel.SelectFotoAll(objbtn, lsFileName, Me)
        If lsFileName <> "" Then
            Dim lsMonsterFotos As String = ""
            lsMonsterFotos = "18|" & lblUniekeIndex14RecordMonsterVeld19.Text & "|" & lsFileName & "|" & "Monster " & lblMonsterHidden.Text & "|0|1||NEW|"
            lstMonsterFotos.Items.Add(lsMonsterFotos)
            Call FotosOnFlowpanel.FillFotosMonster(Me, lstMonsterFotos.Items.Count)
            lblChanged.Text = "1"
            CheckVerplichtAndSetButton()
        End If
    End Sub

    ''' <summary>
    ''' Wired to each thumbnail's delete button at run time; the button Name holds the thumbnail
    ''' index as text.
    ''' </summary>
    Public Sub btnThumbMonsterDelete_Click(sender As Object, e As EventArgs)
        If MsgBox(TEKST(3023), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam) = vbNo Then Exit Sub
        Dim objbtn As Button = sender
        Dim lsMonsterFotos As String
        Dim lsThumbnailFullPath As String
        Dim liIndex As Integer
        ' Under Option Strict Off the Name string is converted to an Integer here, so a
        ' non-numeric name would throw.
        liIndex = objbtn.Name
        ' Keeps only the file name after the last backslash of the thumbnail image path.
        lsThumbnailFullPath = objThumbMonster(liIndex).ImageLocation.Substring(objThumbMonster(liIndex).ImageLocation.LastIndexOf("\") + 1)
        Dim lsSide As String
        Dim lsDeel2 As String
        ' When the file is a thumbnail, its name is rebuilt from the two parts FilenameIsThumb
        ' returns, and FileNameJHT2JPG then maps it to the photo file name stored in the record.
        If gsRALVORIAAlgemeen.FilenameIsThumb(lsThumbnailFullPath, lsSide, lsDeel2) Then
            lsThumbnailFullPath = lsSide & "." & lsDeel2
        End If
        lsThumbnailFullPath = FileNameJHT2JPG(lsThumbnailFullPath)
        For i As Integer = 0 To lstMonsterFotos.Items.Count - 1
            lsMonsterFotos = lstMonsterFotos.Items(i).ToString
            ' The first record whose file field, compared case-insensitively, matches is moved to
            ' the delete list; Exit For stops after that match.
            If GetField(lsMonsterFotos, 3).ToLower = lsThumbnailFullPath.ToLower Then
                lstMonsterFotosDelete.Items.Add(lstMonsterFotos.Items.Item(i).ToString)
                lstMonsterFotos.Items.RemoveAt(i)
                lblChanged.Text = "1"
                Exit For
            End If
        Next
        ' Only the thumbnail panel is disposed; the other thumbnails keep their indexes.
        objThumbMonsterPnl(liIndex).Dispose()
        ' Both buttons are aligned with lblAfbeelding; when no photos remain, BringToFront keeps
        ' them from being hidden behind the empty photo area.
        If lstMonsterFotos.Items.Count = 0 Then
            btnSelectFoto.Top = lblAfbeelding.Top
            btnSelectFoto.BringToFront()
            btnMaakFoto.Top = btnSelectFoto.Top
            btnMaakFoto.BringToFront()
        Else
            btnSelectFoto.Top = lblAfbeelding.Top
            btnMaakFoto.Top = btnSelectFoto.Top
        End If
        ' Places the office-photos checkbox next to the photo buttons, left of btnMaakFoto.
        chkbMonsterFotosOpKantoor.Top = btnMaakFoto.Top + 10
        chkbMonsterFotosOpKantoor.Left = btnMaakFoto.Left - chkbMonsterFotosOpKantoor.Width
        CheckVerplichtAndSetButton()
    End Sub

    ''' <summary>
    ''' Copies a typed legend to every selected thumbnail and updates the record of each one. The
    ''' shared flag is set while the other legends are written, so those writes do not propagate
    ''' again.
    ''' </summary>
    Public Sub txtThumbMonsterLegenda_TextChanged(sender As Object, e As EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then Exit Sub
        Dim liResults() As Integer
        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(flowpanelFoto, liResults, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If Not IsNothing(liResults) AndAlso liResults.Count > 0 Then
            Dim objtxt As TextBox = sender
            Dim lsFootKeyCode As String = objtxt.Text
            gbNietReagerenMultiSelectFlowPanel = True
            For i As Integer = 0 To liResults.Count - 1
                Try
                    Dim objPanel As Panel = Nothing
                    ' liResults holds the indexes of the selected panels inside flowpanelFoto.
                    objPanel = flowpanelFoto.Controls(liResults(i))
                    For j As Integer = 0 To objPanel.Controls.Count - 1
                        If IsNothing(objPanel.Controls(j).Tag) = False Then
                            ' The legend textbox is found by its Tag "legenda", and its Name is
                            ' the index into objThumbMonster.
                            If objPanel.Controls(j).Tag.ToString.ToLower = "legenda" Then
                                Dim objtxtlegenda As TextBox = objPanel.Controls(j)
                                objtxtlegenda.Text = lsFootKeyCode
                                Dim liIndex As Integer
                                liIndex = objtxtlegenda.Name
                                Dim lsThumbnailFullPath As String
                                lsThumbnailFullPath = objThumbMonster(liIndex).ImageLocation.Substring(objThumbMonster(liIndex).ImageLocation.LastIndexOf("\") + 1)
                                Dim lsSide As String
                                Dim lsDeel2 As String
                                If gsRALVORIAAlgemeen.FilenameIsThumb(lsThumbnailFullPath, lsSide, lsDeel2) Then
                                    lsThumbnailFullPath = lsSide & "." & lsDeel2
                                End If
                                lsThumbnailFullPath = FileNameJHT2JPG(lsThumbnailFullPath)
                                Dim liNrRecords As Integer = lstMonsterFotos.Items.Count
                                For liTeller As Integer = 1 To liNrRecords
                                    ' Records are matched on the prefix "18|", the record index,
                                    ' "|", the file name and "|", case-insensitively, so the file
                                    ' name must match the full field.
                                    If lstMonsterFotos.Items(liTeller - 1).ToString.ToLower.StartsWith(("18|" & lblUniekeIndex14RecordMonsterVeld19.Text & "|" & lsThumbnailFullPath & "|").ToLower) = True Then
                                        Dim lsMonsterFotos As String
                                        lsMonsterFotos = lstMonsterFotos.Items(liTeller - 1).ToString
                                        ' Drops the record's final character, its trailing pipe,
                                        ' before SetField changes field 4, the legend.
                                        lsMonsterFotos = lsMonsterFotos.Substring(0, lsMonsterFotos.Length - 1)
                                        SetField(lsMonsterFotos, 4, lsFootKeyCode)
                                        lstMonsterFotos.Items.RemoveAt(liTeller - 1)
                                        ' The record is put back at the same position, so the list
                                        ' order is kept.
                                        lstMonsterFotos.Items.Insert(liTeller - 1, lsMonsterFotos)
                                        lblChanged.Text = "1"
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
            gbNietReagerenMultiSelectFlowPanel = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the in-report flag (field 6) of this thumbnail's record, then copies the checkbox state
    ''' to the other selected thumbnails.
    ''' </summary>
    Public Sub chkThumbMonsterInRapport_CheckChanged(sender As Object, e As EventArgs)
        Dim objchk As CheckBox = sender
        Dim liIndex As Integer
        liIndex = objchk.Name
        Dim lsThumbnailFullPath As String
        lsThumbnailFullPath = objThumbMonster(liIndex).ImageLocation.Substring(objThumbMonster(liIndex).ImageLocation.LastIndexOf("\") + 1)
        Dim lsSide As String
        Dim lsDeel2 As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(lsThumbnailFullPath, lsSide, lsDeel2) Then
            lsThumbnailFullPath = lsSide & "." & lsDeel2
        End If
        lsThumbnailFullPath = FileNameJHT2JPG(lsThumbnailFullPath)
        Dim lsMonsterFotos As String
        Dim liNrRecords As Integer = lstMonsterFotos.Items.Count
        ' This update runs before the flag test below, so checkboxes changed by the loop further
        ' down still update their own records.
        For liTeller As Integer = 1 To liNrRecords
            If lstMonsterFotos.Items(liTeller - 1).ToString.ToLower.StartsWith(("18|" & lblUniekeIndex14RecordMonsterVeld19.Text & "|" & lsThumbnailFullPath & "|").ToLower) = True Then
                lsMonsterFotos = lstMonsterFotos.Items(liTeller - 1).ToString
                lsMonsterFotos = lsMonsterFotos.Substring(0, lsMonsterFotos.Length - 1)
                If objchk.Checked Then
                    SetField(lsMonsterFotos, 6, "1")
                Else
                    SetField(lsMonsterFotos, 6, "0")
                End If
                lstMonsterFotos.Items.RemoveAt(liTeller - 1)
                ' Unlike the legend handlers, the changed record is added at the end of the list,
                ' so its position in lstMonsterFotos changes.
                lstMonsterFotos.Items.Add(lsMonsterFotos)
                lblChanged.Text = "1"
                Exit For
            End If
        Next
        ' While another checkbox is propagating its state, only the record update above runs.
        If gbNietReagerenMultiSelectFlowPanel = True Then Exit Sub
        Dim liResults() As Integer
        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(flowpanelFoto, liResults, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If Not IsNothing(liResults) AndAlso liResults.Count > 0 Then
            Dim objPanel As Panel = Nothing
            objPanel = objThumbMonsterPnl(liIndex)
            Dim objSender As CheckBox = sender
            Dim lbChecked As Boolean = objSender.Checked
            gbNietReagerenMultiSelectFlowPanel = True
            For i As Integer = 0 To liResults.Count - 1
                Try
                    Dim objPanelFout As Panel = Nothing
                    objPanelFout = flowpanelFoto.Controls(liResults(i))
                    ' The clicked panel is skipped; in the other panels the checkbox is found by
                    ' its caption matching TEKSTEN(83), ignoring case.
                    If objPanelFout.Name <> objPanel.Name Then
                        For j As Integer = 0 To objPanelFout.Controls.Count - 1
                            If objPanelFout.Controls(j).Text.ToLower = TEKSTEN(83).ToLower Then
                                Dim objchkFout As CheckBox = objPanelFout.Controls(j)
                                ' Setting Checked raises CheckedChanged on that checkbox, which
                                ' updates its record while the flag blocks further propagation.
                                objchkFout.Checked = lbChecked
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

    ''' <summary>
    ''' Writes the edited legend into field 4 of the thumbnail's record when the legend box loses
    ''' focus.
    ''' </summary>
    Public Sub txtThumbLegenda_LostFocus(sender As Object, e As EventArgs)
        Call HideKeyboard("")

        Dim objTextbox As TextBox = sender
        Dim liIndex As Integer = objTextbox.Name
        Dim lsThumbnailFullPath As String = objThumbMonster(liIndex).ImageLocation.Substring(objThumbMonster(liIndex).ImageLocation.LastIndexOf("\") + 1)
        Dim lsSide As String
        Dim lsDeel2 As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(lsThumbnailFullPath, lsSide, lsDeel2) Then
            lsThumbnailFullPath = lsSide & "." & lsDeel2
        End If
        lsThumbnailFullPath = FileNameJHT2JPG(lsThumbnailFullPath)
        Dim lsMonsterFotos As String
        Dim liNrRecords As Integer = lstMonsterFotos.Items.Count
        For liTeller As Integer = 1 To liNrRecords
            If lstMonsterFotos.Items(liTeller - 1).ToString.ToLower.StartsWith(("18|" & lblUniekeIndex14RecordMonsterVeld19.Text & "|" & lsThumbnailFullPath & "|").ToLower) = True Then
                lsMonsterFotos = lstMonsterFotos.Items(liTeller - 1).ToString
                ' Drops the trailing pipe before SetField, as in the other record edits.
                lsMonsterFotos = lsMonsterFotos.Substring(0, lsMonsterFotos.Length - 1)
                SetField(lsMonsterFotos, 4, objTextbox.Text)
                lstMonsterFotos.Items.RemoveAt(liTeller - 1)
                lstMonsterFotos.Items.Insert(liTeller - 1, lsMonsterFotos)
                lblChanged.Text = "1"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same filter as textbox_KeyPress, for the legend boxes created at run time.
    ''' </summary>
    Public Sub txtThumbLegenda_Keypress(sender As Object, e As KeyPressEventArgs)

        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then
            e.Handled = True
        End If
        lblChanged.Text = "1"
    End Sub


    Public Sub txtThumbLegenda_gotFocus(sender As Object, e As EventArgs)
        Call ShowKeyboard("")
    End Sub

    ''' <summary>
    ''' Handles file drops on the split container and, through flowpanelFoto_DragDrop, on the photo
    ''' panel. Supported images are copied into the project and added as records; every other file
    ''' is listed in a message.
    ''' </summary>
    Private Sub lsDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer1.DragDrop, SplitContainer1.Panel2.DragDrop
        Dim lsFileName As String
        Dim lsNietOndersteunde As String = ""
        Dim lbtoevoegen As Boolean
        lbtoevoegen = False
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim strSenderName As String = sender.name.ToString
            Dim strReturnvalue As String = ""
            For Each Fil As String In e.Data.GetData(DataFormats.FileDrop)
                Dim bApplicationSupport As Boolean = True
                ' The extension test ignores case, so both a.JPG and a.jpg are accepted.
                If Fil.ToLower.EndsWith(".jpg".ToLower) _
                        Or Fil.ToLower.EndsWith(".jpeg".ToLower) _
                       Or Fil.ToLower.EndsWith(".png".ToLower) _
                       Or Fil.ToLower.EndsWith(".bmp".ToLower) _
                       Or Fil.ToLower.EndsWith(".dib".ToLower) _
                       Or Fil.ToLower.EndsWith(".wmf".ToLower) _
                       Or Fil.ToLower.EndsWith(".ico".ToLower) _
                       Or Fil.ToLower.EndsWith(".wpg".ToLower) _
                       Or Fil.ToLower.EndsWith(".cgm".ToLower) _
                       Or Fil.ToLower.EndsWith(".eps".ToLower) _
                       Or Fil.ToLower.EndsWith(".tif".ToLower) _
                       Or Fil.ToLower.EndsWith(".pcx".ToLower) _
                       Or Fil.ToLower.EndsWith(".gif".ToLower) _
                       Or Fil.ToLower.EndsWith(".pct".ToLower) _
                       Or Fil.ToLower.EndsWith(".adi".ToLower) _
                       Or Fil.ToLower.EndsWith(".plt".ToLower) _
                       Or Fil.ToLower.EndsWith(".dxf".ToLower) _
                       Or Fil.ToLower.EndsWith(".cdr".ToLower) _
                       Or Fil.ToLower.EndsWith(".hgl".ToLower) _
                       Or Fil.ToLower.EndsWith(".hpg".ToLower) _
                       Or Fil.ToLower.EndsWith(".pcd".ToLower) _
                       Or Fil.ToLower.EndsWith(".pic".ToLower) _
                       Or Fil.ToLower.EndsWith(".tga".ToLower) _
                       Or Fil.ToLower.EndsWith(".svg".ToLower) _
                       Then

                Else
                    Dim lsFilenameND As String = Fil.Substring(Fil.LastIndexOf("\") + 1)
                    ' Names of unsupported files are collected pipe-separated and turned into a
                    ' list after the loop.
                    lsNietOndersteunde = lsNietOndersteunde & lsFilenameND & "|"
                    bApplicationSupport = False
                End If
                If bApplicationSupport = True Then

                    ' Returns a file name relative to gsDirProjectAktueel, which is then checked
                    ' for existence.
                    lsFileName = gsRALVORIAAlgemeen.DragAndDropBepaalFilenaam(Fil, gsDirProjectAktueel, False, "")
                    If IO.File.Exists(gsDirProjectAktueel & lsFileName) Then
                        Dim lsFotosMonster As String = ""
                        lsFotosMonster = "18|" & lblUniekeIndex14RecordMonsterVeld19.Text & "|" & lsFileName & "|" & "Monster " & lblMonsterHidden.Text & "|0|1||NEW|"
                        lstMonsterFotos.Items.Add(lsFotosMonster)
                        Call FotosOnFlowpanel.FillFotosMonster(Me, lstMonsterFotos.Items.Count)
                        lblChanged.Text = "1"
                        CheckVerplichtAndSetButton()
                    Else
                        ' When the expected file is not there, the name from its sixth character
                        ' on is collected for the second message.
                        strReturnvalue = strReturnvalue & lsFileName.Substring(5) & "|"
                    End If

                End If

            Next
            If lsNietOndersteunde <> "" Then
                ' Removes the trailing pipe and turns the rest into indented lines. For example,
                ' "a.doc|b.txt|" becomes "a.doc", a new line and "     - b.txt", and the message
                ' adds "     - " before the first name.
                lsNietOndersteunde = lsNietOndersteunde.Substring(0, lsNietOndersteunde.Length - 1)
                lsNietOndersteunde = lsNietOndersteunde.Replace("|", vbNewLine & "     - ")
                MsgBox(TEKST(2897) & " " & TEKST(2903) & "     - " & lsNietOndersteunde, MsgBoxStyle.Information, gsSoftwareNaam)
            End If
            If strReturnvalue <> "" Then
                strReturnvalue = strReturnvalue.Substring(0, strReturnvalue.Length - 1)
                strReturnvalue = strReturnvalue.Replace("|", vbNewLine & "     - ")
                MsgBox(TEKST(2904) & "     - " & strReturnvalue, MsgBoxStyle.Information, gsSoftwareNaam)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the copy cursor only for file drops; anything else is refused.
    ''' </summary>
    Private Sub SplitContainer1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer1.Panel2.DragEnter, SplitContainer1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Changing the bonding choice counts as an edit and can satisfy a required bonding field.
    ''' </summary>
    Private Sub optHechtgebonden_CheckedChanged(sender As Object, e As EventArgs) Handles optHechtgebondenHechtgebonden.CheckedChanged, optHechtgebondenNietHechtgebonden.CheckedChanged, optHechtgebondenOnbekend.CheckedChanged
        lblChanged.Text = "1"
        CheckVerplichtAndSetButton()
    End Sub

    ''' <summary>
    ''' Removes | and # from text that arrives without a key press, such as pasted text, which the
    ''' KeyPress filter cannot catch.
    ''' </summary>
    Private Sub textbox_TextChanged(sender As Object, e As EventArgs) Handles txtBarcode.TextChanged, txtOpmerkingen.TextChanged, txtSyrilinLocatieInDeRuimte.TextChanged, txtSyrilinRuimteVoorEenMonster.TextChanged
        Dim objSender As TextBox = sender
        Dim objTextbox As TextBox
        If objSender.Name = "txtBarcode" Then
            objTextbox = txtBarcode
        ElseIf objSender.Name = "txtOpmerkingen" Then
            objTextbox = txtOpmerkingen
        ElseIf objSender.Name = "txtSyrilinLocatieInDeRuimte" Then
            objTextbox = txtSyrilinLocatieInDeRuimte
        ElseIf objSender.Name = "txtSyrilinRuimteVoorEenMonster" Then
            objTextbox = txtSyrilinRuimteVoorEenMonster
        End If
        If objTextbox.Text.IndexOf("|") > -1 Or objTextbox.Text.IndexOf("#") > -1 Then
            Try
                ' Setting Text raises this handler again; on that second pass no forbidden
                ' characters remain, so it only marks the change.
                objTextbox.Text = objTextbox.Text.Replace("|", "")
                objTextbox.Text = objTextbox.Text.Replace("#", "")
                ' Puts the caret at the end, because replacing Text resets the selection.
                objTextbox.SelectionStart = objTextbox.Text.Length
            Catch ex As Exception

            End Try

        End If
        lblChanged.Text = "1"
        CheckVerplichtAndSetButton()
    End Sub
    ''' <summary>
    ''' Same cleaning for the combo boxes; for every sender other than the two named ones, the
    ''' sender itself is cleaned.
    ''' </summary>
    Private Sub combobox_TextChanged(sender As Object, e As EventArgs) Handles cmbMonsterVerpakking.TextChanged, cmbMateriaalDet.TextChanged, cmbPlaats.TextChanged, cmbFiltertype.TextChanged, cmbInstrument.TextChanged, cmbPompnummer.TextChanged
        Dim objSender As ComboBox = sender
        Dim objTextbox As ComboBox
        If objSender.Name = "cmbMateriaal" Then
            objTextbox = cmbMateriaalDet
        ElseIf objSender.Name = "cmbMonsterVerpakking" Then
            objTextbox = cmbMonsterVerpakking
        Else
            objTextbox = sender
        End If
        If objTextbox.Text.IndexOf("|") > -1 Or objTextbox.Text.IndexOf("#") > -1 Then
            Try
                objTextbox.Text = objTextbox.Text.Replace("|", "")
                objTextbox.Text = objTextbox.Text.Replace("#", "")
                objTextbox.SelectionStart = objTextbox.Text.Length
            Catch ex As Exception

            End Try

        End If
        lblChanged.Text = "1"
        CheckVerplichtAndSetButton()
    End Sub

#Region "Dragdrop"

    Private Sub MonstersExtraInfoClass_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    ''' <summary>
    ''' Save is enabled only when every configured required field is filled. Most checks first read
    ''' "Show", which defaults to "1" so the field counts as shown unless it is "0". They then read
    ''' VerplWvb or VerplInv according to the mode, which defaults to "0". Barcode, the Syrilin
    ''' fields and the photo check have no Show test, so their requirement holds even when they are
    ''' hidden.
    ''' </summary>
    Public Sub CheckVerplichtAndSetButton()
        Dim lbKnopAan As Boolean = True

        ' VerplWvb holds the required flags for preparation mode and VerplInv those for inventory
        ' mode.
        Dim lsVerplicht As String = "VerplInv"
        If gbModusVoorbereiding = True Then lsVerplicht = "VerplWvb"

        If IniFileShowHide.GetString("ExtraMonsterInfoMateriaal", "Show", "1") <> "0" Then
            If IniFileShowHide.GetString("ExtraMonsterInfoMateriaal", lsVerplicht, "0") = "1" Then
                ' For example, in preparation mode with VerplWvb=1 under ExtraMonsterInfoMateriaal
                ' and an empty material box, Save stays disabled.
                If cmbMateriaalDet.Text = "" Then
                    lbKnopAan = False
                End If
            End If
        End If


        If IniFileShowHide.GetString("ExtraMonsterInfoBarcode", lsVerplicht, "0") = "1" Then
            If txtBarcode.Text = "" Then
                lbKnopAan = False
            End If
        End If

        If IniFileShowHide.GetString("ExtraMonsterInfoHechtgebondenheid", "Show", "1") <> "0" Then
            If IniFileShowHide.GetString("ExtraMonsterInfoHechtgebondenheid", lsVerplicht, "0") = "1" Then
                If optHechtgebondenHechtgebonden.Checked = False And optHechtgebondenOnbekend.Checked = False And optHechtgebondenNietHechtgebonden.Checked = False Then
                    lbKnopAan = False
                End If
            End If
        End If


        If IniFileShowHide.GetString("ExtraMonsterInfoMonsterverpakking", "Show", "1") <> "0" Then
            If IniFileShowHide.GetString("ExtraMonsterInfoMonsterverpakking", lsVerplicht, "0") = "1" Then
                If cmbMonsterVerpakking.Text = "" Then
                    lbKnopAan = False
                End If
            End If
        End If

        ' The date format of both pickers is set again on every call, not only at load time.
        dtpStarttijd.CustomFormat = gsDateFormat
        dtpEindtijd.CustomFormat = gsDateFormat

        If IniFileShowHide.GetString("MonsterInfoPlaatsomschrijving", "Show", "1") <> "0" Then
            If IniFileShowHide.GetString("MonsterInfoPlaatsomschrijving", lsVerplicht, "0") = "1" Then
                If cmbPlaats.Text = "" Then
                    lbKnopAan = False
                End If
            End If
        End If

        ' Pump, instrument and filter can only be required when the project flag is "1" and the
        ' source name on frmInspectie matches TEKST(4035), ignoring case.
        If gsProjectNEN2991 = "1" Then
            If frmInspectie.txtBronNaam.Text.ToLower = TEKST(4035).ToLower Then
                If IniFileShowHide.GetString("MonsterInfoPompnummer", "Show", "1") <> "0" Then
                    If IniFileShowHide.GetString("MonsterInfoPompnummer", lsVerplicht, "0") = "1" Then
                        If cmbPompnummer.Text = "" Then
                            lbKnopAan = False
                        End If
                    End If
                End If
                If IniFileShowHide.GetString("MonsterInfoInstrument", "Show", "1") <> "0" Then
                    If IniFileShowHide.GetString("MonsterInfoInstrument", lsVerplicht, "0") = "1" Then
                        If cmbInstrument.Text = "" Then
                            lbKnopAan = False
                        End If
                    End If
                End If

                If IniFileShowHide.GetString("MonsterInfoFilter", "Show", "1") <> "0" Then
                    If IniFileShowHide.GetString("MonsterInfoFilter", lsVerplicht, "0") = "1" Then
                        If cmbFiltertype.Text = "" Then
                            lbKnopAan = False
                        End If
                    End If
                End If
            End If
        End If

        ' The two Syrilin fields are checked only while gsSyrilinFlag is "1".
        If gsSyrilinFlag = "1" Then
            If IniFileShowHide.GetString("SyrilinRuimteVoorMonster", lsVerplicht, "0") = "1" Then
                If txtSyrilinRuimteVoorEenMonster.Text = "" Then
                    lbKnopAan = False
                End If
            End If
            If IniFileShowHide.GetString("SyrilinLocatieInDeRuimte", lsVerplicht, "0") = "1" Then
                If txtSyrilinLocatieInDeRuimte.Text = "" Then
                    lbKnopAan = False
                End If
            End If
        End If

        If IniFileShowHide.GetString("ExtraMonsterInfoOpmerking", "Show", "1") <> "0" Then
            If IniFileShowHide.GetString("ExtraMonsterInfoOpmerking", lsVerplicht, "0") = "1" Then
                If txtOpmerkingen.Text = "" Then
                    lbKnopAan = False
                End If
            End If
        End If

        If IniFileShowHide.GetString("ExtraMonsterInfoFoto", lsVerplicht, "0") = "1" Then
            Dim lbFotos As Boolean = True
            ' If reading HasChildren fails, lbFotos keeps True and the photo requirement passes.
            On Error Resume Next
            lbFotos = flowpanelFoto.HasChildren
            On Error GoTo 0
            If lbFotos = False Then
                lbKnopAan = False
            End If
        End If


        ' Every check can only clear lbKnopAan, so Save is enabled only when no check failed.
        tstrpSave.Enabled = lbKnopAan

    End Sub


    Private Sub flowpanelFoto_DragDrop(sender As Object, e As DragEventArgs) Handles flowpanelFoto.DragDrop
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' Drops on the photo panel are forwarded to the same handler; there the sender is only
            ' stored in a local variable.
            lsDragDrop(sender, e)
        Else

        End If
    End Sub

    Private Sub flowpanelFoto_DragEnter(sender As Object, e As DragEventArgs) Handles flowpanelFoto.DragEnter
        ' A Move drag that carries data of type dragtype leaves Effect unchanged; external files
        ' are shown as Copy.
        If (e.AllowedEffect = DragDropEffects.Move) AndAlso (e.Data.GetDataPresent(dragtype)) Then
            ' Do Nothing

        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Wired at run time to thumbnail panels and their child controls; a child's Name is its
    ''' thumbnail index, and it is mapped to its panel.
    ''' </summary>
    Public Sub objThumbPanelMonster_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim objSender As Control = sender
        If objSender.Name.StartsWith("panel") = False Then
            objSender = objThumbMonsterPnl(objSender.Name)
        End If
        ' Ctrl+click toggles the panel's selection color, and selection is read later by comparing
        ' BackColor with BackColorSelectedPanel.
        If (Control.ModifierKeys And Keys.Control) <> 0 Then
            If objSender.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel Then
                objSender.BackColor = flowpanelFoto.BackColor
            Else
                objSender.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
            End If
        Else
            If (Control.ModifierKeys And Keys.Shift) <> 0 Then
                Dim liPnlSelectedAdd As Integer
                Dim liPnlSelected As Integer
                ' With Shift, a negative result means no anchor panel is selected yet, so only the
                ' clicked panel is selected; otherwise the range between the two indexes is
                ' selected.
                liPnlSelected = gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItemsDuringSelection(flowpanelFoto, objSender.Name.ToString, liPnlSelectedAdd, gsRALVORIAAlgemeen.BackColorSelectedPanel)
                If liPnlSelected < 0 Then
                    objSender.BackColor = gsRALVORIAAlgemeen.BackColorSelectedPanel
                ElseIf liPnlSelected > -1 And liPnlSelectedAdd > -1 Then
                    gsRALVORIAGeneral.FlowLayoutPanelSelectRangeOfItems(flowpanelFoto, liPnlSelected, liPnlSelectedAdd, gsRALVORIAAlgemeen.BackColorSelectedPanel)
                End If
            Else
                ' A plain click clears the whole selection.
                gsRALVORIAGeneral.FlowLayoutPanelResetSelectedItems(flowpanelFoto)
            End If
        End If
    End Sub

    Private Sub flowpanelFoto_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles flowpanelFoto.GiveFeedback
    End Sub


    Private Sub flowpanelFoto_SizeChanged(sender As Object, e As EventArgs) Handles flowpanelFoto.SizeChanged
        If giNrobjThumbMonster > 0 Then
        End If
    End Sub
#End Region


    Private Sub flowpanelFoto_Paint(sender As Object, e As PaintEventArgs) Handles flowpanelFoto.Paint
    End Sub

    Private Sub SplitContainer1_Panel2_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel2.Paint
    End Sub

    ''' <summary>
    ''' Removes | and # from the flow fields' text, then marks the edit and refreshes Save.
    ''' </summary>
    Private Sub txtBemonsterdVolume_ValueChanged(sender As Object, e As EventArgs) Handles updEindDebiet.ValueChanged, updStartDebiet.ValueChanged
        Dim objSender As NumericUpDown = sender
        If objSender.Text.IndexOf("|") > -1 Or objSender.Text.IndexOf("#") > -1 Then
            Try
                objSender.Text = objSender.Text.Replace("|", "")
                objSender.Text = objSender.Text.Replace("#", "")
            Catch ex As Exception

            End Try
        End If
        lblChanged.Text = "1"
        CheckVerplichtAndSetButton()
    End Sub

    Private Sub txtBemonsterdVolume_Validated(sender As Object, e As EventArgs)
    End Sub

    Private Sub cmbMateriaalDet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMateriaalDet.SelectedIndexChanged
    End Sub

    Private Sub updEindDebiet_ValueChanged(sender As Object, e As EventArgs) Handles updEindDebiet.ValueChanged, updStartDebiet.ValueChanged
        ' Recalculates the sampled volume label from both flows and both times;
        ' dtpStarttijd_ValueChanged does the same when a time changes.
        gsRALVORIAGeneral.SetBemonsterdVolumeLuchtmonsters(lblBemonsterdVolumeExtEI, updStartDebiet.Value, updEindDebiet.Value, dtpStarttijd.Value, dtpEindtijd.Value, TEKST(4281))
    End Sub

    ''' <summary>
    ''' Ticking this box turns off the minimum photo check for this sample; unticking turns it on
    ''' again.
    ''' </summary>
    Public Sub chkbMonsterFotosOpKantoor_CheckedChanged(sender As Object, e As EventArgs) Handles chkbMonsterFotosOpKantoor.CheckedChanged
        If chkbMonsterFotosOpKantoor.Checked Then
            lsDisableCommitmentFoto = "1"
        Else
            lsDisableCommitmentFoto = "0"
        End If

    End Sub

    Private Sub dtpStarttijd_ValueChanged(sender As Object, e As EventArgs) Handles dtpStarttijd.ValueChanged, dtpEindtijd.ValueChanged
        gsRALVORIAGeneral.SetBemonsterdVolumeLuchtmonsters(lblBemonsterdVolumeExtEI, updStartDebiet.Value, updEindDebiet.Value, dtpStarttijd.Value, dtpEindtijd.Value, TEKST(4281))
    End Sub

    Private Sub updStartDebiet_TextChanged(sender As Object, e As EventArgs) Handles updStartDebiet.TextChanged, updEindDebiet.TextChanged

    End Sub

    Private Sub chkbMonsterFotosOpKantoor_TextChanged(sender As Object, e As EventArgs) Handles chkbMonsterFotosOpKantoor.TextChanged

    End Sub
End Class

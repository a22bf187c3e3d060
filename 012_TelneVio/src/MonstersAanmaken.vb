Imports System.IO

''' <summary>
''' The dialog in which new samples of the current source are chosen: how many, the sample type,
''' and per type the fields that apply. The inspection form (btnBronMonstersAdd_Click) fills and
''' lays it out, and turns an OK into grid rows through BronMonsterAddSamples.
''' </summary>
Public Class MonstersAanmaken

    ' The reference and material rows that the configuration shows and the layout lays the air
    ' rows on (outside an NEN2991 air source): label, field, and the air row's label.
    Private moRijenOnderLucht()() As Control = {}

    Private Sub MonstersAanmaken_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = frmHoofdmenu.Icon
        ' The layout (Inspectie.btnBronMonstersAdd_Click) sizes the dialog to the top panel and the
        ' rows down to the barcode; Mono answers 0 for the top panel's height until it is on screen.
        Me.Height = Math.Max(Me.Height, SplitContainer1.Panel1.Height + txtBarcode.Top + txtBarcode.Height + 45)
        moRijenOnderLucht = {New Control() {lblReferentieVM, cmbReferentieVM, lblStartTijdDebiet}, New Control() {lblMateriaal, cmbMateriaal, lblBemonsterdVolume}}.Where(Function(r) r(0).Visible AndAlso r(0).Top = r(2).Top).ToArray
        ZetVeldenVoorType()
    End Sub

    ''' <summary>
    ''' The code is typed only while one sample is made (no auto-numbering, or a count of 1 with
    ''' the count locked); a visual sample needs its reference sample, a material sample its
    ''' material, and the barcode only applies with the barcode flag on. Only an air sample shows
    ''' its time and sampled volume.
    ''' </summary>
    Private Sub ZetVeldenVoorType()
        Dim lsType As String = cmbTypeMonster.Text.ToLower
        Dim lbVisueel As Boolean = (lsType = "visueel monster")
        txtNaamMonster.Enabled = Not updownAantalAanmaken.Enabled AndAlso Not lbVisueel
        lblNaamMonsterEdit.Enabled = txtNaamMonster.Enabled
        cmbReferentieVM.Enabled = lbVisueel
        lblReferentieVM.Enabled = lbVisueel
        cmbMateriaal.Enabled = (lsType = "materiaalmonster")
        lblMateriaal.Enabled = cmbMateriaal.Enabled
        txtBarcode.Enabled = (gsFlagBarcode = "1")
        lblBarcode.Enabled = txtBarcode.Enabled
        ' The time and sampled-volume rows belong to an air sample; the rows they lie on give way.
        Dim lbLucht As Boolean = (lsType = "luchtmonster")
        For Each loVeld As Control In {lblStartTijdDebiet, dtpStarttijd, dtpEindtijd, lblBemonsterdVolume, lblBemonsterdVolumeExt}
            loVeld.Visible = lbLucht
        Next
        For Each loRij As Control() In moRijenOnderLucht
            loRij(0).Visible = Not lbLucht
            loRij(1).Visible = Not lbLucht
        Next
    End Sub

    Private Sub cmbTypeMonster_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTypeMonster.SelectedIndexChanged, updownAantalAanmaken.EnabledChanged
        ZetVeldenVoorType()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cmbTypeMonster.Text.Trim = "" Then
            MsgBox("Voor elk monster moet tenminste de naam en het soort monster aangegeven zijn", MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        If txtNaamMonster.Enabled AndAlso txtNaamMonster.Text.Trim = "" Then
            If txtNaamMonster.CanFocus Then txtNaamMonster.Focus()
            MsgBox("Voor elk monster moet tenminste de naam en het soort monster aangegeven zijn", MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        If cmbReferentieVM.Enabled AndAlso cmbReferentieVM.Text.Trim = "" Then
            MsgBox("Voor een 'Visueel monster' moet een Referentiemonster worden aangegeven", MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub textbox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNaamMonster.KeyPress, txtBarcode.KeyPress, cmbReferentieVM.KeyPress, cmbMateriaal.KeyPress, cmbPlaats.KeyPress, cmbPompnummer.KeyPress, cmbInstrument.KeyPress, cmbFiltertype.KeyPress
        ' "|" and "#" separate the fields of the sample records.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then e.Handled = True
    End Sub

    Private Sub textbox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNaamMonster.GotFocus, txtBarcode.GotFocus, cmbReferentieVM.GotFocus, cmbMateriaal.GotFocus, cmbPlaats.GotFocus, cmbPompnummer.GotFocus, cmbInstrument.GotFocus, cmbFiltertype.GotFocus
        ShowKeyboard("")
    End Sub

    Private Sub textbox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNaamMonster.LostFocus, txtBarcode.LostFocus, cmbReferentieVM.LostFocus, cmbMateriaal.LostFocus, cmbPlaats.LostFocus, cmbPompnummer.LostFocus, cmbInstrument.LostFocus, cmbFiltertype.LostFocus
        HideKeyboard("")
    End Sub

    Private Sub dtpStarttijd_ValueChanged(sender As Object, e As EventArgs) Handles dtpStarttijd.ValueChanged, dtpEindtijd.ValueChanged, updStartDebiet.ValueChanged, updEindDebiet.ValueChanged
        gsRALVORIAGeneral.SetBemonsterdVolumeLuchtmonsters(lblBemonsterdVolumeExt, updStartDebiet.Value, updEindDebiet.Value, dtpStarttijd.Value, dtpEindtijd.Value, TEKST(4281))
    End Sub
End Class

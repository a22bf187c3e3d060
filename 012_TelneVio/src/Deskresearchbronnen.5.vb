' Event handlers for the desk-research sources form: a "no info" checkbox switches the five
' building-history text boxes between plain white and a configured mandatory colour, buttons open
' a large-text editor with standard texts or take a photo for the document field, and a toolbar
' button forwards to frmInspectie. The mandatory colour and the ini key depend on the global mode
' flag gbModusVoorbereiding. Each edit handler reports the change to SetControlsChange with tab
' value 1.
Partial Public Class Deskresearchbronnen
    Inherits System.Windows.Forms.Form

    Private Sub chkbbgGeenInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbbgGeenInfo.CheckedChanged
        ' Checked means there is no information to give, so none of the five fields is shown as
        ' mandatory.
        If chkbbgGeenInfo.Checked = True Then
            Me.txtbgVerbouwingsJaar.BackColor = Color.White
            Me.txtbgMogelijkeVelsavia.BackColor = Color.White
            Me.txtbgPlannen.BackColor = Color.White
            Me.txtbgEerdereInventarisatie.BackColor = Color.White
            Me.txtbgEerdereSanering.BackColor = Color.White
        Else
            Dim lsBackcolorVerplicht As Color
            'default color
            Dim lsVerplichtField As String = ""

            ' The mode picks both the colour setting to read and the ini key ("VerplWvb" or
            ' "VerplInv") that says which fields are mandatory.
            If gbModusVoorbereiding Then
                'VOORBEREIDEN
                lsBackcolorVerplicht = Color.FromArgb(-10281)
                Try
                    ' The outer FromArgb forces alpha to 255, so the box is opaque whatever the
                    ' top byte of the stored integer.
                    lsBackcolorVerplicht = Color.FromArgb(255, Color.FromArgb(CType(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding, Integer)))
                Catch ex As Exception

                End Try
                ' A setting of exactly "16777215" gives Nothing (an empty Color), so no mandatory
                ' colour is set.
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then lsBackcolorVerplicht = Nothing
                lsVerplichtField = "VerplWvb"
            Else
                'inventariseren
                lsBackcolorVerplicht = Color.FromArgb(-10281)
                Try
                    lsBackcolorVerplicht = Color.FromArgb(255, Color.FromArgb(CType(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie, Integer)))
                Catch ex As Exception

                End Try
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then lsBackcolorVerplicht = Nothing
                lsVerplichtField = "VerplInv"
            End If
            ' A field gets the colour only when its ini entry under the mode's key is "1"; a
            ' missing entry defaults to "1". Fields not marked keep whatever colour they already
            ' had.
            If IniFileShowHide.GetString("DeskresearchBouwgeschiedenisVerbouwingsjaar", lsVerplichtField, "1") = "1" Then Me.txtbgVerbouwingsJaar.BackColor = lsBackcolorVerplicht
            If IniFileShowHide.GetString("DeskresearchBouwgeschiedenisMogelijkeVelsavia", lsVerplichtField, "1") = "1" Then Me.txtbgMogelijkeVelsavia.BackColor = lsBackcolorVerplicht
            If IniFileShowHide.GetString("DeskresearchBouwgeschiedenisPlannen", lsVerplichtField, "1") = "1" Then Me.txtbgPlannen.BackColor = lsBackcolorVerplicht
            If IniFileShowHide.GetString("DeskresearchBouwgeschiedenisEerdereInventarisatie", lsVerplichtField, "1") = "1" Then Me.txtbgEerdereInventarisatie.BackColor = lsBackcolorVerplicht
            If IniFileShowHide.GetString("DeskresearchBouwgeschiedenisEerdereSanering", lsVerplichtField, "1") = "1" Then Me.txtbgEerdereSanering.BackColor = lsBackcolorVerplicht
        End If
        ' Runs in both branches, so toggling the checkbox always counts as an edit of this tab.
        SetControlsChange(True, FormTabsheets.Deskresearchbronnen)
    End Sub

    Private Sub lblInRapportage_ClientSizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInRapportage.ClientSizeChanged

    End Sub

    Private Sub tstrProjectTekeningenShowOnScreenDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrProjectTekeningenShowOnScreenDR.Click
        ' The work is done by frmInspectie's own handler; its button's image and enabled state are
        ' then copied so both buttons show the same state.
        frmInspectie.tstrProjectTekeningenShowOnScreen_Click(sender, e)
        tstrProjectTekeningenShowOnScreenDR.Image = frmInspectie.tstrProjectTekeningenShowOnScreen.Image
        tstrProjectTekeningenShowOnScreenDR.Enabled = frmInspectie.tstrProjectTekeningenShowOnScreen.Enabled
    End Sub


    ''' <summary>The tab that SetControlsChange is given.</summary>
    Private Enum FormTabsheets As Short
        ''' <summary>
        ''' Same value as the literal 1 passed in Gewijzigd_Changed.
        ''' </summary>
        Deskresearchbronnen = 1
    End Enum

    ''' <summary>
    ''' A camera photo for the document: it is saved in the project folder and named in
    ''' txtDocument.
    ''' </summary>
    Private Sub btnTakePicture_Click(sender As Object, e As EventArgs) Handles btnTakePicture.Click
        Dim lsFoto As String = ""
        Call FotosOnFlowpanel.MakeFotoAll(DirectCast(sender, Button), "", "", lsFoto, Me, Nothing)
        ' If lsFoto is still empty after the call, no photo was made and the document field keeps
        ' its old text.
        If lsFoto <> "" Then txtDocument.Text = lsFoto
    End Sub

    ''' <summary>
    ''' Standard texts (*.EIV, *.ESA files beside the central config folder) for the earlier
    ''' inventory and removal fields, edited in InvoerGroot.
    ''' </summary>
    Private Sub btnStandaardTekstenEerdere_Click(sender As Object, e As EventArgs) Handles btnStandaardTekstenEerdereInventarisatie.Click, btnStandaardTekstenEerdereSanering.Click
        Dim ltextbox As TextBox = txtbgEerdereInventarisatie
        Dim lsTitel As String = lblbgEerdereInventarisatie.Text.TrimEnd(":"c)
        Dim lsFiletype As String = "*.EIV"
        ' The sender's name selects the removal field, its label and *.ESA files; otherwise the
        ' inventory defaults set above stay.
        If DirectCast(sender, Button).Name = btnStandaardTekstenEerdereSanering.Name Then
            ltextbox = txtbgEerdereSanering
            lsTitel = lblbgEerdereSanering.Text.TrimEnd(":"c)
            lsFiletype = "*.ESA"
        End If
        Dim lInvoerGroot As New InvoerGroot
        With lInvoerGroot
            .Text = TEKST(2917) & ": '" & lsTitel & "'"
            .Icon = frmHoofdmenu.Icon
            General_2017.SetSplitterInvoerGroot(lInvoerGroot)
            .filStandaardTeksten.Items.Clear()
            ' Looks in the folder containing gsDirConfigCentraal, top level only, and lists file
            ' names without paths.
            For Each lvFile As IO.FileInfo In New IO.DirectoryInfo(IO.Path.GetDirectoryName(gsDirConfigCentraal)).GetFiles(lsFiletype, IO.SearchOption.TopDirectoryOnly)
                .filStandaardTeksten.Items.Add(lvFile.Name)
            Next
            ' With no matching files the list and its label are disabled.
            .lblStandaardTeksten.Enabled = .filStandaardTeksten.Items.Count > 0
            .filStandaardTeksten.Enabled = .filStandaardTeksten.Items.Count > 0
            .txtGroot.Text = ltextbox.Text
            .txtGroot.SelectionStart = 0
            .txtGroot.SelectionLength = 0
            .ShowDialog()
            ' The text is copied back, trimmed, only when cmdOK is disabled after the dialog
            ' closes; the splitter position is saved and the dialog disposed either way.
            If .cmdOK.Enabled = False Then ltextbox.Text = Trim(.txtGroot.Text)
            General_2017.SaveSplitterInvoerGroot(lInvoerGroot)
        End With
        lInvoerGroot.Dispose()
    End Sub

    ''' <summary>
    ''' The validated choice and the type are changes of the item, like its text fields.
    ''' </summary>
    Private Sub Gewijzigd_Changed(sender As Object, e As EventArgs) Handles optGevalideerdJa.CheckedChanged, optGevalideerdNee.CheckedChanged, cmbType.SelectedIndexChanged, cmbType.TextChanged
        SetControlsChange(True, 1)
    End Sub
End Class

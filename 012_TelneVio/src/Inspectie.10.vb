' Handles closing the inspection form with or without saving, filling client, owner or
' remediation-company fields from a record picked in the KIS dialog, and switching which controls
' are usable while a room or source is being edited. The edit-mode methods disable every other tab
' page and store the locked tab in giTabAktueelRuimte. The tab-change handler reads that value to
' send the user back to the locked tab. gbNietReageren is shared state: while it is True the
' SetControls methods return at once, so the switch back triggers no other UI changes. gsKisResult
' carries the dialog's outcome back to this form, and lbDataGewijzigd records unsaved edits.
Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form


    Private Sub chkTypeGlobaal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the gbNietReageren guard and the lbDataGewijzigd flag in SetControlsProjectChange
        ' react to this; the mode and tab arguments are not used there.
        SetControlsProjectChange(True, 0)
    End Sub
    Private Sub mnBestandSluitenMETOplsaan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBestandSluitenMETOplsaan.Click, tstrpSaveAndClose.Click
        ' When validation or saving fails the form stays open and gsVragenOpslaan is left
        ' unchanged.
        If Not ProjectValideerEnSlaOp("") Then
            Exit Sub
        End If
        ' The value is stored on the form before closing so that code reading gsVragenOpslaan
        ' afterwards can tell which way the form ended; the discard path stores "2".
        Me.gsVragenOpslaan = "10"
        Me.Close()
    End Sub

    Private Sub mnBestandSluitenZonderOpslaan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBestandSluitenZonderOpslaan.Click
        If MsgBox(TEKST(260), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
            Exit Sub
        End If
        Me.gsVragenOpslaan = "2"
        ' Hide keeps the form instance alive, so gsVragenOpslaan can still be read after the user
        ' confirms discarding.
        Me.Hide()
    End Sub
    ''' <summary>
    ''' One handler serves three buttons, and the sender's Name decides which fields receive the
    ''' selected row. The remediation-company check ignores case, while the client and owner checks
    ''' further down compare case-sensitively.
    ''' </summary>
    Private Sub KISOpvragen(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKISOpdrachgever.Click, btnKISEigenaar.Click, btnKISSaneringsbedrijf.Click
        Dim lsKIS As String
        Dim lrRowKis As DataGridViewRow
        Dim losender As Button
        Dim liPlaatsNaam As Int16
        Dim lsContact As String
        frmKis = New KisForm

        With frmKis
            losender = sender
            lsKIS = CType(losender, Button).Name
            With frmKis
                ' The remediation-company result only goes to the EC fields, so the apply-to
                ' checkboxes are hidden. For the other two buttons both boxes are shown and the
                ' one matching the button is pre-ticked, and the user may tick both to fill client
                ' and owner from one row.
                If (lsKIS.ToLower = "btnKISsaneringsbedrijf".ToLower) Then
                    .chkToepassenOpdrachtgever.Checked = False
                    .chkToepassenEigenaar.Checked = False
                    .chkToepassenOpdrachtgever.Visible = False
                    .chkToepassenEigenaar.Visible = False
                    .Label4.Visible = False
                Else
                    .chkToepassenOpdrachtgever.Checked = False
                    .chkToepassenEigenaar.Checked = False
                    .chkToepassenOpdrachtgever.Visible = True
                    .chkToepassenEigenaar.Visible = True
                    .Label4.Visible = True
                    If lsKIS = "btnKISOpdrachgever" Then .chkToepassenOpdrachtgever.Checked = True
                    If lsKIS = "btnKISEigenaar" Then .chkToepassenEigenaar.Checked = True
                End If
            End With
            ' The alternative fonts and the relayout are applied only outside preparation mode
            ' when gbSetAlternativeFontInventarisatie is on.
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
                .chkToepassenOpdrachtgever.Font = gfFontInventarisatieCheckboxesOptions
                .chkToepassenEigenaar.Font = gfFontInventarisatieCheckboxesOptions
                .chkToepassenEigenaar.Left = .chkToepassenOpdrachtgever.Left + .chkToepassenOpdrachtgever.Width + 5
                ' Centres Label4 vertically on the checkbox. For example, checkbox height 24 and
                ' label height 16 put the label 4 pixels below the checkbox top.
                If (.chkToepassenOpdrachtgever.Height - .Label4.Height) > 1 Then
                    .Label4.Top = .chkToepassenOpdrachtgever.Top + ((.chkToepassenOpdrachtgever.Height - .Label4.Height) / 2)
                End If
                .txtZoekveld.Font = gfFontInventarisatie
                .cmbZoekIn.Font = gfFontInventarisatie
                ' Places the search box in the gap between the grid bottom and Label1. With the
                ' grid bottom at 300, Label1 at 341 and a box height of 20, the gap is 40, the
                ' offset is (40-20)/2 = 10 and the box top is 310. With no gap the two branches
                ' combine so the box top lands exactly on Label1.Top.
                Dim liBottom As Integer = .grdKlanten.Top + .grdKlanten.Height
                Dim liDelta As Integer = .Label1.Top - liBottom - 1
                If liDelta > 0 Then
                    liDelta = (liDelta - .txtZoekveld.Height) / 2
                Else
                    liBottom = liBottom + 1
                End If
                .txtZoekveld.Top = liBottom + liDelta
                .cmbZoekIn.Top = .txtZoekveld.Top
            End If
            .ShowDialog()
            ' gsKisResult is a shared value set by the dialog; rows are copied only when it equals
            ' "EXITSAVE".
            If gsKisResult = "EXITSAVE" Then
                Dim r As DataGridViewRow
                r = .grdKlanten.CurrentRow
                If lsKIS.ToLower = "btnKISsaneringsbedrijf".ToLower Then
                    ' Under Resume Next a missing column or an unconvertible value skips only the
                    ' failing statement, so the remaining fields are still filled. GoTo 0 then
                    ' restores normal error handling.
                    On Error Resume Next
                    Me.txtECSaneringsbedrijf.Text = r.Cells("Bedrijf").Value
                    Me.txtECSaneringsbedrijfAdres.Text = r.Cells("correspondentie_adres").Value
                    ' Trim removes the joining space when postcode or place is empty.
                    Me.txtECSaneringsbedrijfPlaats.Text = (r.Cells("Postcode").Value & " " & r.Cells("Plaats").Value).trim
                    lsContact = (r.Cells("Voorvoegsel").Value & " " & r.Cells("Achternaam").Value).Trim
                    ' The contact name is built by prepending, so the result reads Geslacht,
                    ' Initialen, Voorvoegsel, Achternaam. For example, initials "A." with "van"
                    ' and "Berg" give "A. van Berg". Empty or missing parts are left out.
                    If Not IsNothing(r.Cells("Initialen").Value) Then If r.Cells("Initialen").Value.trim <> "" Then lsContact = r.Cells("Initialen").Value & " " & lsContact
                    If Not IsNothing(r.Cells("Geslacht").Value) Then If r.Cells("Geslacht").Value.trim <> "" Then lsContact = r.Cells("Geslacht").Value & " " & lsContact
                    Me.txtECSaneringsbedrijfContactpersoon.Text = lsContact
                    On Error GoTo 0
                Else
                    If .chkToepassenOpdrachtgever.Checked = True Then
                        On Error Resume Next
                        Me.txtOpdrachtgeverNaam.Text = r.Cells("Bedrijf").Value
                        ' The label is cleared first so that, if the next line fails under Resume
                        ' Next, it does not keep the previous relation's value.
                        lblOpdrachtgeverLogoNaam.Text = ""
                        ' The label combines the company name and relation ID, for example
                        ' "Name_42".
                        lblOpdrachtgeverLogoNaam.Text = r.Cells("Bedrijf").Value & "_" & r.Cells("ID_Relatie").Value
                        Me.txtOpdrachtgeverAdres.Text = r.Cells("correspondentie_adres").Value
                        Me.txtOpdrachtgeverPostcode.Text = r.Cells("Postcode").Value
                        Me.txtOpdrachtgeverPlaats.Text = r.Cells("Plaats").Value
                        Me.txtOpdrachtgeverContactpersoonTitel.Text = r.Cells("Geslacht").Value
                        Me.txtOpdrachtgeverContactpersoonVoorletters.Text = r.Cells("Initialen").Value
                        Me.txtOpdrachtgeverContactpersoonAchternaam.Text = (r.Cells("Voorvoegsel").Value & " " & r.Cells("Achternaam").Value).Trim
                        ' A general setting chooses between the contact person's and the company's
                        ' phone and email.
                        If gsRALVORIAAlgemeen.lbKisOpdrCPEmail Then
                            Me.txtOpdrachtgeverTelefoon.Text = r.Cells("Telefoon_Cont").Value
                            Me.txtOpdrachtgeverEmail.Text = r.Cells("Email_Cont").Value
                        Else
                            Me.txtOpdrachtgeverTelefoon.Text = r.Cells("Telefoon_Bedrijf").Value
                            Me.txtOpdrachtgeverEmail.Text = r.Cells("Email_bedrijf").Value
                        End If
                        Me.txtOpdrachtgeverKlantcode.Text = r.Cells("Klantnummer").Value
                        ' The customer number is set before FillNotitiesAfspraken runs, so the
                        ' notes list refreshes for the newly chosen client; this happens only on
                        ' the client path.
                        SetNotitieAfsprakenBedrijf(r.Cells("Klantnummer").Value)
                        FillNotitiesAfspraken()
                        On Error GoTo 0
                    End If
                    ' This check is independent of the client check, so a single row can fill both
                    ' parties.
                    If .chkToepassenEigenaar.Checked = True Then
                        On Error Resume Next
                        Me.txtEigenaarNaam.Text = r.Cells("Bedrijf").Value
                        lblEigenaarLogoNaam.Text = ""
                        lblEigenaarLogoNaam.Text = r.Cells("Bedrijf").Value & "_" & r.Cells("ID_Relatie").Value
                        Me.txtEigenaarAdres.Text = r.Cells("correspondentie_adres").Value
                        Me.txtEigenaarPostcode.Text = r.Cells("Postcode").Value
                        Me.txtEigenaarPlaats.Text = r.Cells("Plaats").Value
                        If gsRALVORIAAlgemeen.lbKisEignrCPEmail Then
                            Me.txtEigenaarTelefoon.Text = r.Cells("Telefoon_Cont").Value
                            Me.txtEigenaarEmail.Text = r.Cells("Email_Cont").Value
                        Else
                            Me.txtEigenaarTelefoon.Text = r.Cells("Telefoon_Bedrijf").Value
                            Me.txtEigenaarEmail.Text = r.Cells("Email_bedrijf").Value
                        End If
                        On Error GoTo 0
                    End If
                End If
            End If
        End With
        ' Setting the field to Nothing after Dispose leaves no reference to the disposed dialog.
        frmKis.Dispose()
        frmKis = Nothing
    End Sub
    ''' <summary>
    ''' Apart from the gbNietReageren guard, this only marks the project data as changed; both
    ''' parameters are unused.
    ''' </summary>
    Public Sub SetControlsProjectChange(ByVal lbModus As Boolean, ByVal liTabActive As Short)
        If gbNietReageren Then
            Exit Sub
        End If
        lbDataGewijzigd = True
    End Sub
    ''' <summary>
    ''' lbModus True means the room on tab liTabActive is being edited. Other tabs, the tree, the
    ''' menus and the add actions are locked, and Save and Cancel are enabled. False reverses all of
    ''' this.
    ''' </summary>
    Public Sub SetControlsRuimteChange(ByVal lbModus As Boolean, ByVal liTabActive As Short)
        If gbNietReageren Then
            Exit Sub
        End If
        Dim liInd As Short
        If lbModus = False Then
            For liInd = 0 To Me.TabRuimteBronnen.TabPages.Count - 1
                Me.TabRuimteBronnen.TabPages(liInd).Enabled = True
            Next
            ' -1 tells the tab-change handler that no tab is locked.
            giTabAktueelRuimte = -1
        Else
            For liInd = 0 To Me.TabRuimteBronnen.TabPages.Count - 1
                If liTabActive <> liInd Then
                    Me.TabRuimteBronnen.TabPages(liInd).Enabled = False
                End If
            Next
            giTabAktueelRuimte = liTabActive
        End If
        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus
        Me.treeProject.Enabled = Not lbModus
        Me.MenuStrip1.Enabled = Not lbModus
        Me.ToolStrip1.Enabled = Not lbModus
        Me.btnBronToevoegen.Enabled = Not lbModus
        Me.tstrpMnObjectToevoegen.Enabled = Not lbModus

        ' Expects a node to be selected in treeProject.
        Dim lsRuimteNummer As String = treeProject.SelectedNode.Name
        If gsProjectNEN2991 = "1" Then
            If Not lbModus And Not IsNothing(lsRuimteNummer) Then
                ' The text after the first "R" in the node name is matched against
                ' gsFldsTreeviewIndex for level-1 key fields.
                If lsRuimteNummer.IndexOf("R") > -1 Then
                    Dim lsR As String = lsRuimteNummer.Substring(lsRuimteNummer.IndexOf("R") + 1)
                    For liKF As Int16 = 1 To NFLDS
                        If KEYFLD(liKF) = "1" Then
                            If gsFldsTreeviewIndex(liKF) = lsR Then

                                'Bepalen of deze ruimte niveau 1 is...
                                If liKF < NFLDS Then
                                    Dim liGefndNiveau2 As Integer = 0
                                    For liKF2 As Integer = liKF + 1 To NFLDS
                                        If KEYFLD(liKF2) = "2" Then liGefndNiveau2 = liGefndNiveau2 + 1
                                        If KEYFLD(liKF2) = "1" Then
                                            Exit For
                                        End If
                                    Next
                                    If liGefndNiveau2 >= 2 Then
                                        Me.btnBronToevoegen.Enabled = False
                                        Me.tstrpMnObjectToevoegen.Enabled = False
                                    End If
                                End If
                            End If
                        End If
                    Next liKF
                End If
            End If
        End If

        Me.mnRuimte.Enabled = Not lbModus
        Me.tstrpSepRuimte.Enabled = Not lbModus
        Me.tstrpMnRuimteVerwijderen.Enabled = Not lbModus
        Me.tstrpMnRuimteKopieren.Enabled = Not lbModus
        Me.tstrpMnRuimtePasteObject.Enabled = Not lbModus

        ' When the graphics marker object exists, the toolstrip itself stays enabled but each item
        ' follows lbModus, except the show-on-screen item, which stays enabled.
        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            Me.ToolStrip1.Enabled = True
            For Each i As ToolStripItem In ToolStrip1.Items
                i.Enabled = Not lbModus
            Next
            Me.tstrProjectTekeningenShowOnScreen.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same tab-locking pattern as rooms but leaves the room menus and add-source actions
    ''' alone.
    ''' </summary>
    Public Sub SetControlsBronChange(ByVal lbModus As Boolean, ByVal liTabActive As Short)
        Dim liInd As Short
        If gbNietReageren Then
            Exit Sub
        End If
        If lbModus = False Then
            For liInd = 0 To Me.TabRuimteBronnen.TabPages.Count - 1
                Me.TabRuimteBronnen.TabPages(liInd).Enabled = True
            Next
            giTabAktueelRuimte = -1
        Else
            For liInd = 0 To Me.TabRuimteBronnen.TabPages.Count - 1
                If liTabActive <> liInd Then
                    Me.TabRuimteBronnen.TabPages(liInd).Enabled = False
                End If
            Next
            giTabAktueelRuimte = liTabActive
        End If
        btnOpslaan.Enabled = lbModus
        btnCancel.Enabled = lbModus
        Me.treeProject.Enabled = Not lbModus
        Me.MenuStrip1.Enabled = Not lbModus
        Me.ToolStrip1.Enabled = Not lbModus
        ' For a newly added source the Cancel button is disabled even in edit mode.
        If lsNieuwToegevoegd = "1" Then
            btnCancel.Enabled = False
        End If
        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            Me.ToolStrip1.Enabled = True
            For Each i As ToolStripItem In ToolStrip1.Items
                i.Enabled = Not lbModus
            Next
            Me.tstrProjectTekeningenShowOnScreen.Enabled = True
        End If
    End Sub
    Private Sub TabRuimteBronnen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabRuimteBronnen.SelectedIndexChanged
        Dim lsTab As String
        Dim lsTab2 As String
        ' While a tab is locked, choosing a disabled tab selects the locked tab again.
        ' gbNietReageren is raised during the switch so the SetControls methods ignore any events
        ' it causes.
        If giTabAktueelRuimte > -1 And Me.TabRuimteBronnen.TabPages(Me.TabRuimteBronnen.SelectedIndex).Enabled = False Then
            gbNietReageren = True
            Me.TabRuimteBronnen.SelectedTab = Me.TabRuimteBronnen.TabPages(giTabAktueelRuimte)
            gbNietReageren = False
        Else
            lsTab = Me.TabRuimteBronnen.SelectedTab.Name
            ' The photo-folder timer is always stopped first and restarted only for the room tab,
            ' or for the sources tab when its general sub-tab is selected.
            StopTimerFotoMapUitlezen()
            If lsTab = Me.TabPageRuimte.Name Then
                StartTimerFotoMapUitlezen("Ruimte")
            End If
            If lsTab = Me.TabPageBronnen.Name Then
                lsTab2 = Me.tabBronnenSub.SelectedTab.Name
                If lsTab2 = Me.tabpageBronAlgemeen.Name Then
                    StartTimerFotoMapUitlezen("Bron")
                End If
            End If
        End If
    End Sub


End Class

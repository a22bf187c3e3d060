' Lets the user edit report texts in a large editor dialog and open a dialog for browsing earlier
' investigations. The standard-text handler maps the clicked button's Name to a title, a file
' pattern and a target text box. It fills an InvoerGroot dialog with that box's text, optionally
' lists matching standard-text files from the central configuration folder, and copies the result
' back after the modal dialog closes. The investigation handler looks up the selected entry's ID
' in a hidden shadow list whose indexes line up with the visible lists. It then rebuilds a tree in
' the dialog keyed by those IDs and preselects the matching node. Double-clicking the
' investigation list reuses that handler by passing a new Button that carries the expected name.
Imports System.IO

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region " Standaardteksten "

    Private Sub lstFormulier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFormulier.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Shared handler for thirty buttons. The If/ElseIf chain uses the clicked button's Name to
    ''' pick a dialog title (mostly from TEKST), a file pattern for standard texts and the text box
    ''' to edit. Because matching is on Name, a renamed button falls through every branch and the
    ''' handler ends at the empty-title check. The Locatieomschrijving and
    ''' MogelijkAanwezigeToepassingen branches choose another title and pattern when
    ''' gsProjectNEN2991 is "1", for example *.AMA instead of *.OMS, but keep the same target box.
    ''' </summary>
    Private Sub btnStandaardTeksten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnStandaardTekstenSamenvattingVooronderzoek.Click,
      btnStandaardTekstenLocatieomschrijving.Click,
      btnStandaardTekstenToekomstiggebruik.Click,
      btnStandaardTekstenBouwgeschiedenis.Click,
      btnStandaardteksten0Reden.Click,
      btnStandaardtekstenMotiveringOnvolledig.Click,
      btnStandaardtekstenAfwijkingenenBijzonderheden.Click,
      btnStandaardTekstenBeperkingen.Click,
      btnStandaardTekstenOmschrijvingOpdracht.Click,
      btnStandaardtekstenBronSaneringsurgentieToelichting.Click,
      btnStandaardtekstenBronOpmerking.Click,
      btnStandaardTekstenMogelijkAanwezigeToepassingen.Click,
      btnStandaardtekstenMonsterRedenNietBemonsterd.Click,
      btnStandaardtekstenBronDestructiefWerken.Click,
      btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Click,
      btnStandaardtekstenECDocumentsRemarks.Click,
      btnStandaardtekstenECRemediationExplanation.Click,
      btnStandaardtekstenBronECRemediationExplanation.Click,
      btnStandaardTekstenRemediationConclusionEndRemarks.Click,
      btnStandaardtekstenSafetyPrecautionsRemarks.Click,
      btnStandaardtekstenECRemediationHandbookRemarks.Click,
      btnStandaardTekstenComplexDescription.Click,
      btnStandaardTekstenDoelRapportToelichting.Click,
      btnStandaardTekstenVooronderzoekVoldoetToel.Click,
      btnStandaardTekstenArboMiddelenVoldoenToel.Click,
      btnStandaardTekstenWerkplanVoldoetToel.Click,
      btnStandaardtekstenBronAfTeBakenenGebied.Click,
      btnStandaardtekstenRuimteVisueleWaarnemingen.Click,
      btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Click,
      btnStandaardTekstenOmvangToelichting.Click
        Dim btnButton As Button = DirectCast(sender, Button)
        Dim sExtentie As String = ""
        Dim sTitel As String = ""
        Dim bStandaardTekstenAanwezig As Boolean
        Dim txtStandaardTekst As TextBox

        ' Each branch sets bStandaardTekstenAanwezig to True, and that flag gates the file lookup
        ' further down; a branch leaving it False would open the editor without a standard-text
        ' list.
        If btnButton.Name = "btnStandaardTekstenBeperkingen" Then
            sTitel = TEKST(2920)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.BEP"
            txtStandaardTekst = txtBeperkingen
        ElseIf btnButton.Name = "btnStandaardTekstenBouwgeschiedenis" Then
            sTitel = TEKST(2919)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.BW"
            txtStandaardTekst = txtBouwgeschiedenis
        ElseIf btnButton.Name = "btnStandaardTekstenLocatieomschrijving" Then
            If gsProjectNEN2991 = "1" Then
                sTitel = TEKST(4068)
                bStandaardTekstenAanwezig = True
                sExtentie = "*.AMA"
                txtStandaardTekst = txtLocatieOmschrijving
            Else
                sTitel = TEKST(2918)
                bStandaardTekstenAanwezig = True
                sExtentie = "*.OMS"
                txtStandaardTekst = txtLocatieOmschrijving
            End If
        ElseIf btnButton.Name = "btnStandaardTekstenToekomstiggebruik" Then
            sTitel = TEKST(2922)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.TKG"
            txtStandaardTekst = txtToekomstigGebruik
        ElseIf btnButton.Name = "btnStandaardtekstenAfwijkingenenBijzonderheden" Then
            sTitel = TEKST(2923)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.AFW"
            txtStandaardTekst = txtAfwOnregelm
        ElseIf btnButton.Name = "btnStandaardtekstenMotiveringOnvolledig" Then
            sTitel = TEKST(2924)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.MOT"
            txtStandaardTekst = txtMotOnvol
        ElseIf btnButton.Name = "btnStandaardteksten0Reden" Then
            sTitel = TEKST(2925)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.AD0"
            txtStandaardTekst = txtRed0Onderzoek
        ElseIf btnButton.Name = "btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen" Then
            sTitel = TEKST(3164)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.DEA"
            txtStandaardTekst = txtDestructiefWerkUitgevoerd
        ElseIf btnButton.Name = "btnStandaardtekstenSafetyPrecautionsRemarks" Then
            sTitel = TEKST(3357)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.VMT"
            txtStandaardTekst = txtSafetyPrecautionsRemarks
        ElseIf btnButton.Name = "btnStandaardTekstenRemediationConclusionEndRemarks" Then
            sTitel = TEKST(3358)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.SCE"
            txtStandaardTekst = txtRemediationConclusionEndRemarks
        ElseIf btnButton.Name = "btnStandaardtekstenECRemediationHandbookRemarks" Then
            sTitel = TEKST(3395)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.TSH"
            txtStandaardTekst = txtECRemediationHandbookRemarks

        ElseIf btnButton.Name = "btnStandaardtekstenBronSaneringsurgentieToelichting" Then
            sTitel = TEKST(480)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.SUR"
            txtStandaardTekst = txtBronSaneringsurgentieToelichting
        ElseIf btnButton.Name = "btnStandaardtekstenBronAfTeBakenenGebied" Then
            sTitel = TEKST(3950)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.ABG"
            txtStandaardTekst = txtBronAfTeBakenenGebied
        ElseIf btnButton.Name = "btnStandaardtekstenBronOpmerking" Then
            sTitel = TEKST(481)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.OPM"
            txtStandaardTekst = txtBronOpmerkingen
        ElseIf btnButton.Name = "btnStandaardtekstenBronDestructiefWerken" Then
            sTitel = TEKST(3158)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.DES"
            txtStandaardTekst = txtBronDestructief
        ElseIf btnButton.Name = "btnStandaardtekstenMonsterRedenNietBemonsterd" Then
            sTitel = TEKST(3114)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.RNB"
            txtStandaardTekst = txtMonsterRedenNietBemonsterd
        ElseIf btnButton.Name = "btnStandaardTekstenSamenvattingVooronderzoek" Then
            sTitel = TEKST(2921)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.SVO"
            txtStandaardTekst = txtSamenvattingVooronderzoek
        ElseIf btnButton.Name = "btnStandaardTekstenVooronderzoekVoldoetToel" Then
            sTitel = TEKST(3831)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.SVT"
            txtStandaardTekst = txtVooronderzoekVoldoetToel
        ElseIf btnButton.Name = "btnStandaardTekstenWerkplanVoldoetToel" Then
            sTitel = TEKST(3836)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.WCS"
            txtStandaardTekst = txtWerkplanVoldoetToel
        ElseIf btnButton.Name = "btnStandaardTekstenArboMiddelenVoldoenToel" Then
            sTitel = TEKST(3837)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.VMA"
            txtStandaardTekst = txtArboMiddelenVoldoenToel

        ElseIf btnButton.Name = "btnStandaardTekstenOmschrijvingOpdracht" Then
            ' This is the only branch with a fixed title instead of a TEKST lookup.
            sTitel = "Omschrijving opdracht"
            bStandaardTekstenAanwezig = True
            sExtentie = "*.OOP"
            txtStandaardTekst = txtOpdrachtomschrijving
        ElseIf btnButton.Name = "btnStandaardTekstenDoelRapportToelichting" Then
            sTitel = TEKST(3826)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.DRT"
            txtStandaardTekst = txtDoelRapportToelichting

        ElseIf btnButton.Name = "btnStandaardTekstenOmvangToelichting" Then
            sTitel = TEKST(3842)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.RWT"
            txtStandaardTekst = txtOmvangToelichting

        ElseIf btnButton.Name = "btnStandaardTekstenMogelijkAanwezigeToepassingen" Then
            If gsProjectNEN2991 = "1" Then
                sTitel = TEKST(4072)
                bStandaardTekstenAanwezig = True
                sExtentie = "*.OOS"
                txtStandaardTekst = txtMogelijkAanwezigeToepassingen
            Else
                sTitel = TEKST(3041)
                bStandaardTekstenAanwezig = True
                sExtentie = "*.TOE"
                txtStandaardTekst = txtMogelijkAanwezigeToepassingen
            End If
        ElseIf btnButton.Name = "btnStandaardtekstenECRemediationExplanation" Then
            sTitel = TEKST(3339)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.ETU"
            txtStandaardTekst = txtECRemediationExplanation
        ElseIf btnButton.Name = "btnStandaardtekstenECDocumentsRemarks" Then
            sTitel = TEKST(3340)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.EOD"
            txtStandaardTekst = txtECDocumentsRemarks
        ElseIf btnButton.Name = "btnStandaardtekstenBronECRemediationExplanation" Then
            sTitel = TEKST(3348)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.ETB"
            txtStandaardTekst = txtBronECRemediationExplanation
        ElseIf btnButton.Name = "btnStandaardTekstenComplexDescription" Then
            sTitel = TEKST(3852)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.DCP"
            txtStandaardTekst = txtComplexDescription
        ElseIf btnButton.Name = "btnStandaardtekstenRuimteVisueleWaarnemingen" Then
            sTitel = TEKST(4031)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.RVW"
            txtStandaardTekst = txtRuimteVisueleWaarnemingen
        ElseIf btnButton.Name = "btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting" Then
            sTitel = TEKST(4065)
            bStandaardTekstenAanwezig = True
            sExtentie = "*.SEO"
            txtStandaardTekst = txtEerderUitgevoerdOnderzoekSamenvatting
        End If

        ' An empty title means either that no branch matched, or that the looked-up title is
        ' empty. When no branch matched, txtStandaardTekst is still Nothing and would fail at the
        ' copy below. In both cases the handler ends without opening the dialog.
        If sTitel = "" Then Exit Sub

        Dim sInvoer As New InvoerGroot

        With sInvoer
            ' The caption is the TEKST(2917) prefix followed by the quoted title: with prefix P
            ' and title T it reads P: 'T'.
            .Text = TEKST(2917) & ": '" & sTitel & "'"
            .Icon = frmHoofdmenu.Icon
            ' The alternative font goes to both the file list and the edit box only outside
            ' preparation mode and only when gbSetAlternativeFontInventarisatie is set.
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
                .filStandaardTeksten.Font = gfFontInventarisatie
                .txtGroot.Font = gfFontInventarisatie
            End If

            ' The splitter layout is restored here before showing and stored again by
            ' SaveSplitterInvoerGroot after the dialog closes; both calls work on the same
            ' undisposed instance.
            Call SetSplitterInvoerGroot(sInvoer)

            ' The list and its label start disabled and are enabled only when at least one
            ' matching file is found, so a folder without matches leaves them greyed out.
            .lblStandaardTeksten.Enabled = False
            .filStandaardTeksten.Enabled = False

            If bStandaardTekstenAanwezig Then
                'STANDAARD TEKSTEN
                Dim direcOmschrijvingen As New DirectoryInfo(Path.GetDirectoryName(gsDirConfigCentraal))
                ' Only the top level of that folder is searched, using the branch's pattern such
                ' as *.BEP.
                Dim fileArray As FileInfo() = direcOmschrijvingen.GetFiles(sExtentie, SearchOption.TopDirectoryOnly)
                Dim lst As ListBox = .filStandaardTeksten

                lst.Items.Clear()

                If fileArray.Length > 0 Then
                    ' Only file names with their extension are listed, not full paths. The 1-based
                    ' counter is shifted by one to index the zero-based array, so three files give
                    ' indexes 0, 1 and 2.
                    For aantal As Integer = 1 To fileArray.Length
                        lst.Items.Add(fileArray(aantal - 1).Name)
                    Next
                End If

                ' Clearing lst only drops this local reference; the dialog's list keeps its items.
                lst = Nothing

                If .filStandaardTeksten.Items.Count > 0 Then
                    .lblStandaardTeksten.Enabled = True
                    .filStandaardTeksten.Enabled = True
                End If
            End If

            ' The editor starts with the target box's current text, with the caret at position 0
            ' and nothing selected.
            .txtGroot.Text = txtStandaardTekst.Text
            .txtGroot.SelectionStart = 0
            .txtGroot.SelectionLength = 0

            .ShowDialog()

            ' Write-back depends on the dialog's state after it closes. The edited text is copied
            ' to the target box only when cmdOK is disabled; otherwise the box keeps its old text.
            ' VB's Trim strips leading and trailing spaces only, so surrounding line breaks
            ' survive.
            If Not .cmdOK.Enabled Then
                txtStandaardTekst.Text = Trim(.txtGroot.Text)
            End If

            Call SaveSplitterInvoerGroot(sInvoer)

        End With
        ' Dispose comes after the splitter state is saved, because SaveSplitterInvoerGroot reads
        ' from this instance.
        sInvoer.Dispose()

    End Sub

    ''' <summary>
    ''' Double-click opens the same dialog as the button. A new Button named
    ''' btnEerderUitgevoerdOnderzoek is passed as sender because the click handler decides
    ''' everything from the sender's Name, so this takes the main-list path.
    ''' </summary>
    Private Sub lstEerderUitgevoerdOnderzoek_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEerderUitgevoerdOnderzoek.DoubleClick

        Dim btnBtn As New Button

        btnBtn.Name = "btnEerderUitgevoerdOnderzoek"
        Call btnEerderUitgevoerdOnderzoek_Click(btnBtn, e)

    End Sub

    ''' <summary>
    ''' Handles both the main and the EC button. Visible list entries carry only text; the matching
    ''' IDs live in lstEerderUitgevoerdOnderzoekSchaduw at the same index. Both visible lists read
    ''' that one shadow list, so their order has to match it. lID stays -1 when the relevant list
    ''' has no selection. Names are lower-cased on both sides, so the comparison ignores case.
    ''' </summary>
    Public Sub btnEerderUitgevoerdOnderzoek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEerderUitgevoerdOnderzoek.Click,
        btnEerderUitgevoerdOnderzoekEC.Click

        Dim btnButton As Button = DirectCast(sender, Button)
        Dim sError As String = ""
        Dim sModus As String = "CHANGE"
        Dim lID As Integer = -1

        'SELECTEREN

        If btnButton.Name.ToLower = "btnEerderUitgevoerdOnderzoekEC".ToLower Then

            If lstEerderUitgevoerdOnderzoekEC.SelectedIndex > -1 Then lID = lstEerderUitgevoerdOnderzoekSchaduw.Items(lstEerderUitgevoerdOnderzoekEC.SelectedIndex)

        Else

            If lstEerderUitgevoerdOnderzoek.SelectedIndex > -1 Then lID = lstEerderUitgevoerdOnderzoekSchaduw.Items(lstEerderUitgevoerdOnderzoek.SelectedIndex)

        End If

        'TOEVOEGEN / WIJZIGEN

        gbNietReageren = True

        ' gbNietReageren is True only while the dialog is constructed. It is set back to False
        ' right after construction and again once the dialog has closed.
        Dim frmEerderUitgevoerdOnderzoek As New EerderUitgevoerdOnderzoek

        gbNietReageren = False

        With frmEerderUitgevoerdOnderzoek

            Call SetControlsEerderOnderzoek(frmEerderUitgevoerdOnderzoek)

            'Type 
            Dim iStartUpPos As Integer

            ' The type combo is filled from EerderUitgevoerdOnderzoekType.dat after the controls
            ' are configured and before the tree is built.
            Call frmHoofdmenu.FillComboLijst(.cmbEerderOnderzoekType, "EerderUitgevoerdOnderzoekType.dat", -1)

            'Lijst
            With .treeOverzicht

                ' The tree is rebuilt from scratch on every call. It has one root keyed N0 and one
                ' child per main-list entry, keyed N1I plus the shadow ID and labelled with the
                ' list text; for example, ID 17 gives key N1I17. The EC button also uses this
                ' main-list tree.
                .Nodes.Clear()
                .Nodes.Add("N0", "Eerder uitgevoerde onderzoeken")

                If lstEerderUitgevoerdOnderzoek.Items.Count > 0 Then

                    For i As Integer = 1 To lstEerderUitgevoerdOnderzoek.Items.Count
                        .Nodes("N0").Nodes.Add("N1I" & lstEerderUitgevoerdOnderzoekSchaduw.Items(i - 1).ToString, lstEerderUitgevoerdOnderzoek.Items(i - 1).ToString)
                    Next

                End If

            End With

            ' Find searches recursively by key. Expanding the root makes the children visible even
            ' when nothing is selected later.
            Dim nodes() As TreeNode = frmEerderUitgevoerdOnderzoek.treeOverzicht.Nodes.Find("N0", True)

            If nodes.Length > 0 Then
                nodes(0).EnsureVisible()
                nodes(0).Expand()
            End If

            ' With HideSelection False, the selected node stays highlighted while the tree does
            ' not have focus.
            .treeOverzicht.HideSelection = False

            If lID > -1 Then

                ' The selection is checked again for the list that belongs to the clicked button
                ' before the node key is built from the shadow ID at that index.
                If (btnButton.Name.ToLower = "btnEerderUitgevoerdOnderzoek".ToLower And lstEerderUitgevoerdOnderzoek.SelectedIndex > -1) Or
                 (btnButton.Name.ToLower = "btnEerderUitgevoerdOnderzoekEC".ToLower And lstEerderUitgevoerdOnderzoekEC.SelectedIndex > -1) Then

                    If btnButton.Name.ToLower = "btnEerderUitgevoerdOnderzoekEC".ToLower Then
                        nodes = frmEerderUitgevoerdOnderzoek.treeOverzicht.Nodes.Find("N1I" & lstEerderUitgevoerdOnderzoekSchaduw.Items(lstEerderUitgevoerdOnderzoekEC.SelectedIndex).ToString, True)
                    Else
                        nodes = frmEerderUitgevoerdOnderzoek.treeOverzicht.Nodes.Find("N1I" & lstEerderUitgevoerdOnderzoekSchaduw.Items(lstEerderUitgevoerdOnderzoek.SelectedIndex).ToString, True)
                    End If

                    ' If no node has that key, for example when the shadow list and the main list
                    ' have drifted apart, nothing is selected and the dialog opens with only the
                    ' root expanded.
                    If nodes.Length > 0 Then
                        .treeOverzicht.SelectedNode = nodes(0)
                        nodes(0).EnsureVisible()
                        nodes(0).Expand()
                    End If

                End If
            Else
                ' With no selection, the first investigation is preselected whenever the root has
                ' at least one child.
                If .treeOverzicht.Nodes(0).Nodes.Count > 0 Then
                    Dim tnEerste As TreeNode
                    tnEerste = .treeOverzicht.Nodes(0).Nodes(0)
                    .treeOverzicht.SelectedNode = tnEerste
                    tnEerste.EnsureVisible()
                    tnEerste.Expand()
                End If
            End If

            .tstrProjectTekeningenShowOnScreenEO.Visible = False

            ' StartUpPositionFormGetIndex returns a screen index for this form, or -1. Only with a
            ' valid index is the dialog sized to 80% of the smallest screen and placed at that
            ' screen's top-left corner; for example, a smallest screen of 1920 by 1080 gives 1536
            ' by 864. With -1, the dialog's own start position and size apply.
            iStartUpPos = gsRALVORIAGeneral.StartUpPositionFormGetIndex(Me)
            .StartupScreenIndex = iStartUpPos

            If iStartUpPos > -1 Then
                Dim szSmallestSize As Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen
                .Width = szSmallestSize.Width * 0.8
                .Height = szSmallestSize.Height * 0.8
                .StartPosition = FormStartPosition.Manual
                .Location = Screen.AllScreens(iStartUpPos).Bounds.Location
            End If

            .ShowDialog()

        End With

        ' Set to False again once the modal dialog has returned.
        gbNietReageren = False

        ' Any error raised while disposing the dialog is ignored. On Error GoTo 0 then restores
        ' normal error handling for the rest of the handler.
        On Error Resume Next
        frmEerderUitgevoerdOnderzoek.Dispose()
        frmEerderUitgevoerdOnderzoek = Nothing
        On Error GoTo 0

    End Sub

#End Region


End Class

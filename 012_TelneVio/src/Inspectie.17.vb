' Lays out the panel for a multiply used location, checks required project input against show/hide
' ini settings, opens a dialog that adds samples to the current source, and sizes the sample
' grid's columns when the form resizes. The panel layout stacks rows from the top with a running
' offset, then moves the panel onto one of two tab pages. Validation runs its checks in a fixed
' order and stops at the first failure, selecting the matching project tree node. The add-sample
' handler fills and arranges a MonstersAanmaken dialog and passes its values to
' BronMonsterAddSamples. The resize handler splits a base width from
' GetBasisWidthDatagridviewMonsters by fixed percentages.
Imports System.IO
Imports IxdeRa
Imports System.Windows.Forms
Imports System.Data

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tracks two running values: dCoordHeight is the top of the next row and liHoogteTotaal is the
    ''' panel height so far. They grow by different steps (row height +7 versus +5, or 35 versus
    ''' 33), so they are kept apart. lsParent picks the tab page that receives the panel; any other
    ''' value still positions the rows but neither sizes nor places the panel.
    ''' </summary>
    Public Sub ToonPanelInfoLocatieMeerMaligGebruikt(ByVal lsParent As String)
        Dim liHoogteTotaal As Double = 0
        Dim dCoordHeight As Integer = 0

        ' The phone/email row counts only when the ini shows it, and the default "1" means shown;
        ' when it is hidden the next row starts at offset 0.
        If IniFileShowHide.GetString("TelefoonEmailLocatie", "Show", "1") = "1" Then
            txtLocatieEmail.Top = dCoordHeight
            txtLocatieTelefoon.Top = dCoordHeight

            lblLocatieTelefoon.Top = dCoordHeight + 2

            ' Measured control heights are used only outside preparation mode with the alternative
            ' font; otherwise fixed steps apply. With fixed steps and both optional rows shown,
            ' dCoordHeight goes 0, 35, 70 and liHoogteTotaal goes 0, 33, 66.
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                liHoogteTotaal = liHoogteTotaal + txtLocatieEmail.Height + 5
                dCoordHeight = dCoordHeight + (txtLocatieEmail.Height + 7)
            Else
                liHoogteTotaal = liHoogteTotaal + 33
                dCoordHeight = dCoordHeight + 35
            End If
        End If

        If IniFileShowHide.GetString("LocatieInGebruik", "Show", "1") = "1" Then
            pnlInGebruik.Top = dCoordHeight

            lblInGebruik.Top = dCoordHeight + 2

            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                liHoogteTotaal = liHoogteTotaal + optLocatieInGebruik.Height + 5
                dCoordHeight = dCoordHeight + (optLocatieInGebruik.Height + 7)
            Else
                liHoogteTotaal = liHoogteTotaal + 33
                dCoordHeight = dCoordHeight + 35
            End If
        End If


        ' The building-type checkboxes are always laid out, in three rows:
        ' Utiliteit/Woningen/AgrarischeGeb, then Flats/Kantoor/School, then Overige with its text
        ' box.
        chkBouwwerkUtiliteit.Top = dCoordHeight
        chkBouwwerkWoningen.Top = dCoordHeight
        chkBouwwerkAgrarischeGeb.Top = dCoordHeight
        lblBouwwerk.Top = dCoordHeight + 2


        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            ' The panel height takes all three checkbox rows at once (three heights, or a fixed
            ' 89), while dCoordHeight advances one row at a time here and again below. With fixed
            ' steps and both optional rows shown, liHoogteTotaal ends at 66 + 89 = 155.
            liHoogteTotaal = liHoogteTotaal + (chkBouwwerkUtiliteit.Height * 3)
            dCoordHeight = dCoordHeight + chkBouwwerkUtiliteit.Height

            ' With the alternative font the columns are rebuilt from measured widths. The second
            ' column starts where the first ends and the third where the second ends, and Kantoor
            ' and School copy those lefts so the second row lines up.
            chkBouwwerkWoningen.Left = chkBouwwerkUtiliteit.Left + chkBouwwerkUtiliteit.Width
            chkBouwwerkKantoor.Left = chkBouwwerkWoningen.Left
            chkBouwwerkKantoor.Width = chkBouwwerkWoningen.Width
            chkBouwwerkAgrarischeGeb.Left = chkBouwwerkWoningen.Left + chkBouwwerkWoningen.Width
            chkBouwwerkSchool.Left = chkBouwwerkAgrarischeGeb.Left
        Else
            liHoogteTotaal = liHoogteTotaal + 89
            dCoordHeight = dCoordHeight + 27
        End If

        chkBouwwerkFlats.Top = dCoordHeight
        chkBouwwerkKantoor.Top = dCoordHeight
        chkBouwwerkSchool.Top = dCoordHeight

        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            dCoordHeight = dCoordHeight + chkBouwwerkUtiliteit.Height
        Else
            dCoordHeight = dCoordHeight + 27
        End If


        chkBouwwerkOverige.Top = dCoordHeight
        txtBouwwerkOverige.Top = dCoordHeight


        ' The comparison is exact and case-sensitive, so only these two tab page names place the
        ' panel.
        If (lsParent = "tabpageLocatiegegevens") Then
            With pnlInfoLocatieMeerMaligGebruikt
                ' The panel adds 20 pixels to the accumulated height here, against 10 on
                ' tabpageLocatie; 155 in the trace above gives 175.
                .Height = liHoogteTotaal + 20

                ' coordheight zet de positie van de volgende losse velden, meldingsformulier:
                ' ook MainMeldingsformulier.dCoordHeight
                dCoordHeight = 10
                ' The first visible form field in this order decides the panel top: Calamiteiten,
                ' Toegangsvoorwaarden, Overige, Object. The panel goes 9 pixels below that field's
                ' bottom. When none of them is shown the top stays 10.
                If IniFileShowHide.GetString("MeldingsformulierCalamiteiten", "Show", "1") = "1" Then
                    dCoordHeight = txtLocatieCalamiteiten.Top + txtLocatieCalamiteiten.Height + 9
                ElseIf IniFileShowHide.GetString("MeldingsformulierToegangsvoorwaarden", "Show", "1") = "1" Then
                    dCoordHeight = txtLocatieToegangsvoorwaarden.Top + txtLocatieToegangsvoorwaarden.Height + 9
                ElseIf IniFileShowHide.GetString("MeldingsformulierOverige", "Show", "1") = "1" Then
                    dCoordHeight = txtLocatieOverig.Top + txtLocatieOverig.Height + 9
                ElseIf IniFileShowHide.GetString("MeldingsformulierObject", "Show", "1") = "1" Then
                    dCoordHeight = txtLocatieObject.Top + txtLocatieObject.Height + 9
                End If

                .Top = dCoordHeight
                .Left = 0
                .Width = tabpageLocatiegegevens.Width
                .Visible = True
                .BringToFront()
            End With

            ' These widths use the panel width that was just set, so the third column stretches to
            ' 5 pixels short of the panel's right edge.
            chkBouwwerkAgrarischeGeb.Width = pnlInfoLocatieMeerMaligGebruikt.Width - chkBouwwerkAgrarischeGeb.Left - 5
            chkBouwwerkSchool.Width = chkBouwwerkAgrarischeGeb.Width

            ' The email box fills the calamities box width less the phone box and a 7-pixel gap.
            txtLocatieEmail.Width = txtLocatieCalamiteiten.Width - txtLocatieTelefoon.Width - 7


            txtBouwwerkOverige.Width = pnlInfoLocatieMeerMaligGebruikt.Width - txtBouwwerkOverige.Left - 60

            ' Adding the panel to this tab page's Controls takes it out of any earlier parent,
            ' because a WinForms control has one parent at a time.
            frmInspectie.tabpageLocatiegegevens.Controls.Add(pnlInfoLocatieMeerMaligGebruikt)
        ElseIf (lsParent = "tabpageLocatie") Then
            With pnlInfoLocatieMeerMaligGebruikt
                .Height = liHoogteTotaal + 10

                ' The top comes from the shared start position, raised by 2 pixels, and not from
                ' the form fields.
                .Top = giStartPositiePanelVakerGebruikt - 2
                .Left = 0
                .Width = tabpageLocatie.Width
                .Visible = True
                .BringToFront()
            End With

            chkBouwwerkAgrarischeGeb.Width = pnlInfoLocatieMeerMaligGebruikt.Width - chkBouwwerkAgrarischeGeb.Left - 5
            chkBouwwerkSchool.Width = chkBouwwerkAgrarischeGeb.Width

            ' On this tab page the email width follows the tab width less a fixed 484 pixels.
            txtLocatieEmail.Width = tabpageLocatie.Width - 484


            txtBouwwerkOverige.Width = pnlInfoLocatieMeerMaligGebruikt.Width - txtBouwwerkOverige.Left - 60

            frmInspectie.tabpageLocatie.Controls.Add(pnlInfoLocatieMeerMaligGebruikt)
        End If

    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button share this handler and both run validation in MENU
    ''' mode. The function itself saves and shows the confirmation, so the empty If adds nothing.
    ''' </summary>
    Private Sub mnValideerInvoerConformShowHide_Click(sender As Object, e As EventArgs) Handles mnValideerInvoerConformShowHide.Click, tstrpValideerInvoerConformShowHide.Click
        If ValideerInvoerConformShowHide("MENU") = True Then

        End If
    End Sub

    ''' <summary>
    ''' Returns False unless every check passes. Each failure shows a TEKST message, selects the
    ''' tree node of the section involved and leaves at once, so only the first problem is reported.
    ''' The order is: location or complex address, client name, free-text subject, then the generic
    ''' ini-driven control check. Only MENU mode saves and confirms.
    ''' </summary>
    Public Function ValideerInvoerConformShowHide(ByVal lsModus As String) As Boolean
        ' Er wordt onderscheid gemaakt tussen de modus tijdens uitvoering. In de andere modus (bijv. opmerkingen e.d.)
        '   moeten die verplichte velden niet meteen gecontroleerd worden maar moeten uitvoerbaar blijven!

        Dim lblVerplicht As Boolean = False
        Dim ctrl As Control = Nothing
        Dim liI As Integer = 0
        Dim tnNodes() As TreeNode

        ValideerInvoerConformShowHide = False

        lblVerplicht = True
        If gsFlagEindcontrole = True Then
            lblVerplicht = False
            If IniFileShowHide.GetString("TypeInventarisatie", "Show", "0") = "1" Then
                lblVerplicht = True
            End If
        End If

        If lblVerplicht = True Then
        End If

        ' Complex projects need an address description, name, place and at least one entry in the
        ' address list. Other projects need only a street and place.
        If gbComplex = True Then

            ' in andere modus dan menu, dan wel tijdens de eindcontrole
            ' wordt de parent node van complex/gebruiksadres automatisch uitgevouwen.
            ' een gebruiksadres moet geselecteerd worden!
            ' ALS EEN LOKAAL BESCHIKBAAR IS

            ' aanpassen van methodiek van opslaan en uitvouwen van een node voor complex- of gebruiksadres
            ' is een aanpassing op het al genomen besluit om dit niet meer te doen!

            If gsShowBronForAddressSet = "1" Then
                ' er is geselecteerd van ProjectOverzichtsopmerkingen
                gsShowBronForAddress = ""
                ' The flag is cleared before the node is selected, so a pending request to show
                ' node N2T22 is used only once. Lookup or selection errors are swallowed.
                gsShowBronForAddressSet = "0"
                Try
                    tnNodes = treeProject.Nodes.Find("N2T22", True)
                    If tnNodes.Length > 0 Then treeProject.SelectedNode = tnNodes(0) : tnNodes(0).EnsureVisible()
                Catch ex As Exception

                End Try
            End If

            ' Or evaluates all three Trim calls, and a field holding only spaces counts as empty.
            ' Any one empty field fails the check.
            If Trim(txtComplexAddressDescription.Text) = "" Or Trim(txtComplexName.Text) = "" Or Trim(txtComplexPlace.Text) = "" Then
                MsgBox(TEKST(3850), MsgBoxStyle.Information, gsSoftwareNaam)
                tnNodes = treeProject.Nodes.Find("N1T22", True)
                If tnNodes.Length > 0 Then treeProject.SelectedNode = tnNodes(0) : tnNodes(0).EnsureVisible()
                Exit Function
            End If

            ' The same tree node is selected as for missing complex fields, but with its own
            ' message.
            If lstComplexAddresses.Items.Count < 1 Then
                MsgBox(TEKST(3851), MsgBoxStyle.Information, gsSoftwareNaam)
                tnNodes = treeProject.Nodes.Find("N1T22", True)
                If tnNodes.Length > 0 Then treeProject.SelectedNode = tnNodes(0) : tnNodes(0).EnsureVisible()
                Exit Function
            End If
        Else
            ' Single-location projects fail on a blank street or place and jump to node N1T1.
            If Trim(txtLocatieStreet.Text) = "" Or Trim(txtLocatiePlaats.Text) = "" Then
                MsgBox(TEKST(241), MsgBoxStyle.Information, gsSoftwareNaam)
                tnNodes = treeProject.Nodes.Find("N1T1", True)
                If tnNodes.Length > 0 Then treeProject.SelectedNode = tnNodes(0) : tnNodes(0).EnsureVisible()
                Exit Function
            End If
        End If

        ' The client name is checked for both project kinds. Focus moves to the field after the
        ' tree node is selected, so the cursor ends up in it.
        If Trim(txtOpdrachtgeverNaam.Text) = "" Then
            MsgBox(TEKST(242), MsgBoxStyle.Information, gsSoftwareNaam)
            tnNodes = treeProject.Nodes.Find("N1T2", True)
            If tnNodes.Length > 0 Then treeProject.SelectedNode = tnNodes(0) : tnNodes(0).EnsureVisible()
            txtOpdrachtgeverNaam.Focus()
            Exit Function
        End If

        ' Runs only when the subject field is shown; the default comes from
        ' gsShowHideControlsProjectgegevensDefault(3). It fails when the chosen subject equals
        ' TEKST(228) ignoring case and the free-text field is blank. Return False has the same
        ' effect as Exit Function because the result already defaults to False.
        If (IniFileShowHide.GetString("Onderwerp", "Show", gsShowHideControlsProjectgegevensDefault(3))) <> "0" Then
            If (cmbOnderwerp.Text.ToLower = TEKST(228).ToLower) AndAlso txtOnderwerpAnders.Text.Trim = "" Then
                MsgBox(TEKST(2911), MsgBoxStyle.Information, gsSoftwareNaam)
                tnNodes = treeProject.Nodes.Find("N1T1", True)
                If tnNodes.Length > 0 Then treeProject.SelectedNode = tnNodes(0) : tnNodes(0).EnsureVisible()
                txtOnderwerpAnders.Focus()
                Return False
            End If
        End If

        ' In MENU mode the project data is saved before the generic check, so it is saved even
        ' when that check fails.
        If lsModus = "MENU" Then SaveProjectgegevens()


        ' The shared gsValidateHard is "3" during ValidateControlsInvoerShowHide. It goes back to
        ' "0" only after a passing check; on failure the function returns with it still "3".
        gsRALVORIAAlgemeen.gsValidateHard = "3"
        If ValidateControlsInvoerShowHide(Me) = False Then
            Exit Function
        End If
        gsRALVORIAAlgemeen.gsValidateHard = "0"


        ' Only the menu path confirms success in a message box; other modes return True without a
        ' message.
        If lsModus = "MENU" Then MsgBox(TEKST(2808), MsgBoxStyle.Information, gsSoftwareNaam)

        ValideerInvoerConformShowHide = True
    End Function


    Private Sub btnBronMonstersAdd_Click(sender As Object, e As EventArgs) Handles btnBronMonstersAdd.Click
        Dim iResult As Integer
        Dim dr As DialogResult
        ' Using disposes the dialog on every exit, including the early Exit Sub on Cancel.
        Using frmMonstersAdd As MonstersAanmaken = New MonstersAanmaken

        With frmMonstersAdd
            .cmbTypeMonster.Text = ""
            .txtNaamMonster.Text = ""
            .cmbReferentieVM.Text = ""
            .cmbMateriaal.Text = ""
            .txtBarcode.Text = ""

            ' One sample by default, and the count can be changed unless ConfigAutoNummering.ini
            ' has General/Actief set to "0". Errors reading the ini are ignored, which leaves the
            ' count enabled.
            .updownAantalAanmaken.Value = 1
            .updownAantalAanmaken.Enabled = True

            Dim iniAutoNumberingConfig As iniFile
            Try
                iniAutoNumberingConfig = New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))

                Dim ssBarcodeSettingsGeneral As String = iniAutoNumberingConfig.GetString("General", "Actief", "1")
                If ssBarcodeSettingsGeneral = "0" Then
                    .updownAantalAanmaken.Enabled = False
                End If
            Catch ex As Exception

            End Try

            .cmbPlaats.Text = ""
            .cmbPompnummer.Text = ""
            .cmbInstrument.Text = ""
            .cmbFiltertype.Text = ""


            ' disable invulcontroles, die afhankelijk zijn van toets of scherm:
            .txtNaamMonster.Enabled = False ' toets
            .lblNaamMonsterEdit.Enabled = False
            .cmbReferentieVM.Enabled = False
            .lblReferentieVM.Enabled = False

            .cmbMateriaal.Enabled = False
            .lblMateriaal.Enabled = False
            .txtBarcode.Enabled = False
            .lblBarcode.Enabled = False

            .lblPlaats.Enabled = True 'altijd True
            .cmbPlaats.Enabled = True


            .cmbPompnummer.Text = ""
            .cmbInstrument.Text = ""
            .cmbFiltertype.Text = ""

            ' herinvullen combo referentiemonster bij veegmonster
            FillDGVBronMonstersReferentieMonsterCombobox("VIASCHERM", -1, "", .cmbReferentieVM)

            With .cmbTypeMonster
                .Enabled = True
                .Items.Clear()

                ' In NEN2991 projects the type list holds a single entry and is locked:
                ' Kleefmonster when the source name equals TEKST(4034) ignoring case, otherwise
                ' Luchtmonster. Other projects get four types.
                If gsProjectNEN2991 = "1" Then
                    ' alleen een keuze indien hygienisch als conformiteitstoets is geïndiceerd.
                    ' in basis blijft het naamstype gelijk aan die van het bronmateriaal!!!!
                    If txtBronNaam.Text.ToLower = TEKST(4034).ToLower Then
                        .Items.Add("Kleefmonster")
                    Else
                        ' bulkasbest of luchtmonster
                        .Items.Add("Luchtmonster")
                    End If

                    frmMonstersAdd.cmbTypeMonster.Enabled = False
                Else
                    .Items.Add("Materiaalmonster") ' MONSTERTYPE_MATERIAALMONSTER
                    .Items.Add("Luchtmonster")
                    .Items.Add("Kleefmonster")
                    .Items.Add("Veegmonster")

                    ' Visueel monster is offered only when there are reference samples. This
                    ' relies on cmbReferentieVM having been filled by the call above, so that call
                    ' must stay first.
                    If frmMonstersAdd.cmbReferentieVM.Items.Count > 0 Then
                        .Items.Add("Visueel monster")
                    End If
                End If
            End With


            ' combobox materiaal vullen 
            With .cmbMateriaal
                .Items.Clear()

                Dim liMaterialen() As String = Nothing
                ' The file is looked for in the central or the local config folder, but opened
                ' through CheckCfgMap. Each non-empty line becomes one item. A read error ends the
                ' loop but keeps the items already added, and Finally always releases the FreeFile
                ' handle.
                If (File.Exists(gsDirConfigCentraal & "MonsterMateriaal.DAT") = True) Or (File.Exists(gsDirConfig & "MonsterMateriaal.DAT") = True) Then
                    Dim liI As Integer = 0
                    Dim liBestand As Integer = FreeFile()
                    Dim lsZin As String

                    Try

                        FileOpen(liBestand, CheckCfgMap("MonsterMateriaal.DAT"), OpenMode.Input)

                        Do While Not EOF(liBestand)
                            lsZin = ""
                            lsZin = LineInput(liBestand)

                            If lsZin <> "" Then
                                ' alle entries bekend in taldato updaten:
                                .Items.Add(lsZin)
                            End If
                        Loop

                    Catch ex As Exception
                        liI = 1
                    Finally
                        FileClose(liBestand)
                    End Try

                End If

                Try
                    ' Preselects the material with the source's type text; any exception from
                    ' setting it is ignored.
                    .Text = cmbBronTypeVelsavia.Text
                Catch ex As Exception

                End Try

            End With

            ' Place, pump number, instrument and filter type lists come from their own .dat files.
            frmHoofdmenu.FillComboLijst(.cmbPlaats, "MonsterPlaatsomschrijving.dat", -1)
            frmHoofdmenu.FillComboLijst(.cmbPompnummer, "MonsterPompnummer.dat", -1)
            frmHoofdmenu.FillComboLijst(.cmbInstrument, "MonsterInstrument.dat", -1)
            frmHoofdmenu.FillComboLijst(.cmbFiltertype, "MonsterFiltertype.dat", -1)

            SetControlsMonsterNieuw(frmMonstersAdd)

            ' set labels bronid:
            .lblBronIndexAlgemeen.Text = lblBronIndexAlgemeen.Text


            Try
                ' Both branches that fill the type list add at least one item, so index 0 exists.
                .cmbTypeMonster.SelectedIndex = 0
            Catch ex As Exception

            End Try

            .Width = 620
            ' The height is the top panel plus the barcode field's bottom plus a 45-pixel margin.
            ' With width 620, the inputs below start at 180 and are 410 wide, so they end 30
            ' pixels short of the right edge.
            .Height = .SplitContainer1.Panel1.Height + .txtBarcode.Top + .txtBarcode.Height + 45

            .SplitContainer1.Height = .Height - 20
            .SplitContainer1.Width = .Width - 6
            .SplitContainer1.IsSplitterFixed = True

            .SplitContainer1.SplitterDistance = 60

            '8 januari 2016, ontwikkelsessie
            '========================
            .txtNaamMonster.Left = 180
            .cmbTypeMonster.Left = .txtNaamMonster.Left
            .cmbReferentieVM.Left = .txtNaamMonster.Left
            .cmbMateriaal.Left = .txtNaamMonster.Left
            .txtBarcode.Left = .txtNaamMonster.Left

            .txtNaamMonster.Width = .Width - 210
            .cmbTypeMonster.Width = .txtNaamMonster.Width
            .cmbReferentieVM.Width = .txtNaamMonster.Width
            .cmbMateriaal.Width = .txtNaamMonster.Width
            .txtBarcode.Width = .txtNaamMonster.Width

            .lblStartTijdDebiet.Left = .lblReferentieVM.Left
            .dtpStarttijd.Left = .cmbReferentieVM.Left
            .dtpStarttijd.Width = 190
            .dtpEindtijd.Width = 190
            .dtpEindtijd.Left = .dtpStarttijd.Left

            .lblBemonsterdVolume.Left = .lblMateriaal.Left
            .lblBemonsterdVolumeExt.Left = .cmbMateriaal.Left

            .lblPlaats.Left = .lblReferentieVM.Left
            .cmbPlaats.Left = .cmbReferentieVM.Left
            .cmbPlaats.Width = .txtNaamMonster.Width
            .lblPompnummer.Left = .lblReferentieVM.Left
            .cmbPompnummer.Left = .cmbReferentieVM.Left
            .cmbPompnummer.Width = .txtNaamMonster.Width
            .lblInstrument.Left = .lblReferentieVM.Left
            .cmbInstrument.Left = .cmbReferentieVM.Left
            .cmbInstrument.Width = .txtNaamMonster.Width
            .lblFiltertype.Left = .lblReferentieVM.Left
            .cmbFiltertype.Left = .cmbReferentieVM.Left
            .cmbFiltertype.Width = .txtNaamMonster.Width

            .lblEindTijdDebiet.Left = .lblStartTijdDebiet.Left
            ' The flow fields sit to the right of the date pickers: 180 + 190 + 10 = 380 for the
            ' flow input, and its unit label at 380 + 80 + 5 = 465.
            .updStartDebiet.Left = .dtpStarttijd.Left + .dtpStarttijd.Width + 10
            .updStartDebiet.Width = 80
            .lblStartEindDebietExt.Left = .updStartDebiet.Left + .updStartDebiet.Width + 5
            .updEindDebiet.Left = .updStartDebiet.Left
            .updEindDebiet.Width = .updStartDebiet.Width
            .lblStartEindDebietExt2.Left = .updEindDebiet.Left + .updEindDebiet.Width + 5

            ' The Then branch is empty. For NEN2991 with source TEKST(4035) the time and volume
            ' fields keep their designer positions; in every other case they move onto the
            ' reference-sample and material rows.
            If gsProjectNEN2991 = "1" AndAlso frmInspectie.txtBronNaam.Text.ToLower = TEKST(4035).ToLower Then
            Else
                .lblStartTijdDebiet.Top = .lblReferentieVM.Top
                .dtpStarttijd.Top = .cmbReferentieVM.Top
                .dtpEindtijd.Top = .dtpStarttijd.Top

                .lblBemonsterdVolume.Top = .lblMateriaal.Top
                .lblBemonsterdVolumeExt.Top = .lblBemonsterdVolume.Top
            End If

            ' For NEN2991 sources named TEKST(4034) the barcode takes the reference-sample row.
            If gsProjectNEN2991 = "1" Then
                ' isolatiemateriaal, mastiek, platenmateriaal, vloerbedekking
                If frmInspectie.txtBronNaam.Text.ToLower = TEKST(4034).ToLower Then
                    ' verplaats velden voor kleefmethode:
                    .lblBarcode.Top = .lblReferentieVM.Top
                    .txtBarcode.Top = .cmbReferentieVM.Top
                End If

            End If
            '========================

            .updownAantalAanmaken.Left = .txtNaamMonster.Left
            .updownAantalAanmaken.Width = .txtNaamMonster.Width

            ' Cancel leaves without adding anything. After OK the count falls back to 1 if the
            ' decimal up-down value can't be converted to Int32.
            dr = .ShowDialog
            If dr = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf dr = Windows.Forms.DialogResult.OK Then
                iResult = 1
                Try
                    iResult = Convert.ToInt32(.updownAantalAanmaken.Value)
                Catch ex As Exception

                End Try

                ' Name, type, reference, material and barcode are passed trimmed. Place, pump,
                ' instrument and filter are passed as typed, and both flows as the up-down text.
                BronMonsterAddSamples("ADDSAMPLESFORM", Me, iResult, frmMonstersAdd.txtNaamMonster.Text.Trim, frmMonstersAdd.cmbTypeMonster.Text.Trim,
                                      frmMonstersAdd.cmbReferentieVM.Text.Trim, frmMonstersAdd.cmbMateriaal.Text.Trim,
                                      frmMonstersAdd.txtBarcode.Text.Trim, frmMonstersAdd.dtpStarttijd.Value, frmMonstersAdd.dtpEindtijd.Value, Nothing,
                                      frmMonstersAdd.cmbPlaats.Text, frmMonstersAdd.cmbPompnummer.Text, frmMonstersAdd.cmbInstrument.Text,
                                      frmMonstersAdd.cmbFiltertype.Text, frmMonstersAdd.updStartDebiet.Text, frmMonstersAdd.updEindDebiet.Text)
                SetControlsBronChange(True, 1)
            End If
        End With
        End Using
    End Sub

    Private Sub cmbBronTypeVelsavia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBronTypeVelsavia.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' The five data columns take 15, 20, 15, 30 and 18 percent, 98 percent of the base width; the
    ''' button columns have fixed widths of 60 and 50. With a base of 1000 that gives 150, 200, 150,
    ''' 300 and 180. Columns are found by name; if one is missing, the error skips all widths after
    ''' it.
    ''' </summary>
    Private Sub Inspectie_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim dBasisWidth As Double = GetBasisWidthDatagridviewMonsters()

        Try
            dgvBronMonsters.Columns("Monstercode").Width = dBasisWidth * 0.15
            dgvBronMonsters.Columns("Monstertype").Width = dBasisWidth * 0.2
            dgvBronMonsters.Columns("Referentiemonster").Width = dBasisWidth * 0.15
            dgvBronMonsters.Columns("Materiaal").Width = dBasisWidth * 0.3
            dgvBronMonsters.Columns("Barcode").Width = dBasisWidth * 0.18
            dgvBronMonsters.Columns("ButtonMeerInfo").Width = 60
            dgvBronMonsters.Columns("ButtonDeleteRow").Width = 50
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The base is the tab width less the label's left and 70, less 185 for three buttons, and less
    ''' another 40 when gsMonsterinvoerMethode isn't "0". A tab of 1200 and a label left of 20 give
    ''' 1110, then 925, then 885. It stays 500 if the first calculation throws.
    ''' </summary>
    Public Function GetBasisWidthDatagridviewMonsters() As Double
        Dim dBasisWidth As Double = 500

        Try
            dBasisWidth = tabProjectgegevens.Width - lblBronNaam.Left - 70

            ' minus buttons meer info:
            dBasisWidth = dBasisWidth - 50 - 60 - 75

            If gsMonsterinvoerMethode <> "0" Then
                ' minus invoer op scherm, waarneming op lcd, scanbarcode
                dBasisWidth = dBasisWidth - 40
            End If
        Catch ex As Exception

        End Try

        Return dBasisWidth
    End Function
End Class

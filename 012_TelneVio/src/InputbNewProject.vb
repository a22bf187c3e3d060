''' <summary>
''' Collects the name and storage settings for a new or copied project in a dialog whose layout
''' depends on global mode flags and settings. The Load handler hides the optional rows, stacks the
''' visible ones top to bottom with a running vertical position, and sizes the form to fit. Choosing
''' an investigation plan can draw an automatic project code from ConfigAutoNummering.ini through
''' MaakAutoAanProjectnummer, and cancelling gives that number back through ResetAutoProjectnummer.
''' The held number, its previous counter value and its counter key pass between these calls in
''' lblProjectnumberUsed, lblProjectnumberUsedOld and lblProjectnumberUsedCode. Storage and archive
''' paths are rebuilt in txtNaamproject_TextChanged from the base folders in lblOpslaglocatiePad and
''' lblArchieflocatiePad plus the name, so each handler that changes a base folder calls it
''' afterwards.
''' </summary>
Public Class InputbNewProject
    '08-08-2013 nieuw form in verband met invullen LAVS Code
    '26-05-2014 punt in naam van project toestaan (icm datumvelden)
    '14-08-2017 Integratie complex en adres modules

    Private Sub InputbNewProject_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub InputbNewProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions come first and every optional row starts hidden; the layout code below then
        ' shows and positions only the rows that the current settings ask for.
        Dim tooltiptekst As New ToolTip
        ' This is only a starting size: the height is recomputed at the end from the button
        ' position, and the width only grows by a few pixels.
        Me.Height = 185
        Me.Width = 746
        Me.Icon = frmHoofdmenu.Icon
        ' Pending window messages are processed so the new size is applied before the form is
        ' centred on its parent.
        Application.DoEvents()
        Me.CenterToParent()
        Application.DoEvents()

        Me.lblQuestion.Text = TEKST(112)
        Me.lblOpslaglocatie.Text = TEKST(113)
        Me.lblOpslaglocatieSjabloon.Text = TEKST(4447)
        Me.lblArchieflocatie.Text = TEKST(4446)
        Me.btnOK.Text = TEKST(8)
        Me.btnCancel.Text = TEKST(7)

        Me.lblLAVSZaaknummer.Text = TEKST(3042)
        Me.chkLAVSDirectAccepteren.Text = TEKST(3043)
        ' The LAVS zaaknummer row and its check box stay hidden unless gsLAVSExportFlag is "1"
        ' further down.
        Me.txtLAVSZaaknummer.Visible = False
        Me.lblLAVSZaaknummer.Visible = False
        Me.chkLAVSDirectAccepteren.Visible = False
        Me.lblLAVSProjectcode.Text = TEKST(4172)
        Me.btnLAVSGegevensInlezen.Text = TEKST(4173)
        Me.btnLAVSGegevensInlezen.Width = 200
        tooltiptekst.SetToolTip(Me.btnLAVSGegevensInlezen, TEKST(4174))
        ' The LAVS project code row and download button are shown further down only when LAVS
        ' export is on and the ShowHide setting is not "0".
        Me.txtLAVSProjectcode.Visible = False
        Me.lblLAVSProjectcode.Visible = False
        Me.btnLAVSGegevensInlezen.Visible = False
        Me.lblTypeInventory.Text = gsRALVORIAGeneral.SetText(3802, TEKSTEN(3802), gsShowTranslationNumbers)
        Me.optTypeInventoryAdress.Text = gsRALVORIAGeneral.SetText(3803, TEKSTEN(3803), gsShowTranslationNumbers)
        Me.optTypeInventoryComplex.Text = gsRALVORIAGeneral.SetText(3804, TEKSTEN(3804), gsShowTranslationNumbers)
        ' The address/complex choice is shown further down only when gsFlagComplexModule is "1".
        Me.lblTypeInventory.Visible = False
        Me.pnlTypeInventory.Visible = False

        Me.lblOnderzoekOpzet.Text = gsRALVORIAGeneral.SetText(3805, TEKSTEN(3805), gsShowTranslationNumbers)

        ' vertimeter is the vertical gap between rows, 16 pixels normally and 7 with the
        ' alternative font; lastVerticalPointTop is the top of the next row to place and moves
        ' down after each visible row.
        Dim vertimeter As Integer = 16
        Dim lastVerticalPointTop As Integer = 48
        lstAddressesFromComplexImport.Items.Clear()
        ' The alternative font applies only outside preparation mode. Because the larger font
        ' makes input boxes taller, each label is centred vertically on its box: Top = box.Top +
        ' (box.Height - label.Height) / 2. The division gives a Double that VB rounds to the
        ' nearest even integer when assigned, so a 29-pixel box with a 16-pixel label gives 6.5,
        ' stored as 6.
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie = True Then
            Me.txtNaamproject.Font = gfFontInventarisatie
            vertimeter = 7
            Me.txtLAVSZaaknummer.Font = gfFontInventarisatie
            Me.chkLAVSDirectAccepteren.Font = gfFontInventarisatieCheckboxesOptions
            Me.txtLAVSProjectcode.Font = gfFontInventarisatie
            Me.cmbOnderzoekOpzet.Font = gfFontInventarisatie
            Me.optTypeInventoryAdress.Font = gfFontInventarisatieCheckboxesOptions
            Me.optTypeInventoryComplex.Font = gfFontInventarisatieCheckboxesOptions

            Me.lblQuestion.Top = Me.txtNaamproject.Top + (txtNaamproject.Height - Me.lblQuestion.Height) / 2

            Me.lblOpslaglocatieSjabloon.Visible = False
            Me.cmbOpslaglocatieSjabloon.Visible = False
            If gsRALVORIAAlgemeen.SaveLocationModus = "2" Then
                Me.cmbOpslaglocatieSjabloon.Top = Me.txtNaamproject.Top + txtNaamproject.Height + 7
                Me.lblOpslaglocatieSjabloon.Top = Me.cmbOpslaglocatieSjabloon.Top + 2

                Me.txtLocatieOpslag.Top = Me.cmbOpslaglocatieSjabloon.Top + cmbOpslaglocatieSjabloon.Height + 7
                Me.lblOpslaglocatie.Top = Me.txtLocatieOpslag.Top + 2
            Else
                Me.txtLocatieOpslag.Top = Me.txtNaamproject.Top + txtNaamproject.Height + 7
                Me.lblOpslaglocatie.Top = Me.txtLocatieOpslag.Top + 2
            End If

            ' With the alternative font the rows start just below the name box plus the small gap,
            ' instead of at the fixed 48.
            lastVerticalPointTop = Me.txtNaamproject.Top + txtNaamproject.Height + vertimeter
        End If


        ' With the complex module on, the address/complex option panel becomes the next row, sized
        ' to the option button height plus 2 pixels.
        If gsFlagComplexModule = "1" Then
            Me.pnlTypeInventory.Visible = True
            Me.lblTypeInventory.Visible = True
            Me.pnlTypeInventory.Top = lastVerticalPointTop
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie = True Then
                Me.lblTypeInventory.Top = Me.pnlTypeInventory.Top + (pnlTypeInventory.Height - Me.lblTypeInventory.Height) / 2
            Else
                Me.lblTypeInventory.Top = lastVerticalPointTop + 2
            End If
            Me.pnlTypeInventory.Height = Me.optTypeInventoryAdress.Height + 2
            lastVerticalPointTop = Me.pnlTypeInventory.Top + Me.pnlTypeInventory.Height + vertimeter
        End If

        ' The investigation plan row is always shown; choosing a plan drives the automatic
        ' numbering in cmbOnderzoekOpzet_SelectedValueChanged.
        Me.cmbOnderzoekOpzet.Visible = True
        Me.lblOnderzoekOpzet.Visible = True
        Me.cmbOnderzoekOpzet.Top = lastVerticalPointTop
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie = True Then
            Me.lblOnderzoekOpzet.Top = Me.cmbOnderzoekOpzet.Top + (cmbOnderzoekOpzet.Height - Me.lblOnderzoekOpzet.Height) / 2
        Else
            Me.lblOnderzoekOpzet.Top = lastVerticalPointTop + 4
        End If
        lastVerticalPointTop = Me.cmbOnderzoekOpzet.Top + cmbOnderzoekOpzet.Height + vertimeter

        If gsLAVSExportFlag = "1" Then
            ' Any stored value other than "0", including a missing key, becomes "1" and is written
            ' back, so the ShowHide file always holds an explicit 0 or 1 for this item.
            Dim showprojectcodeitem As String = IniFileShowHide.GetString("LAVSProjectcode", "Show", "1")
            If Not showprojectcodeitem = "0" Then showprojectcodeitem = "1"
            IniFileShowHide.WriteString("LAVSProjectcode", "Show", showprojectcodeitem)
            If Not showprojectcodeitem = "0" Then
                Me.txtLAVSProjectcode.Visible = True
                Me.lblLAVSProjectcode.Visible = True
                ' When the dialog is opened while creating a new database the download button
                ' stays hidden and the zaaknummer row follows directly below the project code box
                ' with a 4-pixel gap.
                If Not gbAanroepBijAanmakenUitNieuweDatabase Then Me.btnLAVSGegevensInlezen.Visible = True
                Me.txtLAVSProjectcode.Top = lastVerticalPointTop
                If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie = True Then
                    Me.lblLAVSProjectcode.Top = Me.txtLAVSProjectcode.Top + (txtLAVSProjectcode.Height - Me.lblLAVSProjectcode.Height) / 2
                Else
                    Me.lblLAVSProjectcode.Top = lastVerticalPointTop + 4
                End If
                If Not gbAanroepBijAanmakenUitNieuweDatabase Then
                    Me.btnLAVSGegevensInlezen.Top = Me.txtLAVSProjectcode.Top + txtLAVSProjectcode.Height + 2
                    lastVerticalPointTop = Me.btnLAVSGegevensInlezen.Top + Me.btnLAVSGegevensInlezen.Height + 4
                Else
                    lastVerticalPointTop = Me.txtLAVSProjectcode.Top + Me.txtLAVSProjectcode.Height + 4
                End If
            End If
            Me.txtLAVSZaaknummer.Visible = True
            Me.lblLAVSZaaknummer.Visible = True
            Me.chkLAVSDirectAccepteren.Visible = True
            Me.txtLAVSZaaknummer.Top = lastVerticalPointTop
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie = True Then
                Me.lblLAVSZaaknummer.Top = Me.txtLAVSZaaknummer.Top + (txtLAVSZaaknummer.Height - Me.lblLAVSZaaknummer.Height) / 2
            Else
                Me.lblLAVSZaaknummer.Top = lastVerticalPointTop + 4
            End If
            ' The accept check box sits 5 pixels below the zaaknummer box, and the next row starts
            ' below the check box.
            Me.chkLAVSDirectAccepteren.Top = Me.txtLAVSZaaknummer.Top + Me.txtLAVSZaaknummer.Height + 5
            lastVerticalPointTop = Me.chkLAVSDirectAccepteren.Top + Me.chkLAVSDirectAccepteren.Height + vertimeter
        End If

        Me.lblOpslaglocatieSjabloon.Visible = False
        Me.cmbOpslaglocatieSjabloon.Visible = False
        ' The template row is used in save-location modes "2" and "3"; in any other mode it stays
        ' hidden and the storage row follows straight after the rows above.
        If gsRALVORIAAlgemeen.SaveLocationModus = "2" Or gsRALVORIAAlgemeen.SaveLocationModus = "3" Then

            Me.cmbOpslaglocatieSjabloon.Items.Clear()
            ' Entry 0 is the default entry and templates follow from index 1, matching the offset
            ' used in cmbOpslaglocatieSjabloon_SelectedValueChanged.
            Me.cmbOpslaglocatieSjabloon.Items.Add(TEKST(4445))
            Dim defaultitem As String = TEKST(4445)
            If gsRALVORIAAlgemeen.SaveLocationSjabloonNumber > 0 Then
                For i = 0 To gsRALVORIAAlgemeen.SaveLocationSjabloonNumber - 1
                    Me.cmbOpslaglocatieSjabloon.Items.Add(gsRALVORIAAlgemeen.SaveLocationSjabloonDescription(i))
                    ' Only the first template marked as default is taken, because after that
                    ' defaultitem no longer equals the default entry; with templates A (not
                    ' default), B (default) and C (default), B is preselected.
                    If gsRALVORIAAlgemeen.SaveLocationSjabloonDefault(i) = "1" And (defaultitem = "" Or defaultitem = TEKST(4445)) Then
                        defaultitem = gsRALVORIAAlgemeen.SaveLocationSjabloonDescription(i)
                    End If
                Next

            End If
            ' Count is at least one here because the default entry was just added, so in modes "2"
            ' and "3" this row is always shown.
            If Me.cmbOpslaglocatieSjabloon.Items.Count > 0 Then
                ' Setting Text to an entry's text selects that entry, which fills the base paths
                ' through the selection handler.
                Me.cmbOpslaglocatieSjabloon.Text = defaultitem

                Me.cmbOpslaglocatieSjabloon.Top = lastVerticalPointTop
                Me.lblOpslaglocatieSjabloon.Top = Me.cmbOpslaglocatieSjabloon.Top + 2
                Me.lblOpslaglocatieSjabloon.Visible = True
                Me.cmbOpslaglocatieSjabloon.Visible = True
                ' Clears the text highlight that setting Text leaves in the combo box.
                Me.cmbOpslaglocatieSjabloon.SelectionLength = 0
                lastVerticalPointTop = Me.cmbOpslaglocatieSjabloon.Top + Me.cmbOpslaglocatieSjabloon.Height + vertimeter
            End If

        End If

        ' The storage row is always shown. In modes "1" and "3" a browse button is added on its
        ' right: the box is narrowed by the button width plus 2, and the button starts 5 pixels
        ' higher and is 10 pixels taller, so a 20-pixel box at top 100 gets a button spanning 95
        ' to 125, centred on the box.
        Me.txtLocatieOpslag.Top = lastVerticalPointTop
        Me.lblOpslaglocatie.Top = Me.txtLocatieOpslag.Top + 2
        Me.btnLocatieOpslag.Visible = False
        If gsRALVORIAAlgemeen.SaveLocationModus = "1" Or gsRALVORIAAlgemeen.SaveLocationModus = "3" Then
            Me.btnLocatieOpslag.Top = Me.txtLocatieOpslag.Top - 5
            Me.btnLocatieOpslag.Height = Me.txtLocatieOpslag.Height + 10
            Me.txtLocatieOpslag.Width = Me.txtLocatieOpslag.Width - Me.btnLocatieOpslag.Width - 2
            Me.btnLocatieOpslag.Left = Me.txtLocatieOpslag.Left + txtLocatieOpslag.Width + 2
            Me.btnLocatieOpslag.Visible = True
            Me.btnLocatieOpslag.Enabled = False
            ' Browsing stays disabled until a project name is entered; txtNaamproject_TextChanged
            ' keeps this in step afterwards.
            If Not Me.txtNaamproject.Text = "" Then Me.btnLocatieOpslag.Enabled = True
        End If
        lastVerticalPointTop = Me.txtLocatieOpslag.Top + Me.txtLocatieOpslag.Height + vertimeter

        Me.lblArchieflocatie.Visible = False
        Me.txtArchieflocatie.Visible = False
        Me.btnArchieflocatie.Visible = False
        ' The archive row is laid out the same way as the storage row, but only in preparation
        ' mode with ArchiveerAlternatieveLocatieModus "2".
        If gbModusVoorbereiding AndAlso gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus = "2" Then
            Me.txtArchieflocatie.Top = lastVerticalPointTop
            Me.lblArchieflocatie.Top = Me.txtArchieflocatie.Top + 2

            Me.btnArchieflocatie.Top = Me.txtArchieflocatie.Top - 5
            Me.btnArchieflocatie.Height = Me.txtArchieflocatie.Height + 10
            Me.txtArchieflocatie.Width = Me.txtArchieflocatie.Width - Me.btnArchieflocatie.Width - 2
            Me.btnArchieflocatie.Left = Me.txtArchieflocatie.Left + txtArchieflocatie.Width + 2
            Me.lblArchieflocatie.Visible = True
            Me.txtArchieflocatie.Visible = True
            Me.btnArchieflocatie.Visible = True
            Me.btnArchieflocatie.Enabled = False
            If Not Me.txtNaamproject.Text = "" Then Me.btnArchieflocatie.Enabled = True
            lastVerticalPointTop = Me.txtArchieflocatie.Top + Me.txtArchieflocatie.Height + vertimeter
        End If

        Me.lblOptionsCopy.Visible = False
        Me.chkCopyPhotos.Visible = False
        Me.lblOptionsCopy.Text = TEKST(4142)
        Me.chkCopyPhotos.Text = TEKST(4143)
        ' The calling mode is read from the text of lblCallingMode; only "COPYPROJECT" shows the
        ' option to copy photos.
        If Me.lblCallingMode.Text = "COPYPROJECT" Then
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie = True Then Me.chkCopyPhotos.Font = gfFontInventarisatieCheckboxesOptions
            Me.lblOptionsCopy.Top = lastVerticalPointTop + 2
            Me.chkCopyPhotos.Top = lastVerticalPointTop
            Me.lblOptionsCopy.Visible = True
            Me.chkCopyPhotos.Visible = True
            Me.chkCopyPhotos.Enabled = True
            lastVerticalPointTop = Me.chkCopyPhotos.Top + Me.chkCopyPhotos.Height + vertimeter
        End If

        ' The buttons go below the last visible row and the form height follows them: if the last
        ' row ends at 300 and the buttons are 23 pixels high, they sit at 305 and the height
        ' becomes 305 + 23 + 50 = 378, then 393 after the extra 15 added below.
        Me.btnCancel.Top = lastVerticalPointTop + 5
        Me.btnOK.Top = Me.btnCancel.Top
        Me.Height = Me.btnOK.Top + Me.btnOK.Height + 50

        Me.Width = Me.Width + 5

        ' The project name is limited to 25 characters, 119 when lsProjectCodeLong is "1" and 200
        ' when it is "2"; any other value keeps 25.
        Me.txtNaamproject.MaxLength = 25
        If gsRALVORIAAlgemeen.lsProjectCodeLong = "1" Then
            Me.txtNaamproject.MaxLength = 119
        End If
        If gsRALVORIAAlgemeen.lsProjectCodeLong = "2" Then
            Me.txtNaamproject.MaxLength = 200
        End If

        Me.Height = Me.Height + 15
        Me.Width = Me.Width + 10


        ' Centred again because the height and width changed after the first centring.
        Me.CenterToParent()
        Application.DoEvents()
    End Sub

    Private Sub txtNaamproject_GotFocus(sender As Object, e As System.EventArgs) Handles txtNaamproject.GotFocus
        ' ShowKeyboard is called whenever a name or LAVS box gets focus; the LostFocus handler
        ' pairs it with HideKeyboard.
        Call ShowKeyboard("")

    End Sub

    Private Sub txtLAVSProjectcode_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLAVSProjectcode.KeyDown
    End Sub


    ''' <summary>
    ''' One handler filters the name and both LAVS boxes: a rejected character is swallowed through
    ''' e.Handled, and an accepted one is upper-cased for the LAVS boxes only. The sender is matched
    ''' by control name without regard to case.
    ''' </summary>
    Private Sub txtNaamproject_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNaamproject.KeyPress, txtLAVSZaaknummer.KeyPress, txtLAVSProjectcode.KeyPress
        If Not CheckInvoerProjectNummer(e.KeyChar) Then
            e.Handled = True
        Else
            If sender.name.tolower = "txtLAVSZaaknummer".tolower Or sender.name.tolower = "txtLAVSProjectcode".tolower Then e.KeyChar = UCase(e.KeyChar)
        End If
    End Sub

    Private Sub txtNaamproject_LostFocus(sender As Object, e As System.EventArgs) Handles txtNaamproject.LostFocus, txtLAVSZaaknummer.LostFocus, txtLAVSProjectcode.LostFocus
        Call HideKeyboard("")
    End Sub

    Private Sub txtNaamproject_TextChanged(sender As Object, e As System.EventArgs) Handles txtNaamproject.TextChanged
        ' With an empty name each path is just the base folder with its special codes filled in;
        ' otherwise the trimmed name and a backslash are appended, so a name of " P123 " adds
        ' "P123\" after the base folder that ProperPath returns. Nothing changes while a base
        ' label is empty.
        If Me.txtNaamproject.Text.Trim = "" Then
            If Not Me.lblOpslaglocatiePad.Text = "" Then Me.txtLocatieOpslag.Text = ProperPath(gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(Me.lblOpslaglocatiePad.Text, Me.txtNaamproject.Text))
        Else
            If Not Me.lblOpslaglocatiePad.Text = "" Then Me.txtLocatieOpslag.Text = ProperPath(gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(Me.lblOpslaglocatiePad.Text, Me.txtNaamproject.Text)) & Me.txtNaamproject.Text.Trim & "\"
        End If
        ' Keeps the browse button state the same as the Load handler sets it: enabled only when
        ' the name box is not empty.
        If gsRALVORIAAlgemeen.SaveLocationModus = "1" Or gsRALVORIAAlgemeen.SaveLocationModus = "3" Then
            Me.btnLocatieOpslag.Enabled = False
            If Not Me.txtNaamproject.Text = "" Then Me.btnLocatieOpslag.Enabled = True
        End If

        If Me.txtNaamproject.Text.Trim = "" Then
            If Not Me.lblArchieflocatiePad.Text = "" Then Me.txtArchieflocatie.Text = ProperPath(gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(Me.lblArchieflocatiePad.Text, Me.txtNaamproject.Text))
        Else
            If Not Me.lblArchieflocatiePad.Text = "" Then Me.txtArchieflocatie.Text = ProperPath(gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(Me.lblArchieflocatiePad.Text, Me.txtNaamproject.Text)) & Me.txtNaamproject.Text.Trim & "\"
        End If

        ' This condition must match the one in InputbNewProject_Load that shows the archive row.
        If gbModusVoorbereiding AndAlso gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus = "2" Then
            Me.btnArchieflocatie.Enabled = False
            If Not Me.txtNaamproject.Text = "" Then Me.btnArchieflocatie.Enabled = True
        End If
    End Sub

    Private Sub InputbNewProject_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' gbNietReageren is a global flag that is cleared once the dialog is visible and set again
        ' on cancel.
        gbNietReageren = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click


        ' Gives back any number drawn for this dialog before closing; ResetAutoProjectnummer does
        ' nothing when lblProjectnumberUsed is empty.
        Call ResetAutoProjectnummer("", Me.cmbOnderzoekOpzet.Text, Me.lblProjectnumberUsed.Text, Me.lblProjectnumberUsedOld.Text, Me.lblProjectnumberUsedCode.Text)
        gbNietReageren = True
        Me.Close()
    End Sub


    Private Sub txtLAVSZaaknummer_GotFocus(sender As Object, e As System.EventArgs) Handles txtLAVSZaaknummer.GotFocus, txtLAVSProjectcode.GotFocus
        Call ShowKeyboard("")

    End Sub

    Private Sub txtLAVSZaaknummer_TextChanged(sender As Object, e As System.EventArgs) Handles txtLAVSZaaknummer.TextChanged
        ' Each change first resets the check box, so it ends up enabled and checked only for a
        ' 22-character text starting with "INVENTARISATIE-" in any case; that prefix is 15
        ' characters, so exactly 7 more are needed.
        Me.chkLAVSDirectAccepteren.Enabled = False
        Me.chkLAVSDirectAccepteren.Checked = False
        If Not Me.txtLAVSZaaknummer.Text = "" Then
            If Me.txtLAVSZaaknummer.Text.Length = 22 Then
                If Me.txtLAVSZaaknummer.Text.ToUpper.StartsWith("INVENTARISATIE-") Then

                    Me.chkLAVSDirectAccepteren.Enabled = True
                    Me.chkLAVSDirectAccepteren.Checked = True

                End If
            End If
        End If


    End Sub

    Private Sub txtLocatieOpslag_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocatieOpslag.KeyPress, txtArchieflocatie.KeyPress
        ' The path boxes take no typed characters; their text comes only from the browse buttons,
        ' the template choice and txtNaamproject_TextChanged.
        e.Handled = True
    End Sub


    Private Sub txtLocatieOpslag_TextChanged(sender As Object, e As System.EventArgs) Handles txtLocatieOpslag.TextChanged
        ' Puts the caret just before the last character so that the end of a long path scrolls
        ' into view.
        Me.txtLocatieOpslag.SelectionStart = Me.txtLocatieOpslag.TextLength - 1

    End Sub

    Private Sub optTypeInventoryAdress_CheckedChanged(sender As Object, e As System.EventArgs) Handles optTypeInventoryAdress.CheckedChanged, optTypeInventoryComplex.CheckedChanged
        Dim opt As RadioButton
        ' Both option buttons share this handler. Checking one unchecks the other, so the handler
        ' can run once for each button, and the type is taken from which button raised the event,
        ' not from its Checked value.
        opt = CType(sender, RadioButton)
        Dim newtype As String = "ADDRESS"
        Dim selected As String = Me.cmbOnderzoekOpzet.Text

        Dim TypeComplex As Boolean

        If LCase(opt.Name) = LCase("optTypeInventoryAdress") Then
            newtype = "ADDRESS"
            TypeComplex = False
        Else
            newtype = "COMPLEX"
            TypeComplex = True
        End If

        ' An empty lblProjectnumberUsed means no automatic number is held, and the plan list is
        ' refilled with mode ""; otherwise "CHANGEOPTION" is passed.
        If Me.lblProjectnumberUsed.Text = "" Then
            'oude aanpak voor nieuw inventarisatie
            gsRALVORIAAsbestos.SetInvestigationPlanToCombobox(Me.cmbOnderzoekOpzet, TypeComplex, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan, "")
        Else
            gsRALVORIAAsbestos.SetInvestigationPlanToCombobox(Me.cmbOnderzoekOpzet, TypeComplex, giInvestigationPlanSelected, giNrInvestigationPlans, gsInvestigationPlan, "CHANGEOPTION")
        End If

    End Sub

    Private Sub cmbOnderzoekOpzet_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbOnderzoekOpzet.KeyPress, cmbOpslaglocatieSjabloon.KeyPress
        e.Handled = True
    End Sub

    Private Sub cmbOnderzoekOpzet_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbOnderzoekOpzet.SelectedIndexChanged

    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
    End Sub

    Private Sub cmbOnderzoekOpzet_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbOnderzoekOpzet.SelectedValueChanged
        ' When opened while creating a new database, numbering, the LAVS rows and the NEN2991
        ' check are all left as they are.
        If gbAanroepBijAanmakenUitNieuweDatabase Then Exit Sub



        Dim iniFileAutoNummering As iniFile = Nothing
        Try
            ' A failure to open the settings file is swallowed here, and the next statement reads
            ' from the object anyway.
            iniFileAutoNummering = New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
        Catch ex As Exception

        End Try

        Dim autonummering As String = iniFileAutoNummering.GetAppSetting("Projectcode", "Active", "0")
        If autonummering = "1" Then
            ' A value above -1 from NietReagerenOpzetChangeIndex takes the first branch, which
            ' always draws a fresh number; -1 or below takes the change branch further down.
            Dim newinvestigationplan As Integer = gsRALVORIAAsbestos.NietReagerenOpzetChangeIndex
            Dim projectnumbernew As Integer = -1
            Dim ProjectnumberOldNew As Integer
            Dim ProjectnumberCode As String = Nothing
            If newinvestigationplan > -1 Then
                'als plan al gekozen was, bij change, doe gewoon
                autonummering = Me.cmbOnderzoekOpzet.Text
                ' Plans are numbered from 1 to giNrInvestigationPlans and are found by comparing
                ' descriptions without regard to case. If no description matches,
                ' newinvestigationplan keeps the value it started with.
                For investigationplan As Integer = 1 To giNrInvestigationPlans
                    If LCase(gsInvestigationPlan(investigationplan).Description.ToLower) = LCase(autonummering.ToLower) Then
                        newinvestigationplan = investigationplan
                        Exit For
                    End If
                Next
                ' Mode "" always draws the next number and writes it back to the settings file, so
                ' the number is reserved as soon as a plan is chosen; the three labels record what
                ' cancel must give back.
                autonummering = MaakAutoAanProjectnummer("", newinvestigationplan, projectnumbernew, ProjectnumberOldNew, ProjectnumberCode)
                If autonummering <> "" Then
                    Me.txtNaamproject.Text = autonummering
                    Me.lblProjectnumberUsed.Text = ""
                    If projectnumbernew > -1 Then
                        Me.lblProjectnumberUsed.Text = projectnumbernew.ToString
                        Me.lblProjectnumberUsedOld.Text = ProjectnumberOldNew.ToString
                        Me.lblProjectnumberUsedCode.Text = ProjectnumberCode.ToString
                    End If
                End If

            Else
                'bij mogelijk change
                autonummering = "0"
                Try
                    ' With UniqueNumberAutoNumbering "1" each plan has its own counter, so the
                    ' held number is given back to the old plan's counter and a new one is drawn
                    ' from the new plan's counter.
                    autonummering = iniFileAutoNummering.GetAppSetting("Projectcode", "UniqueNumberAutoNumbering", "0")
                Catch ex As Exception

                End Try
                If autonummering = "1" Then
                    Call ResetAutoProjectnummer("", Me.cmbOnderzoekOpzet.Text, Me.lblProjectnumberUsed.Text, Me.lblProjectnumberUsedOld.Text, Me.lblProjectnumberUsedCode.Text)
                    'nieuw nummer opzoeken
                    autonummering = Me.cmbOnderzoekOpzet.Text
                    For investigationplan As Integer = 1 To giNrInvestigationPlans
                        If LCase(gsInvestigationPlan(investigationplan).Description.ToLower) = LCase(autonummering.ToLower) Then
                            newinvestigationplan = investigationplan
                            Exit For
                        End If
                    Next
                    ' Forcing -1 makes MaakAutoAanProjectnummer draw a new number. If no plan
                    ' matches, newinvestigationplan stays at -1 or below, and
                    ' MaakAutoAanProjectnummer then uses the general counter and the general
                    ' format keys.
                    projectnumbernew = -1

                    autonummering = MaakAutoAanProjectnummer("", newinvestigationplan, projectnumbernew, ProjectnumberOldNew, ProjectnumberCode)
                    If autonummering <> "" Then
                        Me.txtNaamproject.Text = autonummering
                        Me.lblProjectnumberUsed.Text = ""
                        If projectnumbernew > -1 Then
                            Me.lblProjectnumberUsed.Text = projectnumbernew.ToString
                            Me.lblProjectnumberUsedOld.Text = ProjectnumberOldNew.ToString
                            Me.lblProjectnumberUsedCode.Text = ProjectnumberCode.ToString
                        End If
                    End If
                Else
                    ' With a shared counter the number is kept: ResetAutoProjectnummer returns at
                    ' once in this mode, and only the code is rebuilt with the new plan's prefix,
                    ' digits and suffix. A held 42 with Voorloper2 "AB" and NrDigits2 4 becomes
                    ' "AB0042" for plan 2, if ReplaceSpecialCodesInFolderNames leaves "AB"
                    ' unchanged.
                    Call ResetAutoProjectnummer("CHANGEPROJECTNUMBER", Me.cmbOnderzoekOpzet.Text, Me.lblProjectnumberUsed.Text, Me.lblProjectnumberUsedOld.Text, Me.lblProjectnumberUsedCode.Text)

                    autonummering = Me.cmbOnderzoekOpzet.Text
                    For investigationplan As Integer = 1 To giNrInvestigationPlans
                        If LCase(gsInvestigationPlan(investigationplan).Description.ToLower) = LCase(autonummering.ToLower) Then
                            newinvestigationplan = investigationplan
                            Exit For
                        End If
                    Next
                    Try
                        ' If the labels are empty or not numeric, CInt throws, projectnumbernew
                        ' stays -1, and MaakAutoAanProjectnummer then draws a new number instead
                        ' of rebuilding.
                        projectnumbernew = CInt(Me.lblProjectnumberUsed.Text)
                        ProjectnumberOldNew = CInt(Me.lblProjectnumberUsedOld.Text)
                        ProjectnumberCode = Me.lblProjectnumberUsedCode.Text
                    Catch ex As Exception

                    End Try


                    autonummering = MaakAutoAanProjectnummer("CHANGEPROJECTNUMBER", newinvestigationplan, projectnumbernew, ProjectnumberOldNew, ProjectnumberCode)
                    If autonummering <> "" Then
                        Me.txtNaamproject.Text = autonummering
                    End If

                End If

            End If

        Else
            ' With automatic numbering off, the held number is cleared so that cancel has nothing
            ' to give back.
            Me.lblProjectnumberUsed.Text = ""
        End If


        ' If the zaaknummer row was disabled, its check box is recomputed from the current text
        ' before the row is enabled again.
        If Not Me.lblLAVSZaaknummer.Enabled Then txtLAVSZaaknummer_TextChanged(sender, e)
        Me.lblLAVSZaaknummer.Enabled = True
        Me.txtLAVSZaaknummer.Enabled = True

        ' The project code row gets the same treatment, but only when the ShowHide setting does
        ' not hide it.
        Dim showprojectcodeitem As String = IniFileShowHide.GetString("LAVSProjectcode", "Show", "1")
        If Not showprojectcodeitem = "0" Then

            If Not Me.lblLAVSProjectcode.Enabled Then Call txtLAVSProjectcode_TextChanged(sender, e)
            Me.lblLAVSProjectcode.Enabled = True
            Me.txtLAVSProjectcode.Enabled = True
        End If


        ' The complex option is re-enabled on every plan change and disabled again below only for
        ' a NEN2991 plan.
        Me.optTypeInventoryComplex.Enabled = True

        ' When gsFlagNEN2991 is "1" and the chosen plan has NEN2991 "1", address is forced and
        ' complex is disabled; a plan without that mark, or no matching plan, leaves both options
        ' free.
        If gsFlagNEN2991 = "1" Then
            'controle complex adres switch..
            Dim index As Integer = -1
            autonummering = Me.cmbOnderzoekOpzet.Text
            For investigationplan As Integer = 1 To giNrInvestigationPlans
                If LCase(gsInvestigationPlan(investigationplan).Description.ToLower) = LCase(autonummering.ToLower) Then
                    index = investigationplan
                    Exit For
                End If
            Next
            If index > -1 Then
                If gsInvestigationPlan(index).NEN2991 = "1" Then
                    Me.optTypeInventoryAdress.Checked = True
                    Me.optTypeInventoryComplex.Enabled = False

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Download is enabled only for a 19 character code starting with "LAVS-VELSAVIA-".
    ''' </summary>
    Private Sub txtLAVSProjectcode_TextChanged(sender As Object, e As System.EventArgs) Handles txtLAVSProjectcode.TextChanged
        ' "LAVS-VELSAVIA-" is 14 characters, so exactly 5 more are needed. The comparison
        ' upper-cases the text, and typed characters are already upper-cased by the KeyPress
        ' handler.
        Me.btnLAVSGegevensInlezen.Enabled = False
        If Not Me.txtLAVSProjectcode.Text = "" Then
            If Me.txtLAVSProjectcode.Text.Length = 19 Then
                If Me.txtLAVSProjectcode.Text.ToUpper.StartsWith("LAVS-VELSAVIA-") Then
                    Me.btnLAVSGegevensInlezen.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub btnLAVSGegevensInlezen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAVSGegevensInlezen.Click
        Dim Voortgang As New BRABEVIO.Voortgang
        Dim dirLAVSData As String = ""
        ' Cleared first so that a failed download leaves no folder from an earlier attempt.
        Me.lblLAVSDatafolderHidden.Text = ""

        Dim Resultaat As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat = LAVSDownloadVelsaviaProject(Me.txtLAVSProjectcode.Text, dirLAVSData, Voortgang)
        ' On any result other than OK the progress window is closed and disposed, with errors
        ' ignored, and the message from the result is shown after the fixed text.
        If Resultaat.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.OK Then
            If Not IsNothing(Voortgang) Then
                Try
                    Voortgang.Close()
                    Voortgang.Dispose()
                    Voortgang = Nothing
                Catch ex As Exception

                End Try
            End If
            MsgBox(TEKST(4175) & " " & Resultaat.Bericht, MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If

        ' The downloaded data is read from the file named after the project code with ".xml",
        ' inside the returned folder.
        If dirLAVSData <> "" Then
            Me.lblLAVSDatafolderHidden.Text = dirLAVSData
            'projectnummer ophalen uit xml-bestand
            Dim projectnummer As String = ""
            Dim zaaknummers() As String
            zaaknummers = GetZaaknummersFromLAVSData(gsRALVORIAGeneral.ProperPath(dirLAVSData) & Me.txtLAVSProjectcode.Text & ".xml", True, projectnummer, Me)
            ' Setting the zaaknummer text runs txtLAVSZaaknummer_TextChanged, which checks the
            ' accept box when the value has the expected form.
            Me.txtLAVSZaaknummer.Text = projectnummer
            Dim complexcheckvalue As String = ""
            Dim resultaatcomplexcheck As Boolean = False
            Dim ComplexAddresses As BRABEVIO.BRABEVIO_Export.LAVSImportComplexData = Nothing
            complexcheckvalue = GetComplexInfoFromLAVSData("ISCOMPLEX", gsRALVORIAGeneral.ProperPath(dirLAVSData) & Me.txtLAVSProjectcode.Text & ".xml", ComplexAddresses, resultaatcomplexcheck)
            ' Both types are enabled first. ISCOMPLEX "1" then forces complex and "2" forces
            ' address; any other value leaves the choice open.
            Me.optTypeInventoryAdress.Enabled = True
            Me.optTypeInventoryComplex.Enabled = True

            If complexcheckvalue = "1" Then
                Me.optTypeInventoryAdress.Enabled = False
                Me.optTypeInventoryComplex.Enabled = True
                Me.optTypeInventoryComplex.Checked = True
            ElseIf complexcheckvalue = "2" Then
                Me.optTypeInventoryAdress.Enabled = True
                Me.optTypeInventoryComplex.Enabled = False
                Me.optTypeInventoryAdress.Checked = True

            End If

        End If

    End Sub

    Private Sub txtLAVSProjectcode_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtLAVSProjectcode.MouseClick


    End Sub

    ''' <summary>
    ''' Both browse buttons share this handler: the sender's name picks the caption, the start
    ''' folder and the ini key used to look up the last folder.
    ''' </summary>
    Private Sub btnLocatieOpslag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLocatieOpslag.Click, btnArchieflocatie.Click
        Dim contenttext As String = ""
        Dim ini_key As String = ""
        Dim start_locatie As String = ""
        Dim inifilelastdir As String = ""
        Dim locatieopslag As String = "OPSLAGLOCATIE"
        If sender.name.ToString.ToLower = "btnLocatieOpslag".ToLower Then
            contenttext = "Selecteer locatie voor opslag project"
            start_locatie = Me.lblOpslaglocatiePad.Text
            inifilelastdir = "SaveProjectFolder"
        Else
            contenttext = "Selecteer locatie voor archiveren project"
            start_locatie = Me.lblArchieflocatiePad.Text
            inifilelastdir = "SaveArchiveFolder"
        End If

        ' When the base folder is still the general project folder, the last folder stored in the
        ' [Last] section of IniFileVelsaviaIni is offered instead, but only if it exists.
        If start_locatie.ToLower = gsDirProject.ToLower Then
            Dim dirchecktobeselected As String = IniFileVelsaviaIni.GetString("Last", inifilelastdir, start_locatie)
            If System.IO.Directory.Exists(dirchecktobeselected) Then start_locatie = gsRALVORIAGeneral.ProperPath(dirchecktobeselected)
        End If
        With Me.FolderBrowserDialog1
            .Description = contenttext
            .SelectedPath = start_locatie
            ' Only the base label changes; txtNaamproject_TextChanged then rebuilds the visible
            ' path with the project name appended.
            If .ShowDialog() = DialogResult.OK Then
                If sender.name.ToString.ToLower = "btnLocatieOpslag".ToLower Then
                    Me.lblOpslaglocatiePad.Text = .SelectedPath
                Else
                    Me.lblArchieflocatiePad.Text = .SelectedPath
                End If
                Call txtNaamproject_TextChanged(sender, e)
            End If
        End With


    End Sub

    Private Sub txtArchieflocatie_TextChanged(sender As Object, e As System.EventArgs) Handles txtArchieflocatie.TextChanged
        ' Same caret placement as for the storage path, so the end of a long archive path stays
        ' visible.
        Me.txtArchieflocatie.SelectionStart = Me.txtArchieflocatie.TextLength - 1

    End Sub

    Private Sub cmbOpslaglocatieSjabloon_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbOpslaglocatieSjabloon.SelectedIndexChanged

    End Sub

    Private Sub cmbOpslaglocatieSjabloon_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbOpslaglocatieSjabloon.SelectedValueChanged
        ' An index below zero means nothing is selected, and the paths are left as they are.
        Dim geselecteerditem As Integer = -1
        Try
            geselecteerditem = Me.cmbOpslaglocatieSjabloon.SelectedIndex
        Catch ex As Exception
        End Try
        If geselecteerditem < 0 Then Exit Sub

        ' Entry 0 resets both base folders to the general project folder. The archive folder is
        ' then replaced by ArchiveerStandaardMap, with codes filled in from the current name, but
        ' only when that folder exists.
        If geselecteerditem = 0 Then
            lblOpslaglocatiePad.Text = ProperPath(gsDirProject)
            lblOpslaglocatiePadAchtervoegsel.Text = ""

            txtArchieflocatie.Text = ProperPath(gsDirProject)
            lblArchieflocatiePad.Text = ProperPath(gsDirProject)
            lblArchieflocatiePadAchtervoegsel.Text = ""
            Dim pad As String = gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(gsRALVORIAAlgemeen.ArchiveerStandaardMap, txtNaamproject.Text)
            If Not IsNothing(pad) Then
                If pad <> "" Then
                    If System.IO.Directory.Exists(pad) Then
                        txtArchieflocatie.Text = pad
                        lblArchieflocatiePad.Text = pad
                        lblArchieflocatiePadAchtervoegsel.Text = ""
                    End If
                End If
            End If

        Else
            ' The offset is one because item 0 is the default entry added in InputbNewProject_Load, and
            ' templates follow from index 1.
            lblOpslaglocatiePad.Text = gsRALVORIAAlgemeen.SaveLocationSjabloonPath(geselecteerditem - 1)
            lblArchieflocatiePad.Text = gsRALVORIAAlgemeen.SaveLocationSjabloonPathArchive(geselecteerditem - 1)
        End If

        ' Rebuilds both visible paths from the new base folders, appending the project name, and
        ' overwrites the archive text set directly above whenever its base label is not empty.
        Call txtNaamproject_TextChanged(sender, e)

        Me.cmbOpslaglocatieSjabloon.SelectionLength = 0
    End Sub

    Private Sub InputbNewProject_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub

    ''' <summary>
    ''' Characters that can't stand in a project code, which is also a file and folder name.
    ''' </summary>
    Private Function CheckInvoerProjectNummer(ByVal lcKey As Char) As Boolean
        ' InStr returns 0 when the character is not in the list, so "A" gives True and "?"
        ' (position 5) gives False; control keys such as Backspace are not in the list and pass.
        Return InStr("\/:*?""<>|", lcKey) = 0
    End Function

    ''' <summary>
    ''' Draws the next automatic project code from ConfigAutoNummering.ini [Projectcode]:
    ''' Voorloper, NrDigits and Achtervoegsel (for plan N VoorloperN etc., else the general ones;
    ''' %JAAR% and the other folder codes filled in). The counter is Nummer, or NummerN per plan
    ''' when UniqueNumberAutoNumbering is "1". "CHANGEPROJECTNUMBER" keeps the held number and
    ''' only rebuilds the code for the plan. Returns "" when automatic numbering is off.
    ''' </summary>
    Private Function MaakAutoAanProjectnummer(ByVal lsModus As String, ByVal liPlan As Integer, ByRef liNummer As Integer, ByRef liNummerOud As Integer, ByRef lsTeller As String) As String
        ' A settings file is opened on each call, so a counter is read and written again each time
        ' a number is drawn.
        Dim lIni As New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
        If lIni.GetString("Projectcode", "Active", "0") <> "1" Then Return ""
        Dim lsPlan As String = If(liPlan > 0, liPlan.ToString, "")
        ' A new number is drawn unless the mode is "CHANGEPROJECTNUMBER" and a number is already
        ' held. The counter key is "Nummer", or "Nummer2" for plan 2 when numbers are unique per
        ' plan; a missing or non-numeric value counts as 0.
        If lsModus <> "CHANGEPROJECTNUMBER" OrElse liNummer < 0 Then
            lsTeller = "Nummer"
            If lIni.GetString("Projectcode", "UniqueNumberAutoNumbering", "0") = "1" Then lsTeller &= lsPlan
            liNummerOud = CInt(Val(lIni.GetString("Projectcode", lsTeller, "0")))
            liNummer = liNummerOud + 1
            ' The new value is stored at once, so a dialog that is cancelled must give it back
            ' through ResetAutoProjectnummer.
            lIni.WriteString("Projectcode", lsTeller, liNummer.ToString)
        End If
        ' Each plan key falls back to the general key. With Voorloper "P", NrDigits 5 and a stored
        ' counter of 41, the result is "P00042" and 42 is stored; PadLeft never shortens, so
        ' 123456 with 4 digits stays 123456.
        Dim lsVoorloper As String = lIni.GetString("Projectcode", "Voorloper" & lsPlan, lIni.GetString("Projectcode", "Voorloper", ""))
        Dim liDigits As Integer = CInt(Val(lIni.GetString("Projectcode", "NrDigits" & lsPlan, lIni.GetString("Projectcode", "NrDigits", "0"))))
        Dim lsAchtervoegsel As String = lIni.GetString("Projectcode", "Achtervoegsel" & lsPlan, lIni.GetString("Projectcode", "Achtervoegsel", ""))
        Return gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(lsVoorloper, "") & liNummer.ToString.PadLeft(liDigits, "0"c) & gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(lsAchtervoegsel, "")
    End Function

    ''' <summary>
    ''' Gives a drawn but unused number back: its counter returns to the old value when no later
    ''' number was drawn from it. "CHANGEPROJECTNUMBER" keeps the number held.
    ''' </summary>
    Private Sub ResetAutoProjectnummer(ByVal lsModus As String, ByVal lsPlan As String, ByVal lsNummer As String, ByVal lsNummerOud As String, ByVal lsTeller As String)
        ' Without a number or counter key there is nothing to give back.
        If lsModus = "CHANGEPROJECTNUMBER" OrElse lsNummer = "" OrElse lsTeller = "" Then Exit Sub
        Dim lIni As New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
        ' Values are compared as text: after drawing 42 from 41 the counter returns to 41, but if
        ' it already shows 43 because of a later draw, it is left alone.
        If lIni.GetString("Projectcode", lsTeller, "") = lsNummer Then lIni.WriteString("Projectcode", lsTeller, lsNummerOud)
    End Sub
End Class

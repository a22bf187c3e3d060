' Lays out two data-entry forms, colours their mandatory fields and checks that mandatory fields
' are filled in. Both layout routines pick a background colour and fonts from global mode flags,
' then stack rows through gsRALVORIAAlgemeen.SetControlsAlgemeen using a running top value. The
' two validators ask BepaalVerplichtheid whether a section is mandatory. That function reads the
' section's Show, VerplWvb/VerplInv and conditie keys from IniFileShowHide and tests the condition
' with IsconditioMet. Validation runs only while gsValidateControlsAlgemaanStatus is "0". Once the
' user chooses to continue past a missing field, it becomes "1" and later checks return True
' without looking at their values.
Imports TelneVio.Opstarten
Imports TelneVio.GeneralSub

Partial Module ShowHide

    ''' <summary>
    ''' Sets the mandatory colour, optional larger fonts and the vertical order of the rows on the
    ''' previous-results form. The running top liTopLabels is handed from one SetControlsAlgemeen
    ''' call to the next.
    ''' </summary>
    Sub SetControlsResultsInventory(ByRef lvForm As EerderUitgevoerdOnderzoekResultaten)

        Dim lsTopTemp, liTopLabels As Integer
        Dim lsHechtgebonden As String

        Dim llBackcolorVerplicht As System.Drawing.Color

        ' The colour is applied only when the setting for the current mode (preparation or
        ' inventory) is something other than "geen", compared case-insensitively.
        If (gbModusVoorbereiding = True And gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower <> "geen") Or (gbModusVoorbereiding = False And gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower <> "geen") Then
            If gbModusVoorbereiding Then
                ' Fallback colour. If CInt cannot convert the configured string, On Error Resume
                ' Next skips the assignment below and this value remains.
                llBackcolorVerplicht = Color.FromArgb(&HFFFFD7D7)
                On Error Resume Next
                ' A plain RGB integer has no alpha byte, so the outer FromArgb forces alpha 255 to
                ' keep the colour opaque.
                llBackcolorVerplicht = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)))
                On Error GoTo 0
                ' The comparison is by exact string, so only this spelling is replaced by the
                ' named Color.White.
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then
                    llBackcolorVerplicht = Color.White
                End If
            Else
                llBackcolorVerplicht = Color.FromArgb(&HFFFFD7D7)
                On Error Resume Next
                llBackcolorVerplicht = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then
                    llBackcolorVerplicht = Color.White
                End If
            End If

            lvForm.cmbDescription.BackColor = llBackcolorVerplicht
            lvForm.cmbEUORMaterial.BackColor = llBackcolorVerplicht
        End If


        ' Starting top for the alternative-font branch, which then recalculates it from the
        ' description combo's position.
        liTopLabels = 10

        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then

            ' aanpassingen 2022-10 karakteristieken en 'opmerking'
            ' lettertype size 14
            lvForm.treeOverzicht.Font = gfFontInventarisatieTreeview
            lvForm.cmbDescription.Font = gfFontInventarisatie
            lvForm.cmbEUORMaterial.Font = gfFontInventarisatie
            ' AutoSize lets the combo take the height the new font needs. That height is captured
            ' and then fixed with AutoSize off.
            lvForm.cmbDescription.AutoSize = True
            lvForm.cmbEUORMaterial.AutoSize = True
            Dim lsWidthTemp As Integer
            Dim lsHeightTemp As Integer

            lsWidthTemp = lvForm.cmbDescription.Width
            lsHeightTemp = lvForm.cmbDescription.Height

            lvForm.cmbDescription.AutoSize = False
            lvForm.cmbDescription.Height = lsHeightTemp
            lvForm.cmbEUORMaterial.AutoSize = False
            ' The material combo gets the description combo's measured height, so both rows have
            ' the same height.
            lvForm.cmbEUORMaterial.Height = lsHeightTemp

            ' positie aanpassen
            liTopLabels = lvForm.cmbDescription.Top + lvForm.cmbDescription.Height + 7
            ' The combo sits one pixel above its label. The next row starts 7 pixels below the
            ' combo.
            lvForm.cmbEUORMaterial.Top = liTopLabels - 1
            lvForm.lblEUORMaterial.Top = liTopLabels
            liTopLabels = liTopLabels + (lvForm.cmbEUORMaterial.Height + 7)
        Else
            ' Fixed starting top for the first configurable row when the alternative font is not
            ' used.
            liTopLabels = 80
        End If

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenOmvang", "1", liTopLabels, lvForm.lblSize, lvForm.txtSize)
        ' The top is saved and restored before each Hechtgebonden call, so the label and all three
        ' option buttons start from the same top.
        lsTopTemp = liTopLabels
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenHechtgebonden", "1", liTopLabels, lvForm.lblHechtgebonden, lvForm.optHechtgebondenJa)
        liTopLabels = lsTopTemp
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenHechtgebonden", "1", liTopLabels, lvForm.lblHechtgebonden, lvForm.optHechtgebondenNee)
        liTopLabels = lsTopTemp
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenHechtgebonden", "1", liTopLabels, lvForm.lblHechtgebonden, lvForm.optHechtgebondenOnbekend)

        ' These two sections default to "0" in the call, unlike the surrounding sections, which
        ' default to "1".
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenBevestiging", "0", liTopLabels, lvForm.lblEUORBevestiging, lvForm.cmbEUORBevestiging)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenRisicoklasse", "0", liTopLabels, lvForm.lblEUORRisicoklasse, lvForm.cmbEUORRisicoklasse)

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenVelsavia", "1", liTopLabels, lvForm.lblAsbestos, lvForm.lstAsbestos, lvForm.btnAsbestosAdd)

        ' When IsyriLinrVelsaviaRapportage is True, lsHechtgebonden stays Nothing, so the delete
        ' button is hidden.
        If gsRALVORIAAlgemeen.IsyriLinrVelsaviaRapportage = True Then
        Else
            ' Despite its name, this holds the Show setting of the Velsavia section, which decides
            ' whether the delete button accompanies the add button.
            lsHechtgebonden = IniFileShowHide.GetString("EerderUitgevoerdOnderzoekResultatenVelsavia", "Show", "1")
        End If

        If lsHechtgebonden = "1" Then
            lvForm.btnAsbestosDelete.Visible = True
            ' When shown, the delete button is placed 10 pixels below the add button.
            lvForm.btnAsbestosDelete.Top = lvForm.btnAsbestosAdd.Top + lvForm.btnAsbestosAdd.Height + 10
        Else
            lvForm.btnAsbestosDelete.Visible = False
        End If
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultatenOpmerking", "1", liTopLabels, lvForm.lblRemarks, lvForm.txtRemarks, lvForm.btnStandaardtekstenRemarks)

    End Sub

    ''' <summary>
    ''' Same pattern for the exclusion/restriction form: mandatory colour, optional larger fonts,
    ''' then configurable rows stacked from liTopLabels.
    ''' </summary>
    Sub SetControlsUitsluitingenBeperkingenZBE(ByRef lvForm As UitsluitingBeperkingZBE)

        Dim liTopLabels As Integer
        Dim llBackcolorVerplicht As System.Drawing.Color

        If (gbModusVoorbereiding = True And gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower <> "geen") Or (gbModusVoorbereiding = False And gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower <> "geen") Then
            If gbModusVoorbereiding Then
                llBackcolorVerplicht = Color.FromArgb(&HFFFFD7D7)
                On Error Resume Next
                llBackcolorVerplicht = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then
                    llBackcolorVerplicht = Color.White
                End If
            Else
                llBackcolorVerplicht = Color.FromArgb(&HFFFFD7D7)
                On Error Resume Next
                llBackcolorVerplicht = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then
                    llBackcolorVerplicht = Color.White
                End If
            End If

            lvForm.optUitsluiting.BackColor = llBackcolorVerplicht
            lvForm.optBeperking.BackColor = llBackcolorVerplicht
            lvForm.optZBE.BackColor = llBackcolorVerplicht
            lvForm.txtBetreft.BackColor = llBackcolorVerplicht
        End If


        ' Default top for the first configurable row. The alternative-font branch replaces it with
        ' a value measured from the controls it moves.
        liTopLabels = 80
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            ' lettertype size 14
            lvForm.treeOverzicht.Font = gfFontInventarisatieTreeview
            lvForm.optUitsluiting.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.optBeperking.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.optZBE.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.txtBetreft.Font = gfFontInventarisatie
            lvForm.optUitsluiting.AutoSize = True
            lvForm.optBeperking.AutoSize = True
            lvForm.optZBE.AutoSize = True
            Dim lsWidthTemp As Integer
            Dim lsHeightTemp As Integer

            lsWidthTemp = lvForm.optUitsluiting.Width
            ' Only optUitsluiting is measured. Its width is widened by 10 pixels, and the other
            ' two options are placed one after another to its right.
            lsHeightTemp = lvForm.optUitsluiting.Height

            lvForm.optUitsluiting.AutoSize = False
            lvForm.optUitsluiting.Height = lsHeightTemp
            lvForm.optUitsluiting.Width = lsWidthTemp + 10

            ' positie aanpassen
            lvForm.optBeperking.Left = lvForm.optUitsluiting.Left + lvForm.optUitsluiting.Width
            lvForm.optZBE.Left = lvForm.optBeperking.Left + lvForm.optBeperking.Width

            ' txtBetreft and its label go 7 pixels below the option row, and the running top
            ' continues 7 pixels below txtBetreft.
            liTopLabels = lvForm.optUitsluiting.Top + lvForm.optUitsluiting.Height + 7
            lvForm.txtBetreft.Top = liTopLabels - 1
            lvForm.lblBetreft.Top = liTopLabels
            liTopLabels = liTopLabels + (lvForm.txtBetreft.Height + 7)
        End If

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingZBEOmschrijvingVoorkomen", "1", liTopLabels, lvForm.lblOmschrijvingVoorkomen, lvForm.txtOmschrijvingVoorkomen)

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingZBEReden", "1", liTopLabels, lvForm.lblReden, lvForm.txtReden)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingZBEAanvullendOnderzoek", "1", liTopLabels, lvForm.lblNaderOnderzoek, lvForm.cmbNaderOnderzoek)

    End Sub

    ''' <summary>
    ''' Returns a status string: "0" when there is no condition, "1" when the condition holds, and
    ''' "-1" otherwise. "-1" also covers text without a pipe and unknown keys. For example,
    ''' "opdrachtgever|A" gives "1" only when gsOpdrachtgeverNaam is "A". Parts after the second one
    ''' are ignored.
    ''' </summary>
    Public Function IsconditioMet(condities As String) As String
        Dim llresult As String = "-1"

        If String.IsNullOrEmpty(condities) Then
            llresult = "0"
            Return llresult
        End If

        If condities.Contains("|") = False Then
            llresult = "-1"
            Return llresult
        End If

        ' The first part selects the kind of check and the second part is the value compared. At
        ' present only "opdrachtgever" can produce "1".
        Dim values = condities.Split("|"c)
        Select Case values(0)
            Case "opdrachtgever"
                If gsOpdrachtgeverNaam = values(1) Then
                    llresult = "1"
                End If
            Case Else
        End Select

        Return llresult
    End Function

    ''' <summary>
    ''' Returns "1" when the section is both shown and mandatory in the current mode. It returns "0"
    ''' right away when validation is already suspended or the section is hidden.
    ''' </summary>
    Public Function BepaalVerplichtheid(lsSection As String, lsDefZichtbaarheid As String) As String

        If gsValidateControlsAlgemaanStatus <> "0" Then
            Return "0"
        End If

        ' A default starting with "YY" skips the visibility lookup entirely. A default of exactly
        ' "-99999" also passes the Show check whatever the INI value is.
        If lsDefZichtbaarheid.StartsWith("YY") Then
            ' altijd tonen
        Else
            If IniFileShowHide.GetString(lsSection, "Show", lsDefZichtbaarheid) <> "1" And lsDefZichtbaarheid <> "-99999" Then
                Return "0"
            End If
        End If

        Dim lsVerplichtwerkvoorbereiding As String
        If gbModusVoorbereiding Then
            ' In preparation mode the VerplWvb key is used, otherwise VerplInv. A missing key
            ' means not mandatory.
            lsVerplichtwerkvoorbereiding = IniFileShowHide.GetString(lsSection, "VerplWvb", "0")
        Else
            lsVerplichtwerkvoorbereiding = IniFileShowHide.GetString(lsSection, "VerplInv", "0")
        End If

        Dim lscondities = IniFileShowHide.GetString(lsSection, "conditie", "")
        Dim lsConditieResult = IsconditioMet(lscondities)
        ' A failed or unparseable condition ("-1") switches the mandatory flag off. No condition
        ' ("0") or a met condition ("1") keeps the configured value. For example, conditie
        ' "opdrachtgever|A" with client "B" gives "-1" and therefore "0".
        If lsConditieResult <> "0" Then
            If lsConditieResult = "-1" Then
                lsVerplichtwerkvoorbereiding = "0"
            End If
        End If

        Return lsVerplichtwerkvoorbereiding
    End Function

    ''' <summary>
    ''' Returns False when a mandatory text value is empty after trimming and the user must correct
    ''' it. Depending on gsValidateHard, it also shows a message and moves the user to the field.
    ''' Section "99999" skips the mandatory lookup and is always checked while the status is "0".
    ''' </summary>
    Public Function ValidateControlsAlgemeenExt(lsTekst As String, lsSection As String, lsDefZichtbaarheid As String, lsLabel As Object, Optional ByRef lsTextbox As Object = Nothing, Optional ByRef lsTabPageUpper As TabControl = Nothing, Optional ByRef lsTabPage As TabPage = Nothing, Optional ByRef lsTreeviewID As String = vbNullString, Optional lstreeProject As System.Windows.Forms.TreeView = Nothing) As Boolean

        Dim llAntwoord As Boolean = True
        Dim lsVerplichtwerkvoorbereiding As String


        If lsSection = "99999" Then
            If gsValidateControlsAlgemaanStatus <> "0" Then
                Return llAntwoord
            End If
        Else
            lsVerplichtwerkvoorbereiding = BepaalVerplichtheid(lsSection, lsDefZichtbaarheid)
            If lsVerplichtwerkvoorbereiding <> "1" Then
                Return llAntwoord
            End If
        End If

        Dim lsValue = "", lsLabeltext As String
        Try
            ' A Nothing lsTekst throws here. The exception is swallowed and lsValue stays "", so
            ' it counts as empty.
            lsValue = lsTekst.ToString.Trim
        Catch ex As Exception

        End Try

        Dim llMessageSkipValidation As Boolean
        Dim lsTreeNode() As System.Windows.Forms.TreeNode
        Dim lsTreeNodeSelected As System.Windows.Forms.TreeNode

        If lsValue = "" Then
            lsLabeltext = ""
            Try
                ' lsLabel is late-bound. A control supplies its Text, and if that is empty or
                ' missing, ToString is used, which lets a plain string be passed. For example,
                ' "Omvang:" becomes "'Omvang'".
                lsLabeltext = lsLabel.text.ToString.Trim
            Catch ex As Exception

            End Try

            If lsLabeltext = "" Then
                Try
                    lsLabeltext = lsLabel.ToString.Trim
                Catch ex As Exception

                End Try
            End If
            If lsLabeltext.EndsWith(":") Then
                lsLabeltext = lsLabeltext.Substring(0, lsLabeltext.Length - 1)
            End If

            If lsLabeltext.StartsWith("'") = False Then
                lsLabeltext = "'" + lsLabeltext + "'"
            End If

            Dim lsResult As Integer

            llMessageSkipValidation = False
            ' gsValidateHard "1" and "2" only inform the user and refuse. "3" informs the user and
            ' then navigates to the field. Any other value asks a Yes/No question whose default
            ' button is No.
            If gsRALVORIAAlgemeen.gsValidateHard = "1" Then
                ' geen keuze geven meer
                lsResult = MsgBox(TEKST(2468) & " " & lsLabeltext & " " & TEKST(2469) & " '" & gsProjnaam & "' " & TEKST(2470), vbOKOnly + vbInformation, gsSoftwareNaam)
                Return False
            ElseIf gsRALVORIAAlgemeen.gsValidateHard = "2" Or gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                lsResult = MsgBox(TEKST(2804) & " " & lsLabeltext & " " & TEKST(2805), vbOKOnly + vbInformation, gsSoftwareNaam)
                If gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                    llMessageSkipValidation = True
                Else
                    Return False
                End If
            Else
                lsResult = MsgBox(TEKST(2452) & " " & lsLabeltext & " " & TEKST(2453), MsgBoxStyle.YesNo + vbQuestion + MsgBoxStyle.DefaultButton2)
                ' Yes means go and fix the field. No falls through to set the status to "1", which
                ' makes this and every later check pass until the status is "0" again.
                If lsResult = vbYes Then
                    llMessageSkipValidation = True
                End If
            End If

            If llMessageSkipValidation Then
                If IsNothing(lsTabPage) = False Then
                    Try
                        ' Switches the outer tab control to the page holding the field. An error,
                        ' such as lsTabPageUpper being Nothing, is ignored.
                        lsTabPageUpper.SelectedTab = lsTabPage
                    Catch ex As Exception

                    End Try
                End If

                If Not IsNothing(lsTreeviewID) And Not IsNothing(lstreeProject) Then
                    lsTreeNodeSelected = Nothing
                    Try
                        ' The current selection is remembered and then cleared, so it can be
                        ' restored if the searched node does not exist.
                        lsTreeNodeSelected = lstreeProject.SelectedNode
                        lstreeProject.SelectedNode = Nothing
                    Catch ex As Exception

                    End Try

                    Try
                        ' Searches the whole tree (searchAllChildren True) by node key, then
                        ' selects and scrolls to the first match.
                        lsTreeNode = lstreeProject.Nodes.Find(lsTreeviewID, True)
                        If lsTreeNode.Length > 0 Then
                            lstreeProject.SelectedNode = lsTreeNode(0)
                            lsTreeNode(0).EnsureVisible()
                        Else
                            lstreeProject.SelectedNode = lsTreeNodeSelected
                        End If
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' Late-bound focus. If lsTextbox is Nothing or lacks CanFocus, the call throws
                    ' and focusing is silently skipped.
                    If lsTextbox.canfocus = True Then
                        lsTextbox.Focus()
                    End If
                Catch ex As Exception

                End Try
                Return False
            Else
                gsValidateControlsAlgemaanStatus = "1"
            End If

        End If
        Return llAntwoord
    End Function

    ''' <summary>
    ''' Checkbox/option variant. A value counts as filled only when it is exactly "0" through "4".
    ''' Anything else, including "", triggers the same message flow as the text variant.
    ''' </summary>
    Public Function ValidateControlsAlgemeenCheckboxesExt(lsValue As String, lsSection As String, lsDefZichtbaarheid As String, lsLabel As Object, Optional ByRef lsTreeviewID As String = vbNullString, Optional ByRef lstreeProject As System.Windows.Forms.TreeView = Nothing) As Boolean

        Dim llAntwoord As Boolean = True
        Dim lsVerplichtwerkvoorbereiding As String
        Dim lsLabeltext As String

        If lsSection = "99999" Then
            If gsValidateControlsAlgemaanStatus <> "0" Then
                Return llAntwoord
            End If
        Else
            lsVerplichtwerkvoorbereiding = BepaalVerplichtheid(lsSection, lsDefZichtbaarheid)
            If lsVerplichtwerkvoorbereiding <> "1" Then
                Return llAntwoord
            End If
        End If

        Dim llFillDefaultValue, llMessageSkipValidation As Boolean
        Dim lsTreeNode() As System.Windows.Forms.TreeNode
        llFillDefaultValue = False

        If lsValue = "0" Or lsValue = "1" Or lsValue = "2" Or lsValue = "3" Or lsValue = "4" Then
            ' ok
        Else
            llFillDefaultValue = True
        End If


        If llFillDefaultValue = True Then

            lsLabeltext = ""
            Try
                lsLabeltext = lsLabel.text.ToString.Trim
            Catch ex As Exception

            End Try

            If lsLabeltext = "" Then
                Try
                    lsLabeltext = lsLabel.ToString.Trim
                Catch ex As Exception

                End Try
            End If
            If lsLabeltext.EndsWith(":") Then
                lsLabeltext = lsLabeltext.Substring(0, lsLabeltext.Length - 1)
            End If

            If lsLabeltext.StartsWith("'") = False Then
                lsLabeltext = "'" + lsLabeltext + "'"
            End If

            Dim lsResult As Integer

            llMessageSkipValidation = False
            If gsRALVORIAAlgemeen.gsValidateHard = "1" Then
                ' geen keuze geven meer
                lsResult = MsgBox(TEKST(2468) & " " & lsLabeltext & " " & TEKST(2469) & " '" & gsProjnaam & "' " & TEKST(2470), vbOKOnly + vbInformation, gsSoftwareNaam)
                Return False
            ElseIf gsRALVORIAAlgemeen.gsValidateHard = "2" Or gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                lsResult = MsgBox(TEKST(2804) & " " & lsLabeltext & " " & TEKST(2805), vbOKOnly + vbInformation, gsSoftwareNaam)
                If gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                    llMessageSkipValidation = True
                Else
                    Return False
                End If
            Else
                ' This variant uses different message texts for the Yes/No question than the text
                ' variant.
                lsResult = MsgBox(TEKST(2454) & " " & lsLabeltext & " " & TEKST(2455), MsgBoxStyle.YesNo + vbQuestion + MsgBoxStyle.DefaultButton2)
                If lsResult = vbYes Then
                    llMessageSkipValidation = True
                End If
            End If

            If llMessageSkipValidation Then
                ' Navigation here only selects the tree node. There is no tab switch or focus, and
                ' the previous selection is not restored when no node matches.
                If Not IsNothing(lsTreeviewID) And Not IsNothing(lstreeProject) Then
                    Try
                        lsTreeNode = lstreeProject.Nodes.Find(lsTreeviewID, True)
                        If lsTreeNode.Length > 0 Then
                            lstreeProject.SelectedNode = lsTreeNode(0)
                            lsTreeNode(0).EnsureVisible()
                        End If
                    Catch ex As Exception

                    End Try
                End If
                Return False
            Else
                gsValidateControlsAlgemaanStatus = "1"
            End If

        End If

        Return llAntwoord
    End Function

End Module

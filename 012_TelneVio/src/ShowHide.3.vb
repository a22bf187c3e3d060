' Lays out two data-entry forms, one for desk-research sources and one for creating samples, by
' setting fonts, required-field background colours, visibility and vertical positions of their
' controls. Each routine keeps a running top coordinate and passes it, with a field key and a
' label/control pair, to gsRALVORIAAlgemeen.SetControlsAlgemeen, then places later rows from it.
' Both read shared global state: the preparation-versus-inventory mode flag, the alternative-font
' flag and fonts, and the colour settings on gsRALVORIAAlgemeen. The required-field colour is
' resolved by identical steps in both routines, so a change to it has to be made in both places.
Partial Module ShowHide

    ''' <summary>
    ''' Runs top to bottom because each row's position is derived from the control placed just above
    ''' it, starting from cmbType and dtpDatum.
    ''' </summary>
    Public Sub SetControlsDeskresearch(ByRef lvForm As Deskresearchbronnen)

        Dim liBGColor As System.Drawing.Color

        ' The required-field colour applies only when the setting for the current mode is not
        ' "geen" (case-insensitive). In preparation mode the Werkvoorbereiding setting is used,
        ' otherwise the Inventarisatie setting.
        If (gbModusVoorbereiding And Not gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower = "geen") _
            Or (Not gbModusVoorbereiding And Not gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower = "geen") Then
            If gbModusVoorbereiding Then
                ' A fallback colour is set first. If the configured string cannot be converted to
                ' an integer, the error is swallowed by On Error Resume Next and this fallback
                ' stays.
                liBGColor = System.Drawing.Color.FromArgb(-10281)
                On Error Resume Next
                ' Re-wrapping with alpha 255 makes the configured colour fully opaque, whatever
                ' alpha the stored integer carried.
                liBGColor = System.Drawing.Color.FromArgb(255, System.Drawing.Color.FromArgb(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding))
                On Error GoTo 0
                ' This exact stored value is mapped explicitly to White.
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then liBGColor = System.Drawing.Color.White
            Else
                ' Same fallback-then-override steps as above, but driven by the inventory-mode
                ' setting.
                liBGColor = System.Drawing.Color.FromArgb(-10281)
                On Error Resume Next
                liBGColor = System.Drawing.Color.FromArgb(255, System.Drawing.Color.FromArgb(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then liBGColor = System.Drawing.Color.White
            End If
            ' Only the title and type fields get the required-field colour. When the setting is
            ' "geen", their existing BackColor is left untouched.
            lvForm.txtTitel.BackColor = liBGColor
            lvForm.cmbType.BackColor = liBGColor
        End If

        Dim liControlTop As Integer

        'Font van inventarisatie overnemen.
        If gbSetAlternativeFontInventarisatie = True And gbModusVoorbereiding = False Then
            lvForm.treeOverzicht.Font = gfFontInventarisatieTreeview
            lvForm.cmbType.Font = gfFontInventarisatie
            lvForm.txtTitel.Font = gfFontInventarisatie
            ' Worked example: cmbType.Top=10 and txtTitel.Height=24 give 10+24+2+7=43. The text
            ' box goes to 41, two pixels above its label at 43.
            liControlTop = lvForm.cmbType.Top + lvForm.txtTitel.Height + 2 + 7
            lvForm.txtTitel.Top = liControlTop - 2
            lvForm.lblTitel.Top = liControlTop
            ' Continuing the example: 41+24+7=72, so dtpDatum is placed at 70 and its label at 72.
            liControlTop = lvForm.txtTitel.Top + lvForm.txtTitel.Height + 7
            lvForm.dtpDatum.Font = gfFontInventarisatie
            lvForm.dtpDatum.Top = liControlTop - 2
            lvForm.lblOpnameDatum.Top = liControlTop
            lvForm.chkOpnemenRapport.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.optGevalideerdJa.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.optGevalideerdNee.Font = gfFontInventarisatieCheckboxesOptions
        End If

        ' Computed outside the font block, so the rows below always start 7 pixels under the date
        ' picker, whether or not it was moved.
        liControlTop = lvForm.dtpDatum.Top + lvForm.dtpDatum.Height + 7
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronLocatieOpname", "1", liControlTop, lvForm.lblLocatieOpname, lvForm.txtLocatieOpname, Nothing, Nothing, Nothing, Nothing)
        ' The report checkbox sits 8 pixels above the label row, on the same line as the location
        ' field.
        lvForm.chkOpnemenRapport.Top = liControlTop - 8
        lvForm.lblInRapportage.Top = liControlTop
        ' With the alternative font the step follows the actual label height plus 5. Otherwise a
        ' fixed 35 is used.
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            liControlTop = liControlTop + lvForm.lblTitel.Height + 5
        Else
            liControlTop = liControlTop + 35
        End If
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronJaar", "0", liControlTop, lvForm.lblJaar, lvForm.txtJaar, Nothing, Nothing, Nothing, Nothing)

        ' The four document buttons are passed in here and then positioned and hidden right after,
        ' so they always end up invisible whatever this call does with them.
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronDocument", "1", liControlTop, lvForm.lblDocument, lvForm.txtDocument, lvForm.btnTakePicture, lvForm.btnOpenDocument, lvForm.btnSelectDocument, lvForm.btnEditRALVORIAMarker)
        lvForm.btnTakePicture.Top = lvForm.txtDocument.Top - 10
        lvForm.btnOpenDocument.Top = lvForm.txtDocument.Top - 10
        lvForm.btnSelectDocument.Top = lvForm.txtDocument.Top - 10
        ' The marker button is stacked 10 above the picture button, which puts it 20 above
        ' txtDocument.
        lvForm.btnEditRALVORIAMarker.Top = lvForm.btnTakePicture.Top - 10
        lvForm.btnTakePicture.Visible = False
        lvForm.btnOpenDocument.Visible = False
        lvForm.btnSelectDocument.Visible = False
        lvForm.btnEditRALVORIAMarker.Visible = False

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronHerkomstDocument", "1", liControlTop, lvForm.lblHerkomstDocument, lvForm.txtHerkomstDocument, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronGevalideerd", "1", liControlTop, lvForm.lblGevalideerd, lvForm.pnlGevalideerd, Nothing, Nothing, Nothing, Nothing)

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronNaamGeinterviewde", "1", liControlTop, lvForm.lblNaamGeinterviewde, lvForm.txtNaamGeinterviewde, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronTelefoonGeinterviewde", "1", liControlTop, lvForm.lblTelefoonnummer, lvForm.txtTelefoonnummer, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronFunctieGeinterviewde", "1", liControlTop, lvForm.lblFunctie, lvForm.txtFunctie, Nothing, Nothing, Nothing, Nothing)

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBronBeschrijving", "1", liControlTop, lvForm.lblConclusie, lvForm.txtConclusie, Nothing, Nothing, Nothing, Nothing)
        ' Sets a minimum size for the conclusion box: a height of 100 or less becomes 200, while
        ' 101 or more is kept.
        If lvForm.txtConclusie.Height <= 100 Then lvForm.txtConclusie.Height = 200

        ' The building-history rows follow with the same running top value; the last one pairs its
        ' label with a checkbox instead of a text box.
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBouwgeschiedenisVerbouwingsjaar", "1", liControlTop, lvForm.lblbgverbouwingsjaar, lvForm.txtbgVerbouwingsJaar, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBouwgeschiedenisMogelijkeVelsavia", "1", liControlTop, lvForm.lblbgMogelijkeVelsavia, lvForm.txtbgMogelijkeVelsavia, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBouwgeschiedenisPlannen", "1", liControlTop, lvForm.lblbgPlannen, lvForm.txtbgPlannen, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBouwgeschiedenisEerdereInventarisatie", "1", liControlTop, lvForm.lblbgEerdereInventarisatie, lvForm.txtbgEerdereInventarisatie, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBouwgeschiedenisEerdereSanering", "1", liControlTop, lvForm.lblbgEerdereSanering, lvForm.txtbgEerdereSanering, Nothing, Nothing, Nothing, Nothing)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "DeskresearchBouwgeschiedenisGeenInfo", "1", liControlTop, lvForm.lblbgGeenInfo, lvForm.chkbbgGeenInfo, Nothing, Nothing, Nothing, Nothing)


    End Sub

    ''' <summary>
    ''' Row spacing here depends on whether the sample is for the NEN2991 source whose name matches
    ''' TEKST(4035). That case hides the count and type rows, skips the reference row and adds pump,
    ''' instrument, filter and flow rows.
    ''' </summary>
    Public Sub SetControlsMonsterNieuw(ByRef lvForm As MonstersAanmaken)

        ' Worked example: gap between rows is 5, or 0 when the project is NEN2991 and the source
        ' name equals TEKST(4035) ignoring case.
        Dim liStep As Integer = 5
        If gsProjectNEN2991 = "1" Then
            If frmInspectie.txtBronNaam.Text.ToLower = TEKST(4035).ToLower Then
                liStep = 0
            End If
        End If

        Dim liBGColor As System.Drawing.Color
        ' Required-field colour is resolved exactly as in SetControlsDeskresearch, but applied to
        ' the name, type and reference fields.
        If (gbModusVoorbereiding And Not gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower = "geen") _
            Or (Not gbModusVoorbereiding And Not gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower = "geen") Then
            If gbModusVoorbereiding Then
                liBGColor = System.Drawing.Color.FromArgb(-10281)
                On Error Resume Next
                liBGColor = System.Drawing.Color.FromArgb(255, System.Drawing.Color.FromArgb(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then liBGColor = System.Drawing.Color.White
            Else
                liBGColor = System.Drawing.Color.FromArgb(-10281)
                On Error Resume Next
                liBGColor = System.Drawing.Color.FromArgb(255, System.Drawing.Color.FromArgb(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then liBGColor = System.Drawing.Color.White
            End If
            lvForm.txtNaamMonster.BackColor = liBGColor
            lvForm.cmbTypeMonster.BackColor = liBGColor
            lvForm.cmbReferentieVM.BackColor = liBGColor
        End If

        ' Running top for this form; each row adds liStep after its SetControlsAlgemeen call.
        Dim liTopStep As Integer = 10

        ' Pump, instrument, filter and flow controls start hidden. Only the NEN2991
        ' matching-source branch below makes the flow controls visible again.
        lvForm.lblPompnummer.Visible = False
        lvForm.cmbPompnummer.Visible = False
        lvForm.lblInstrument.Visible = False
        lvForm.cmbInstrument.Visible = False
        lvForm.lblFiltertype.Visible = False
        lvForm.cmbFiltertype.Visible = False

        lvForm.lblEindTijdDebiet.Visible = False
        lvForm.updStartDebiet.Visible = False
        lvForm.updEindDebiet.Visible = False
        lvForm.lblStartEindDebietExt.Visible = False
        lvForm.lblStartEindDebietExt2.Visible = False

        If gsProjectNEN2991 = "1" Then
            If frmInspectie.txtBronNaam.Text.ToLower = TEKST(4035).ToLower Then
                lvForm.lblAantalAanmaken.Visible = False
                lvForm.updownAantalAanmaken.Visible = False
                lvForm.lblTypeMonster.Visible = False
                lvForm.cmbTypeMonster.Visible = False
            Else
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterToevoegenAantalAanmaken", "1", liTopStep, lvForm.lblAantalAanmaken, lvForm.updownAantalAanmaken, Nothing, Nothing, Nothing, Nothing)
                liTopStep = liTopStep + liStep

                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "XX", "YY1", liTopStep, lvForm.lblTypeMonster, lvForm.cmbTypeMonster, Nothing, Nothing, Nothing, Nothing)
                liTopStep = liTopStep + liStep
            End If
        Else
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterToevoegenAantalAanmaken", "1", liTopStep, lvForm.lblAantalAanmaken, lvForm.updownAantalAanmaken, Nothing, Nothing, Nothing, Nothing)
            liTopStep = liTopStep + liStep

            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "XX", "YY1", liTopStep, lvForm.lblTypeMonster, lvForm.cmbTypeMonster, Nothing, Nothing, Nothing, Nothing)
            liTopStep = liTopStep + liStep
        End If

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "XX", "YY1", liTopStep, lvForm.lblNaamMonsterEdit, lvForm.txtNaamMonster, Nothing, Nothing, Nothing, Nothing)
        ' The focus field is kept one pixel below the name box's top, so it moves along with that
        ' row.
        lvForm.txtFocusVeld.Top = lvForm.txtNaamMonster.Top + 1
        liTopStep = liTopStep + liStep

        ' Same test as the branches above, written inline; the reference row is skipped for the
        ' matching source.
        If Not (gsProjectNEN2991 = "1" AndAlso frmInspectie.txtBronNaam.Text.ToLower = TEKST(4035).ToLower) Then
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "XX", "YY1", liTopStep, lvForm.lblReferentieVM, lvForm.cmbReferentieVM, Nothing, Nothing, Nothing, Nothing)
            liTopStep = liTopStep + liStep
        End If

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoPlaatsomschrijving", "0", liTopStep, lvForm.lblPlaats, lvForm.cmbPlaats, Nothing, Nothing, Nothing, Nothing)
        liTopStep = liTopStep + liStep

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoMateriaal", "YY1", liTopStep, lvForm.lblMateriaal, lvForm.cmbMateriaal, Nothing, Nothing, Nothing, Nothing)
        liTopStep = liTopStep + liStep

        If gsProjectNEN2991 = "1" Then
            If frmInspectie.txtBronNaam.Text.ToLower = TEKST(4035).ToLower Then

                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoPompnummer", "0", liTopStep, lvForm.lblPompnummer, lvForm.cmbPompnummer, Nothing, Nothing, Nothing, Nothing)
                liTopStep = liTopStep + liStep

                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoInstrument", "0", liTopStep, lvForm.lblInstrument, lvForm.cmbInstrument, Nothing, Nothing, Nothing, Nothing)
                liTopStep = liTopStep + liStep

                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoFilter", "0", liTopStep, lvForm.lblFiltertype, lvForm.cmbFiltertype, Nothing, Nothing, Nothing, Nothing)

                Dim liYPos As Integer
                liYPos = liTopStep
                lvForm.lblEindTijdDebiet.Visible = True
                lvForm.updStartDebiet.Visible = True
                lvForm.updEindDebiet.Visible = True
                lvForm.lblStartEindDebietExt.Visible = True
                lvForm.lblStartEindDebietExt2.Visible = True

                ' Start-time row: labels sit at the running top and the input controls 2 pixels
                ' higher. The next row is placed by updStartDebiet's height plus 7, e.g. top 100
                ' with height 20 gives 127.
                lvForm.lblStartTijdDebiet.Top = liTopStep
                lvForm.dtpStarttijd.Top = liTopStep - 2
                lvForm.updStartDebiet.Top = liTopStep - 2
                lvForm.lblStartEindDebietExt.Top = liTopStep
                liTopStep = liTopStep + (lvForm.updStartDebiet.Height + 7)

                ' liStep is always 0 inside this branch, since the same condition set it to 0, so
                ' these additions do not change the value.
                liTopStep = liTopStep + liStep

                lvForm.lblEindTijdDebiet.Top = liTopStep
                lvForm.dtpEindtijd.Top = liTopStep - 2
                lvForm.updEindDebiet.Top = liTopStep - 2
                lvForm.lblStartEindDebietExt2.Top = liTopStep
                ' The end-time row advances by the start picker's height rather than its own,
                ' assuming the two pickers are equally tall.
                liTopStep = liTopStep + (lvForm.dtpStarttijd.Height + 7)

                liTopStep = liTopStep + liStep

                ' Only the volume labels are positioned; their visibility is not changed here.
                lvForm.lblBemonsterdVolume.Top = liTopStep
                lvForm.lblBemonsterdVolumeExt.Top = liTopStep
                liTopStep = liTopStep + (lvForm.lblBemonsterdVolumeExt.Height + 7)

                liTopStep = liTopStep + liStep
            Else
                'IS EEN MONSTER!
            End If
        End If

        ' The barcode row always comes last, at wherever the running top ended up after the
        ' optional rows.
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoBarcode", "YY1", liTopStep, lvForm.lblBarcode, lvForm.txtBarcode, Nothing, Nothing, Nothing, Nothing)

    End Sub

End Module

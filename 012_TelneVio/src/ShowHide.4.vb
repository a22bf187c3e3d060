' Lays out two data-entry forms, one for sample details and one for exclusions and restrictions,
' by showing or hiding controls and stacking them vertically. A running top position is passed
' through each step and advanced by row height plus a 7-pixel gap. Generic rows go through
' gsRALVORIAAlgemeen.SetControlsAlgemeen. Rows that need special placement, such as option groups,
' flow and volume fields and photo controls, are positioned by hand. Global mode flags decide
' which fields appear: preparation versus inventory mode, project and Enria flags, and the complex
' flag. Ini settings from IniFileShowHide and a few global strings control optional parts and
' colours.
Imports IxdeRa
Imports System.Drawing.Printing
Imports MelleRia
Imports System.Drawing.Imaging
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.Security.Cryptography
Imports System.Text
Imports RALVORIA.Asbestos
Partial Module ShowHide
#Region "FontInventarisatie"

#End Region

    ''' <summary>
    ''' Lays out the sample-detail form from top to bottom. liTop is ByRef, so the caller receives
    ''' the position just below the last row placed. In inventory mode with the alternative font,
    ''' the adhesion option buttons are resized and repositioned by hand.
    ''' </summary>
    Public Sub SetControlsMonsterEdit(ByRef lvForm As MonstersExtraInfoClass, ByRef liTop As Integer)


        With lvForm

            ' Fixed starting position for the first row; any value passed in by the caller is
            ' ignored.
            liTop = 35
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoMateriaal", "1", liTop, .lblMateriaal, .cmbMateriaalDet)
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoBarcode", "YY1", liTop, .lblBarcode, .txtBarcode)
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoPlaatsomschrijving", "0", liTop, .lblPlaats, .cmbPlaats)

            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoHechtgebondenheid", "1", liTop, .lblHechtgebonden, .pnlHechtgebondenheid)

            ' Applies only in inventory mode with the alternative font; in every other case the
            ' panel keeps its designed layout.
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                .optHechtgebondenOnbekend.Font = gfFontInventarisatieCheckboxesOptions
                .optHechtgebondenHechtgebonden.Font = gfFontInventarisatieCheckboxesOptions
                .optHechtgebondenNietHechtgebonden.Font = gfFontInventarisatieCheckboxesOptions

                ' AutoSize is switched on briefly so each option measures its natural size under
                ' the new font, then frozen at that size.
                .optHechtgebondenOnbekend.AutoSize = True
                .optHechtgebondenHechtgebonden.AutoSize = True
                .optHechtgebondenNietHechtgebonden.AutoSize = True

                ' The first option's measured height is reused for all three options and for the
                ' panel, so the row has one uniform height.
                Dim liHeight As Integer = .optHechtgebondenOnbekend.Height
                Dim liWidth As Integer = .optHechtgebondenOnbekend.Width

                .optHechtgebondenOnbekend.AutoSize = False
                .optHechtgebondenOnbekend.Height = liHeight
                .optHechtgebondenOnbekend.Width = liWidth + 0

                liWidth = .optHechtgebondenHechtgebonden.Width
                .optHechtgebondenHechtgebonden.AutoSize = False
                .optHechtgebondenHechtgebonden.Height = liHeight
                .optHechtgebondenHechtgebonden.Width = liWidth + 0
                ' Options are laid out left to right with no gap. For example, Onbekend at Left 0
                ' with width 80 and Hechtgebonden with width 100 gives Hechtgebonden Left 80 and
                ' NietHechtgebonden Left 180.
                .optHechtgebondenHechtgebonden.Left = .optHechtgebondenOnbekend.Left + .optHechtgebondenOnbekend.Width

                liWidth = .optHechtgebondenNietHechtgebonden.Width
                .optHechtgebondenNietHechtgebonden.AutoSize = False
                .optHechtgebondenNietHechtgebonden.Height = liHeight
                .optHechtgebondenNietHechtgebonden.Width = liWidth + 0
                .optHechtgebondenNietHechtgebonden.Left = .optHechtgebondenHechtgebonden.Left + .optHechtgebondenHechtgebonden.Width
                .pnlHechtgebondenheid.Height = liHeight

                ' The panel is sized to end 5 pixels past the last option. Continuing the example,
                ' a NietHechtgebonden width of 120 gives a panel width of 180 + 120 + 5 = 305.
                .pnlHechtgebondenheid.Width = .optHechtgebondenNietHechtgebonden.Left + .optHechtgebondenNietHechtgebonden.Width + 5
                ' Recomputes liTop from the panel itself, replacing whatever the preceding
                ' SetControlsAlgemeen call left it at, because the panel height has just changed.
                liTop = .pnlHechtgebondenheid.Top + (.optHechtgebondenNietHechtgebonden.Height + 7)
            End If

            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoMonsterverpakking", "1", liTop, .lblMonsterVerpakkingDet, .cmbMonsterVerpakking)

            'ShowHide debietmeting / bemonsterdvolume
            '--------------------------------------------------------------------------------------------------------------
            .lblStartTijdDebietEI.Visible = False
            ' All flow, volume and equipment controls are hidden first. The Else branch below is
            ' empty, so they stay hidden unless the air-sample case shows them.
            .dtpStarttijd.Visible = False
            .dtpEindtijd.Visible = False

            .lblBemonsterdVolume.Visible = False
            .lblBemonsterdVolumeExtEI.Visible = False

            .lblPompnummer.Visible = False
            .cmbPompnummer.Visible = False
            .lblInstrument.Visible = False
            .cmbInstrument.Visible = False
            .lblFiltertype.Visible = False
            .cmbFiltertype.Visible = False

            .lblEindTijdDebietEI.Visible = False
            .updStartDebiet.Visible = False
            .updEindDebiet.Visible = False
            .lblStartEindDebietExt.Visible = False
            .lblStartEindDebietExt2.Visible = False

            ' Shown only for NEN2991 projects when the source label reads "luchtmonster", compared
            ' case-insensitively.
            If gsProjectNEN2991 = "1" And .lblBronNaam.Text.ToLower = ("luchtmonster").ToLower Then
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoPompnummer", "0", liTop, .lblPompnummer, .cmbPompnummer)
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoInstrument", "0", liTop, .lblInstrument, .cmbInstrument)
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "MonsterInfoFilter", "0", liTop, .lblFiltertype, .cmbFiltertype)

                .lblStartTijdDebietEI.Top = liTop
                ' Input controls sit 2 pixels above their label's top, presumably to line up
                ' visually with the label text.
                .dtpStarttijd.Top = liTop - 2
                .updStartDebiet.Top = liTop - 2
                .lblStartEindDebietExt.Top = liTop

                ' Each row advances liTop by the control height plus 7 pixels, the same gap used
                ' everywhere in this module.
                liTop += .updStartDebiet.Height + 7

                .lblEindTijdDebietEI.Top = liTop
                .lblStartEindDebietExt2.Top = liTop
                .dtpEindtijd.Top = liTop - 2
                .updEindDebiet.Top = liTop - 2
                liTop += .updEindDebiet.Height + 7

                .lblEindTijdDebietEI.Visible = True
                .lblStartEindDebietExt.Visible = True
                .lblStartEindDebietExt2.Visible = True
                .updStartDebiet.Visible = True
                .updEindDebiet.Visible = True
                .lblStartTijdDebietEI.Visible = True
                .dtpStarttijd.Visible = True
                .dtpEindtijd.Visible = True

                .lblBemonsterdVolume.Top = liTop
                .lblBemonsterdVolumeExtEI.Top = liTop
                liTop += .lblBemonsterdVolumeExtEI.Height + 7

                .lblBemonsterdVolume.Visible = True
                .lblBemonsterdVolumeExtEI.Visible = True
            Else

            End If

            'Enria velden
            '--------------------------------------------------------------------------------------------------------------
            .lblEnriaLocatieInDeRuimte.Visible = False
            ' Enria fields are hidden by default and shown only when gsEnriaFlag is exactly "1".
            .txtEnriaLocatieInDeRuimte.Visible = False
            .txtEnriaRuimteVoorEenMonster.Visible = False
            .lblEnriaRuimteVoorEenMonster.Visible = False

            If gsEnriaFlag = "1" Then
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EnriaRuimteVoorMonster", "YY1", liTop, .lblEnriaRuimteVoorEenMonster, .txtEnriaRuimteVoorEenMonster)
                .lblEnriaRuimteVoorEenMonster.Visible = True
                .txtEnriaRuimteVoorEenMonster.Visible = True

                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EnriaLocatieInDeRuimte", "YY1", liTop, .lblEnriaLocatieInDeRuimte, .txtEnriaLocatieInDeRuimte)
                .lblEnriaLocatieInDeRuimte.Visible = True
                .txtEnriaLocatieInDeRuimte.Visible = True
            End If

            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoOpmerking", "1", liTop, .lblOpmerkingen, .txtOpmerkingen)

            'gegevens met behulp van gsRalvoriaAlgemeen verstopt, zet deze onzichtbaar tenzij het om gecursiveerde gegevens gaat.
            .lblAfbeelding.Visible = False
            .flowpanelFoto.Visible = False
            .btnMaakFoto.Visible = False
            .btnSelectFoto.Visible = False
            ' liTop is saved and restored around the call, so whatever it does to liTop is
            ' discarded and the photo rows are placed here by hand.
            Dim liTemp As Integer = liTop
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "ExtraMonsterInfoFoto", "YY1", liTop, .lblAfbeelding, Nothing)
            liTop = liTemp
            .lblAfbeelding.Top = liTop

            ' The photo label and both buttons are made visible regardless of the ini setting
            ' passed to the call above.
            .lblAfbeelding.Visible = True
            .btnMaakFoto.Top = liTop
            .btnSelectFoto.Top = liTop
            liTop += (.btnMaakFoto.Height + 7)
            .btnMaakFoto.Visible = True
            .btnSelectFoto.Visible = True
            .flowpanelFoto.Top = liTop
            liTop += (.flowpanelFoto.Height + 7)

            ' The office-photos checkbox can appear only when photo commitment is not disabled.
            If gsDisableCommitmentFotos <> "1" Then
                Dim liMinimumAantalFotos As Integer = 0
                If gbModusVoorbereiding = True Then
                    ' The minimum photo count key depends on mode: MonsterPhotosWvb in preparation
                    ' and MonsterPhotosInv in inventory, both defaulting to 0.
                    liMinimumAantalFotos = IniFileShowHide.GetInteger("MinimumValue", "MonsterPhotosWvb", 0)
                Else
                    liMinimumAantalFotos = IniFileShowHide.GetInteger("MinimumValue", "MonsterPhotosInv", 0)
                End If
                ' A minimum of 0, which is also the default when the key is absent, hides the
                ' checkbox; any positive minimum shows it.
                If liMinimumAantalFotos > 0 Then
                    .chkbMonsterFotosOpKantoor.Visible = True
                Else
                    .chkbMonsterFotosOpKantoor.Visible = False
                End If

                ' The checkbox shares the row of the photo buttons instead of taking a row of its
                ' own, so liTop is not advanced.
                .chkbMonsterFotosOpKantoor.Top = .btnMaakFoto.Top
            Else
                .chkbMonsterFotosOpKantoor.Visible = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' Lays out the exclusion/restriction form. It optionally tints the mandatory fields, applies
    ''' the inventory font, and toggles the "applies to" list and photo controls. liTop is local
    ''' here, so the final position is not returned.
    ''' </summary>
    Public Sub SetControlsUitsluitingenBeperkingen(ByRef lvForm As UitsluitingBeperkingAlgemeen)

        Dim lBackColor As Color
        Dim liTop, liWidth, liHeight As Integer
        ' Mandatory fields are tinted unless the colour setting for the current mode is "geen",
        ' compared case-insensitively.
        If (gbModusVoorbereiding = True And gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower <> "geen") Or (gbModusVoorbereiding = False And gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower <> "geen") Then
            If gbModusVoorbereiding = True Then
                ' Fallback colour, kept if the configured string cannot be converted by CInt; On
                ' Error Resume Next skips the failed assignment.
                lBackColor = Color.FromArgb(-10281)
                On Error Resume Next
                ' The configured integer is turned into a colour and its alpha forced to 255, so
                ' the tint is always fully opaque.
                lBackColor = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)))
                On Error GoTo 0
                ' The exact string "16777215" is mapped straight to Color.White, overriding the
                ' converted value.
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then lBackColor = Color.White
            Else
                lBackColor = Color.FromArgb(-10281)
                On Error Resume Next
                lBackColor = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then lBackColor = Color.White
            End If

            With lvForm
                .optUitsluiting.BackColor = lBackColor
                .optBeperking.BackColor = lBackColor
                .optVelsaviaVerdacht.BackColor = lBackColor
                .txtBetreft.BackColor = lBackColor
                .lstVanToepassingVoor.BackColor = lBackColor
            End With
        End If
        ' Default starting position, lower when complex because the "applies to" list then
        ' occupies space above.
        liTop = 80
        If gbComplex Then liTop = 160

        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            lvForm.treeOverzicht.Font = gfFontInventarisatieTreeview
            lvForm.optUitsluiting.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.optBeperking.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.optVelsaviaVerdacht.Font = gfFontInventarisatieCheckboxesOptions
            lvForm.txtBetreft.Font = gfFontInventarisatie
            lvForm.lstVanToepassingVoor.Font = gfFontInventarisatie

            lvForm.optUitsluiting.AutoSize = True
            lvForm.optBeperking.AutoSize = True
            lvForm.optVelsaviaVerdacht.AutoSize = True

            ' Size is measured under AutoSize before freezing, as in SetControlsMonsterEdit; the
            ' measured height is reused below.
            liWidth = lvForm.optUitsluiting.Width
            liHeight = lvForm.optUitsluiting.Height

            lvForm.optUitsluiting.AutoSize = False
            lvForm.optUitsluiting.Height = liHeight
            ' Only Uitsluiting gets 10 extra pixels. Beperking keeps AutoSize, and VelsaviaVerdacht
            ' keeps the width it measured.
            lvForm.optUitsluiting.Width = liWidth + 10

            lvForm.optVelsaviaVerdacht.AutoSize = False
            lvForm.optVelsaviaVerdacht.Height = liHeight

            lvForm.optBeperking.Left = lvForm.optUitsluiting.Left + lvForm.optUitsluiting.Width
            lvForm.optVelsaviaVerdacht.Left = lvForm.optBeperking.Left + lvForm.optBeperking.Width

            ' With the alternative font, liTop is rebuilt from the option row's actual position
            ' instead of the fixed 80 or 160.
            liTop = lvForm.optUitsluiting.Top + lvForm.optUitsluiting.Height + 7
            lvForm.txtBetreft.Top = liTop - 1
            lvForm.lblBetreft.Top = liTop
            liTop += lvForm.txtBetreft.Height + 7
            If gbComplex Then
                ' In complex mode the list is sized to four option heights plus 5. For example,
                ' options 20 pixels high give a height of 85.
                lvForm.lstVanToepassingVoor.Height = liHeight * 4 + 5
                lvForm.lstVanToepassingVoor.Top = liTop
                lvForm.lblVanToepassingVoor.Top = liTop
                lvForm.btnVanToepassingVoorSelect.Top = liTop
                lvForm.btnVanToepassingVoorDeselect.Top = liTop + lvForm.btnVanToepassingVoorSelect.Height + 5
                liTop += lvForm.lstVanToepassingVoor.Height + 7
            End If
        End If

        ' The "applies to" controls are hidden first and shown only when gbComplex is True.
        lvForm.lblVanToepassingVoor.Visible = False
        lvForm.lstVanToepassingVoor.Visible = False
        lvForm.btnVanToepassingVoorSelect.Visible = False
        lvForm.btnVanToepassingVoorDeselect.Visible = False

        If gbComplex = True Then
            lvForm.lblVanToepassingVoor.Visible = True
            lvForm.lstVanToepassingVoor.Visible = True
            lvForm.btnVanToepassingVoorSelect.Visible = True
            lvForm.btnVanToepassingVoorDeselect.Visible = True
        End If

        ' The out-of-scope option is shown unless the ini explicitly sets a value other than "1";
        ' the default is "1".
        If IniFileShowHide.GetString("UitsluitingBeperkingBuitenToepassingsGebiedOptie", "Show", "1") = "1" Then
            lvForm.optVelsaviaVerdacht.Visible = True
        Else
            lvForm.optVelsaviaVerdacht.Visible = False
        End If
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingOmschrijvingVoorkomen", "1", liTop, lvForm.lblOmschrijvingVoorkomen, lvForm.txtOmschrijvingVoorkomen)

        'Reden
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingReden", "1", liTop, lvForm.lblReden, lvForm.txtReden, lvForm.btnStandaardtekstenRedenUitsluitingen)

        'aanvullend onderzoek
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingAanvullendOnderzoek", "1", liTop, lvForm.lblNaderOnderzoek, lvForm.cmbNaderOnderzoek)

        ' Foto voor uitsluitingen/beperkingen
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
        End If

        ' As with the sample-detail photos, liTop is restored after the call so the photo rows
        ' below are placed by hand.
        Dim liTempTop As Integer = liTop

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "UitsluitingBeperkingFotoAfbeelding", "0", liTop, Nothing, Nothing)
        liTop = liTempTop

        ' Photo controls default to hidden here: the ini default is "0", unlike most settings in
        ' this module.
        If IniFileShowHide.GetString("UitsluitingBeperkingFotoAfbeelding", "Show", "0") = "1" Then
            lvForm.lblAfbeelding.Top = liTop
            lvForm.lblAfbeelding.Visible = True

            lvForm.btnMaakFotoUitslBep.Top = liTop
            lvForm.btnSelectFotoUitslBep.Top = liTop
            liTop += (lvForm.btnMaakFotoUitslBep.Height + 3)
            lvForm.btnMaakFotoUitslBep.Visible = True
            lvForm.btnSelectFotoUitslBep.Visible = True

            lvForm.flowpanelFotoUitslBep.Top = liTop
            ' The flow panel is parked at height 1 and left invisible, so it takes up no visible
            ' space until other code changes it.
            lvForm.flowpanelFotoUitslBep.Height = 1
            lvForm.flowpanelFotoUitslBep.Visible = False
        Else
            lvForm.lblAfbeelding.Visible = False
            lvForm.flowpanelFotoUitslBep.Visible = False
            lvForm.btnMaakFotoUitslBep.Visible = False
            lvForm.btnSelectFotoUitslBep.Visible = False
        End If

    End Sub

End Module

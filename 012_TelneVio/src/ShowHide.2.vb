' Lays out and styles the data-entry controls of two forms, plus one reusable label/option/panel
' row, by carrying a running vertical position liTop from row to row so that controls stack
' downward. Each form method first colours its required fields with a colour read from
' gsRALVORIAAlgemeen settings, then applies the alternative inventory fonts when not in
' preparation mode and the alternative-font flag is set. Only after that does it place rows, so
' that heights measured later reflect the new fonts. Most rows go through
' gsRALVORIAAlgemeen.SetControlsAlgemeen with liTop passed in, and later steps treat liTop as
' possibly moved by that call.
Partial Module ShowHide

    ''' <summary>
    ''' Aligns the label and panel at liTop, then advances liTop for the next row: with alternative
    ''' fonts it uses the auto-sized panel's bottom plus a 7 pixel gap, otherwise a fixed step.
    ''' </summary>
    Public Sub SetControlsLocationAndFontOptionLabelPanel(ByRef liTop As Integer, ByRef lblECOpname As Label, ByRef pnlECOpname As Panel, ByRef optECOpnameNo As RadioButton, ByRef optECOpnameYes As RadioButton, ByRef txtECOpname As TextBox, ByRef cmbECOpname As ComboBox)
        lblECOpname.Top = liTop
        pnlECOpname.Top = liTop
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            optECOpnameNo.Font = gfFontInventarisatieCheckboxesOptions
            optECOpnameYes.Font = gfFontInventarisatieCheckboxesOptions
            ' The combo box may be Nothing for rows without one; the option buttons and text box
            ' are used unchecked, so they must be supplied.
            If IsNothing(cmbECOpname) = False Then
                cmbECOpname.Font = gfFontInventarisatie
            End If
            txtECOpname.Font = gfFontInventarisatie

            ' AutoSize lets the panel grow to fit the larger option font, so the Height read below
            ' reflects that font.
            pnlECOpname.AutoSize = True
            liTop = liTop + optECOpnameNo.Height + 1
            liTop = pnlECOpname.Top + pnlECOpname.Height + 7
        Else
            ' Fixed step in the default layout, for example liTop 100 becomes 135.
            liTop += 35
        End If
    End Sub
    ''' <summary>
    ''' Colours the notes title as required, applies fonts, then stacks the document row and the
    ''' description row, stretching the description to the bottom of its tab page.
    ''' </summary>
    Public Sub SetControlsNotities(ByRef lvForm As Deskresearchbronnen)
        Dim liTop As Integer
        Dim lcolor As Drawing.Color
        ' A setting of "geen", in any letter case, turns off required-field colouring for the
        ' current mode.
        If (gbModusVoorbereiding = True And gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower() <> "geen") Or (gbModusVoorbereiding = False And gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower() <> "geen") Then
            If gbModusVoorbereiding = True Then
                lcolor = Color.FromArgb(&HFFD7D7)
                ' If the setting is not a number, CInt fails and the fallback colour assigned
                ' above is kept; rewrapping with alpha 255 makes the parsed colour opaque.
                On Error Resume Next
                lcolor = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)))
                On Error GoTo 0
                ' The exact text "16777215" is mapped to the named Color.White.
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then lcolor = Color.White
            Else
                lcolor = Color.FromArgb(&HFFD7D7)
                On Error Resume Next
                lcolor = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then lcolor = Color.White
            End If
            lvForm.txtTitel.BackColor = lcolor
        End If
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            lvForm.treeOverzicht.Font = gfFontInventarisatieTreeview
            lvForm.txtTitel.Font = gfFontInventarisatie
            ' With alternative fonts, rows follow measured heights: the date picker sits 7 pixels
            ' below the title, raised 2 pixels relative to its label.
            liTop = lvForm.txtTitel.Top + lvForm.txtTitel.Height + 7

            lvForm.dtpDatum.Font = gfFontInventarisatie
            lvForm.dtpDatum.Top = liTop - 2
            lvForm.lblOpnameDatum.Top = liTop


            liTop = lvForm.dtpDatum.Top + lvForm.dtpDatum.Height + 7
        Else
            ' Default layout starts the first managed row at a fixed 80.
            liTop = 80
        End If

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "NotitieDocument", "1", liTop, lvForm.lblDocument, lvForm.txtDocument)
        ' Centres the buttons vertically on the document box, for example Top 120 and Height 60
        ' with a button Height of 40 give 120 + 30 - 20 = 130.
        lvForm.btnTakePicture.Top = lvForm.txtDocument.Top + (Math.Round(lvForm.txtDocument.Height / 2)) - (Math.Round(lvForm.btnTakePicture.Height / 2))
        lvForm.btnSelectDocument.Top = lvForm.btnTakePicture.Top
        lvForm.btnOpenDocument.Top = lvForm.btnTakePicture.Top
        lvForm.btnEditRALVORIAMarker.Top = lvForm.btnTakePicture.Top
        ' Adds a 10 pixel gap before the description row.
        liTop += +10

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "NotitieBeschrijving", "1", liTop, lvForm.lblConclusie, lvForm.txtConclusie)
        ' The description box fills the tab page below its top, leaving a 20 pixel margin.
        lvForm.txtConclusie.Height = lvForm.tabpageInventarisatieGegevens.Height - lvForm.txtConclusie.Top - 20

    End Sub
    ''' <summary>
    ''' Colours and fonts the previous-research form, then stacks its rows, re-measuring the
    ''' Actualisatie checkbox when larger fonts may wrap its text.
    ''' </summary>
    Public Sub SetControlsEerderOnderzoek(ByRef lvForm As EerderUitgevoerdOnderzoek)
        Dim liTop As Integer
        Dim lcolor As Drawing.Color
        Dim liTopStart As Integer
        If (gbModusVoorbereiding = True And gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower() <> "geen") Or (gbModusVoorbereiding = False And gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower() <> "geen") Then
            If gbModusVoorbereiding = True Then
                lcolor = Color.FromArgb(&HFFD7D7)
                On Error Resume Next
                lcolor = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding = "16777215" Then lcolor = Color.White
            Else
                lcolor = Color.FromArgb(&HFFD7D7)
                On Error Resume Next
                lcolor = Color.FromArgb(255, Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie)))
                On Error GoTo 0
                If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "16777215" Then lcolor = Color.White
            End If
            lvForm.txtTitel.BackColor = lcolor
            lvForm.txtEerderOnderzoekRapportnummer.BackColor = lcolor
        End If
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            lvForm.treeOverzicht.Font = gfFontInventarisatieTreeview
            lvForm.txtTitel.Font = gfFontInventarisatie

            lvForm.txtEerderOnderzoekRapportnummer.Font = gfFontInventarisatie
        End If
        ' Unlike the notes form, the start position always follows the title's measured bottom, in
        ' either font mode.
        liTopStart = lvForm.txtTitel.Top + lvForm.txtTitel.Height + 7
        liTop = liTopStart
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekDoor", "1", liTop, lvForm.lblEerderOnderzoek1, lvForm.txtEerderOnderzoekDoor)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekSCA", "1", liTop, lvForm.lblEerderOnderzoek2, lvForm.txtEerderOnderzoekSCA)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekDIA", "1", liTop, lvForm.lblEerderOnderzoek3, lvForm.txtEerderOnderzoekDIA)
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekIDDIA", "1", liTop, lvForm.lblEerderOnderzoek4, lvForm.txtEerderOnderzoekIDDia)

        ' The report number row is placed by hand rather than through SetControlsAlgemeen, with
        ' the same 2 pixel raise and 7 pixel gap.
        lvForm.lblEerderOnderzoek5.Top = liTop
        lvForm.txtEerderOnderzoekRapportnummer.Top = liTop - 2
        liTop += lvForm.txtEerderOnderzoekRapportnummer.Height + 7

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekVrijgave", "1", liTop, lvForm.lblEerderOnderzoek6, lvForm.txtEerderOnderzoekVrijgave)

        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekType", "0", liTop, lvForm.lblEerderOnderzoekType, lvForm.cmbEerderOnderzoekType)

        liTop = liTop + 10
        ' The saved position shows whether the Actualisatie row took up space; only then is it
        ' re-measured.
        Dim liTopStartWithoutScrollBar As Integer = liTop
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekActualisatie", "0", liTop, lvForm.lblActualisatie, lvForm.chkActualisatie)
        If liTop <> liTopStartWithoutScrollBar And gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            liTop = liTopStartWithoutScrollBar
            Dim liWidth, liHeight As Integer
            On Error Resume Next
            ' Measures the checkbox text by putting it into a test control on frmInspectie with
            ' the options font. If that width plus 10 exceeds txtLocatieStreet's width, the
            ' checkbox gets a fixed height of two lines, for example 2 * 17 = 34. Errors here
            ' leave the defaults.
            frmInspectie.optTestFontsize.Font = gfFontInventarisatieCheckboxesOptions
            frmInspectie.optTestFontsize.Text = lvForm.chkActualisatie.Text
            liWidth = frmInspectie.optTestFontsize.Width + 10
            liHeight = frmInspectie.optTestFontsize.Height
            If liWidth > frmInspectie.txtLocatieStreet.Width Then
                lvForm.chkActualisatie.AutoSize = False
                lvForm.chkActualisatie.Height = 2 * liHeight
            End If
            On Error GoTo 0
            ' Replaces whatever advance the call made with the checkbox's actual bottom plus 7.
            liTop = lvForm.chkActualisatie.Top + lvForm.chkActualisatie.Height + 7
        End If

        ' The final-check flag and the NEN2991 project setting choose which settings are used for
        ' the results list row.
        If gsFlagEindcontrole = True Then
            gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "XX", "XX1", liTop, lvForm.lblResultatenOnderzoek, lvForm.lstResultsInventory, lvForm.btnResultsInventory)
        Else
            If gsProjectNEN2991 = "1" Then
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekResultaten", "1", liTop, lvForm.lblResultatenOnderzoek, lvForm.lstResultsInventory, lvForm.btnResultsInventory)
            Else
                gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "XX", "XX0", liTop, lvForm.lblResultatenOnderzoek, lvForm.lstResultsInventory, lvForm.btnResultsInventory)
            End If
        End If

        ' Any value other than "1" is normalised to "0" and written back, so the ini file holds an
        ' explicit value; the import button shows only for "1".
        Dim lsKnopImportApex As String = IniFileShowHide.GetString("EerderUitgevoerdOnderzoekKnopImportApex", "Show", "0")
        If lsKnopImportApex <> "1" Then
            lsKnopImportApex = "0"
        End If
        IniFileShowHide.WriteString("EerderUitgevoerdOnderzoekKnopImportApex", "Show", lsKnopImportApex)
        lvForm.tstrpImportFromApex.Visible = False
        If lsKnopImportApex = "1" Then
            lvForm.tstrpImportFromApex.Visible = True
        End If

        ' The explanation row comes last, below wherever the results row left liTop.
        gsRALVORIAAlgemeen.SetControlsAlgemeen("Show", "EerderUitgevoerdOnderzoekToelichting", "1", liTop, lvForm.lblToelichting, lvForm.txtEerderOnderzoekToelichting)
    End Sub

End Module

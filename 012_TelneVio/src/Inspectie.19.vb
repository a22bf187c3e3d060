' Fills the inspection form's question list for one chosen form. It builds the category filter,
' positions the surrounding controls and creates the columns from the form's percentage settings.
' Each question row joins the form's own data line with the first matching "16|" answer record. A
' shadow list is filled in step with the visible list, mandatory questions are coloured, and the
' default-answer button and set combobox are prepared. A menu handler turns the project's
' exposure-registration result into a message box, and shared state lives in globals such as
' gsFormulierData, goCategorieDict, giSavedHeigth and gs16Records.
Imports RALVORIA.Applications
Imports RALVORIA.Barcode
Imports RALVORIA.Asbestos
Imports RALVORIA.Reporting
Imports RALVORIA.General
Imports RALVORIA.APEX
Imports System.IO
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.GraphicsMarkerPlus


Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region "Varibialelen en Objecten"


#End Region


#Region "Form move/load/resize/clossing"


#End Region


#Region "Listview vullen"
    ''' <summary>
    ''' With redraw False the category checklist and goCategorieDict are rebuilt from the form
    ''' first. With redraw True the existing checks and dictionary are kept, so a refilter uses what
    ''' the user ticked. Columns and rows are rebuilt on every call.
    ''' </summary>
    Public Sub FillEigenFormulierLijst(ByVal liLijst As Integer, Optional ByVal redraw As Boolean = False) 'filll listview 1
        If redraw = False Then
            Dim lstCat() As String = Split(gsFormulierData(liLijst).Categorien, "|")
            goCategorieDict.Clear()
            clbCategorieen.Items.Clear()
            clbCategorieen.Tag = gsFormulierData(liLijst).UniekeCode
            ' The loop stops one short of the last split element, so a trailing "|" adds no empty
            ' entry. For example "A|B|" splits into "A", "B" and "" and adds only A and B, with
            ' keys 0 and 1.
            For i As Integer = 0 To lstCat.Length - 2
                clbCategorieen.Items.Add(lstCat(i))
                ' The key is the category's position in the list, which is what a question's field
                ' 13 holds and what the filter at the row step looks up.
                goCategorieDict.Add(i, lstCat(i))
            Next
            ' Re-applies the saved check state after the Clear above, before any row is filtered
            ' against CheckedItems.
            SetSelectedCaegorienCheckedbox(clbCategorieen, liLijst)
        End If


        ' The select/deselect buttons sit 50 px left of the list's right edge, and the checklist
        ' ends 2 px before them.
        Dim rightBorder As Integer = lstFormulier.Left + lstFormulier.Width

        btnSelectAll.Left = rightBorder - 50
        btnDeselctAll.Left = rightBorder - 50
        clbCategorieen.Width = rightBorder - 52 - clbCategorieen.Left

        ' Without categories the filter controls are hidden and the list moves up to take their
        ' place.
        If gsFormulierData(liLijst).Categorien = "" Then
            lblTonenCategorie.Visible = False
            clbCategorieen.Visible = False
            btnSelectAll.Visible = False
            btnDeselctAll.Visible = False
            lstFormulier.Top = 42
            ' giSavedHeigth -1 means the list's full height has not been captured yet, so the
            ' current height is stored once. A value of -2 leaves the height untouched in both
            ' branches.
            If giSavedHeigth = -1 Then
                giSavedHeigth = lstFormulier.Height
            ElseIf giSavedHeigth <> -2 Then
                lstFormulier.Height = giSavedHeigth
            End If
        Else
            If giSavedHeigth = -1 Then
                giSavedHeigth = lstFormulier.Height
            End If
            ' After the capture above this test passes, so the category controls are shown
            ' whenever categories exist.
            If giSavedHeigth <> -1 Then
                lblTonenCategorie.Visible = True
                clbCategorieen.Visible = True
                btnSelectAll.Visible = True
                btnDeselctAll.Visible = True
                lstFormulier.Top = 115
                ' Top 115 is 73 px below the no-category top of 42, so the height shrinks by the
                ' same 73 to keep the bottom edge fixed. For example, saved 500 gives height 427,
                ' and both layouts end at 542.
                If giSavedHeigth <> -2 Then lstFormulier.Height = giSavedHeigth - 73
            End If
        End If

        Dim c() As String
        Dim nrC As Integer
        If liLijst >= 0 Then

            Dim h As ListViewItem

            Dim i As String
            i = "-1"
            ' A failing read leaves i at "-1" and the method exits with the list unchanged. A name
            ' that is literally "-1" exits the same way.
            Try
                i = gsFormulierData(liLijst).NaamLang
            Catch ex As Exception
            End Try
            If i = "-1" Then Exit Sub

            lblFormulier.Text = TEKST(2229) & " " & i

            ReDim c(2)
            nrC = 0
            ' nrC counts the enabled columns, where each format value above 0 means shown; there
            ' are at most eight.
            If gsFormulierData(liLijst).OpmaakVraag > 0 Then nrC += 1
            If gsFormulierData(liLijst).OpmaakAanwezig > 0 Then nrC += 1
            If gsFormulierData(liLijst).OpmaakLocatie > 0 Then nrC += 1
            If gsFormulierData(liLijst).OpmaakAntwoord > 0 Then nrC += 1
            If gsFormulierData(liLijst).OpmaakNaderOnderzoek > 0 Then nrC += 1
            If gsFormulierData(liLijst).Info1 > 0 Then nrC += 1
            If gsFormulierData(liLijst).Info2 > 0 Then nrC += 1
            If gsFormulierData(liLijst).Info3 > 0 Then nrC += 1

            ' If no column is enabled, the stored form data itself is given a 40% question and a
            ' 55% answer column, so later calls see these values too.
            If nrC = 0 Then
                gsFormulierData(liLijst).OpmaakVraag = 40
                gsFormulierData(liLijst).OpmaakAntwoord = 55
                nrC = 2
            End If
            ' The cell array is sized once and reused for every row; nr indexes into it.
            ReDim c(nrC + 1)

            With lstFormulier
                .Tag = liLijst 'File nummer geselecteerd in de combobox  of aangepast bestand in scherm
                .ShowItemToolTips = True
                .View = View.Details

                ' The alternative grid font applies only outside preparation mode.
                If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                    .Font = gfFontInventarisatieGrid
                    clbCategorieen.Font = gfFontInventarisatieGrid
                End If

                ' Columns are added in this order: question, present, location, info 1-3, answer,
                ' further investigation. Each width is a percentage of the list width, so a width
                ' of 800 with OpmaakVraag 40 gives 320 px.
                .Columns.Clear()
                Dim columnwidth As Integer
                If gsFormulierData(liLijst).OpmaakVraag > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).OpmaakVraag / 100))
                    If gsFormulierData(liLijst).LabelVraag <> "" Then
                        .Columns.Add(gsFormulierData(liLijst).LabelVraag, columnwidth)
                    Else
                        .Columns.Add(TEKST(2235), columnwidth)
                    End If
                End If

                If gsFormulierData(liLijst).OpmaakAanwezig > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).OpmaakAanwezig / 100))
                    ' Present and location fall back to fixed Dutch headers instead of TEKST
                    ' entries.
                    If gsFormulierData(liLijst).lblAanwezig <> "" Then
                        .Columns.Add(gsFormulierData(liLijst).lblAanwezig, columnwidth)
                    Else
                        .Columns.Add("Aanwezig", columnwidth)
                    End If
                End If

                If gsFormulierData(liLijst).OpmaakLocatie > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).OpmaakLocatie / 100))
                    If gsFormulierData(liLijst).lblVoorkomenIn <> "" Then
                        .Columns.Add(gsFormulierData(liLijst).lblVoorkomenIn, columnwidth)
                    Else
                        .Columns.Add("Locatie", columnwidth)
                    End If
                End If

                ' The info columns have no fallback header; an empty label gives an empty header.
                If gsFormulierData(liLijst).Info1 > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).Info1 / 100))
                    .Columns.Add(gsFormulierData(liLijst).LabelInfo1, columnwidth)

                End If
                If gsFormulierData(liLijst).Info2 > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).Info2 / 100))
                    .Columns.Add(gsFormulierData(liLijst).LabelInfo2, columnwidth)
                End If
                If gsFormulierData(liLijst).Info3 > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).Info3 / 100))
                    .Columns.Add(gsFormulierData(liLijst).LabelInfo3, columnwidth)
                End If


                If gsFormulierData(liLijst).OpmaakAntwoord > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).OpmaakAntwoord / 100))
                    If gsFormulierData(liLijst).lblAntwoord <> "" Then
                        .Columns.Add(gsFormulierData(liLijst).lblAntwoord, columnwidth)
                    Else
                        .Columns.Add(TEKST(2236), columnwidth)
                    End If
                End If

                If gsFormulierData(liLijst).OpmaakNaderOnderzoek > 0 Then
                    columnwidth = CInt(.Width * (gsFormulierData(liLijst).OpmaakNaderOnderzoek / 100))
                    If gsFormulierData(liLijst).lblAanvullendOnderzoek <> "" Then
                        .Columns.Add(gsFormulierData(liLijst).lblAanvullendOnderzoek, columnwidth)
                    Else
                        .Columns.Add(TEKST(2237), columnwidth)
                    End If
                End If

                .Items.Clear()
            End With
            ' Both lists are cleared together so that the shadow list stays index-aligned with the
            ' visible rows.
            lstFormulierSchaduw.Items.Clear()


            ' Data is 1-based, from 1 to nrData.
            For iData As Integer = 1 To gsFormulierData(liLijst).nrData

                ' Clears the reused cells so a row without an answer record shows no values from
                ' the previous row.
                For si = 0 To nrC
                    c(si) = ""
                Next

                ' nr is the index of the last filled cell, so -1 means none; each enabled column
                ' advances it by one in column order.
                Dim nr As Integer = -1
                If gsFormulierData(liLijst).OpmaakVraag > 0 Then
                    i = GetField(gsFormulierData(liLijst).Data(iData), 1)
                    nr += 1
                    c(nr) = i
                End If

                If giNr16Records > 0 Then
                    For x = 1 To giNr16Records
                        ' A record matches when its second field equals the question's field 2.
                        ' The trailing "|" makes key 57 match "16|57|..." but not "16|570|...".
                        If gs16Records(x).StartsWith("16|" & GetField(gsFormulierData(liLijst).Data(iData), 2) & "|") Then
                            Dim antwoord As String
                            If gsFormulierData(liLijst).OpmaakAanwezig > 0 Then
                                ' Field 7 of the answer record maps "1" to Ja and "2" to N.v.t.;
                                ' anything else, including empty, shows Nee.
                                antwoord = GetField(gs16Records(x), 7)
                                nr += 1
                                If antwoord = "1" Then
                                    c(nr) = "Ja"
                                ElseIf antwoord = "2" Then
                                    c(nr) = "N.v.t."
                                Else
                                    c(nr) = "Nee"
                                End If
                            End If
                            If gsFormulierData(liLijst).OpmaakLocatie > 0 Then
                                ' "##" becomes a space, one leading "@" is dropped and the
                                ' remaining "@" separators become commas. For example
                                ' "@kelder@zolder" shows as "kelder, zolder".
                                antwoord = GetField(gs16Records(x), 8).Replace("##", " ")
                                If antwoord.StartsWith("@") Then antwoord = antwoord.Substring(1)
                                antwoord = antwoord.Replace("@", ", ")
                                nr += 1
                                c(nr) = antwoord
                            End If
                            If gsFormulierData(liLijst).Info1 > 0 Then
                                ' The info cells come from fields 25-27 of the form's question
                                ' line, not from the answer record.
                                i = GetField(gsFormulierData(liLijst).Data(iData), 25)
                                nr += 1
                                c(nr) = i
                            End If
                            If gsFormulierData(liLijst).Info2 > 0 Then
                                i = GetField(gsFormulierData(liLijst).Data(iData), 26)
                                nr += 1
                                c(nr) = i
                            End If
                            If gsFormulierData(liLijst).Info3 > 0 Then
                                i = GetField(gsFormulierData(liLijst).Data(iData), 27)
                                nr += 1
                                c(nr) = i
                            End If
                            If gsFormulierData(liLijst).OpmaakAntwoord > 0 Then
                                ' The answer text in field 3 gets the same "##"/"@" clean-up as
                                ' the location.
                                antwoord = GetField(gs16Records(x), 3).Replace("##", " ")
                                If antwoord.StartsWith("@") Then antwoord = antwoord.Substring(1)
                                antwoord = antwoord.Replace("@", ", ")
                                nr += 1
                                c(nr) = antwoord
                            End If
                            If gsFormulierData(liLijst).OpmaakNaderOnderzoek > 0 Then

                                antwoord = ""
                                ' A question whose field 5 is "0" always shows an empty cell here.
                                ' Otherwise field 4 of the record gives Ja for "1", Nee for "0"
                                ' and empty for any other value.
                                If GetField(gsFormulierData(liLijst).Data(iData), 5) <> "0" Then
                                    If GetField(gs16Records(x), 4) = "1" Then
                                        antwoord = "Ja"
                                    ElseIf GetField(gs16Records(x), 4) = "0" Then
                                        antwoord = "Nee"
                                    End If
                                End If
                                nr += 1
                                c(nr) = antwoord
                            End If
                            ' Only the first matching answer record is used.
                            Exit For
                        End If

                    Next
                End If
                ' nr is 0 when the question cell was written and no answer record matched. The
                ' remaining cells are then filled in column order, with the info fields still read
                ' from the form line. When the question column is hidden, nr stays -1 and this
                ' step is skipped.
                If nr = 0 Then
                    If gsFormulierData(liLijst).OpmaakAanwezig > 0 Then
                        nr += 1
                        c(nr) = ""
                    End If
                    If gsFormulierData(liLijst).OpmaakLocatie > 0 Then
                        nr += 1
                        c(nr) = ""
                    End If
                    If gsFormulierData(liLijst).Info1 > 0 Then
                        nr += 1
                        c(nr) = GetField(gsFormulierData(liLijst).Data(iData), 25)
                    End If
                    If gsFormulierData(liLijst).Info2 > 0 Then
                        nr += 1
                        c(nr) = GetField(gsFormulierData(liLijst).Data(iData), 26)
                    End If
                    If gsFormulierData(liLijst).Info3 > 0 Then
                        nr += 1
                        c(nr) = GetField(gsFormulierData(liLijst).Data(iData), 27)
                    End If
                    If gsFormulierData(liLijst).OpmaakAntwoord > 0 Then
                        nr += 1
                        c(nr) = ""
                    End If
                    If gsFormulierData(liLijst).OpmaakNaderOnderzoek > 0 Then
                        nr += 1
                        c(nr) = ""
                    End If
                End If
                h = New ListViewItem(c)

                ' Field 13 holds the question's category index as text, which is a key of
                ' goCategorieDict.
                Dim cat As String = GetField(gsFormulierData(liLijst).Data(iData), 13)

                ' Nothing checked, or a question without a category, means the row is always
                ' shown.
                If clbCategorieen.CheckedItems.Count = 0 Or String.IsNullOrEmpty(cat) = True Then
                    lstFormulier.Items.Add(h)
                    ' Each shadow entry is the raw form line for the visible row at the same
                    ' index, because both lists are only ever added to together.
                    lstFormulierSchaduw.Items.Add(gsFormulierData(liLijst).Data(iData))
                Else
                    Dim add As Boolean = False
                    For Each item In clbCategorieen.CheckedItems
                        ' The stored category text is compared with each checked item; a match
                        ' with any checked category shows the row.
                        If goCategorieDict(CInt(cat)) = item Then
                            add = True
                        End If
                    Next
                    If add Then
                        lstFormulier.Items.Add(h)
                        lstFormulierSchaduw.Items.Add(gsFormulierData(liLijst).Data(iData))
                    End If
                End If

                ' The mandatory flag is read from field 9 in preparation mode and from field 10
                ' otherwise, and "1" marks the question mandatory.
                Dim pos As Integer = -1
                If gbModusVoorbereiding Then
                    pos = 9
                Else
                    pos = 10
                End If
                i = GetField(gsFormulierData(liLijst).Data(iData), pos)
                If i = "1" Then
                    If gbModusVoorbereiding Then
                        ' The setting "geen" in any case switches highlighting off. A value that
                        ' does not convert to an integer ARGB keeps the built-in default colour.
                        If gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding.ToLower <> "geen" Then
                            Dim backclr As Color = Color.FromArgb(-10281)
                            Try
                                backclr = Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtWerkvoorbereiding))
                            Catch ex As Exception
                            End Try

                            Try
                                h.BackColor = backclr
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        If gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie.ToLower <> "geen" Then
                            Dim backclr As Color = Color.FromArgb(-10281)
                            Try
                                backclr = Color.FromArgb(CInt(gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie))
                            Catch ex As Exception
                            End Try
                            Try
                                h.BackColor = backclr
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If

            Next

            ' All three default-answer controls are hidden first, so they appear only for forms
            ' that enable the button.
            btnBeantwoordAlleVragenMetDefaultAntwoord.Visible = False
            lblBeantwoordAlleVragenMetDefaultAntwoordSets.Visible = False
            cmbBeantwoordAlleVragenMetDefaultAntwoordSets.Visible = False

            If gsFormulierData(liLijst).ToonButtonDirectInvullenDefaultAntwoorden = "1" Then
                ' When default sets exist, a small ">" button is shown and the combobox beside it
                ' chooses the set.
                If gsFormulierData(liLijst).NrDefaultSets > 0 Then
                    With btnBeantwoordAlleVragenMetDefaultAntwoord
                        .Width = 48
                        .Text = ">"
                        .Height = 48
                        .Left = lstFormulier.Left + lstFormulier.Width - .Width
                        .Top = btnBronToevoegen.Top - 6
                        .Visible = True
                    End With


                    ' Label1 word gebruikt om de breedte van de combobox te meten
                    With cmbBeantwoordAlleVragenMetDefaultAntwoordSets


                        Dim selectedItem As String = ""
                        Try
                            ' The Try keeps an empty string when nothing was selected, since
                            ' ToString on a missing SelectedItem throws.
                            selectedItem = .SelectedItem.ToString
                        Catch ex As Exception
                        End Try
                        Dim iSelect As Integer = 0

                        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                            .Font = gfFontInventarisatie
                        End If
                        ' Sharing the button's parent puts the combobox's Top and Left in the same
                        ' coordinates as the button.
                        .Parent = btnBeantwoordAlleVragenMetDefaultAntwoord.Parent

                        .Items.Clear()

                        frmHoofdmenu.Label1.Text = ""
                        frmHoofdmenu.Label1.Font = .Font

                        For j As Integer = 1 To gsFormulierData(liLijst).NrDefaultSets
                            .Items.Add(gsFormulierData(liLijst).DefaultSets(j))
                            ' The widest text is picked by character count and placed in Label1
                            ' with the combobox's font, so its width can serve as the combobox
                            ' width.
                            If gsFormulierData(liLijst).DefaultSets(j).Length > frmHoofdmenu.Label1.Text.Length Then
                                frmHoofdmenu.Label1.Text = gsFormulierData(liLijst).DefaultSets(j)
                            End If
                            ' The previous choice is found again without regard to case; j-1
                            ' converts the 1-based set number to the combobox's 0-based index.
                            If selectedItem.ToLower = gsFormulierData(liLijst).DefaultSets(j).ToLower Then
                                iSelect = j - 1
                            End If
                        Next
                        ' The combobox is centred vertically on the button. With a 48 px button
                        ' and a 24 px combobox, Top is the button's Top plus 12.
                        .Top = CInt(btnBeantwoordAlleVragenMetDefaultAntwoord.Top + (btnBeantwoordAlleVragenMetDefaultAntwoord.Height - .Height) / 2)

                        .Width = frmHoofdmenu.Label1.Width + 5
                        frmHoofdmenu.Label1.Text = ""
                        ' The combobox ends 5 px left of the button, and the measured width
                        ' includes 5 px extra.
                        .Left = btnBeantwoordAlleVragenMetDefaultAntwoord.Left - .Width - 5
                        .BringToFront()
                        ' If the previous selection is no longer in the sets, iSelect stays 0 and
                        ' the first set is selected.
                        .SelectedIndex = iSelect
                        ' Clears the text highlight that setting SelectedIndex leaves in the edit
                        ' part.
                        .SelectionStart = 0
                        .SelectionLength = 0
                        .Visible = True

                    End With

                Else
                    ' Without default sets, a wide button with a text label is shown and no
                    ' combobox appears.
                    With btnBeantwoordAlleVragenMetDefaultAntwoord
                        .Width = 243
                        .Text = TEKST(2877)
                        .Height = 48
                        .Left = lstFormulier.Left + lstFormulier.Width - .Width
                        .Top = btnBronToevoegen.Top - 6
                        .Visible = True
                    End With

                End If



            End If
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Computes the project's exposure-registration value from the 14-records and reports it to the
    ''' user.
    ''' </summary>
    Private Sub mnToonBlootstellingVoorProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnToonBlootstellingVoorProject.Click
        Dim meldingTekst As String = ""
        Dim b As String

        Dim result As String = gsRALVORIAAlgemeen.BepaalWaardeBlootstellingsregistratieProject(giNr14Records, gs14Records, NFLDS, KEYFLD, FLDS, TEKSTEN)

        ' Only results starting with "OK|" produce a message; any other result is ignored
        ' silently.
        If result.StartsWith("OK|") Then


            result = result.Substring(3)
            Select Case result
                Case "001"
                    meldingTekst = TEKST(2879)


                Case "002"
                    meldingTekst = TEKST(2880)

                    ' Result "002" also writes the BLOOTSTELLING entry to the general ini in
                    ' addition to showing its text.
                    gsRALVORIAAlgemeen.WriteIniAlgemeen("BLOOTSTELLING")

                Case Else
                    Dim iBL As Integer = 0
                    meldingTekst = ""
                    ' Each field of the result is one entry, and the first empty field ends the
                    ' list.
                    Do
                        iBL += 1
                        b = GetField(result, iBL)

                        If b = "" Then Exit Do

                        ' Within an entry, parts are separated by "#". They are turned into "|" so
                        ' GetField can read part 1, part 2 and part 3.
                        b = b.Replace("#", "|")
                        ' Part 2 "NON" gives a fixed text for the entry named in part 1. Otherwise
                        ' part 3, minus its first character, is shown with part 2 placed between
                        ' two text fragments.
                        If GetField(b, 2) = "NON" Then
                            b = TEKST(2884) & " " & (GetField(b, 1) & ":" & vbCrLf & "   - " & TEKST(2885))
                        Else
                            b = TEKST(2884) & " " & GetField(b, 1) & ":" & vbCrLf &
                            GetField(b, 3).Substring(1) & vbCrLf &
                            TEKST(2886) & " " & GetField(b, 2) & " " & TEKST(2882)
                        End If
                        ' Entries are separated by a blank line.
                        meldingTekst = meldingTekst & b & vbCrLf & vbCrLf
                    Loop
            End Select
            If meldingTekst <> "" Then MsgBox(meldingTekst, MsgBoxStyle.Information, gsSoftwareNaam)
        End If


    End Sub

#Region "Bewaren Invulscherm"

#End Region

End Class

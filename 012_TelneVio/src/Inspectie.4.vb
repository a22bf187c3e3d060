' Saves the source edited on the Inspectie form into the in-memory record arrays, after validating
' it. SaveBrongegevens checks the required fields, the inspectors, barcode uniqueness, the sample
' grid and the final-check building parts. On the first problem it selects the tab concerned,
' shows a message and returns False. If all checks pass, it finds the FLDS entry whose key type is
' "2" and whose tree index matches. It rebuilds that record as '|'-separated fields read from the
' controls and either replaces the FLDS entry or, for a complex project with an address shown,
' writes a '5|' record in gs5Records. Sample and visual-inspection data are then saved through
' SaveBronMonsters and SaveBronECVisueleInspectie, and the barcode buttons are refreshed.
Imports RALVORIA.Reporting

Imports RALVORIA.Asbestos
Imports RALVORIA.VelsaviaProjectenDatabase
Imports WinFormAnimation


Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns True once the record has been written, or False after a message for the first failed
    ''' check; all checks run before any record is changed. lsTreeIndex picks the FLDS entry by its
    ''' gsFldsTreeviewIndex value. NameChanged reports whether the name, or in a complex project the
    ''' overview code, differs from the stored record. Index5Record receives the FLDS position
    ''' written. In the complex-address branch neither ByRef argument is assigned, so both keep the
    ''' caller's values.
    ''' </summary>
    Function SaveBrongegevens(ByVal lsTreeIndex As String, ByRef NameChanged As Boolean, ByRef Index5Record As Integer) As Boolean
        Dim liField As Integer

        Dim lsMaterial As String
        Dim lsMonsterBarcode As String
        Dim lsMonsterCode As String
        Dim lsMonsterIndex As String
        Dim lsMonsterTypeIndex As String

        Dim lsString As String

        ' lsNewString first holds the '|code#type|' lookup used to find duplicate sample codes,
        ' then is cleared and reused to build the stored record.
        Dim lsNewString As String
        Dim lsNewString2 As String
        Dim lsText As String
        Dim lsSchrob As String
        Dim lsWarning As String
        Dim liPos As Integer
        Dim liMonstersInGrid As Integer
        Dim lbMonstersInGrid As Boolean
        ' Holds one entry per grid sample and per pending deletion, passed to CheckBarcodeUnique
        ' together with liNrOfMonsters.
        Dim laMonsters() As String
        Dim liNrOfMonsters As Integer
        Dim liIndex1 As Integer, liIndex2 As Integer
        Dim liIndex3 As Integer
        Dim liIndex5 As Integer
        Dim liRowIndex As Integer
        ' Position in gs5Records of the record for the shown address; stays -1 until a matching
        ' entry is found or appended.
        Dim liAddDetailsStartey As Integer


        ' The name is checked before the number, so with both empty only the name message appears.
        ' The tab is switched first, and CanFocus is still tested before Focus is called.
        If txtBronNaam.Text.Trim = "" Then
            tabBronnenSub.SelectedTab = tabpageBronAlgemeen
            If txtBronNaam.CanFocus Then
                txtBronNaam.Focus()
            End If
            MsgBox(Opstarten.TEKST(234), MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
            Return False
        ElseIf txtBronBronnummer.Text.Trim = "" Then
            tabBronnenSub.SelectedTab = tabpageBronAlgemeen
            If txtBronBronnummer.CanFocus Then
                txtBronBronnummer.Focus()
            End If
            MsgBox(Opstarten.TEKST(235), MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
            Return False
        End If

        ' 20110413
        If gbComplex = True Then
            ' In a complex project an empty overview code is filled from the name. A name longer
            ' than 15 characters gives its first liComplexOverzichtCodeLengte characters, trimmed,
            ' and a shorter name is copied whole; the code is later stored as field 69.
            If txtBronCodeOverzicht.Text.Trim = "" Then
                If txtBronNaam.Text.Length > 15 Then
                    txtBronCodeOverzicht.Text = txtBronNaam.Text.Substring(0, gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte).Trim
                Else
                    txtBronCodeOverzicht.Text = txtBronNaam.Text
                End If
            End If
        End If
        '<--- 20110413

        If PLANMODE = False Then

            '20110429
            If gbComplex = False Or (gbComplex = True And gsShowBronForAddress <> "") Then
                '<--- 20110429
                If chlbBronUitvoerendInspecteur.CheckedItems.Count = 0 Then
                    ' Outside plan mode, except for a complex project without an address selected,
                    ' the save is refused while no inspector in chlbBronUitvoerendInspecteur is
                    ' checked.
                    MsgBox(Opstarten.TEKST(3940), MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                    Return False
                End If
            End If
        End If

        '20110204
        If gbComplex = False Or (gbComplex = True And gsShowBronForAddress = "") Then
            '<--- 20110204
            lsNewString = "|"

            ' Outside the complex-address view, all the sample and final-check checks below apply.
            ' First, a '|code#type|' lookup is built from the stored 14-records of every other
            ' source; records starting with '14|' plus this source's index are skipped, ignoring
            ' case, because this source's samples come from the grid instead. Fields 4 and 3 give
            ' the code and type, and type 5 is left out, e.g. another source's record with 'M1'
            ' and '2' adds 'M1#2|'.
            If giNr14Records > 0 Then
                For liIndex1 = 1 To giNr14Records
                    If gs14Records(liIndex1).ToLower.StartsWith("14|" & lblBronIndexAlgemeen.Text.ToLower & "|") = False Then
                        lsMonsterIndex = GetField(gs14Records(liIndex1), 4)
                        lsMonsterTypeIndex = GetField(gs14Records(liIndex1), 3)
                        If lsMonsterTypeIndex <> "5" Then
                            lsNewString = lsNewString & lsMonsterIndex & "#" & lsMonsterTypeIndex & "|"
                        End If
                    End If
                Next
            End If

            lbMonstersInGrid = False
            ' With gsMonsterinvoerMethode "0" the last grid row is not counted, so 4 rows give 3
            ' samples; with any other method every row counts. lbMonstersInGrid stays False when
            ' nothing is counted, which skips both grid loops below.
            If gsMonsterinvoerMethode <> "0" Then
                If dgvBronMonsters.Rows.Count > 0 Then
                    lbMonstersInGrid = True
                    liMonstersInGrid = dgvBronMonsters.Rows.Count
                End If
            Else
                If dgvBronMonsters.Rows.Count > 1 Then
                    lbMonstersInGrid = True
                    liMonstersInGrid = dgvBronMonsters.Rows.Count - 1
                End If
            End If

            liNrOfMonsters = 0
            ' laMonsters is rebuilt 1-based with element 0 unused, and liNrOfMonsters is its entry
            ' count.
            ReDim laMonsters(liNrOfMonsters)
            If lbMonstersInGrid = True Then
                'trek de te gebruiken index14 waarde uit de cel Monsterindex14 in deze grid,
                'en de barcode uit cel barcode in deze grid
                'en zet dit als string in array
                For liRowIndex = 1 To liMonstersInGrid
                    lsMonsterBarcode = ""
                    lsMonsterIndex = ""
                    ' Each row adds 'barcode|index14|', with an empty cell giving an empty part,
                    ' e.g. barcode B7 and no index gives 'B7||'.
                    If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Index14Record.Index).Value) = False Then
                        lsMonsterIndex = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Index14Record.Index).Value.ToString
                    End If
                    If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Barcode.Index).Value) = False Then
                        lsMonsterBarcode = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Barcode.Index).Value.ToString
                    End If
                    liNrOfMonsters = liNrOfMonsters + 1
                    ReDim Preserve laMonsters(liNrOfMonsters)
                    laMonsters(liNrOfMonsters) = lsMonsterBarcode & "|" & lsMonsterIndex & "|"
                Next
            End If

            ' Samples queued in lstMonsterDelete are appended after the grid rows as
            ' 'DELETE###|index|' entries.
            If lstMonsterDelete.Items.Count > 0 Then
                For liIndex3 = 1 To lstMonsterDelete.Items.Count
                    lsMonsterIndex = lstMonsterDelete.Items(liIndex3 - 1).ToString
                    liNrOfMonsters = liNrOfMonsters + 1
                    ReDim Preserve laMonsters(liNrOfMonsters)
                    laMonsters(liNrOfMonsters) = "DELETE###|" & lsMonsterIndex & "|"
                Next
            End If



            ' The source barcode is checked only when barcodes are enabled, the text is not blank
            ' and the ini setting shows BronBarcode. lsTreeIndex is passed together with the kind
            ' SOURCE, and lsWarning is added to the message shown.
            If gsFlagBarcode = "1" Then
                If txtBronBarcode.Text.Trim <> "" Then
                    If IniFileShowHide.GetString("BronBarcode", "Show", "0") = "1" Then
                        If CheckBarcodeUnique(txtBronBarcode.Text, "SOURCE", lsTreeIndex, lsWarning, liNrOfMonsters, laMonsters) = False Then
                            ' Resume Next lets a failing tab switch or focus pass, so the message
                            ' is still shown and False returned.
                            On Error Resume Next
                            tabBronnenSub.SelectedTab = tabpageBronAlgemeen
                            If txtBronBarcode.CanFocus Then
                                txtBronBarcode.Focus()
                            End If
                            On Error GoTo 0
                            MsgBox(Opstarten.TEKST(3314) & " " & lsWarning, MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                            Return False
                        End If
                    End If
                End If
            End If

            If lbMonstersInGrid = True Then
                ' A second pass over the same rows validates each sample and extends the lookup
                ' string; the first row that fails returns False with the samples tab selected.
                For liRowIndex = 1 To liMonstersInGrid
                    lsMonsterCode = ""
                    lsMonsterTypeIndex = ""
                    lsMaterial = ""
                    lsMonsterBarcode = ""
                    If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Monstercode.Index).Value) = False Then
                        lsMonsterCode = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Monstercode.Index).Value.ToString
                    End If
                    If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Monstertype.Index).Value) = False Then
                        lsMonsterTypeIndex = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Monstertype.Index).Value.ToString
                    End If
                    If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Materiaal.Index).Value) = False Then
                        lsMaterial = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Materiaal.Index).Value.ToString
                    End If
                    If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Barcode.Index).Value) = False Then
                        lsMonsterBarcode = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Barcode.Index).Value.ToString
                    End If

                    ' Name and sample type are both required; material and barcode may be empty.
                    If lsMonsterCode = "" Or lsMonsterTypeIndex = "" Then
                        tabBronnenSub.SelectedTab = tabpageBronMonsters
                        MsgBox("Voor elk monster moet tenminste de naam en het soort monster aangegeven zijn", MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                        Return False
                    End If

                    ' | and # are refused in all four texts because they separate fields and
                    ' sub-fields in the stored records and in lookup strings such as 'code#type|'.
                    If lsMonsterCode.IndexOf("|") > -1 Or lsMonsterTypeIndex.IndexOf("|") > -1 Or lsMaterial.IndexOf("|") > -1 Or lsMonsterBarcode.IndexOf("|") > -1 Or _
                            lsMonsterCode.IndexOf("#") > -1 Or lsMonsterTypeIndex.IndexOf("#") > -1 Or lsMaterial.IndexOf("#") > -1 Or lsMonsterBarcode.IndexOf("#") > -1 Then
                        tabBronnenSub.SelectedTab = tabpageBronMonsters
                        MsgBox("In de teksten mogen geen | en # tekens worden gebruikt! Pas dit aan en probeer opnieuw", MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                        Return False

                    Else
                        'monstercheck herhaling alleen visueel monster

                        lsMonsterTypeIndex = ""
                        ' lsMonsterTypeIndex is reused here to hold the row's Index14Record value,
                        ' which is the key CheckBarcodeUnique receives with the kind SAMPLE.
                        If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Index14Record.Index).Value) = False Then
                            lsMonsterTypeIndex = dgvBronMonsters.Rows(liRowIndex - 1).Cells(Index14Record.Index).Value.ToString
                        End If

                        If lsMonsterBarcode <> "" Then
                            If CheckBarcodeUnique(lsMonsterBarcode, "SAMPLE", lsMonsterTypeIndex, lsWarning, liNrOfMonsters, laMonsters) = False Then
                                On Error Resume Next
                                tabBronnenSub.SelectedTab = tabpageBronMonsters
                                If txtBronBarcode.CanFocus Then
                                    txtBronBarcode.Focus()
                                End If
                                On Error GoTo 0
                                MsgBox(Opstarten.TEKST(3314) & " " & lsWarning, MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                                Return False
                            End If
                        End If

                        ' The type cell is known to be non-empty from the check above. Its display
                        ' text is turned into a code, and code 5 marks a visual sample.
                        lsMonsterTypeIndex = gsRALVORIAAlgemeen.TypeMonsterTekstToCode(dgvBronMonsters.Rows(liRowIndex - 1).Cells(Monstertype.Index).Value.ToString)
                        If lsMonsterTypeIndex = "5" Then
                            ' 20110511 Visueel monster
                            'Check verplicht veld referentiemonster
                            lsMonsterIndex = ""
                            ' A visual sample must name a reference sample. It is neither checked
                            ' for duplicate codes nor added to the lookup string.
                            If IsNothing(dgvBronMonsters.Rows(liRowIndex - 1).Cells(ReferentieMonster.Index).Value) = False Then
                                lsMonsterIndex = dgvBronMonsters.Rows(liRowIndex - 1).Cells(ReferentieMonster.Index).Value.ToString
                            End If
                            If lsMonsterIndex = "" Then
                                tabBronnenSub.SelectedTab = tabpageBronMonsters
                                MsgBox("Voor een 'Visueel monster' moet een Referentiemonster worden aangegeven", MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                                Return False
                            End If
                        Else
                            ' When gsValideerVisueelMonsterBijDubbeleMonstercodes is "1", a code
                            ' already in the lookup with another type is refused. Example: with
                            ' lookup '|M1#2|', a row 'm1' of type 3 finds '|m1#' but not '|m1#3|',
                            ' so the save stops, while type 2 would pass; codes are compared
                            ' ignoring case.
                            If gsValideerVisueelMonsterBijDubbeleMonstercodes = "1" Then
                                '20110912
                                'check dubbele monsteromschrijving
                                liPos = lsNewString.ToLower.IndexOf("|" & lsMonsterCode.ToLower & "#")
                                If liPos > -1 Then
                                    If lsNewString.ToLower.IndexOf("|" & lsMonsterCode.ToLower & "#" & lsMonsterTypeIndex & "|") = -1 Then
                                        MsgBox("Voor het monster '" & lsMonsterCode & "' geldt dat het vaker is gebruikt. Dit mag, maar dan alleen als Visueel monster of met het zelfde type als de al bestaande! Pas dit aan en probeer opnieuw.", MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                                        Return False
                                    End If
                                End If
                            End If
                            ' Every non-visual row is appended whether or not the duplicate check
                            ' is on, so two rows in the same grid with one code and different
                            ' types also conflict.
                            lsNewString = lsNewString & lsMonsterCode & "#" & lsMonsterTypeIndex & "|"
                        End If
                    End If
                Next
            End If


            ' Each of the twelve building parts whose Yes option is checked needs a selection in
            ' its result combo. All twelve are tested before the single message is shown.
            If gsFlagEindcontrole = True Then
                Dim lbOK As Boolean
                'EindcontrolevervangendeLocatieAnalyse-Bouwdelen
                lbOK = True
                'Bouwdeel1
                If optECBouwdeelYes1.Checked = True And cmbECBouwdeel1.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes2.Checked = True And cmbECBouwdeel2.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes3.Checked = True And cmbECBouwdeel3.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes4.Checked = True And cmbECBouwdeel4.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes5.Checked = True And cmbECBouwdeel5.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes6.Checked = True And cmbECBouwdeel6.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes7.Checked = True And cmbECBouwdeel7.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes8.Checked = True And cmbECBouwdeel8.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes9.Checked = True And cmbECBouwdeel9.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes10.Checked = True And cmbECBouwdeel10.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes11.Checked = True And cmbECBouwdeel11.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If optECBouwdeelYes12.Checked = True And cmbECBouwdeel12.SelectedIndex = -1 Then
                    lbOK = False
                End If
                If lbOK = False Then
                    tabBronnenSub.SelectedTab = tabpageBronEindcontroleLocatieBouwdeel
                    MsgBox("Voor elk aanwezige bouwdeel moet een resultaat worden aangegeven. Pas dit aan en probeer opnieuw", MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
                    Return False
                End If
            End If
        End If

        ' The checks are done at this point, and DoEvents lets the wait cursor appear before the
        ' record is rebuilt.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' Only the first FLDS entry with key type "2" and tree index lsTreeIndex is rewritten.
        ' When none matches, nothing is stored, yet True is still returned.
        For liField = 1 To NFLDS
            If KEYFLD(liField) = "2" Then
                If gsFldsTreeviewIndex(liField) = lsTreeIndex Then
                    '20110429
                    If Not (gbComplex And gsShowBronForAddress <> "") Then
                        If gsProjectNEN2991 = "1" Then
                            treeProject.SelectedNode.Text = txtBronNaam.Text & " (" & Opstarten.TEKST(4049) & " " & txtBronBronnummer.Text & ")"
                        Else
                            treeProject.SelectedNode.Text = txtBronNaam.Text & " (" & Opstarten.TEKST(252) & ": " & txtBronBronnummer.Text & ")"
                        End If
                    End If
                    '<--- 20110429

                    lsNewString = ""
                    lsNewString = lsNewString & txtBronNaam.Text & "|"
                    lsNewString = lsNewString & txtBronOmschrijving.Text & "|"
                    lsNewString = lsNewString & cmbBronHoofdgroep.Text & "|"
                    lsNewString = lsNewString & cmbBronAspekt.Text & "|"


                    lsNewString2 = ""
                    ' Checked inspectors are joined with '#' into field 5, e.g. checked names A
                    ' and B give 'A#B'.
                    If chlbBronUitvoerendInspecteur.CheckedItems.Count > 0 Then
                        For liIndex1 = 1 To chlbBronUitvoerendInspecteur.CheckedItems.Count
                            If lsNewString2 <> "" Then
                                lsNewString2 = lsNewString2 & "#"
                            End If
                            lsNewString2 = lsNewString2 & chlbBronUitvoerendInspecteur.CheckedItems(liIndex1 - 1).ToString
                        Next
                    End If
                    lsNewString = lsNewString & lsNewString2 & "|"

                    lsNewString2 = ""
                    On Error Resume Next
                    ' The date uses only the part of gsDateFormat before its first space, e.g.
                    ' 'dd-MM-yyyy HH:mm' gives 'dd-MM-yyyy'. If the format has no space, Substring
                    ' fails, Resume Next skips the line and the raw Value is stored instead.
                    lsNewString2 = Format(txtBronUitvoering.Value, gsDateFormat.Substring(0, gsDateFormat.IndexOf(" ")))
                    If lsNewString2.Trim = "" Then
                        lsNewString2 = txtBronUitvoering.Value
                    End If
                    On Error GoTo 0
                    lsNewString = lsNewString & lsNewString2 & "|"

                    lsNewString = lsNewString & txtBronHoeveelheidMateriaal.Text & "|"

                    ' Field 8 is 2 for Nee, 3 for Deels, and 1 otherwise, including when neither
                    ' option is checked.
                    If optBronInspecteerbaarNee.Checked = True Then
                        lsNewString = lsNewString & "2|"
                    Else
                        If optBronInspecteerbaarDeels.Checked = True Then
                            lsNewString = lsNewString & "3|"
                        Else
                            lsNewString = lsNewString & "1|"
                        End If
                    End If
                    lsNewString = lsNewString & cmbBronInspecteerbaarReden.Text & "|"

                    lsNewString = lsNewString & "|"

                    If optBronMeerVelsaviaVemoedJa.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        lsNewString = lsNewString & "2|"
                    End If

                    lsNewString = lsNewString & cmbBronBereikbaarheid.Text & "|"
                    lsNewString = lsNewString & cmbBronBevestiging.Text & "|"
                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & cmbBronTypeVelsavia.Text & "|"
                    lsNewString = lsNewString & cmbBronSoortVelsavia.Text & "|"
                    lsNewString = lsNewString & cmbBronOppervlakteStructuur.Text & "|"
                    lsNewString = lsNewString & cmbBronConditieOppervlakte.Text & "|"
                    lsNewString2 = ""
                    lsNewString2 = cmbBronVerwijdermethode.Text
                    ' A second removal method is added after '#' only when one is given, so a
                    ' single method is stored without a separator.
                    If cmbBronVerwijdermethode2.Text <> "" Then
                        lsNewString2 = lsNewString2 & "#" & cmbBronVerwijdermethode2.Text
                    End If
                    lsNewString = lsNewString & lsNewString2 & "|"
                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & ResolveCarigeReturns(txtBronOpmerkingen.Text) & "|"

                    ' Field 24 is 1 for bonded, 2 for not bonded and 0 when neither is chosen.
                    If optBronHechtgebondenHechtgebonden.Checked Then
                        lsNewString = lsNewString & "1|"
                    Else
                        If optBronHechtgebondenNietHechtgebonden.Checked Then
                            lsNewString = lsNewString & "2|"
                        Else
                            lsNewString = lsNewString & "0|"
                        End If
                    End If

                    ' A quantity ending in gsRALVORIAAlgemeen.CHIDigit gets a trailing "0", which
                    ' is written back to the textbox so the form shows the stored text.
                    If txtBronHoevNumHoeveelheid.Text.EndsWith(gsRALVORIAAlgemeen.CHIDigit) Then
                        txtBronHoevNumHoeveelheid.Text = txtBronHoevNumHoeveelheid.Text & "0"
                    End If

                    lsNewString = lsNewString & txtBronHoevNumHoeveelheid.Text & "|"

                    lsNewString = lsNewString & cmbBronHoevNumEenheid.Text & "|"


                    ' The count defaults to 1. Text that CInt cannot convert leaves 1 through
                    ' Resume Next, and values below 1 are raised to 1, so 'abc', '0' and '-2' all
                    ' store 1 while '4' stores 4; the result is written back to the textbox.
                    Dim liTemp As Integer = 1
                    On Error Resume Next
                    liTemp = CInt(txtBronHoevNumAantal.Text)
                    On Error GoTo 0
                    If liTemp < 1 Then
                        liTemp = 1
                    End If
                    txtBronHoevNumAantal.Text = liTemp.ToString

                    lsNewString = lsNewString & txtBronHoevNumAantal.Text & "|"

                    ' Field 28 combines both risk-class combos: '1', '2' and '3' keep their value,
                    ' '2A' becomes 4, and any other text adds nothing. The second class follows
                    ' after '#', e.g. '2A' and '1' give '4#1', and empty and '3' give '#3'.
                    Dim lsRisicoKlasse As String = ""
                    If cmbBronRisicoKlasse.Text = "1" Then
                        lsRisicoKlasse = "1"
                    Else
                        If cmbBronRisicoKlasse.Text = "2" Then
                            lsRisicoKlasse = "2"
                        Else
                            If cmbBronRisicoKlasse.Text = "3" Then
                                lsRisicoKlasse = "3"
                            Else
                                If cmbBronRisicoKlasse.Text = "2A" Then
                                    lsRisicoKlasse = "4"
                                End If
                            End If
                        End If
                    End If

                    If cmbBronRisicoKlasse2.Text = "1" Then
                        lsRisicoKlasse = lsRisicoKlasse & "#1"
                    Else
                        If cmbBronRisicoKlasse2.Text = "2" Then
                            lsRisicoKlasse = lsRisicoKlasse & "#2"
                        Else
                            If cmbBronRisicoKlasse2.Text = "3" Then
                                lsRisicoKlasse = lsRisicoKlasse & "#3"
                            Else
                                If cmbBronRisicoKlasse2.Text = "2A" Then
                                    lsRisicoKlasse = lsRisicoKlasse & "#4"
                                End If
                            End If
                        End If
                    End If
                    lsNewString = lsNewString & lsRisicoKlasse & "|"

                    lsNewString = lsNewString & "0" & "|"
                    lsNewString = lsNewString & "|"

                    lsNewString = lsNewString & cmbBronSaneringsurgentie.Text & "|"
                    lsNewString = lsNewString & ResolveCarigeReturns(txtBronSaneringsurgentieToelichting.Text) & "|"

                    lsNewString = lsNewString & "|"

                    If chkBronMeerVelsaviaVemoedAdviesTypeB.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        lsNewString = lsNewString & "0|"
                    End If

                    If chkBronInspecteerbaarAdviesTypeA.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        lsNewString = lsNewString & "0|"
                    End If

                    lsNewString = lsNewString & cmbBronMeerVelsaviaVemoedRedenNee.Text & "|"

                    ' Fields 37 to 41 hold the source's identifiers: the index label,
                    ' lsBronEnriaGebouwDeelID, lsBronBronnenID, the number and the sequence
                    ' number.
                    lsNewString = lsNewString & lblBronIndexAlgemeen.Text & "|"
                    lsNewString = lsNewString & lsBronEnriaGebouwDeelID & "|"
                    lsNewString = lsNewString & lsBronBronnenID & "|"
                    lsNewString = lsNewString & txtBronBronnummer.Text & "|"
                    lsNewString = lsNewString & lsBronBronvolgnummer & "|"

                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & "|"

                    If optBronDestructiefJa.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        lsNewString = lsNewString & "0|"
                    End If

                    lsNewString = lsNewString & ResolveCarigeReturns(txtBronDestructief.Text) & "|"

                    lsNewString = lsNewString & cmbAanpakVervolg.Text & "|"


                    lsNewString = lsNewString & cmbBronFunctie.Text & "|"

                    If chkBronTechnischeInstallatie.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        lsNewString = lsNewString & "0|"
                    End If

                    lsNewString = lsNewString & txtBronBouwjaar.Text & "|"

                    ' Field 50 is 0 only when Nee is checked and 1 otherwise.
                    If optBronAsbesthoudendNee.Checked = True Then
                        lsNewString = lsNewString & "0|"
                    Else
                        lsNewString = lsNewString & "1|"
                    End If

                    lsNewString = lsNewString & lblBronDateTimeStamp.Text & "|"

                    lsNewString = lsNewString & "|"

                    ' Field 53 is 1 or 2 for the chosen risk option and is left empty when neither
                    ' is chosen.
                    If optRisicoBinnensanering.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        If optRisicoBuitensanering.Checked = True Then
                            lsNewString = lsNewString & "2|"
                        Else
                            lsNewString = lsNewString & "|"
                        End If
                    End If

                    lsNewString = lsNewString & "0|"

                    lsNewString = lsNewString & ResolveCarigeReturns(txtMonsterRedenNietBemonsterd.Text) & "|"

                    If optPotentieelRisicovolJa.Checked = True Then
                        lsNewString = lsNewString & "1|"
                    Else
                        lsNewString = lsNewString & "0|"
                    End If

                    ' Selected measures are joined with '##' into field 57.
                    lsText = ""
                    If lstPotentieelRisicovolMaatregelen.SelectedItems.Count > 0 Then
                        For liIndex2 = 1 To lstPotentieelRisicovolMaatregelen.SelectedItems.Count
                            If lsText <> "" Then
                                lsText = lsText & "##"
                            End If
                            lsText = lsText & lstPotentieelRisicovolMaatregelen.SelectedItems(liIndex2 - 1).ToString
                        Next
                    End If
                    lsNewString = lsNewString & lsText & "|"

                    lsNewString = lsNewString & cmbBronVerdieping.Text & "|"

                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & "|"
                    lsNewString = lsNewString & "|"

                    lsNewString = lsNewString & txtBronBarcode.Text & "|"

                    'velsavia zichtbaar verlaten gebouw
                    If optBronECAllRemovedNo.Checked = True Then
                        lsText = "0"
                    Else
                        lsText = "1"
                    End If
                    lsNewString = lsNewString & lsText & "|"

                    'velsavia nog aanwezig
                    If optBronECVelsaviaLeftBehindYes.Checked = True Then
                        lsText = "1"
                    Else
                        lsText = "0"
                    End If
                    lsNewString = lsNewString & lsText & "|"

                    'remediatie nog aan de gang
                    If optBronECRemediationOKNo.Checked = True Then
                        lsText = "0"
                    Else
                        lsText = "1"
                    End If
                    lsNewString = lsNewString & lsText & "|"

                    'remediatie ogenschijnlijk in orde toelichting
                    lsNewString = lsNewString & ResolveCarigeReturns(txtBronECRemediationExplanation.Text) & "|"

                    'velsavia zichtbaarr verlaten gebouw aangelegen delen
                    If optBronECAllRemovedAangelegenDelenNo.Checked = True Then
                        lsText = "0"
                    Else
                        lsText = "1"
                    End If
                    lsNewString = lsNewString & lsText & "|"

                    'velsavia zichtbaar verlaten gebouw ondergelegen delen
                    If optBronECAllRemovedOndergelegenDelenNo.Checked = True Then
                        lsText = "0"
                    Else
                        lsText = "1"
                    End If
                    lsNewString = lsNewString & lsText & "|"

                    'codeoverzicht complexlayout
                    lsNewString = lsNewString & txtBronCodeOverzicht.Text & "|"

                    ' af te bakenen gebied
                    lsNewString = lsNewString & ResolveCarigeReturns(txtBronAfTeBakenenGebied.Text) & "|"

                    ' hoeveelheid berekenen adhv
                    lsText = (cmbBronHoeveelheidMethode.SelectedIndex + 1).ToString
                    lsNewString = lsNewString & lsText & "|"


                    ' Field 75 lies beyond the 71 fields built so far and is set by position. It
                    ' is 1 only when the photos checkbox is both visible and checked.
                    If chkbBronFotosOpKantoor.Visible = True And chkbBronFotosOpKantoor.Checked = True Then
                        SetField(lsNewString, 75, "1")
                    Else
                        SetField(lsNewString, 75, "0")
                    End If


                    ' For a complex project showing an address, the record goes to gs5Records
                    ' instead of FLDS. The entry is found by the prefix '5|' plus field 13 of the
                    ' address's 3-record plus this source's index. If no entry starts that way,
                    ' the array grows by one and the new last slot is used.
                    If gbComplex = True And gsShowBronForAddress <> "" Then
                        '20110411
                        liAddDetailsStartey = -1

                        lsSchrob = "5|" & gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) & "|" & lblBronIndexAlgemeen.Text & "|"
                        If giNr5Records > 0 Then
                            For liIndex5 = 1 To giNr5Records
                                If gs5Records(liIndex5).StartsWith(lsSchrob) Then
                                    liAddDetailsStartey = liIndex5
                                    Exit For
                                End If
                            Next
                        End If
                        If liAddDetailsStartey = -1 Then
                            giNr5Records = giNr5Records + 1
                            ReDim Preserve gs5Records(giNr5Records)
                            liAddDetailsStartey = giNr5Records
                        End If
                        ' Fields 1 and 2 are overwritten with the address key and the source
                        ' index, so the stored record begins with the same prefix the search above
                        ' matches on the next save.
                        gsRALVORIAGeneral.SetField(lsNewString, 1, gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13))
                        gsRALVORIAGeneral.SetField(lsNewString, 2, lblBronIndexAlgemeen.Text)
                        gs5Records(liAddDetailsStartey) = "5|" & lsNewString
                        '20110415
                        ComplexAddressesLoadFrom3RecordSub("CHECKBUTTONS", liAddDetailsStartey)
                        '<---- 20110415
                        '20110413--> matrixgrid is two dimensional
                        giComplexMatrixLastColumn = -1
                        giComplexMatrixLastRow = -1
                        '<--- 20110413
                        FotosOnFlowpanel.SaveBronFotos(gsShowBronForAddress, Nothing)
                        '<--- 20110411


                    Else
                        ' NameChanged is set when the stored name differs from the new one
                        ' ignoring case, e.g. 'Dak' to 'dak' is no change. When the graphics
                        ' marker object exists, the old name is removed from it and the new name
                        ' is added with '|BRON|0'.
                        NameChanged = False
                        If gsRALVORIAGeneral.GetField(FLDS(liField), 1).ToLower <> txtBronNaam.Text.ToLower Then
                            NameChanged = True
                            If IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) = False Then
                                gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionRemove = gsRALVORIAGeneral.GetField(FLDS(liField), 1)
                                gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionAdd = txtBronNaam.Text & "|BRON|0"
                            End If
                        End If
                        ' In a complex project a changed overview code in field 69 also counts as
                        ' a name change.
                        If gbComplex = True Then
                            If gsRALVORIAGeneral.GetField(FLDS(liField), 69).ToLower <> txtBronCodeOverzicht.Text.ToLower Then
                                NameChanged = True
                            End If
                        End If

                        ' Field 72 is not set from the form, so its stored value is copied into
                        ' the new record.
                        lsString = gsRALVORIAGeneral.GetField(FLDS(liField), 72)
                        gsRALVORIAGeneral.SetField(lsNewString, 72, lsString)

                        ' With the BRL flag "1" and that section shown, field 74 gets the four BRL
                        ' combo texts, each followed by '#'; otherwise field 74 is not set here.
                        If gsFlagRisicobeoordelingBRL = "1" Then
                            If IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") = "1" Then
                                lsString = cmbBronTypeVelsavia.Text & "#" & cmbBronSoortVelsavia.Text & "#" & _
                                           cmbBronOppervlakteStructuur.Text & "#" & cmbBronConditieOppervlakte.Text & "#"
                                gsRALVORIAGeneral.SetField(lsNewString, 74, lsString)
                            End If
                        End If

                        ' The rebuilt record replaces the FLDS entry, and Index5Record reports its
                        ' position to the caller.
                        FLDS(liField) = lsNewString
                        Index5Record = liField

                        FotosOnFlowpanel.SaveBronFotos(gsShowBronForAddress, Nothing)

                    End If

                    ' In both branches, samples and visual-inspection data are saved after the
                    ' record, keyed by the source index label. Exit For then stops at the first
                    ' matching entry.
                    SaveBronMonsters(lblBronIndexAlgemeen.Text)

                    SaveBronECVisueleInspectie(lblBronIndexAlgemeen.Text)

                    Exit For
                End If
            End If
        Next liField

        ' Barcode buttons are refreshed after the loop whether or not an entry matched, and then
        ' the cursor is restored.
        CheckBarcodesSamplesAndSetBarcodeButtons()
        Cursor.Current = Cursors.Default
        Application.DoEvents()
        Return True

    End Function

End Class

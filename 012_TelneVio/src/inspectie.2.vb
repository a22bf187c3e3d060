' Edits the room records of the inspection form. FillRuimtegegevens finds the key record in the
' shared FLDS array whose gsFldsTreeviewIndex entry matches a tree index, and splits its
' pipe-separated fields into the room controls. SaveRuimtegegevens validates those controls,
' rebuilds the record in the same field order and writes it back to the same slot. It then
' refreshes the tree node and the barcode buttons. btnCancel_Click discards edits by reloading the
' stored record for the selected room, source or project page. Save relies on Fill having run
' first for the same tree index, because the two private building IDs are only set there.
Imports RALVORIA.Barcode

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds fields 7 and 8 of the loaded room record, which no control shows. Save writes them
    ''' back unchanged, so reloading a different room before saving would carry that room's IDs into
    ''' this one.
    ''' </summary>
    Private lsRuimteEnriaGebouwID As String
    Private lsRuimteEnriaGebouwDeelID As String

    '_______________________________________________________________
    'Methodeomschrijving : Wijzigingen ongedaan maken en 
    '                      de opgeslagen gegevens opnieuw tonen
    '_______________________________________________________________
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Deze subroutine is noodzakelijk bij oproep van inspectie vanaf een box

        'Dit onderdeel is noodzakelijk bij een oproep van inspectie vanaf een box
        'In dat geval 'opent' men een box voor keuzeinvoer, vraagteken-button, barcode scan, etc.
        'en men wil deze actie ongedaan maken
        'b.v. inbreng van veel uitsluitingen, maar dan achteraf op 'annuleren klikken'
        'Meer dan 1 box is open bij calling tree vanuit box. Maar alle uitsluitingen markeren als deleted heeft geen zin als daarop niet geklikt is
        '... dus eerst antwoord vragen
        Dim liResponse As Integer
        ' The user must confirm first, because reloading overwrites every unsaved edit on the
        ' visible page. Answering No leaves the form as it is.
        liResponse = MsgBox(TEKST(259), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam)
        If liResponse = vbNo Then Exit Sub

        '*************************************************************************************************************************************
        If TabRuimteBronnen.Visible Then
            ' The tree index is kept in a label on the form, so the stored record of the room on
            ' screen can be found again and reloaded.
            If TabRuimteBronnen.SelectedTab Is TabPageRuimte Then
                FillRuimtegegevens(lblRuimteTreeviewIndex.Text)
                SetControlsRuimteChange(False, -1)

            End If
            ' Reloading a source uses the same approach, through the source's own tree index
            ' label.
            If TabRuimteBronnen.SelectedTab Is TabPageBronnen Then
                FillBrongegevens(lblBronTreeviewIndex.Text)
                SetControlsBronChange(False, -1)
                ' The global gbNietReageren is raised while focus is moved through each source
                ' control in turn, and lowered only after txtFocusBox takes focus. As a result, no
                ' source field keeps focus once the cancel is done.
                gbNietReageren = True
                cmbBronHoofdgroep.Focus()

                cmbBronAspekt.Focus()
                cmbBronTypeVelsavia.Focus()
                cmbBronSoortVelsavia.Focus()
                cmbBronBereikbaarheid.Focus()
                cmbBronBevestiging.Focus()

                cmbBronOppervlakteStructuur.Focus()
                cmbBronConditieOppervlakte.Focus()

                cmbBronInspecteerbaarReden.Focus()
                cmbBronMeerVelsaviaVemoedRedenNee.Focus()

                cmbBronSaneringsurgentie.Focus()
                cmbBronVerwijdermethode.Focus()
                cmbBronVerwijdermethode2.Focus()
                cmbBronRisicoKlasse.Focus()
                cmbBronRisicoKlasse2.Focus()

                cmbAanpakVervolg.Focus()

                cmbBronFunctie.Focus()
                txtBronBouwjaar.Focus()
                cmbBronVerdieping.Focus()
                txtBronHoeveelheidMateriaal.Focus()
                cmbBronHoeveelheidMethode.Focus()
                ' Focus ends on txtFocusBox, so none of the reloaded combo boxes stays selected.
                txtFocusBox.Focus()
                gbNietReageren = False
            End If
        End If
        '*************************************************************************************************************************************
        '*************************************************************************************************************************************
        If tabProjectgegevens.Visible Then
            If tabProjectgegevens.SelectedTab Is tabpageProjectidentificatie Then
                ' The project page is reloaded with an empty key and Nothing, not with a tree
                ' index.
                FillProjectgegevens("", Nothing)
                SetControlsProjectChange(False, -1)
            End If

        End If
        '*************************************************************************************************************************************
    End Sub

    ''' <summary>
    ''' Searches only the key records (KEYFLD = "1") for the one whose tree index equals
    ''' lsTreeIndex. If none matches, the controls keep their current contents.
    ''' </summary>
    Public Sub FillRuimtegegevens(ByVal lsTreeIndex As String)
        Dim lsRecord As String
        Dim lsInspDatum As String
        Dim loDatum As String
        Dim liExit As Boolean
        ' The field positions read below match the order in which SaveRuimtegegevens writes them:
        ' name first, code at 29, photos flag at 34.
        For liFlds = 1 To NFLDS
            If KEYFLD(liFlds) = "1" Then
                If gsFldsTreeviewIndex(liFlds) = lsTreeIndex Then
                    lsRecord = FLDS(liFlds)

                    gbNietReageren = True
                    ' gbNietReageren stays raised while the controls are filled, and is lowered
                    ' before the photo checkbox is set.
                    txtRuimteNaam.Text = GetField(lsRecord)
                    txtRuimteCode.Text = GetField(lsRecord, 29)

                    If gbComplex Then
                        ' In complex mode an empty code is derived from the name. With a code
                        ' length of 4, "Kelder oost" gives "Keld". "WC" is not longer than 4, so
                        ' it is copied whole and is not trimmed.
                        If txtRuimteCode.Text = "" AndAlso txtRuimteNaam.Text <> "" Then
                            If txtRuimteNaam.Text.Length > gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte Then
                                txtRuimteCode.Text = txtRuimteNaam.Text.Substring(0, gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte).Trim
                            Else
                                txtRuimteCode.Text = txtRuimteNaam.Text
                            End If
                        End If

                    End If


                    txtRuimteOmschrijving.Text = GetField(lsRecord, 2)

                    cmbRuimteUitvoerendInspecteur.Text = GetField(lsRecord, 3)
                    ' An empty inspector falls back to the default with "#" shown as ", ". For
                    ' example, "A#B" becomes "A, B".
                    If cmbRuimteUitvoerendInspecteur.Text = "" Then cmbRuimteUitvoerendInspecteur.Text = gsDefaultInspecteur.Replace("#", ", ")
                    txtRuimteBarcode.Text = GetField(lsRecord, 28)
                    lsInspDatum = GetField(lsRecord, 4)
                    If lsInspDatum <> "" Then
                        VALDATES(lsInspDatum, loDatum, liExit)

                    End If
                    ' The date picker first gets the planning start date (in preparation mode) or
                    ' the current time. It then gets loDatum when a stored date exists. Errors are
                    ' ignored, so a failed assignment keeps the earlier value.
                    On Error Resume Next
                    If gbModusVoorbereiding Then
                        txtRuimteDatumUitvoering.Value = dtpPlanningAanvang.Value
                    Else
                        txtRuimteDatumUitvoering.Value = Now
                    End If
                    If lsInspDatum <> "" Then
                        txtRuimteDatumUitvoering.Value = loDatum
                    End If
                    On Error GoTo 0

                    txtRuimteAfmetingen.Text = GetField(lsRecord, 6)


                    cmbRuimteVerdieping.Text = GetField(lsRecord, 24)

                    lblRuimteIndexAlgemeen.Text = GetField(lsRecord, 5)
                    FillUitsluitingenBeperkingenZBE(lblRuimteIndexAlgemeen.Text)
                    FotosOnFlowpanel.FillFotosRuimte()

                    txtRuimteOpmerkingen.Text = GetField(lsRecord, 22).Replace("##", vbNewLine)
                    txtRuimteVisueleWaarnemingen.Text = GetField(lsRecord, 30).Replace("##", vbNewLine)
                    optRuimteVisueleWaarnemingenPotRisicoNee.Checked = True
                    If GetField(lsRecord, 31).ToLower = "ja" Then
                        optRuimteVisueleWaarnemingenPotRisicoJa.Checked = True
                    End If
                    ' liWaarde starts at -1 so that a field that does not convert leaves -1. An
                    ' empty field is one example, because "" does not convert to Integer. Values
                    ' below zero, including that -1, are clamped to 0 before they reach the
                    ' up-down control.
                    Dim liWaarde As Integer = -1
                    On Error Resume Next
                    liWaarde = GetField(lsRecord, 32)
                    On Error GoTo 0
                    If liWaarde < 0 Then liWaarde = 0

                    updRuimteMinimumMonstersLucht.Value = liWaarde
                    liWaarde = -1
                    On Error Resume Next
                    liWaarde = GetField(lsRecord, 33)
                    On Error GoTo 0
                    If liWaarde < 0 Then liWaarde = 0
                    updRuimteMinimumMonstersKleef.Value = liWaarde


                    txtRuimteAantalruimtes.Text = GetField(lsRecord, 9)
                    txtRuimteVermoedenAanwezigheidVelsavia.Text = GetField(lsRecord, 10).Replace("##", vbNewLine)
                    txtRuimteBijzondereOmstandigheden.Text = GetField(lsRecord, 11).Replace("##", vbNewLine)

                    ' These IDs are kept only in the private fields, for Save to write back.
                    lsRuimteEnriaGebouwID = GetField(lsRecord, 7)
                    lsRuimteEnriaGebouwDeelID = GetField(lsRecord, 8)


                    lblRuimteTreeviewIndex.Text = lsTreeIndex
                    gbNietReageren = False

                    ' The handler is detached while the checkbox is set from field 34 ("1" means
                    ' checked), so loading does not run the CheckedChanged logic. It is reattached
                    ' afterwards.
                    RemoveHandler chkbRuimteFotosOpKantoor.CheckedChanged, AddressOf chkbRuimteFotosOpKantoor_CheckedChanged
                    If GetField(lsRecord, 34) = "1" Then
                        chkbRuimteFotosOpKantoor.Checked = True
                    Else
                        chkbRuimteFotosOpKantoor.Checked = False
                    End If
                    AddHandler chkbRuimteFotosOpKantoor.CheckedChanged, AddressOf chkbRuimteFotosOpKantoor_CheckedChanged
                    cmbRuimteVerdieping.SelectionLength = 0
                    Application.DoEvents()

                    ' Only the first matching key record is loaded.
                    Exit For


                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns False after showing a message when a check fails, and True after the record is
    ''' stored. NameChanged reports whether the name changed, or in complex mode the code, compared
    ''' case-insensitively with the stored record.
    ''' </summary>
    Public Function SaveRuimtegegevens(ByVal lsTreeIndex As String, ByRef NameChanged As Boolean) As Boolean
        Dim lsRecord As String
        ' NameChanged is reset on entry, so every early False return also reports no change.
        NameChanged = False

        ' An executing inspector is required only when PLANMODE is off.
        If PLANMODE = False Then   'PLANMODE
            If cmbRuimteUitvoerendInspecteur.Text.Trim = "" Then
                MsgBox(TEKST(3940), MsgBoxStyle.Information, gsSoftwareNaam)
                Return False
            End If
        End If

        If txtRuimteNaam.Text.ToLower.Trim = "" Then
            MsgBox(TEKST(232), MsgBoxStyle.Information, gsSoftwareNaam)
            Return False
        End If
        If gbComplex Then
            If txtRuimteCode.Text.Trim = "" Then
                MsgBox(TEKST(3862), MsgBoxStyle.Information, gsSoftwareNaam)
                Return False
            End If
        End If
        ' Checks uniqueness against every other key record. The entered name is trimmed and
        ' lowercased, while the stored one is only lowercased.
        For liFlds = 1 To NFLDS
            If KEYFLD(liFlds) = "1" And gsFldsTreeviewIndex(liFlds) <> lsTreeIndex Then
                ' A duplicate name rejects the save. In complex mode the same check is applied to
                ' the code in field 29.
                If txtRuimteNaam.Text.ToLower.Trim = GetField(FLDS(liFlds)).ToLower Then
                    MsgBox(TEKST(233), MsgBoxStyle.Information, gsSoftwareNaam)
                    Return False
                End If
                If gbComplex Then
                    If txtRuimteCode.Text.ToLower.Trim = GetField(FLDS(liFlds), 29).ToLower Then
                        MsgBox(TEKST(3863), MsgBoxStyle.Information, gsSoftwareNaam)
                        Return False
                    End If
                End If
            End If
        Next
        ' The barcode uniqueness check runs only when three things hold: the barcode flag is "1",
        ' a barcode was entered, and the ini setting for RuimteBarcode is "1".
        If gsFlagBarcode = "1" Then      'BARCODE
            If txtRuimteBarcode.Text.Trim <> "" Then

                If IniFileShowHide.GetString("RuimteBarcode", "Show", "0") = "1" Then
                    Dim lsBarcode As String = ""
                    ' A False result rejects the save. The message then includes lsBarcode as
                    ' filled by the call, and focus returns to the barcode box when it can take
                    ' it.
                    Dim lbError As Boolean = CheckBarcodeUnique(txtRuimteBarcode.Text, "SUBLOC", lsTreeIndex, lsBarcode)
                    If lbError = False Then
                        MsgBox(TEKST(3314) & " " & lsBarcode, MsgBoxStyle.Information, gsSoftwareNaam)
                        If txtRuimteBarcode.CanFocus Then txtRuimteBarcode.Focus()
                        Return False
                    End If
                End If
            End If
        End If


        ' The new record is built in the same field order that FillRuimtegegevens reads, and
        ' replaces only the matching key record.
        For liFlds = 1 To NFLDS
            If KEYFLD(liFlds) = "1" Then
                If gsFldsTreeviewIndex(liFlds) = lsTreeIndex Then
                    lsRecord = ""
                    lsRecord = lsRecord & txtRuimteNaam.Text & "|"
                    lsRecord = lsRecord & txtRuimteOmschrijving.Text & "|"
                    lsRecord = lsRecord & cmbRuimteUitvoerendInspecteur.Text & "|"
                    Dim lsDATE As String = ""
                    On Error Resume Next
                    ' Only the part of gsDateFormat before its first space is used. For example,
                    ' "dd-MM-yyyy HH:mm" stores "dd-MM-yyyy". If the format has no space,
                    ' Substring(0, -1) fails and the statement is skipped, which leaves lsDATE
                    ' empty.
                    lsDATE = Format(txtRuimteDatumUitvoering.Value, gsDateFormat.Substring(0, gsDateFormat.IndexOf(" ")))
                    ' An empty result falls back to the picker value converted to text.
                    If lsDATE.Trim = "" Then lsDATE = txtRuimteDatumUitvoering.Value
                    On Error GoTo 0
                    lsRecord = lsRecord & lsDATE & "|"
                    lsRecord = lsRecord & lblRuimteIndexAlgemeen.Text & "|"
                    lsRecord = lsRecord & txtRuimteAfmetingen.Text & "|"
                    lsRecord = lsRecord & lsRuimteEnriaGebouwID & "|"
                    lsRecord = lsRecord & lsRuimteEnriaGebouwDeelID & "|"
                    lsRecord = lsRecord & txtRuimteAantalruimtes.Text & "|"



                    lsRecord = lsRecord & ResolveCarigeReturns(txtRuimteVermoedenAanwezigheidVelsavia.Text) & "|"
                    lsRecord = lsRecord & ResolveCarigeReturns(txtRuimteBijzondereOmstandigheden.Text) & "|"

                    ' These nine separators leave fields 12 to 20 empty, and the next one leaves
                    ' field 21 empty. Remarks therefore land at 22, where FillRuimtegegevens reads
                    ' them.
                    lsRecord = lsRecord & "|||||||||"  '10 t/m 18
                    lsRecord = lsRecord & "|"           '19
                    lsRecord = lsRecord & ResolveCarigeReturns(txtRuimteOpmerkingen.Text) & "|"
                    lsRecord = lsRecord & "|"                                 'actie
                    lsRecord = lsRecord & cmbRuimteVerdieping.Text & "|"     'verdieping
                    lsRecord = lsRecord & "|"                                 'lfstatus
                    lsRecord = lsRecord & "|"                                 'indexbereikbare flap
                    lsRecord = lsRecord & "|"                                'indexLigginFace
                    lsRecord = lsRecord & txtRuimteBarcode.Text & "|"
                    lsRecord = lsRecord & txtRuimteCode.Text & "|"
                    lsRecord = lsRecord & ResolveCarigeReturns(txtRuimteVisueleWaarnemingen.Text) & "|"       'Remark

                    ' Field 31 is written as "Ja" or "Nee". Fill treats only "ja", in any case, as
                    ' yes.
                    If optRuimteVisueleWaarnemingenPotRisicoJa.Checked Then
                        lsRecord = lsRecord & "Ja|"
                    Else
                        lsRecord = lsRecord & "Nee|"
                    End If
                    lsRecord = lsRecord & updRuimteMinimumMonstersLucht.Value.ToString & "|"
                    lsRecord = lsRecord & updRuimteMinimumMonstersKleef.Value.ToString & "|"
                    ' A hidden checkbox stores "0" even when it is checked.
                    If chkbRuimteFotosOpKantoor.Visible And chkbRuimteFotosOpKantoor.Checked Then
                        lsRecord = lsRecord & "1|"
                    Else
                        lsRecord = lsRecord & "0|"
                    End If


                    NameChanged = False
                    ' The old name is compared with the new one before the slot is overwritten. On
                    ' a change, the graphics marker drops the old name and adds the new one tagged
                    ' "|RUIMTE|0", but only when that marker object exists.
                    If gsRALVORIAGeneral.GetField(FLDS(liFlds), 1).ToLower <> txtRuimteNaam.Text.ToLower Then
                        NameChanged = True
                        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
                            gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionRemove = gsRALVORIAGeneral.GetField(FLDS(liFlds), 1)
                            gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionAdd = txtRuimteNaam.Text & "|RUIMTE|0"
                        End If
                    End If


                    ' In complex mode a changed code also counts as a change, though it does not
                    ' touch the graphics marker.
                    If gbComplex Then
                        If gsRALVORIAGeneral.GetField(FLDS(liFlds), 29).ToLower <> txtRuimteCode.Text.ToLower Then
                            NameChanged = True
                        End If
                    End If

                    ' The record is stored before the photos are saved and the tree node is
                    ' relabelled, so the node text comes from the new record.
                    FLDS(liFlds) = lsRecord
                    FotosOnFlowpanel.SaveRuimteFotos()
                    ' The room node is looked up under N0, then N2, then N2T3, with key "N2R"
                    ' followed by the record's tree index.
                    Dim LOTreeview As System.Windows.Forms.TreeNode = treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes.Item("N2R" & gsFldsTreeviewIndex(liFlds))
                    LOTreeview.Text = GetField(FLDS(liFlds))
                    Exit For
                End If
            End If
        Next
        ' The barcode buttons are refreshed after the loop, even when no record matched.
        CheckBarcodesSamplesAndSetBarcodeButtons()
        Return True
    End Function
End Class

' Handles user events on the inspection form: additional rubrieken, the project tree, the melding
' form, photos and the many controls that mark the project as changed. The tree, the KEYFLD, FLDS
' and gsFldsTreeviewIndex arrays and the gs14Records, gs18Records and gs5Records arrays are shared
' state. Tree node names beginning "N2R" map onto rows in those arrays. A "1" row is a ruimte and
' is followed by its "2" rows for bronnen. Deleting or copying through the tree edits the row
' arrays, and then edits the 14, 18 and 5 records linked by the bron's field 37. gbNietReageren
' holds back change tracking while code moves or changes controls itself.
Imports IxdeRa
Imports RALVORIA.Asbestos
Imports RALVORIA.VelsaviaProjectenDB
Imports Tx4ole
Imports RALVORIA.Applications
Imports AxAcroPDFLib
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports RALVORIA.Email
Imports RALVORIA.Reporting
Imports GMP = RALVORIA.GraphicsMarkerPlus.DrawGraphicMarker
Imports RALVORIACommonTimesheet
Imports System.ComponentModel

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form


    '******************************************************************************************************
    '***                          EVENTS
    '******************************************************************************************************

#Region "Universal"
#Region "Eventprocedures for multiple, but on designer defined Controls"

    '******************************************************************************************************
    '***                           Procedures to direct control
    '******************************************************************************************************


    '   OPMERKING: Het voordeel van deze werkwijze is dat als een eventhandler voor een nieuwe groep bestaat, het prototype automatisch naar deze groep worden ge-kopieerd naar een nieuwe standaard eventhandler

    '******************************************************************************************************
    '***                           REMOVE/MODIFY NOT IF BOXES GOT ENTER
    '******************************************************************************************************
    '   1e GEDEELTE: Criteria van de groep. De naam en/of de naamson-dedelen waarop er een selectie uit de dt moet worden gemaakt

    'Textbox Groep
    Private Sub txtAanvullendeRubrieken_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAanvullendeRubrieken.KeyPress
        '--> code OK 2014-09-29
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then
            ' Swallows "|" and "#" so the typed value never holds those characters; the records
            ' handled in this class are "|"-separated strings.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the typed value under the rubriek named in lblAanvullenderubriekLast, in the parallel
    ''' 1-based arrays gsAanvullendeRubriek and gsAanvullendeRubriekWaarde, whose count is
    ''' giAanvullenderubrieken.
    ''' </summary>
    Private Sub txtAanvullendeRubrieken_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAanvullendeRubrieken.LostFocus

        ' only check if this rubriek was already added to project

        Dim sSelectedItem As String = If(lstAanvullendeRubrieken.SelectedItem Is Nothing, "", lstAanvullendeRubrieken.SelectedItem.ToString)
        ' Nothing is stored when no rubriek name is set or the trimmed text is empty, so clearing
        ' the box does not clear a stored value.
        If lblAanvullenderubriekLast.Text <> "" And txtAanvullendeRubrieken.Text.Trim <> "" Then

            Dim bAdd As Boolean = True
            ' Names are compared case-insensitively. The first match is updated in place, so a
            ' name is never added twice.
            If giAanvullenderubrieken > 0 Then
                For lCount As Integer = 1 To giAanvullenderubrieken
                    If gsAanvullendeRubriek(lCount).ToLower = lblAanvullenderubriekLast.Text.ToLower Then
                        ' Line breaks become "@@" so a multi-line value stays one line inside the
                        ' stored settings.
                        gsAanvullendeRubriekWaarde(lCount) = txtAanvullendeRubrieken.Text.Trim.Replace(vbCrLf, "@@")
                        bAdd = False
                        Exit For
                    End If
                Next
            End If

            ' Appends a new entry. For example, with 3 entries and no match, the count becomes 4
            ' and both arrays are grown to upper bound 4, keeping slots 1 to 3.
            If bAdd = True Then

                ' ADD this addtional rubrieken and value to projectsettings
                ' update project settings
                giAanvullenderubrieken = giAanvullenderubrieken + 1

                ' Both arrays must be grown together, or the name and value at the same index
                ' would fall out of step.
                ReDim Preserve gsAanvullendeRubriek(giAanvullenderubrieken)
                ReDim Preserve gsAanvullendeRubriekWaarde(giAanvullenderubrieken)

                gsAanvullendeRubriek(giAanvullenderubrieken) = lblAanvullenderubriekLast.Text
                gsAanvullendeRubriekWaarde(giAanvullenderubrieken) = txtAanvullendeRubrieken.Text.Trim.Replace(vbCrLf, "@@")

                ' Only the append path sets the changed flag in this method.
                lbDataGewijzigd = True
            End If
        End If
        ' Runs whether or not anything was stored.
        HideKeyboard("")
    End Sub

    ''' <summary>
    ''' gbNietReageren is True while code itself is changing controls (see
    ''' tabBronnenSub_SelectedIndexChanged), so only user edits mark the project as changed.
    ''' </summary>
    Private Sub txtAanvullendeRubrieken_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAanvullendeRubrieken.TextChanged
        '--> code OK 2014-10-01
        If gbNietReageren = False Then
            SetControlsProjectChange(True, 0)
        End If
    End Sub

#End Region

#End Region

#Region "Project"

    ''' <summary>
    ''' Deletes the selected ruimte node, its row block in the field arrays, and the 14, 18 and 5
    ''' records tied to its bronnen. It asks for confirmation first, and answering No leaves
    ''' everything unchanged.
    ''' </summary>
    Private Sub mnRuimteVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRuimteVerwijderen.Click, tstrpMnRuimteVerwijderen.Click
        '--> code OK 2014-10-01
        Dim sNodeName As String = treeProject.SelectedNode.Name

        ' Only ruimte nodes qualify: the name starts with "N2R" and holds no "B", because bron
        ' nodes carry a "B" part.
        If sNodeName.StartsWith("N2R") Then
            If sNodeName.IndexOf("B") < 0 Then
                Dim j As Integer
                Dim k As Integer

                ' The ruimte index is everything after the first "R". For example, "N2R12" gives
                ' "12", which is compared with gsFldsTreeviewIndex of "1" rows.
                Dim sRuimteIndex As String = sNodeName.Substring(sNodeName.IndexOf("R") + 1)

                If MsgBox(TEKST(261) & " (" & treeProject.SelectedNode.Text & ") " & TEKST(262), MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
                    Exit Sub
                Else
                    'delete ruimte from keyfields
                    For j = 1 To NFLDS
                        ' Only the first "1" row with this treeview index is handled, because the
                        ' loop ends with Exit For below.
                        If KEYFLD(j) = "1" And gsFldsTreeviewIndex(j) = sRuimteIndex Then
                            Dim iDeleteStart As Short = j
                            Dim iNextRow As Short = NFLDS + 1
                            Dim sSavedBronnen As String = ""

                            'search the last item in NFLDS for this ruimte, save also bronnen
                            For k = j + 1 To NFLDS
                                ' The ruimte's block ends at the first row that is not a "2" row.
                                ' iNextRow keeps NFLDS + 1 when the block runs to the end of the
                                ' array.
                                If KEYFLD(k) <> "2" Then
                                    iNextRow = k
                                    Exit For
                                Else
                                    ' Collects field 37 of each bron row as a "|"-terminated list,
                                    ' for example "7|9|". These indexes link the bron to its 14
                                    ' and 5 records after its rows are gone.
                                    sSavedBronnen = sSavedBronnen & GetField(FLDS(k), 37) & "|"
                                End If
                            Next

                            Dim iOffset As Short = -1
                            'Verplaatsen vanaf BM
                            If iNextRow > NFLDS Then
                                ' When the block is the last one, truncating the count removes it
                                ' without moving anything.
                                NFLDS = iDeleteStart - 1
                            Else
                                ' Shifts the rows after the room's block down over it. Example:
                                ' NFLDS is 10, the room is at 4 and its bronnen are at 5 and 6, so
                                ' iNextRow is 7. Rows 7 to 10 move to 4 to 7 and NFLDS becomes 7. Slots
                                ' past the new NFLDS keep their old contents.
                                For k = iDeleteStart To NFLDS
                                    iOffset = iOffset + 1
                                    KEYFLD(k) = KEYFLD(iNextRow + iOffset)
                                    FLDS(k) = FLDS(iNextRow + iOffset)
                                    gsFldsTreeviewIndex(k) = gsFldsTreeviewIndex(iNextRow + iOffset)

                                    If iNextRow + iOffset = NFLDS Then
                                        NFLDS = k
                                        Exit For
                                    End If
                                Next
                            End If
                            ' The record cleanup runs only if the ruimte had bron rows.
                            If sSavedBronnen <> "" Then
                                'delete 14 en 18 records
                                Dim sBronObjectEigenschapObjectIndex As String = ""
                                Dim sBronObjectEigenschapRuimteIndex As String = ""
                                Dim bNieuweIndexes As Boolean = False
                                Dim i As Short = 0
                                ' Walks the saved list one index at a time. The trailing "|"
                                ' leaves an empty field after the last index, which ends the loop.
                                ' With "7|9|", passes 1 and 2 give "7" and "9", and pass 3 gives
                                ' "" and exits.
                                Do
                                    i = i + 1
                                    sBronObjectEigenschapObjectIndex = GetField(sSavedBronnen, i)
                                    If sBronObjectEigenschapObjectIndex = "" Then
                                        Exit Do
                                    End If

                                    'Search relative 14 en 18 records and change index
                                    If giNr14Records > 0 Then
                                        ' A 14 record belongs to the bron when its text starts
                                        ' with "14|<index>|". Field 19 of that record is the key
                                        ' of the 18 records that must go with it.
                                        For l As Integer = 1 To giNr14Records
                                            If gs14Records(l).StartsWith("14|" & sBronObjectEigenschapObjectIndex & "|") Then
                                                sBronObjectEigenschapRuimteIndex = GetField(gs14Records(l), 19)
                                                If giNr18Records > 0 Then
                                                    For lR18 As Integer = 1 To giNr18Records
                                                        If gs18Records(lR18).StartsWith("18|" & sBronObjectEigenschapRuimteIndex & "|") Then
                                                            ' Records are blanked rather than removed, so the
                                                            ' counts stay the same until
                                                            ' Maak14En18RecordopnieuwOp runs.
                                                            gs18Records(lR18) = ""
                                                            bNieuweIndexes = True
                                                        End If
                                                    Next
                                                End If
                                                ' The 14 record is cleared only after its 18
                                                ' records, because field 19 is read from it first.
                                                gs14Records(l) = ""
                                                bNieuweIndexes = True
                                            End If
                                        Next
                                    End If
                                    'Delete 5 records
                                    Dim lCount As Integer = 0
                                    ' Declared inside the Do loop, so each saved bron index starts
                                    ' with an empty buffer.
                                    Dim sNewRecord2(-1) As String
                                    If gbComplex Then
                                        If giNr5Records > 0 Then
                                            For lAdd As Integer = 1 To giNr5Records
                                                ' In complex projects, keeps only the 5 records
                                                ' whose field 3 differs from the bron index. For
                                                ' example, 5 records with 2 matches leave 3 in the
                                                ' buffer.
                                                If gsRALVORIAGeneral.GetField(gs5Records(lAdd), 3) <> sBronObjectEigenschapObjectIndex Then
                                                    lCount = lCount + 1
                                                    ReDim Preserve sNewRecord2(lCount)
                                                    sNewRecord2(lCount) = gs5Records(lAdd)
                                                End If
                                            Next lAdd
                                            ' The array is reset to upper bound 0 and refilled
                                            ' from index 1, so gs5Records stays 1-based and
                                            ' giNr5Records equals the kept count.
                                            giNr5Records = 0
                                            ReDim gs5Records(giNr5Records)
                                            If lCount > 0 Then
                                                For k = 1 To lCount
                                                    giNr5Records = giNr5Records + 1
                                                    ReDim Preserve gs5Records(giNr5Records)
                                                    gs5Records(giNr5Records) = sNewRecord2(k)
                                                Next
                                            End If
                                        End If
                                    End If
                                Loop
                                ' Runs only when at least one 14 or 18 record was blanked.
                                If bNieuweIndexes Then
                                    Maak14En18RecordopnieuwOp()
                                End If
                            End If

                            ' Runs after the rows have changed, so it works from the reduced field
                            ' arrays.
                            WerkUitvoerendInspecteursBij()
                            Exit For
                        End If
                    Next
                    ' The tree node is removed even when no matching "1" row was found.
                    treeProject.SelectedNode.Remove()

                    If gbComplex Then
                        'reregister locatie_gebouw_id
                        ComplexAddressesLoadFrom3RecordSub("ADDNEWBRON", -1)
                    End If

                End If
            End If
        End If
        ' Also runs when the selected node was not a ruimte. Only the No answer leaves before this
        ' point.
        CheckBarcodesSamplesAndSetBarcodeButtons()
        lbDataGewijzigd = True
    End Sub

    ''' <summary>
    ''' Deletes one bron node and its single "2" row, after clearing the 14, 18 and 5 records linked
    ''' through the row's field 37. It asks for confirmation first.
    ''' </summary>
    Private Sub mnObjectVerwijder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnObjectVerwijder.Click, tstrpMnObjectDelete.Click
        '--> code OK 2014-10-01
        Dim sNodeName As String = treeProject.SelectedNode.Name

        If sNodeName.StartsWith("N2R") Then
            If sNodeName.IndexOf("B") >= 0 Then
                Dim j As Integer
                Dim k As Integer
                ' The bron index is the text after "B". For example, "N2R3B5" gives "5", which is
                ' matched against gsFldsTreeviewIndex of "2" rows.
                Dim sBronObjectIndex As String = sNodeName.Substring(sNodeName.IndexOf("B") + 1)

                If MsgBox(TEKST(263) & " (" & treeProject.SelectedNode.Text & ") " & TEKST(264), MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
                    Exit Sub
                Else

                    'delete object
                    For j = 1 To NFLDS
                        If KEYFLD(j) = "2" And gsFldsTreeviewIndex(j) = sBronObjectIndex Then
                            ' Field 37 is read before the row shift below overwrites row j.
                            Dim sBronObjectObjectIndex As String = GetField(FLDS(j), 37)

                            'As well delete possible eigenschap
                            Dim sBronObjectEigenschapRuimteIndex As String = ""
                            Dim bNieuweIndexes As Boolean = False

                            'Search relative 14 en 18 records and change index
                            If giNr14Records > 0 Then
                                For l As Integer = 1 To giNr14Records
                                    If gs14Records(l).StartsWith("14|" & sBronObjectObjectIndex & "|") Then
                                        sBronObjectEigenschapRuimteIndex = GetField(gs14Records(l), 19)
                                        If giNr18Records > 0 Then
                                            For lR18 As Integer = 1 To giNr18Records
                                                If gs18Records(lR18).StartsWith("18|" & sBronObjectEigenschapRuimteIndex & "|") Then
                                                    gs18Records(lR18) = ""
                                                    bNieuweIndexes = True
                                                End If
                                            Next
                                        End If
                                        gs14Records(l) = ""
                                        bNieuweIndexes = True
                                    End If
                                Next
                            End If
                            ' Runs only when at least one record was blanked.
                            If bNieuweIndexes Then
                                Maak14En18RecordopnieuwOp()
                            End If
                            'Also delete for 5 record
                            If gbComplex Then
                                If giNr5Records > 0 Then
                                    ' Same filter-and-rebuild as in ruimte deletion: 5 records
                                    ' whose field 3 equals the bron's object index are dropped and
                                    ' the rest are renumbered from 1.
                                    Dim lCount As Integer = 0
                                    Dim sNewRecord2(-1) As String
                                    For lR2 As Integer = 1 To giNr5Records
                                        If gsRALVORIAGeneral.GetField(gs5Records(lR2), 3) <> sBronObjectObjectIndex Then
                                            lCount = lCount + 1
                                            ReDim Preserve sNewRecord2(lCount)
                                            sNewRecord2(lCount) = gs5Records(lR2)
                                        End If
                                    Next
                                    giNr5Records = 0
                                    ReDim gs5Records(giNr5Records)
                                    If lCount > 0 Then
                                        For k = 1 To lCount
                                            giNr5Records = giNr5Records + 1
                                            ReDim Preserve gs5Records(giNr5Records)
                                            gs5Records(giNr5Records) = sNewRecord2(k)
                                        Next
                                    End If
                                End If
                            End If

                            ' Delete KEYFLDS en FLDS

                            Dim iDeleteStart As Short = j

                            ' Deleting the last row only needs the count lowered.
                            If iDeleteStart = NFLDS Then
                                NFLDS = NFLDS - 1
                            Else
                                ' Moves every later row up one slot. For example, with NFLDS 10
                                ' and the row at 4, rows 5 to 10 move to 4 to 9; when k reaches 9,
                                ' k + 1 equals 10 and NFLDS becomes 9.
                                For k = iDeleteStart To NFLDS
                                    KEYFLD(k) = KEYFLD(k + 1)
                                    FLDS(k) = FLDS(k + 1)
                                    gsFldsTreeviewIndex(k) = gsFldsTreeviewIndex(k + 1)

                                    If k + 1 = NFLDS Then
                                        NFLDS = NFLDS - 1
                                        Exit For
                                    End If
                                Next
                            End If

                            ' Runs after the shift, so it works from the reduced field arrays.
                            WerkUitvoerendInspecteursBij()
                            Exit For
                        End If
                    Next
                    ' The node is removed whether or not a matching "2" row was found.
                    treeProject.SelectedNode.Remove()

                    'reregister locatie_gebouw_id
                    If gbComplex Then
                        ComplexAddressesLoadFrom3RecordSub("ADDNEWBRON", -1)
                    End If
                End If
            End If
        End If
        CheckBarcodesSamplesAndSetBarcodeButtons()
        lbDataGewijzigd = True
    End Sub

    ''' <summary>
    ''' Copies the selected bron's key and whole field string into gsKopieObjectKey and
    ''' gskopieObjectFlds for a later paste.
    ''' </summary>
    Private Sub mnObjectKopieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpMnObjectCopy.Click, mnObjectKopieren.Click
        '--> code OK 2014-10-01
        gsKopieObjectKey = ""
        gskopieObjectFlds = ""

        ' Both paste items are disabled first and re-enabled only when a "2" row is found, so a
        ' copy that finds nothing leaves paste unavailable.
        mnObjectplakken.Enabled = False
        tstrpMnRuimtePasteObject.Enabled = False
        Dim sNodeName As String = Me.treeProject.SelectedNode.Name

        If sNodeName.StartsWith("N2R") Then
            If sNodeName.IndexOf("B") >= 0 Then
                Dim j As Integer
                Dim sBronObjectIndex As String = sNodeName.Substring(sNodeName.IndexOf("B") + 1)

                For j = 1 To NFLDS
                    If KEYFLD(j) = "2" And gsFldsTreeviewIndex(j) = sBronObjectIndex Then
                        ' Only the first "2" row with the node's treeview index is copied.
                        gsKopieObjectKey = KEYFLD(j)
                        gskopieObjectFlds = FLDS(j)
                        mnObjectplakken.Enabled = True
                        tstrpMnRuimtePasteObject.Enabled = True
                        Exit For
                    End If
                Next
            End If
        End If
        ' Set on every call, even when nothing was copied.
        lbDataGewijzigd = True
    End Sub

    ''' <summary>
    ''' Creates the melding form. It saves first and pauses the photo-folder timer. When LAVS export
    ''' is on, it may run the LAVS melding first. It then builds the form, possibly mails it, and
    ''' saves again. Nothing happens if the first save fails.
    ''' </summary>
    Private Sub mnMeldingsformulierAanmaken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMeldingsformulierAanmaken.Click, tstrpMnMeldingsformulier.Click, btnMeldingsfomulier.Click
        '--> code OK 2014-09-30
        '------------------------------------------------------------------------------------
        'Meldingsformulier aanmaken
        '------------------------------------------------------------------------------------
        If Not ProjectValideerEnSlaOp("OPSLAANDOORGAAN") Then
            Exit Sub
        End If

        Dim sZoekNode As String
        ' The photo-folder timer is stopped while the form is made and restarted with the same
        ' mode at the end, or before any earlier exit below.
        If gsStartTimerUitwisselmapFotosModus <> "" Then
            ' Remembers the timer mode so every later exit can restart the timer with the same
            ' mode.
            sZoekNode = gsStartTimerUitwisselmapFotosModus
            StopTimerFotoMapUitlezen()
        End If

        Dim bMeldingIsViaLavsVerstuurd As Boolean = False
        ' The LAVS step applies only when gsLAVSExportFlag is "1" and gsMeldingsFormulierViaLAVS
        ' is not "1".
        If gsLAVSExportFlag = "1" And gsMeldingsFormulierViaLAVS <> "1" Then
            Dim sTekst As String = ""
            Dim bIsAlVerstuurd As Boolean = False
            Dim MsgBoxAntwoord As MsgBoxResult
            Dim MsgBoxStijl As MsgBoxStyle = MsgBoxStyle.OkOnly

            If txtLAVSZaaknummerProject.Text.Trim <> "" Then
                If txtLAVSZaaknummerProject.Text <> "" Then
                    ' A zaaknummer counts as already sent when it has 22 characters and starts, in
                    ' any case, with "INVENTARISATIE-": the 15-character prefix plus 7 more
                    ' characters.
                    If txtLAVSZaaknummerProject.Text.Length = 22 Then
                        If txtLAVSZaaknummerProject.Text.ToUpper.StartsWith("INVENTARISATIE-") Then
                            bIsAlVerstuurd = True
                        End If
                    End If
                End If
            End If
            ' A sent-looking zaaknummer is treated as Yes without asking.
            If bIsAlVerstuurd Then
                MsgBoxAntwoord = MsgBoxResult.Yes
            Else
                ' Another non-empty zaaknummer asks message 3891. Answering No leaves, and
                ' answering Yes continues straight to building the form.
                If txtLAVSZaaknummerProject.Text.Trim <> "" Then
                    ' Already sent
                    If MsgBox(gsRALVORIAGeneral.SetText(3891, TEKSTEN(3891), gsShowTranslationNumbers), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
                        MsgBoxAntwoord = MsgBoxResult.Cancel
                    Else
                        MsgBoxAntwoord = MsgBoxResult.No
                    End If
                Else
                    ' An empty zaaknummer asks message 3082 with No as the default. No then leaves
                    ' because the zaaknummer is empty, and Yes falls through to building the form.
                    sTekst = TEKST(3082)
                    MsgBoxStijl = MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2
                End If
            End If

            If sTekst <> "" Then
                MsgBoxAntwoord = MsgBox(sTekst, MsgBoxStijl, gsSoftwareNaam)
            End If
            ' Cancel here only comes from answering No to message 3891.
            If MsgBoxAntwoord = MsgBoxResult.Cancel Then
                If sZoekNode <> "" Then StartTimerFotoMapUitlezen(sZoekNode)
                Exit Sub
            End If
            ' No leaves only when the zaaknummer is empty. Otherwise execution goes on to build
            ' the form.
            If MsgBoxAntwoord = MsgBoxResult.No Then
                ' Do LAVS melding
                If txtLAVSZaaknummerProject.Text.Trim = "" Then
                    If sZoekNode <> "" Then StartTimerFotoMapUitlezen(sZoekNode)
                    Exit Sub
                End If
            ElseIf MsgBoxAntwoord = MsgBoxResult.Yes Then
                ' The zaaknummer is checked again. Only a sent-looking number runs the LAVS
                ' melding; any other Yes goes on to build the form.
                bIsAlVerstuurd = False
                If txtLAVSZaaknummerProject.Text.Trim <> "" Then
                    If txtLAVSZaaknummerProject.Text <> "" Then
                        If txtLAVSZaaknummerProject.Text.Length = 22 Then
                            If txtLAVSZaaknummerProject.Text.ToUpper.StartsWith("INVENTARISATIE-") Then
                                bIsAlVerstuurd = True
                            End If
                        End If
                    End If
                End If
                If bIsAlVerstuurd = False Then
                Else
                    ' Cleared before the call so the result read below comes from this LAVS
                    ' attempt only.
                    gsResultaatLAVSMelding = ""
                    mnLAVSMelding_Click(sender, e)
                    ' as of today prevent errors
                    Dim bShowError As String = "0"
                    Dim bAllowToPrint As Boolean = True
                    ' The two error results show a Yes/No question. ERRORTIME leaves quietly, and
                    ' any other result is taken as success.
                    If gsResultaatLAVSMelding = "ERRORLAVSZAAKNUMMER" Then
                        sTekst = TEKST(3895)
                        bShowError = "1"
                    ElseIf gsResultaatLAVSMelding = "ERRORSENDING" Then
                        sTekst = TEKST(3896)
                        bShowError = "1"
                    ElseIf gsResultaatLAVSMelding = "ERRORTIME" Then
                        ' No internet connection, do nothing
                        bShowError = "0"
                        bAllowToPrint = True
                    Else
                        ' On success the planning mail is sent here, and
                        ' bMeldingIsViaLavsVerstuurd stops a second mail after the form is built.
                        MailPlanning("MELDING", Me)
                        bMeldingIsViaLavsVerstuurd = True
                        ' When this setting is not "0", the method goes on to build the form after
                        ' a successful LAVS melding. When it is "0", the method leaves here.
                        If gsRALVORIAAlgemeen.lsShowMeldingFormulierNaLAVSMelding <> "0" Then
                            bAllowToPrint = False
                        End If
                    End If

                    ' After an error, Yes goes on to build the form and No leaves.
                    If bShowError = "1" Then
                        MsgBoxAntwoord = MsgBox(sTekst, MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam)
                        If MsgBoxAntwoord = MsgBoxResult.Yes Then
                            ' Reset Zaaknummer and try again
                            bAllowToPrint = False
                        Else
                            bAllowToPrint = True
                        End If
                    End If

                    ' True here means leave without building the form, after restarting the timer.
                    If bAllowToPrint = True Then
                        If sZoekNode <> "" Then StartTimerFotoMapUitlezen(sZoekNode)
                        Exit Sub
                    End If
                End If
            End If
        End If

        '2007-12-13 -->
        Dim bMeldingsformulierIsAangemaakt As String = "0"
        ' bMeldingsformulierIsAangemaakt is passed in and read afterwards to see whether a form
        ' was made.
        Dim bSuccess As String = MaakMeldingsformulier("PROJECT", bMeldingsformulierIsAangemaakt, "")

        ' The planning mail is sent only when the result is "0", gsMeldingsformulierAangemaakt is
        ' already "1", and no mail went out in the LAVS step. That flag is tested before this
        ' method sets it below.
        If bSuccess <> "0" Then    ' b3=2 => meldingsformulier is niet naar Word gezondezn (error gebeurd), indien 1 is OK.
        Else

            'mailcommunication
            If gsMeldingsformulierAangemaakt = "1" And bMeldingIsViaLavsVerstuurd = False Then
                '20071114
                MailPlanning("MELDING", Me)
            End If

        End If

        ' When a form was made, the flag is set and saved with a second save, and the notes are
        ' refreshed only if that save succeeds.
        If bMeldingsformulierIsAangemaakt = "1" Then
            gsMeldingsformulierAangemaakt = "1"
            lbDataGewijzigd = True
            ' The second save stores gsMeldingsformulierAangemaakt. If it fails, the photo-folder
            ' timer is restarted before leaving.
            If ProjectValideerEnSlaOp("OPSLAANDOORGAAN") = False Then
                If sZoekNode <> "" Then StartTimerFotoMapUitlezen(sZoekNode)
                Exit Sub
            End If
            'update formulier
            FillNotitiesAfspraken()
        End If

        ' Restarts the timer on the normal path, in the mode saved at the start.
        If sZoekNode <> "" Then
            StartTimerFotoMapUitlezen(sZoekNode)
        End If

    End Sub

    ''' <summary>
    ''' Selects the "N2T1" node (found at any depth), scrolls to it and expands it, then runs the
    ''' add-ruimte button handler with that node selected.
    ''' </summary>
    Private Sub mnRuimteToevoegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRuimteToevoegen.Click, tstrpMnRuimteToevoegen.Click
        Dim TreeNodes() As TreeNode

        ' When no such node exists, the add handler still runs with whatever node was selected.
        TreeNodes = treeProject.Nodes.Find("N2T1", True)

        If TreeNodes.Length > 0 Then
            treeProject.SelectedNode = TreeNodes(0)
            TreeNodes(0).EnsureVisible()
            TreeNodes(0).Expand()
        End If

        btnRuimteAdd_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Changing who carries out the work clears the default inspector, so
    ''' WerkUitvoerendInspecteursBij rebuilds the list without a stale default.
    ''' </summary>
    Private Sub lstPlanningUitvoerenDoor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPlanningUitvoerenDoor.SelectedIndexChanged
        '--> code OK 2014-10-01
        SetControlsProjectChange(True, 0)
        'select as default
        gsDefaultInspecteurWerk = ""
        WerkUitvoerendInspecteursBij()
    End Sub

#End Region

#Region "Ruimte en Bron - TreeView"

    ''' <summary>
    ''' All of these option and check controls only mark the project as changed. Their values are
    ''' read elsewhere.
    ''' </summary>
    Private Sub optLocatieGebruik_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocatieNietInGebruik.CheckedChanged, optLocatieInGebruik.CheckedChanged, optOpdrachtDestructiefWerkToegestaanJa.CheckedChanged, optOpdrachtDestructiefWerkToegestaanNee.CheckedChanged, chkECDocumentsApprovedNOTOK.CheckedChanged, chkECDocumentsApprovedOK.CheckedChanged, optECRemediationVrijgaveDTANo.CheckedChanged, optECRemediationVrijgaveDTAYes.CheckedChanged, optECRemediationSloopmeldingAanwezigNo.CheckedChanged, optECRemediationSloopmeldingAanwezigYes.CheckedChanged, optECStorageOfWasteNotAvailable.CheckedChanged, optECStorageOfWasteNOTOK.CheckedChanged, optECStorageOfWasteOK.CheckedChanged, optECMarksNotAvailable.CheckedChanged, optECMarksNOTOK.CheckedChanged, optECMarksOK.CheckedChanged, optECDecontaminationUnitNotAvailable.CheckedChanged, optECDecontaminationUnitNOTOK.CheckedChanged, optECDecontaminationUnitOK.CheckedChanged, optECRemediationHandboekInOvereenstemmingNee.CheckedChanged, optECRemediationHandboekInOvereenstemmingJa.CheckedChanged, optECRemediationSC530No.CheckedChanged, optECRemediationSC530Yes.CheckedChanged, optECRemediationDTAAanwezigNee.CheckedChanged, optECRemediationDTAAanwezigJa.CheckedChanged, optVooronderzoekVoldoetNee.CheckedChanged, optVooronderzoekVoldoetJa.CheckedChanged, optArboMiddelenVoldoenNee.CheckedChanged, optArboMiddelenVoldoenJa.CheckedChanged, optWerkplanVoldoetNee.CheckedChanged, optWerkplanVoldoetJa.CheckedChanged, chkTimewaxSetHardeBoeking.CheckedChanged, chkTimewaxReportSetHardeBoeking.CheckedChanged
        '--> code OK 2014-09-30

        'check projectchange
        SetControlsProjectChange(True, 0)
    End Sub

#Region "Bouwwerk"
    ''' <summary>
    ''' Keeps txtBouwwerkOverige enabled only while chkBouwwerkOverige is checked. Every box in the
    ''' group marks the project as changed, except while gbNietReageren is True.
    ''' </summary>
    Private Sub chkBouwwerk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBouwwerkUtiliteit.CheckedChanged, chkBouwwerkSchool.CheckedChanged, chkBouwwerkKantoor.CheckedChanged, chkBouwwerkFlats.CheckedChanged, chkBouwwerkAgrarischeGeb.CheckedChanged, chkBouwwerkOverige.CheckedChanged
        '--> code OK 2014-10-01
        If gbNietReageren = True Then
            Exit Sub
        End If
        Dim ctls As CheckBox = CType(sender, CheckBox)

        ' The two checks together set the text box's Enabled to match the box's Checked state.
        If ctls.Name = "chkBouwwerkOverige" Then
            If ctls.Checked = False Then
                txtBouwwerkOverige.Enabled = False
            End If
        End If

        If ctls.Name = "chkBouwwerkOverige" Then
            If ctls.Checked = True Then
                txtBouwwerkOverige.Enabled = True
            End If
        End If


        SetControlsProjectChange(True, 0)
    End Sub
#End Region

    ''' <summary>
    ''' Choosing a phase in the toolstrip marks the project as changed.
    ''' </summary>
    Private Sub tstrpCmbFase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstrpCmbFase.SelectedIndexChanged
        SetControlsProjectChange(True, 0)
    End Sub

#End Region

#Region "Bron"
    Private Sub cmbBronInspecteerbaarReden_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBronInspecteerbaarReden.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' These bron controls mark the bron as changed instead of the project.
    ''' </summary>
    Private Sub chkBronInspecteerbaarAdviesTypeA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBronInspecteerbaarAdviesTypeA.CheckedChanged, chkBronTechnischeInstallatie.CheckedChanged
        '--> code OK 2014-09-17
        'check projectchange
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub chkBronMeerVelsaviaVemoedAdviesTypeB_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBronMeerVelsaviaVemoedAdviesTypeB.CheckStateChanged
        '--> code OK 2014-09-18
        'check projectchange
        SetControlsBronChange(True, 1)
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so it fires for the one that clears and for the one
    ''' that sets. Disabling first and enabling only when Ja is checked leaves the reason combo and
    ''' the type B check enabled exactly while Ja is selected.
    ''' </summary>
    Private Sub optBronMeerVelsaviaVemoed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBronMeerVelsaviaVemoedNee.CheckedChanged, optBronMeerVelsaviaVemoedJa.CheckedChanged
        '--> code OK 2014-09-24
        Dim opt As RadioButton = CType(sender, RadioButton)
        cmbBronMeerVelsaviaVemoedRedenNee.Enabled = False
        chkBronMeerVelsaviaVemoedAdviesTypeB.Enabled = False

        If opt.Name = "optBronMeerVelsaviaVemoedJa" Then
            If opt.Checked = True Then

                cmbBronMeerVelsaviaVemoedRedenNee.Enabled = True
                chkBronMeerVelsaviaVemoedAdviesTypeB.Enabled = True
            End If
        End If

        'check projectchange
        SetControlsBronChange(True, 1)
    End Sub

    ''' <summary>
    ''' Sets gbNietReageren so the focus changes below do not mark anything as changed. It then
    ''' restarts the photo-folder timer for the new tab and scrolls all bron tabs back to the top.
    ''' </summary>
    Private Sub tabBronnenSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabBronnenSub.SelectedIndexChanged
        '--> code OK 2014-09-29
        gbNietReageren = True

        '-------------------------------------------------------------------------
        'Work-around: change focus to a first field, to prevent DevxpressCombobox missing a value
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

        '-------------------------------------------------------------------------
        Dim tabSel As String = tabBronnenSub.SelectedTab.Name

        ' The timer is always stopped. It restarts in "Bron" mode only on the per-address tab for
        ' complex projects, or on the general tab otherwise.
        StopTimerFotoMapUitlezen()
        If gbComplex Then
            If tabSel = tabpageBronPerAddress.Name Then
                StartTimerFotoMapUitlezen("Bron")
            End If
        Else
            If tabSel = tabpageBronAlgemeen.Name Then
                StartTimerFotoMapUitlezen("Bron")
            End If
        End If
        ' Focus ends on txtFocusBox so none of the combos above keeps it.
        txtFocusBox.Focus()

        ' Reset scroll position of all tabs to top of page
        tabpageBronKenmerken.AutoScrollPosition = New System.Drawing.Point(0, 0)
        tabpageBronAdvies.AutoScrollPosition = New System.Drawing.Point(0, 0)
        tabpageBronAlgemeen.AutoScrollPosition = New System.Drawing.Point(0, 0)
        tabpageBronEindcontrole.AutoScrollPosition = New System.Drawing.Point(0, 0)
        tabpageBronEindcontroleOpname.AutoScrollPosition = New System.Drawing.Point(0, 0)
        tabpageBronEindcontroleLocatieBouwdeel.AutoScrollPosition = New System.Drawing.Point(0, 0)
        tabpageBronPerAddress.AutoScrollPosition = New System.Drawing.Point(0, 0)

        ' Reset last, after all programmatic focus and scroll changes.
        gbNietReageren = False
    End Sub
#End Region

#Region "Foto maken"

    ''' <summary>
    ''' One handler serves the ruimte, bron and project photo buttons. The clicked button is passed
    ''' to MakeFotoAll along with this form, and sFotoNumber starts empty.
    ''' </summary>
    Private Sub btnMaakFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRuimteMaakFoto.Click, btnBronMaakFoto.Click, btnProjectMaakFoto.Click
        Dim btn As Button = CType(sender, Button)

        Dim sFotoNumber As String = ""
        FotosOnFlowpanel.MakeFotoAll(btn, "", "", sFotoNumber, Me, Nothing)
    End Sub

#Region "Inventarisatie"

    ''' <summary>
    ''' Ja sets gsAlleRuimtesBezocht to "1". Nee clears it, jumps to node "N2T5" and then unchecks
    ''' itself.
    ''' </summary>
    Private Sub CheckAlleRuimtesBezocht_checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAlleRuimtesBezochtJa.CheckedChanged, optAlleRuimtesBezochtNee.CheckedChanged
        '--> code OK 2014-09-17
        If sender.name = "optAlleRuimtesBezochtJa" Then
            gsAlleRuimtesBezocht = "1"
        End If
        If sender.name = "optAlleRuimtesBezochtNee" Then
            gsAlleRuimtesBezocht = ""

            ' giSavedHeigth is -2 only while the node is selected, and is then set to -1.
            giSavedHeigth = -2

            Dim TreeNodes() As TreeNode
            ' The search and selection go through frmInspectie, not Me.
            TreeNodes = frmInspectie.treeProject.Nodes.Find("N2T5", True)
            If TreeNodes.Length > 0 Then
                frmInspectie.treeProject.SelectedNode = TreeNodes(0)
                TreeNodes(0).EnsureVisible()
            End If
            giSavedHeigth = -1
            ' This assignment raises the handler once more for the same button, which repeats the
            ' jump. The second pass assigns False to an unchecked box, which raises no further
            ' event.
            optAlleRuimtesBezochtNee.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' These inventarisatie checks and options only mark the project as changed.
    ''' </summary>
    Private Sub CheckInventarisatie_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkType0Advies.CheckedChanged, chkInterviewOverige.CheckedChanged, chkInterviewTechnischeDienst.CheckedChanged, chkInterviewAannemers.CheckedChanged, chkInterviewGebruiker.CheckedChanged, chkInterviewBewoners.CheckedChanged, chkAangeleverdeDocumentFotos.CheckedChanged, chkAangeleverdeDocumentRapportages.CheckedChanged, chkAangeleverdeDocumentPlattegrond.CheckedChanged, chkAangeleverdeDocumentKadKaart.CheckedChanged, chkControleStukken.CheckedChanged, optDestructiefWerkUitgevoerdJa.CheckedChanged, optDestructiefWerkUitgevoerdNee.CheckedChanged, optToplaagInspectieJa.CheckedChanged, optToplaagInspectieNee.CheckedChanged, optRemediationConclusionEndNOTOK.CheckedChanged, optRemediationConclusionEndOK.CheckedChanged, optSafetyPrecautionsNOTOK.CheckedChanged, optSafetyPrecautionsOK.CheckedChanged
        '--> code OK 2014-09-30
        SetControlsProjectChange(True, 0)
    End Sub

    ''' <summary>
    ''' Only marks the project as changed.
    ''' </summary>
    Private Sub chkEerderUitgevoerd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEerderUitgevoerd.CheckedChanged
        '--> code OK 2014-10-01
        'CHeck projectChange
        SetControlsProjectChange(True, 0)
    End Sub

    ''' <summary>
    ''' Marks the project as changed and enables txtControleOverige only while the box is checked.
    ''' </summary>
    Private Sub chkControleOverige_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkControleOverige.CheckedChanged
        '--> code OK 2014-09-25
        SetControlsProjectChange(True, 0)

        Dim bEnableCheck As Boolean = False
        If (chkControleOverige.Checked = True) Then
            bEnableCheck = True
        End If
        txtControleOverige.Enabled = bEnableCheck
    End Sub

#End Region

#End Region

#Region "Planning"

#End Region

#Region "Help"
    ''' <summary>
    ''' Shows the help text that belongs to the clicked button, chosen by its name.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp1.Click, btnHelp2.Click
        '--> code OK 2014-10-01
        Dim btn As Button = CType(sender, Button)
        If btn.Name = "btnHelp2" Then
            MsgBox(TEKST(253), MsgBoxStyle.Information, gsSoftwareNaam)
        ElseIf btn.Name = "btnHelp1" Then
            MsgBox(TEKST(254), MsgBoxStyle.Information, gsSoftwareNaam)
        ElseIf btn.Name = "btnHelp3" Then
            MsgBox(TEKST(255), MsgBoxStyle.Information, gsSoftwareNaam)
        End If
    End Sub
#End Region

#Region "Kostenraming"
#End Region

#Region "Planning"
    Private Sub cmbPlanningAanvangOpmerking_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlanningAanvangTijdstip.SelectedValueChanged
        ' do nothing
    End Sub

    ''' <summary>
    ''' When start and expected end fall on the same day, presets the expected end time to the slot
    ''' after the chosen start. For example, start index 3 gives end index 4.
    ''' </summary>
    Private Sub cmbPlanningAanvangOpmerking_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlanningAanvangTijdstip.TextChanged
        ' Index 0 is skipped. The date comparison uses only the date part, ignoring the time
        ' of day.
        If cmbPlanningAanvangTijdstip.SelectedIndex > 0 Then
            If dtpPlanningAanvang.Value.Date = dtpPlanningEindeVerwacht.Value.Date Then
                On Error Resume Next
                ' When the start is the last item, index + 1 is out of range. The error is skipped
                ' and the end time stays as it was.
                cmbPlanningEindeVerwachtTijdstip.SelectedIndex = cmbPlanningAanvangTijdstip.SelectedIndex + 1
                On Error GoTo 0
            End If
        End If
    End Sub
#End Region

End Class

' Code behind the inspection form that builds "|"-delimited lookup strings of sample and source
' numbers already in use, lets the user set the start values of two auto-numbering counters, and
' fills a form's questions with default answers. The lookups read the global 14-records, the
' FLDS/KEYFLD arrays and the frmInspectie sample grid without changing them. The default-answer
' handler rewrites or appends 16-records and only then rebuilds the question list. After that it
' checks mandatory answers, so a fill can unlock the controls that were disabled while a start-up
' form was shown.
Imports System.Drawing.Drawing2D
Imports RALVORIA.Barcode

Imports RALVORIA.General
Imports RALVORIA.APEX

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a string that starts and ends with "|" and holds one "number#value|" entry per
    ''' sample, so "|M1#R2|M3#R4|" can be searched for "|M1#". With no records and an empty grid it
    ''' returns just "|".
    ''' </summary>
    Function GetSamplesAlreadyDone(Mode As String) As String
        'Mode = VM: alleen via vragenlijst gedefinieerde monsters (VM)
        Dim result As String = "|"
        Dim sMonsterNummer As String
        Dim sMonsterTypeCode As String

        ' The comparison is case-sensitive, so any Mode other than exactly "VM" takes the
        ' all-samples branch.
        If Mode = "VM" Then
            sMonsterNummer = ""
            If giNr14Records > 0 Then
                For i = 1 To giNr14Records
                    ' The trailing "|" in the prefix makes source 1 not match records of source
                    ' 12; the match ignores case. Records of the source shown in
                    ' lblBronIndexAlgemeen are skipped here, and the grid rows are added further
                    ' down.
                    If Not gs14Records(i).ToLower.StartsWith("14|" & Me.lblBronIndexAlgemeen.Text.ToLower & "|") Then
                        'get monster nummer uit lijn, veld 4
                        sMonsterNummer = GetField(gs14Records(i), 4)
                        'get monster type omdat monster oorspronkelijk uit vragenlijst kwam (monstertypecode = 5)
                        sMonsterTypeCode = GetField(gs14Records(i), 3)
                        If sMonsterTypeCode = "5" Then
                            ' In this mode the entry pairs the sample number with field 10 of the
                            ' record rather than with the type code.
                            result = result & sMonsterNummer & "#" & GetField(gs14Records(i), 10) & "|"
                        End If
                    End If
                Next
            End If


            ' The grid is read from frmInspectie, not from Me. Each row's cells are read by column
            ' index, and empty cells stay "".
            If frmInspectie.dgvBronMonsters.Rows.Count > 0 Then
                Dim len = frmInspectie.dgvBronMonsters.Rows.Count
                For zz = 1 To len
                    sMonsterTypeCode = ""
                    sMonsterNummer = ""
                    Dim sRef As String = ""

                    If Not IsNothing(frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstercode.Index).Value) Then
                        sMonsterNummer = frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstercode.Index).Value.ToString
                    End If
                    If Not IsNothing(frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstertype.Index).Value) Then
                        sMonsterTypeCode = frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstertype.Index).Value.ToString
                        ' The grid shows the type as text, so it is converted to a code before it
                        ' is compared with "5".
                        sMonsterTypeCode = gsRALVORIAAlgemeen.TypeMonsterTekstToCode(sMonsterTypeCode)
                    End If

                    If Not IsNothing(frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.ReferentieMonster.Index).Value) Then
                        sRef = frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.ReferentieMonster.Index).Value.ToString
                    End If

                    ' Grid rows of type 5 are added only when they have a reference, so rows
                    ' without one are left out of the VM list.
                    If sMonsterTypeCode = "5" And sRef <> "" Then
                        result = result & sMonsterNummer & "#" & sRef & "|"
                    End If
                Next
            End If
        Else 'Alle monsters
            If giNr14Records > 0 Then
                For i = 1 To giNr14Records
                    If Not gs14Records(i).ToLower.StartsWith("14|" & Me.lblBronIndexAlgemeen.Text.ToLower & "|") Then
                        sMonsterNummer = GetField(gs14Records(i), 4)
                        sMonsterTypeCode = GetField(gs14Records(i), 3)
                        result = result & sMonsterNummer & "#" & sMonsterTypeCode & "|"
                    End If
                Next
            End If

            If frmInspectie.dgvBronMonsters.Rows.Count > 0 Then
                Dim len = frmInspectie.dgvBronMonsters.Rows.Count
                For zz = 1 To len
                    sMonsterNummer = ""
                    sMonsterTypeCode = ""

                    If Not IsNothing(frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstercode.Index).Value) Then
                        sMonsterNummer = frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstercode.Index).Value.ToString
                    End If

                    If Not IsNothing(frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstertype.Index).Value) Then
                        sMonsterTypeCode = frmInspectie.dgvBronMonsters.Rows(zz - 1).Cells(frmInspectie.Monstertype.Index).Value.ToString
                    End If

                    ' Unlike the VM branch, the conversion also runs when the type cell is empty,
                    ' and every grid row is appended even with an empty number.
                    sMonsterTypeCode = gsRALVORIAAlgemeen.TypeMonsterTekstToCode(sMonsterTypeCode)

                    result = result & sMonsterNummer & "#" & sMonsterTypeCode & "|"
                Next
            End If
        End If

        Return result
    End Function
    '--------------------------------------
    Private Sub mnMonstercoderingAutonummeringStartnummer_Click(sender As Object, e As EventArgs) Handles mnMonstercoderingAutonummeringStartnummer.Click
        Dim s As String
        Dim i As Long
        Dim bOK As Boolean

        ' The prompt starts from the current counter value and repeats until a positive whole
        ' number is entered.
        s = gsProjectMonsterTellerStart
        bOK = False
        Do Until bOK
            s = RALVORIAInputbox(
                TEKST(2863),
                TEKST(2864),
                s, "1", 4)
            ' An empty answer, as when the dialog is cancelled, leaves the counter unchanged.
            If s = "" Then Exit Sub
            i = -1
            Try
                ' Text that CLng cannot convert leaves i at -1, so the loop asks again. CLng
                ' rounds decimals, so "3.6" is stored as 4.
                i = CLng(s)
            Catch ex As Exception
            End Try
            ' Zero and negative numbers are rejected the same way as unreadable text.
            If i > 0 Then
                gsProjectMonsterTellerStart = i.ToString
                If gsProjectMonsterTellerStart = "" Or gsProjectMonsterTellerStart = "0" Then gsProjectMonsterTellerStart = "1"
                mnMonstercoderingAutonummeringStartnummer.Text = TEKST(2832) & " " & gsProjectMonsterTellerStart
                bOK = True
            End If
        Loop
    End Sub
    '-------------------------------------------------------------
    Function GetBronnummersAlGehad(lsModus As String) As String
        Dim sBronnummer As String
        Dim result As String = "|"

        ' Only FLDS entries whose KEYFLD is "2" are used, and field 40 of each is collected. The
        ' result uses the same "|a|b|" form as GetSamplesAlreadyDone, and the lsModus argument
        ' does not change it.
        If NFLDS > 0 Then
            For i = 1 To NFLDS
                If KEYFLD(i) = "2" Then
                    If Not IsNothing(FLDS(i)) Then
                        sBronnummer = GetField(FLDS(i), 40)
                        result = result & sBronnummer & "|"
                    End If
                End If
            Next
        End If
        Return result
    End Function
    '-------------------------------------------------------------
    Private Sub mnBronnummerAutonummeringStartnummer_Click(sender As Object, e As EventArgs) Handles mnBronnummerAutonummeringStartnummer.Click
        Dim s As String
        Dim i As Long
        Dim bOK As Boolean

        ' Same prompt loop as the sample counter above, applied to the source-number counter and
        ' its menu text.
        s = gsProjectBronnummerTellerStart
        bOK = False
        Do Until bOK
            s = RALVORIAInputbox(
                TEKST(2865),
                TEKST(2866),
                s, "1", 4)
            If s = "" Then Exit Sub
            i = -1
            Try
                i = CLng(s)
            Catch ex As Exception
            End Try
            If i > 0 Then
                gsProjectBronnummerTellerStart = i.ToString
                If gsProjectBronnummerTellerStart = "" Or gsProjectBronnummerTellerStart = "0" Then gsProjectBronnummerTellerStart = "1"
                mnBronnummerAutonummeringStartnummer.Text = TEKST(2862) & " " & gsProjectBronnummerTellerStart
                bOK = True
            End If
        Loop
    End Sub
    '-------------------------------------------------
    Private Sub btnBeantwoordAlleVragenMetDefaultAntwoord_Click(sender As Object, e As EventArgs) Handles btnBeantwoordAlleVragenMetDefaultAntwoord.Click
        Dim sMemoID As String
        Dim sAntwoord, sOldAnswer As String
        Dim iMemoIndex As Integer
        Dim sVraagnr As String = ""
        Dim sTypeVraag As String
        Dim iFormNr As Integer = -1

        Try
            sVraagnr = treeProject.SelectedNode.Name
            ' The form number is the text after the first three characters of the selected node
            ' name. With no node selected, or text that is not a number, iFormNr stays -1 and the
            ' handler exits.
            iFormNr = CInt(sVraagnr.Substring(3))
        Catch ex As Exception
        End Try
        If iFormNr = -1 Then Exit Sub
        ' Holds "0" or "1" as text. It is "1" only when the user agrees to overwrite or the
        ' default set forces it.
        Dim bReplaceAllAswers As String = "0"
        If gsFormulierData(iFormNr).NrDefaultSets > 0 Then
            Dim iDefaultSet As Integer = 1
            Try
                ' SelectedIndex is -1 when nothing is chosen, which makes the set number 0.
                iDefaultSet = cmbBeantwoordAlleVragenMetDefaultAntwoordSets.SelectedIndex + 1
            Catch ex As Exception
            End Try

            ' Setting "1" asks the user only if at least one question already has an answer.
            ' Setting "2" always overwrites. Any other value keeps existing answers.
            If gsFormulierData(iFormNr).DefaultSetsVraagOmVervangenAlIngevulde(iDefaultSet) = "1" Then
                Dim bAlreadyAnswered As Boolean = False
                For i = 0 To Me.lstFormulierSchaduw.Items.Count - 1
                    sAntwoord = Me.lstFormulierSchaduw.Items(i)

                    If giNr16Records > 0 Then
                        For j = 1 To giNr16Records
                            ' A question counts as answered when its 16-record has a non-empty
                            ' field 3 that is not just "@". Only the first matching record is
                            ' checked.
                            If gs16Records(j).StartsWith("16|" & GetField(sAntwoord, 2) & "|") Then
                                sOldAnswer = GetField(gs16Records(j), 3)
                                If sOldAnswer <> "" And sOldAnswer <> "@" Then bAlreadyAnswered = True
                                Exit For
                            End If
                        Next
                    End If
                    If bAlreadyAnswered Then Exit For
                Next
                If bAlreadyAnswered Then
                    Dim iChoice As Integer = MsgBox(TEKST(4134), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam)
                    If iChoice = MsgBoxResult.No Then
                        bReplaceAllAswers = "0"
                    Else
                        bReplaceAllAswers = "1"
                    End If
                End If
            ElseIf gsFormulierData(iFormNr).DefaultSetsVraagOmVervangenAlIngevulde(iDefaultSet) = "2" Then
                bReplaceAllAswers = "1"
            End If
        End If

        ' An empty question list skips everything below, including the form refresh.
        If Me.lstFormulierSchaduw.Items.Count > 0 Then
            For i = 0 To Me.lstFormulierSchaduw.Items.Count - 1
                Dim bAlreadyAnswered As Boolean = False
                sAntwoord = Me.lstFormulierSchaduw.Items(i)
                Dim iIndexOfexistingQuestion As Integer = -1

                If giNr16Records > 0 Then
                    For j = 1 To giNr16Records
                        ' This loop does not stop at a match, so with duplicate records the last
                        ' one is the one overwritten.
                        If gs16Records(j).StartsWith("16|" & GetField(sAntwoord, 2) & "|") Then
                            sOldAnswer = GetField(gs16Records(j), 3)
                            If sOldAnswer <> "" And sOldAnswer <> "@" Then bAlreadyAnswered = True
                            iIndexOfexistingQuestion = j
                        End If
                    Next
                End If
                ' Answered questions are skipped unless overwriting was chosen.
                If Not bAlreadyAnswered OrElse bReplaceAllAswers = "1" Then
                    sTypeVraag = GetField(sAntwoord, 3)
                    ' Questions without a default in field 12 are still filled when field 8 is "1"
                    ' or "2" or when overwriting. In that case an empty answer is written.
                    If Not (GetField(sAntwoord, 12) = "" AndAlso Not (GetField(sAntwoord, 8) = "1" Or GetField(sAntwoord, 8) = "2")) OrElse bReplaceAllAswers = "1" Then
                        sMemoID = GetField(sAntwoord, 12)
                        ' A "#" in field 12 separates one default per default set. The entry for
                        ' the selected set is used, and the first entry is the fallback when that
                        ' one is empty.
                        If sMemoID.IndexOf("#") > -1 Then
                            If gsFormulierData(iFormNr).NrDefaultSets > 0 Then
                                Dim sMemoIDDefaultSet As String
                                Dim iDefaultSet As Integer
                                iDefaultSet = 1
                                Try
                                    iDefaultSet = cmbBeantwoordAlleVragenMetDefaultAntwoordSets.SelectedIndex + 1
                                Catch ex As Exception
                                End Try
                                sMemoIDDefaultSet = gsRALVORIAGeneral.GetField(sMemoID.Replace("#", "|"), iDefaultSet)
                                If sMemoIDDefaultSet = "" Then
                                    sMemoIDDefaultSet = sMemoID.Substring(0, sMemoID.IndexOf("#"))
                                End If
                                sMemoID = sMemoIDDefaultSet
                            Else
                                ' Without default sets only the first entry is used, so "A#B"
                                ' becomes "A".
                                sMemoID = sMemoID.Substring(0, sMemoID.IndexOf("#"))
                            End If
                        End If

                        If iIndexOfexistingQuestion > -1 Then
                            iMemoIndex = iIndexOfexistingQuestion
                            ' Answers to type-2 questions are stored with a leading "@".
                            If sTypeVraag = "2" Then
                                SetField(gs16Records(iMemoIndex), 3, "@" & sMemoID)
                            Else
                                SetField(gs16Records(iMemoIndex), 3, sMemoID)
                            End If
                        Else
                            ' The array grows by one and index 0 stays unused, matching the
                            ' 1-based loops over giNr16Records.
                            giNr16Records = giNr16Records + 1
                            ReDim Preserve gs16Records(giNr16Records)
                            iMemoIndex = giNr16Records
                            ' For question Q7 of type 2 with default M1, field 1 "F" and field 8
                            ' "2", the new record is "16|Q7|@M1|0|2|F|2||".
                            gs16Records(iMemoIndex) = "16|" & GetField(sAntwoord, 2) & "|"
                            If sTypeVraag = "2" Then
                                gs16Records(iMemoIndex) &= "@" & sMemoID & "|"
                            Else
                                gs16Records(iMemoIndex) &= sMemoID & "|"
                            End If

                            gs16Records(iMemoIndex) &= "0|"
                            gs16Records(iMemoIndex) &= sTypeVraag & "|"
                            gs16Records(iMemoIndex) &= GetField(sAntwoord, 1) & "|"
                            If GetField(sAntwoord, 8) = "2" Then
                                gs16Records(iMemoIndex) &= "2|"
                            Else
                                gs16Records(iMemoIndex) &= "0|"
                            End If
                            gs16Records(iMemoIndex) &= "|"
                        End If
                    End If
                End If
            Next
            ' Nodes whose name starts with "N3L" refill the list using the form number taken from
            ' the name. Other nodes are mapped through goNodeFormAction to a unique code, and the
            ' form carrying that code is looked up.
            If sVraagnr.StartsWith("N3L") = False Then
                Dim sUniekeCode As String
                If goNodeFormAction.ContainsKey(sVraagnr) Then
                    goNodeFormAction.TryGetValue(sVraagnr, sUniekeCode)
                    Dim iNrOfRecords = gsFormulierData.Count
                    Dim iFormIndex As Integer
                    For iFormIndex = 1 To iNrOfRecords
                        If gsFormulierData(iFormIndex).UniekeCode = sUniekeCode Then
                            FillEigenFormulierLijst(iFormIndex, True)
                            Exit For
                        End If
                    Next
                End If
            Else
                FillEigenFormulierLijst(iFormNr, True)
            End If
            ' While a start-up form is pending, the tree, toolbar and menu stay disabled until
            ' every mandatory question of this form is answered. Clearing the flag ends that
            ' state.
            If gsToonFormulierBijStarten <> "" Then
                If AllMandatoryQuestionsAnswered(iFormNr) Then
                    frmInspectie.treeProject.Enabled = True
                    frmInspectie.ToolStrip1.Enabled = True
                    frmInspectie.MenuStrip1.Enabled = True
                    gsToonFormulierBijStarten = ""
                End If
            End If
            ' This runs whenever the list had items, even if no record was changed.
            SetControlsProjectChange(True, 0)
        End If
    End Sub
End Class

' Validates entered inspection data in a fixed order and stops at the first failing check.
' ValidateControlsInvoerShowHide drives the pass: each section is gated by ShowTab and related
' keys in IniFileShowHide, each record from the module-level arrays goes to a per-kind validator,
' and the first False is returned at once. ValidateControlsMonsters is one of those validators; it
' checks fields of a pipe-delimited record, counts matching 18-records, and can point the
' Inspectie form at the failing item. The remaining helpers format field labels for messages and
' test a category filter against 79-records.
Imports System.Data.OleDb
Imports RALVORIA.General_2017
Imports System.Collections.Generic
Imports RALVORIA.Reporting.UserControls
Imports RALVORIA.Reporting
Imports RALVORIA.APEX

Partial Module ShowHide

    ''' <summary>
    ''' Validates one pipe-delimited record and returns False on the first failure. lsRecord is
    ''' ByRef because field 31 may be set to "1" here, and the caller's copy keeps that change.
    ''' lvFormInspectie is only used to move the tree selection after a failure.
    ''' </summary>
    Public Function ValidateControlsMonsters(ByRef lsRecord As String, ByRef lvForm As Inspectie, Optional ByRef lvFormInspectie As Inspectie = Nothing) As Boolean


        gsValidateControlsAlgemaanStatus = "0"
        Dim lsMeetpuntnaamVoor As String = ""

        ' Suffix appended to every field label below, so each message names the record by its
        ' field 4.
        lsMeetpuntnaamVoor = "voor monster '" & GetField(lsRecord, 4) & "'"

        With lvForm
            ' The whole validation runs only when lvForm is Nothing. With a form passed, nothing
            ' is checked and the function returns True.
            If IsNothing(lvForm) Then
                Dim lbError As Boolean = False


                ' Each check runs only while no earlier one has failed, so at most one message is
                ' shown and fields are checked in the order 7, 15, 9, 16, 18, 8.
                If Not lbError Then If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "ExtraMonsterInfoMateriaal", "1", GetVeldnaam(TEKST(2825)) & " " & lsMeetpuntnaamVoor, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbError = True
                If Not lbError Then If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 15), "ExtraMonsterInfoBarcode", "YY1", GetVeldnaam(TEKST(2826)) & " " & lsMeetpuntnaamVoor, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbError = True
                If Not lbError Then If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRecord, 9), "ExtraMonsterInfoHechtgebondenheid", "1", GetVeldnaam(TEKST(2839)) & " " & lsMeetpuntnaamVoor, Nothing, Nothing) Then lbError = True

                If Not lbError Then If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "ExtraMonsterInfoMonsterverpakking", "1", GetVeldnaam(TEKST(2837)) & " " & lsMeetpuntnaamVoor, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbError = True

                If Not lbError Then If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "ExtraMonsterInfoBemonsterdvolume", "1", GetVeldnaam(TEKST(2838)) & " " & lsMeetpuntnaamVoor, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbError = True
                If Not lbError Then If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 8), "ExtraMonsterInfoOpmerking", "1", GetVeldnaam(TEKST(2840)) & " " & lsMeetpuntnaamVoor, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbError = True

                Dim lnAantalFotos As Integer = 0
                Dim lbFotoGevonden As Boolean = False
                If Not lbError Then
                    ' Counts 18-records whose second field equals this record's field 19. The
                    ' prefix test includes both separators, so a value of "4" does not match
                    ' "18|41|".
                    If giNr18Records > 0 Then
                        For i As Integer = 1 To giNr18Records
                            If gs18Records(i).StartsWith("18|" & GetField(lsRecord, 19) & "|") Then
                                lbFotoGevonden = True
                                lnAantalFotos += 1
                            End If
                        Next
                    End If
                    ' When no photo record exists at all, the general photo check decides whether
                    ' that alone is an error.
                    If Not lbFotoGevonden Then If Not ValidateControlsAlgemeenFotosGemaakt("ExtraMonsterInfoFoto", "YY1", "het monster '" & GetField(lsRecord, 4) & "'", Nothing) Then lbError = True
                    Dim lnAantalFotosMinimum As Integer = 0
                    ' The minimum photo count comes from a different ini key depending on
                    ' gbModusVoorbereiding and defaults to 0, in which case the count check cannot
                    ' fail.
                    If gbModusVoorbereiding Then
                        lnAantalFotosMinimum = IniFileShowHide.GetInteger("MinimumValue", "MonsterPhotosWvb", 0)
                    Else
                        lnAantalFotosMinimum = IniFileShowHide.GetInteger("MinimumValue", "MonsterPhotosInv", 0)
                    End If

                    Dim lscommitment As String = GetField(lsRecord, 31)
                    ' Field 31 = "1" means the count check was already waived for this record, and
                    ' gsDisableCommitmentFotos = "1" turns it off globally.
                    If lscommitment <> "1" And gsDisableCommitmentFotos <> "1" Then
                        If lnAantalFotos < lnAantalFotosMinimum Then
                            Dim lvForm2 As New frmMessageIgnore
                            lvForm2.Message = TEKST(3881) & " " & lnAantalFotosMinimum.ToString & " " & TEKST(3882) & " het monster '" & GetField(lsRecord, 4) & "' " & TEKST(3883)
                            lvForm2.Text = Opstarten.gsSoftwareNaam
                            lvForm2.checkboxText = "Schakel deze controle uit voor dit Monster."
                            lvForm2.ShowDialog()
                            Dim lbIgnore As Boolean = lvForm2.IgnoreSet
                            ' Choosing to ignore stores "1" in field 31 of the ByRef record, so
                            ' later passes skip this prompt. Declining counts as a failure.
                            If lbIgnore Then
                                SetField(lsRecord, 31, "1")
                            Else
                                lbError = True
                            End If
                        End If
                    End If
                End If
                If lbError Then

                    ' With gsValidateHard = "3", the tree on the Inspectie form is moved to the
                    ' record's node so the user lands on it.
                    If gsRALVORIAAlgemeen.gsValidateHard = "3" And Not IsNothing(lvFormInspectie) Then
                        Try
                            Dim lsProjName As String = GetField(lsRecord, 2)

                            Dim lsDisName As String = ""
                            Dim lnFldIndexDis As Integer = -1
                            Dim lnFldIndexPro As Integer = -1

                            ' Walks FLDS in order, remembering the latest KEYFLD "1" entry. The
                            ' loop stops at the first KEYFLD "2" entry whose field 38 equals this
                            ' record's field 2, so lnFldIndexDis is the "1" entry seen before that
                            ' match.
                            For xx As Integer = 1 To NFLDS
                                If KEYFLD(xx) = "1" Then
                                    'Ruimte
                                    lsDisName = GetField("1|" & FLDS(xx), 2)
                                    lnFldIndexDis = xx
                                ElseIf KEYFLD(xx) = "2" Then
                                    'Object
                                    If GetField("2|" & FLDS(xx), 38) = lsProjName Then
                                        lnFldIndexPro = xx
                                        Exit For
                                    End If
                                End If
                            Next
                            If lnFldIndexPro > 0 And lnFldIndexDis > 0 Then
                                ' The node key joins both tree indexes; for example, indexes 3 and
                                ' 5 give "N2R3B5". The search includes child nodes.
                                Dim treenodes() As TreeNode = lvFormInspectie.treeProject.Nodes.Find("N2R" & gsFldsTreeviewIndex(lnFldIndexDis).ToString & "B" & gsFldsTreeviewIndex(lnFldIndexPro).ToString, True)
                                If treenodes.Length > 0 Then
                                    lvFormInspectie.treeProject.SelectedNode = treenodes(0)
                                    treenodes(0).EnsureVisible()

                                    lvFormInspectie.tabBronnenSub.SelectedTab = lvFormInspectie.tabpageBronMonsters
                                End If
                            End If

                        Catch ex As Exception

                        End Try


                    End If


                    ' Any error raised while selecting the node is ignored, and the result is
                    ' False either way.
                    Return False
                End If
            Else
            End If
        End With

        gsValidateControlsAlgemaanStatus = "0"
        Return True
    End Function

    ''' <summary>
    ''' Runs every section validator in turn and returns False as soon as one fails, so the user
    ''' sees one problem at a time. A section whose tab is hidden through IniFileShowHide is
    ''' skipped.
    ''' </summary>
    Public Function ValidateControlsInvoerShowHide(Optional ByRef lvForm As Inspectie = Nothing) As Boolean
        gsValidateControlsAlgemaanStatus = "0"

        'Algemene Controls
        If Not ValidateControlsProject(lvForm) Then Return False

        'Deskresearchbronnen!

        Dim lnBouwgeschiedenisAantal As Short = 0
        If IniFileShowHide.GetString("ShowTab", "DeskresearchBronnen", "1") <> "0" Then
            If giNrDeskresearchRecords > 0 Then
                For i As Integer = 1 To giNrDeskresearchRecords
                    ' Each record is passed with its 1-based position. Records whose field 8 is 12
                    ' are counted for the check that follows.
                    If Not ValidateControlsDeskresearch(gsDeskresearchRecords(i), Nothing, GetField(gsDeskresearchRecords(i), 8), lvForm, i) Then
                        Return False
                    Else
                        If GetField(gsDeskresearchRecords(i), 8) = 12 Then
                            lnBouwgeschiedenisAantal += 1
                        End If
                    End If
                Next

                ' This check sits inside the record-count test, so with no deskresearch records at
                ' all it is never reached.
                If IniFileShowHide.GetString("ShowTab", "DeskresearchBronnenBouwgeschiedenis", "0") <> "0" And lnBouwgeschiedenisAantal = 0 Then
                    MsgBox("De deskresearchbrom 'Bouwgeschiedenis' is niet ingevuld," & vbNewLine & vbNewLine & "Pas dit aan en probeer opnieuw", MsgBoxStyle.Information, gsSoftwareNaam)
                    Try
                        lvForm.lstDeskresearchbron.Focus()
                        Dim lvButton As Button = lvForm.btnDeskresearchbronEdit

                        ' The handler is invoked directly with a button renamed to
                        ' "btndeskresearchbronedit", so it acts as if that button had been
                        ' clicked. Any exception, for example with lvForm being Nothing, is
                        ' ignored.
                        lvButton.Name = "btndeskresearchbronedit"
                        lvForm.btnDeskresearchbron_click(lvButton, Nothing)
                    Catch ex As Exception

                    End Try
                    Return False
                End If
            End If
        End If

        If IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) <> "0" Then
            If IniFileShowHide.GetString("EerderUitgevoerdOnderzoek", "Show", "1") = "1" Then
                Dim lbVerplicht As Boolean = False
                ' Whether at least one entry is required depends on the mode and its own ini key.
                ' Both keys default to "0", meaning optional.
                If gbModusVoorbereiding Then
                    If IniFileShowHide.GetString("EerderUitgevoerdOnderzoek", "VerplWVB", "0") = "1" Then
                        lbVerplicht = True
                    End If
                Else
                    If IniFileShowHide.GetString("EerderUitgevoerdOnderzoek", "VerplInv", "0") = "1" Then
                        lbVerplicht = True
                    End If
                End If


                If lbVerplicht Then
                    If giNrEerderUitgevoerdOnderzoek = 0 Then
                        ' Without a form, the message names the project from gsProjnaam; with a
                        ' form, a shorter text is used.
                        If IsNothing(lvForm) Then
                            MsgBox(TEKST(4095) & " " & gsProjnaam & "! " & TEKST(4096), MsgBoxStyle.Information, gsSoftwareNaam)
                        Else
                            MsgBox(TEKST(4097) & "! " & TEKST(4096), MsgBoxStyle.Information, gsSoftwareNaam)
                        End If
                        Return False
                    End If
                End If
                If giNrEerderUitgevoerdOnderzoek > 0 Then
                    For i As Integer = 1 To giNrEerderUitgevoerdOnderzoek
                        If Not ValidateControlsEerderUitgevoerdOnderzoek("", gsEerderUitgevoerdOnderzoek(i), Nothing, lvForm, i) Then
                            Return False
                        End If
                    Next
                End If
            End If
        End If

        If giNrNotitiesAfspraken > 0 Then
            For i As Integer = 1 To giNrNotitiesAfspraken
                If Not ValidateControlsNotities(gsNotitiesAfspraken(i), Nothing, lvForm, i) Then
                    Return False
                End If
            Next
        End If

        ' This section needs ShowTab exactly "1", while most other sections run for any value
        ' other than "0".
        If IniFileShowHide.GetString("ShowTab", "TekeningenProject", gsShowHideTabsDefault(20)) = "1" Then
            If giNrTekeningenProject > 0 Then
                For i As Integer = 1 To giNrTekeningenProject
                    If Not ValidateControlsTekeningenProject(gsTekeningenProject(i), "PROJECTOPEN", lvForm, i) Then
                        Return False
                    End If
                Next
            End If


            ' A minimum of 0, the default, disables the count check.
            Dim lnMinValue As Integer = IniFileShowHide.GetInteger("MinimumValue", "ProjectDrawings", 0)
            If lnMinValue > 0 Then
                If Not giNrTekeningenProject >= lnMinValue Then
                    If IsNothing(lvForm) Then
                        MsgBox(TEKST(3998) & " " & gsProjnaam & " " & TEKST(3999) & " " & lnMinValue.ToString & " " & TEKST(4000), MsgBoxStyle.Information, gsSoftwareNaam)
                    Else
                        MsgBox(TEKST(4001) & " " & lnMinValue.ToString & " " & TEKST(4002), MsgBoxStyle.Information, gsSoftwareNaam)
                    End If
                    Return False
                End If
            End If

            ' The minimum is written back to the ini file after the check passes, so the key is
            ' kept even when it held the default.
            IniFileShowHide.WriteInteger("MinimumValue", "ProjectDrawings", lnMinValue)


        End If

        If IniFileShowHide.GetString("ShowTab", "UitsluitingenBeperkingenProject", gsShowHideTabsDefault(1)) <> "0" Then
            If giNrUitslBepZBE > 0 Then
                ' The same array feeds this pass and the next one, split by field 2 compared
                ' case-insensitively with "algemeen". lnTeller numbers records within each subset;
                ' for records algemeen, x, algemeen this pass uses 1 and 2, and the next pass uses
                ' 1.
                Dim lnTeller As Integer = 0
                For i As Integer = 1 To giNrUitslBepZBE
                    If GetField(gsUitslBepZBE(i), 2).ToLower = "algemeen" Then
                        lnTeller += 1
                        If Not ValidateControlsUitsluitingenEnBeperkingen(gsUitslBepZBE(i), Nothing, lvForm, lnTeller) Then
                            Return False
                        End If
                    End If
                Next
            End If
        End If


        If IniFileShowHide.GetString("ShowTab", "UitsluitingenBeperkingenZBE", gsShowHideTabsDefault(11)) = "1" Then
            If giNrUitslBepZBE > 0 Then
                Dim lnTeller As Integer = 0
                For i As Integer = 1 To giNrUitslBepZBE
                    If GetField(gsUitslBepZBE(i), 2).ToLower <> "algemeen" Then
                        lnTeller += 1
                        If Not ValidateControlsUitsluitingenEnBeperkingenZBE(gsUitslBepZBE(i), Nothing, lvForm, lnTeller) Then
                            Return False
                        End If
                    End If
                Next
            End If
        End If

        Dim gsInsert As String

        Dim lsObjNaam As String
        Dim lnRecordIndexObject As Integer = 0


        If NFLDS > 0 Then


            ' Each entry is validated with its "1|" or "2|" prefix restored. The validator may
            ' change gsInsert, and Substring(2) writes the edited text back to FLDS without the
            ' prefix.
            For i = 1 To NFLDS
                If KEYFLD(i) = "1" Then
                    gsInsert = ("1" & "|" & FLDS(i))
                    If Not ValidateControlsRuimte(gsInsert, lvForm, lvForm, i) Then Return False
                    FLDS(i) = gsInsert.Substring(2)

                    ' The name and index of the latest KEYFLD "1" entry are passed along to the
                    ' KEYFLD "2" entries that follow it.
                    lsObjNaam = GetField("1|" & FLDS(i), 2)
                    lnRecordIndexObject = i
                ElseIf KEYFLD(i) = "2" Then
                    gsInsert = "2|" & FLDS(i)

                    If Not ValidateControlsObject(gsInsert, lvForm, lsObjNaam, lvForm, i, lnRecordIndexObject) Then Return False
                    FLDS(i) = gsInsert.Substring(2)

                End If
            Next
        End If

        ' Sample records are skipped when gsFlagEindcontrole is set. Passing Nothing as the first
        ' form makes ValidateControlsMonsters run its checks, and lvForm goes in as the form whose
        ' tree is used after a failure.
        If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "BronMonsters", gsShowHideTabsDefault(16)) <> "0" Then
            If giNr14Records > 0 Then
                For i As Integer = 1 To giNr14Records
                    If Not ValidateControlsMonsters(gs14Records(i), Nothing, lvForm) Then
                        Return False
                    End If
                Next
            End If
        End If


        If giNrFormulierData > 0 Then

            For i = 1 To giNrFormulierData
                Dim lbToevoegen As Boolean = True
                ' When the selected investigation plan lists its own forms, a form is validated
                ' only if its Naam, NaamLang or NaamFile matches one of them, ignoring case. With
                ' no listed forms, every form qualifies.
                If gsInvestigationPlan(giInvestigationPlanSelected).NrOwnForms > 0 Then
                    lbToevoegen = False
                    For ii = 1 To gsInvestigationPlan(giInvestigationPlanSelected).NrOwnForms
                        If gsInvestigationPlan(giInvestigationPlanSelected).OwnForms(ii).ToLower = gsFormulierData(i).Naam.ToLower OrElse gsInvestigationPlan(giInvestigationPlanSelected).OwnForms(ii).ToLower = gsFormulierData(i).NaamLang.ToLower OrElse gsInvestigationPlan(giInvestigationPlanSelected).OwnForms(ii).ToLower = gsFormulierData(i).NaamFile.ToLower Then
                            lbToevoegen = True
                        End If
                    Next
                End If
                ' Forms marked NEN2991 are left out unless the project flag is also "1", even if
                ' the plan lists them.
                If gsFormulierData(i).NEN2991 = "1" Then
                    If gsProjectNEN2991 <> "1" Then
                        lbToevoegen = False
                    End If
                End If


                If lbToevoegen Then

                    For ff = 1 To gsFormulierData(i).nrData
                        If Not ValidateEigenFormulieren(gsFormulierData(i).Data(ff), Nothing, i, lvForm) Then
                            Return False
                        End If
                    Next
                End If
            Next
        End If


        Return True
    End Function

    ''' <summary>
    ''' Turns a label into message text by dropping one trailing colon, lowercasing and quoting; for
    ''' example "Materiaal:" gives "'materiaal'".
    ''' </summary>
    Public Function GetVeldnaam(ByVal lsVeld As String) As String

        If lsVeld.EndsWith(":") Then lsVeld = lsVeld.Substring(0, lsVeld.Length - 1)
        lsVeld = "'" & lsVeld.ToLower & "'"
        Return lsVeld
    End Function
    ''' <summary>
    ''' Index 0 stands for questions without a category; any other Index picks a category by 0-based
    ''' position from the form's Categorien text.
    ''' </summary>
    Public Function IsIndexInSelectedCatagories(ByVal Index As String, ByVal liLijst As Integer) As Boolean
        Dim lbReturn As Boolean = False
        Dim lsCode As String

        lsCode = gsFormulierData(liLijst).UniekeCode

        Dim lsFilter As String
        If Index = 0 Then
            lsFilter = "Vragen zonder Categorie"
        Else
            Dim laCategories As New Dictionary(Of Integer, String)
            Dim lsArr() As String = Split(gsFormulierData(liLijst).Categorien, "|")
            ' The last split element is left out, which expects a trailing separator; "A|B|C|"
            ' gives 0=A, 1=B, 2=C. An Index with no entry throws KeyNotFoundException.
            For ii As Integer = 0 To lsArr.Length - 2
                laCategories.Add(ii, lsArr(ii))
            Next

            lsFilter = laCategories(Index)
        End If
        ' Without any 79-records nothing is filtered, so every category counts as selected.
        If giNr79Records < 1 Then
            lbReturn = True
        Else
            For xx As Integer = 1 To giNr79Records

                ' Among the 79-records for this form's UniekeCode, an empty field 3 selects all
                ' categories. Otherwise the category name must appear as a whole field anywhere in
                ' the record, because it is searched between two separators. If no record matches,
                ' the result is False.
                If GetField(gs79Records(xx), 2) = lsCode Then
                    If String.IsNullOrEmpty(GetField(gs79Records(xx), 3)) Then
                        lbReturn = True
                        Exit For
                    Else

                        If InStr(gs79Records(xx), "|" & lsFilter & "|") > 0 Then
                            lbReturn = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        Return lbReturn
    End Function

    Function NEN2991Active() As Boolean
        ' True only when the project flag is exactly "1".
        If gsProjectNEN2991 = "1" Then Return True Else Return False
    End Function

End Module

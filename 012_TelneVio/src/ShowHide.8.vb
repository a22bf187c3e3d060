' Validates one room record and the custom question lists of an inspection project, reading values
' from pipe-delimited records with GetField and checking them in turn through
' ValidateControlsAlgemeenExt and related helpers. Both functions reset the shared
' gsValidateControlsAlgemaanStatus to "0" on entry and again on success, and return True when
' everything passes. Room validation checks the text fields first, then counts the room's photo
' records in gs10Records against a configured minimum. The user may waive that minimum for the
' room, which writes "1" into field 35 of the caller's record. When a check fails, the
' gsValidateHard setting decides whether the project tree on the inspection form is moved to the
' failing room or question list.
Imports RALVORIA.APEX
Imports System.Windows.Forms
Imports RALVORIA.Barcode
Imports RALVORIA.GraphicsMarkerPlus
Imports System.Drawing.Drawing2D
Imports RALVORIA.Asbestos.basVelsavia
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.VelsaviaProjectenDB.Constantes
Imports RALVORIA.General
Imports RALVORIA.GraphicsMarker
Imports RALVORIA.Asbestos.frmSynchronisatie
Imports Microsoft.Win32
Imports RALVORIA.Applications
Imports RALVORIA.Email

Partial Module ShowHide

#Region "Validate"

    ''' <summary>
    '''     Controleert de velden onder het tabblad ruimtes (Bron: Sample Control Script.xls)
    ''' </summary>
    ''' <param name="lsRecord">De te controleren record (Project)</param>
    ''' <param name="lvForm">Het form met tabblad Inspecties</param>
    ''' <param name="liLoop">De loop index</param>
    ''' <returns>True of false</returns>
    Public Function ValidateControlsRuimte(ByRef lsRecord As String, ByRef lvForm As Inspectie,
                                           Optional ByRef lvFormInspectie As Inspectie = Nothing,
                                           Optional ByVal liLoop As Integer = -1) As Boolean

        ' There are two modes. Without a form, checks run against the record only and stop at the
        ' first failure through the lbResult flag, and messages name the room by record field 2.
        ' With a form, each check gets the matching control and tree node, and the function
        ' returns False at the first failure.
        gsValidateControlsAlgemaanStatus = "0"

        ' Foutmelding
        Dim lsMsg As String = ""
        ' This suffix is appended to each field label in form-less mode so the message identifies
        ' the room: the label, then TEKST(2802), then field 2 in quotes.
        lsMsg = Opstarten.TEKST(2802) + " '" + GetField(lsRecord, 2) + "'"

        Dim lvRuimteValidate As Inspectie = lvForm

        ' In the form-less path, lbResult True means a fault was found, and every later check is
        ' skipped once it is set.
        If IsNothing(lvForm) Then

            ' Het resultaat (True = fout gevonden)
            Dim lbResult As Boolean = False

            'Ruimte
            If Not lbResult Then
                ' Each check gets the field value, its settings name, a per-field argument and a
                ' label. The five Nothing arguments mean there is no control or tree node to
                ' focus.
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 3), "RuimteOmschrijving", "1", GetVeldnaam(TEKST(609)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If

            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "RuimteDatumUitvoering", "0", GetVeldnaam(TEKST(605)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If
            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "RuimteUitvoerendInspecteur", "0", GetVeldnaam(TEKST(604)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If

            ' Barcode, field 29, is checked only when the barcode flag is "1". Visual
            ' observations, field 31, are checked only when NEN2991Active returns True.
            If gsFlagBarcode = "1" Then
                If Not lbResult Then
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 29), "RuimteBarcode", "0", GetVeldnaam(TEKST(3279)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
                End If
            End If
            If Not lbResult Then
                ' Dimensions take the configured default gsShowHideControlsRuimteDefault(1) as the
                ' per-field argument instead of a fixed "0" or "1".
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "RuimteAfmetingen", gsShowHideControlsRuimteDefault(1), GetVeldnaam(TEKST(603)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If
            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 25), "RuimteVerdieping", "0", GetVeldnaam(TEKST(3222)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If

            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 10), "RuimteAantalruimtes", "0", GetVeldnaam(TEKST(599)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If
            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 11), "RuimteVermoedenAanwezigheidVelsavia", "0", GetVeldnaam(TEKST(600)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If
            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 12), "RuimteBijzondereOmstandigheden", "0", GetVeldnaam(TEKST(601)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If
            If NEN2991Active() Then
                If Not lbResult Then
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 31), "RuimteVisueleWaarnemingen", "1", GetVeldnaam(TEKST(4030)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
                End If
            End If
            If Not lbResult Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 23), "RuimteOpmerkingen", "0", GetVeldnaam(TEKST(606)) + " " + lsMsg, Nothing, Nothing, Nothing, Nothing, Nothing) Then lbResult = True
            End If

            ' liFound counts the photo records that belong to this room, and lbfounditem records
            ' whether there is at least one.
            Dim lbfounditem As Boolean = False
            Dim liFound As Integer = 0
            If Not lbResult Then
                ' foto's --
                'core 28961 - Foutcontrole verplichte foto's
                If giNr10Records > 0 Then
                    For lil As Integer = 1 To giNr10Records
                        ' Photo records are 1-based in gs10Records and match on the room key from
                        ' field 6 enclosed by pipes. For key 7, the line "10|7|..." counts but
                        ' "10|70|..." does not.
                        If gs10Records(lil).StartsWith("10|" + GetField(lsRecord, 6) + "|") Then
                            lbfounditem = True
                            liFound = liFound + 1
                        End If
                    Next
                End If

                ' With no photo at all, the generic mandatory-photo check decides. If it passes,
                ' the minimum-count check below still runs.
                If Not lbfounditem Then
                    If Not ValidateControlsAlgemeenFotosGemaakt("RuimteFotoAfbeelding", "1", TEKST(2465) + " '" + GetField(lsRecord, 2) + "'", Nothing) Then lbResult = True
                End If

                ' The minimum comes from the settings file, with separate keys for preparation and
                ' inventory mode. It defaults to 0, so without a key the count check never fails.
                Dim liMinPhotos As Integer = 0
                If gbModusVoorbereiding Then
                    liMinPhotos = IniFileShowHide.GetInteger("MinimumValue", "RuimtePhotosWvb", 0)
                Else
                    liMinPhotos = IniFileShowHide.GetInteger("MinimumValue", "RuimtePhotosInv", 0)
                End If
                Dim geenFotoCommitment As String = GetField(lsRecord, 35)
                ' The count check is skipped when field 35 already holds "1" from an earlier
                ' waiver, or when commitment photos are disabled globally.
                If (geenFotoCommitment <> "1") AndAlso (gsDisableCommitmentFotos <> "1") Then
                    ' Example: with a minimum of 3 and two matching photo records, 2 < 3, so the
                    ' dialog is shown.
                    If liFound < liMinPhotos Then
                        Dim frmM As New frmMessageIgnore
                        frmM.Message = TEKST(3881) _
                        + " " + liMinPhotos.ToString() _
                        + " " + TEKST(3882) _
                        + " de ruimte '" + GetField(lsRecord, 2) + "' " _
                        + TEKST(3883)
                        frmM.Text = gsSoftwareNaam
                        frmM.checkboxText = "Schakel deze controle uit voor deze ruimte."
                        frmM.ShowDialog()
                        ' Ticking the ignore box writes "1" into field 35. Because lsRecord is
                        ' ByRef, the caller's record keeps the waiver and later validations skip
                        ' this dialog. Otherwise the room fails.
                        Dim liResponse As Boolean = frmM.IgnoreSet
                        If liResponse Then
                            SetField(lsRecord, 35, "1")
                        Else
                            lbResult = True
                        End If
                    End If
                End If
            End If

            ' On failure, the tree moves to node N2R plus the room's tree index only in
            ' validate-hard mode "3", with a positive loop index and an inspection form. Any
            ' exception during the lookup is swallowed, so the False result still reaches the
            ' caller.
            If lbResult Then
                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liLoop > 0 And Not IsNothing(lvFormInspectie) Then
                    Try
                        Dim nodes() As TreeNode = lvFormInspectie.treeProject.Nodes.Find("N2R" + gsFldsTreeviewIndex(liLoop).ToString(), True)
                        If nodes.Length > 0 Then
                            lvFormInspectie.treeProject.SelectedNode = nodes(0)
                            nodes(0).EnsureVisible()
                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' Failure paths return without resetting gsValidateControlsAlgemaanStatus.
                Return False
            End If

        Else

            ' In the form path, every check shares this room node key built from the loop index,
            ' so the helper can select the failing room in treeProject alongside the control.
            Dim lsNode As String = "N2R" + gsFldsTreeviewIndex(liLoop).ToString()

            'Ruimte
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 3), "RuimteOmschrijving", "1", TEKST(609), lvRuimteValidate.txtRuimteOmschrijving, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False

            ' The fields and their order match the form-less path, but labels carry no room suffix
            ' and each failure returns at once.
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "RuimteDatumUitvoering", "0", TEKST(605), lvRuimteValidate.txtRuimteDatumUitvoering, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "RuimteUitvoerendInspecteur", "0", TEKST(604), lvRuimteValidate.cmbRuimteUitvoerendInspecteur, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False

            If gsFlagBarcode = "1" Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 29), "RuimteBarcode", "0", TEKST(3279), lvRuimteValidate.txtRuimteBarcode, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            End If
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "RuimteAfmetingen", gsShowHideControlsRuimteDefault(1), TEKST(603), lvRuimteValidate.txtRuimteAfmetingen, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 25), "RuimteVerdieping", "0", TEKST(3222), lvRuimteValidate.cmbRuimteVerdieping, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False

            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 10), "RuimteAantalruimtes", "0", TEKST(599), lvRuimteValidate.txtRuimteAantalruimtes, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 11), "RuimteVermoedenAanwezigheidVelsavia", "0", TEKST(600), lvRuimteValidate.txtRuimteVermoedenAanwezigheidVelsavia, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 12), "RuimteBijzondereOmstandigheden", "0", TEKST(601), lvRuimteValidate.txtRuimteBijzondereOmstandigheden, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            If NEN2991Active() Then
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 31), "RuimteVisueleWaarnemingen", "1", TEKST(4030), lvRuimteValidate.txtRuimteVisueleWaarnemingen, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False
            End If
            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 23), "RuimteOpmerkingen", "0", TEKST(606), lvRuimteValidate.txtRuimteOpmerkingen, Nothing, Nothing, lsNode, lvRuimteValidate.treeProject) Then Return False

            ' foto's --
            Dim lbfounditem As Boolean = False
            Dim liFound As Integer = 0
            ' Photo counting and the minimum-photo dialog repeat the form-less logic, except that
            ' refusing the dialog returns False directly.
            If giNr10Records > 0 Then
                For lil As Integer = 1 To giNr10Records
                    If gs10Records(lil).StartsWith("10|" + GetField(lsRecord, 6) + "|") Then
                        lbfounditem = True
                        liFound = liFound + 1
                    End If
                Next
            End If

            If Not lbfounditem Then
                If Not ValidateControlsAlgemeenFotosGemaakt("RuimteFotoAfbeelding", "1", TEKST(2465) + " '" + GetField(lsRecord, 2) + "'", Nothing) Then Return False
            End If

            Dim liMinPhotos As Integer = 0
            If gbModusVoorbereiding Then
                liMinPhotos = IniFileShowHide.GetInteger("MinimumValue", "RuimtePhotosWvb", 0)
            Else
                liMinPhotos = IniFileShowHide.GetInteger("MinimumValue", "RuimtePhotosInv", 0)
            End If
            Dim geenFotoCommitment As String = GetField(lsRecord, 35)
            If (geenFotoCommitment <> "1") AndAlso (gsDisableCommitmentFotos <> "1") Then
                If liFound < liMinPhotos Then
                    Dim frmM As New frmMessageIgnore
                    frmM.Message = TEKST(3881) _
                    + " " + liMinPhotos.ToString() _
                    + " " + TEKST(3882) _
                    + " de ruimte '" + GetField(lsRecord, 2) + "' " _
                    + TEKST(3883)
                    frmM.Text = gsSoftwareNaam
                    frmM.checkboxText = "Schakel deze controle uit voor deze ruimte."
                    frmM.ShowDialog()
                    Dim liResponse As Boolean = frmM.IgnoreSet
                    If liResponse Then
                        ' The waiver is stored in the caller's record, as in the form-less path.
                        SetField(lsRecord, 35, "1")
                    Else
                        Return False
                    End If
                End If
            End If

        End If

        ' Only the local alias of lvForm is cleared; the form itself is untouched.
        lvRuimteValidate = Nothing

        gsValidateControlsAlgemaanStatus = "0"


        Return True

    End Function
    ''' <summary>
    ''' Checks whether custom question list liLijst was answered for the question in lsRecord. Only
    ''' the form-less call does any work; when a form is passed it returns True at once. lsRecord is
    ''' ByVal, so the caller's record never changes here.
    ''' </summary>
    Public Function ValidateEigenFormulieren(ByVal lsRecord As String, ByRef lvForm As Inspectie, liLijst As Integer,
                                            Optional ByRef lvFormInspectie As Inspectie = Nothing) As Boolean

        Dim liValidateEigenVragen As Integer = -1

        gsValidateControlsAlgemaanStatus = "0"

        If IsNothing(lvForm) Then
            ' The visibility flag is read from field 10 normally, or from field 9 in preparation
            ' mode. Only the value "1" triggers the check.
            liValidateEigenVragen = 10
            If gbModusVoorbereiding Then
                liValidateEigenVragen = 9
            End If

            Dim lsPlantZichtbaar As String = GetField(lsRecord, liValidateEigenVragen)

            If lsPlantZichtbaar = "1" Then

                Dim laSelectedCatagorieen As String = GetField(lsRecord, 13) 'geselecteerde vragenlijsten
                ' Field 13 holds the selected question lists. An empty value becomes "0" before
                ' the lookup for liLijst.
                If String.IsNullOrEmpty(laSelectedCatagorieen) Then
                    laSelectedCatagorieen = "0"
                End If
                Dim lbSelected As Boolean = IsIndexInSelectedCatagories(laSelectedCatagorieen, liLijst)


                '================Controle deelvragenlijst 16
                If lbSelected Then
                    Dim lbfoundItem As Boolean = False
                    If giNr16Records > 0 Then
                        ' Because of Exit For, only the first record starting with "16|" plus the
                        ' question key from field 2 is examined. It counts as answered when its
                        ' field 3 is not empty.
                        For iLoop As Integer = 1 To giNr16Records
                            If gs16Records(iLoop).StartsWith("16|" + GetField(lsRecord, 2) + "|") Then
                                Dim lsResultaat As String = GetField(gs16Records(iLoop), 3)
                                If lsResultaat <> "" Then
                                    lbfoundItem = True
                                End If
                                Exit For
                            End If
                        Next
                    End If

                    If Not lbfoundItem Then

                        Dim lbOk As Boolean = False

                        ' For an unanswered question, validate-hard "1" and "2" show a message and
                        ' fail, and "3" shows a message, navigates to the list and fails. Any
                        ' other value asks Yes/No with No as default: Yes navigates and fails,
                        ' while No accepts the question as it is.
                        If gsRALVORIAAlgemeen.gsValidateHard = "1" Then
                            MsgBox(TEKST(2810) + " '" + GetField(lsRecord, 1) + "' " _
                                                + TEKST(2790) + " '" + gsFormulierData(liLijst).Naam + "' " _
                                                + TEKST(2469) + " '" + gsProjnaam _
                                                + "' " + TEKST(2805), MsgBoxStyle.Information _
                                               , gsSoftwareNaam)

                            Return False
                        ElseIf gsRALVORIAAlgemeen.gsValidateHard = "2" Or gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                            MsgBox(TEKST(2809) + " '" + GetField(lsRecord, 1) + "' " _
                                                + TEKST(2790) + " '" + gsFormulierData(liLijst).Naam + "' " _
                                                + TEKST(2469) + " '" + gsProjnaam _
                                                + "' " + TEKST(2805), MsgBoxStyle.Information _
                                               , gsSoftwareNaam)
                            If gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                                lbOk = True
                            Else
                                Return False
                            End If

                        Else
                            If MsgBox("De verplichte vraag " + "'" + GetField(lsRecord, 1) + "' " _
                                                + TEKST(2790) + " '" + gsFormulierData(liLijst).Naam + "' " _
                                                + TEKST(2469) + " '" + gsProjnaam _
                                                + "' " + TEKST(2470) _
                                                , MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Nothing) = MsgBoxResult.Yes Then
                                lbOk = True
                            End If
                        End If

                        If lbOk Then
                            ' Treeview navigatie
                            Try
                                ' The node key is N3L plus the list index. If lvFormInspectie is
                                ' Nothing, the resulting exception is caught and the function
                                ' still returns False.
                                Dim nodes() As TreeNode = lvFormInspectie.treeProject.Nodes.Find("N3L" + liLijst.ToString(), True)
                                If nodes.Length > 0 Then
                                    lvFormInspectie.treeProject.SelectedNode = nodes(0)
                                    nodes(0).EnsureVisible()
                                End If
                            Catch ex As Exception

                            End Try

                            Return False
                        End If
                    End If
                End If
            End If

        End If


        ' This is reached when the flag is not "1", the list is not selected, the question is
        ' answered, the user chose No, or a form was passed.
        gsValidateControlsAlgemaanStatus = "0"


        Return True

    End Function


#End Region

End Module

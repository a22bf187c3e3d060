Partial Module ShowHide


    ''' <summary>
    ''' Validates one source record before it is saved or reported. With lvForm set, it checks the
    ''' form's controls and leads the user to the first bad field. With lvForm Nothing, it checks
    ''' the record alone and reports through message text. Returns False on the first failure.
    ''' </summary>
    Public Function ValidateControlsObject(ByRef lsRecord As String, ByRef lvForm As Inspectie, Optional ByVal lsRuimtenaam As String = "", Optional ByRef lvFormInspectie As Inspectie = Nothing, Optional ByVal liLoop As Integer = -1, Optional ByVal liRuimtenaamLoop As Integer = -1) As Boolean
        ' Validate alle Controls in Inspectie Object

        gsValidateControlsAlgemaanStatus = "0"

        ' Receives the array returned by TreeNodeCollection.Find. When no node has the key, the
        ' array is empty rather than Nothing, so every use below tests Length before reading
        ' element 0. Both branches reuse this one variable for their node lookups.
        Dim lastNodes As TreeNode()
        ' Assigned only in the form branch, so it stays Nothing in the record-only branch. The
        ' form branch builds it once and passes the same key to every helper call, so each failing
        ' field there refers to the same source node.
        Dim lsCurrentProjectNode As String

        ' The location text names the object (field 2) and, when given, the room. In the Nothing
        ' branch it is appended to each field name, so the message says where the problem is.
        Dim lsLogMessage As String = ""
        'Ruimtepad bepalen voor Logbestand
        lsLogMessage = TEKST(2800) & " '" & GetField(lsRecord, 2) & "'" ' Probleem object
        ' Worked example: with field 2 of the record "Dak" and lsRuimtenaam "", the text is
        ' TEKST(2800) followed by " 'Dak'". With lsRuimtenaam "Zolder", a space, TEKST(2801) and "
        ' 'Zolder'" are added. The complex-project loops further down rebuild this same text
        ' before appending the address.
        If lsRuimtenaam <> "" Then
            lsLogMessage = lsLogMessage & " " & TEKST(2801) & " '" & lsRuimtenaam & "'" ' Probleem bron
        End If

        ' The With block is entered even when lvForm is Nothing. That only works because the
        ' Nothing branch below never uses a dot member; adding one there would throw.
        With lvForm

            ' Without a form, the record alone is checked and problems are reported through
            ' message text. Once lbFout is set, every later check is skipped, so one call reports
            ' at most one problem.
            If IsNothing(lvForm) Then
                ' Local to this branch, so each call starts with no failure recorded. Two checks
                ' return directly. Otherwise the flag is only acted on in the If lbFout block at
                ' the end, which is where the tree may be moved and False is returned.
                Dim lbFout As Boolean = False

                ' lbFout is still False here, so the description in field 3 is checked on every
                ' call through this branch. The guard only keeps the same shape as the checks that
                ' follow.
                If Not lbFout Then
                    ' Control, tab, node and tree are all Nothing here, so the helper only has the
                    ' field name and location to report.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 3), "BronOmschrijving", "1", GetVeldnaam(TEKST(621)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        ' Setting the flag instead of returning means the code after the checks
                        ' still runs. For example, the complex-project loop still sets and then
                        ' clears gsShowBronForAddress for each matched address, although its
                        ' checks are skipped.
                        lbFout = True
                    End If
                End If

                ' 20130206 gsflagbarcode
                If gsFlagBarcode = "1" Then
                    ' Any gsFlagBarcode value other than exactly "1", including an empty string,
                    ' leaves field 63 unchecked.
                    If Not lbFout Then
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 63), "BronBarcode", "0", GetVeldnaam(TEKST(3278)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            lbFout = True
                        End If
                    End If
                End If

                If Not lbFout Then
                    ' GetField reads 1-based positions from the pipe-separated record, here
                    ' position 48. The third argument differs per field ("0" here, "1" for the
                    ' description) and is handed to the helper as it stands.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 48), "BronFunctie", "0", GetVeldnaam(TEKST(2291)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        lbFout = True
                    End If
                End If

                If Not lbFout Then
                    ' Field 50 uses flag "1", like the description. Only the first failure is
                    ' reported, so reordering these checks changes which problem the user is told
                    ' about first.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 50), "BronBouwjaar", "1", GetVeldnaam(TEKST(2297)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        lbFout = True
                    End If
                End If

                If Not lbFout Then
                    ' Field 59 uses flag "0". The field-name string in the second argument is what
                    ' the helper receives, so it has to keep matching the names the helper works
                    ' with.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 59), "BronVerdieping", "0", GetVeldnaam(TEKST(3223)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        lbFout = True
                    End If
                End If

                ' Date and inspector fields are only checked for non-complex projects or when
                ' basis sources are on.
                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                    If Not lbFout Then
                        ' In this branch, the date in field 7 is checked for the source itself.
                        ' Under the same gate, the form branch checks only the inspector in field
                        ' 6. The same pair is checked again per address further down in this
                        ' branch.
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "BronDatumUitvoering", "-99999", GetVeldnaam(TEKST(617)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            lbFout = True
                        End If
                    End If

                    If Not lbFout Then
                        ' Date and inspector both pass "-99999" as their flag, unlike the other
                        ' source-level checks in this branch.
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 6), "BronUitvoerendInspecteur", "-99999", GetVeldnaam(TEKST(3924)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            lbFout = True
                        End If
                    End If
                End If

                If Not lbFout Then
                    ' BronHoofdgroep in field 4 is checked before BronAspekt in field 5. When both
                    ' would fail, only the field 4 problem is reported.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "BronHoofdgroep", "1", GetVeldnaam(TEKST(623)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        lbFout = True
                    End If
                End If

                If Not lbFout Then
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "BronAspekt", "1", GetVeldnaam(TEKST(624)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        lbFout = True
                    End If
                End If

                ' In end-check mode, remarks and the Kenmerken tab are skipped, and
                ' BronSaneringToelichting is checked instead.
                If Not lbFout And Not gsFlagEindcontrole Then
                    ' gsFlagEindcontrole is used directly as a Boolean here. Most other flags in
                    ' this method are compared with strings such as "1".
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 24), "BronOpmerkingen", "1", GetVeldnaam(TEKST(628)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                        lbFout = True
                    End If
                End If

                ' A tab counts as shown unless its ini value is exactly "0". Without an ini entry,
                ' the default from gsShowHideTabsDefault applies.
                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "BronKenmerken", gsShowHideTabsDefault(13)) <> "0" Then

                    ' VB evaluates And before OrElse, so this reads as Not gbComplex OrElse
                    ' ((gbComplex AndAlso gbComplexBasisBronnen = "1") And (...)). A non-complex
                    ' project always passes. A complex one passes only when basis sources are on
                    ' and either an address is being checked or VerplichtOokVeldenBasisBron is
                    ' "1".
                    If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then

                        ' And binds tighter than Or here. So "-1" selects the two-field quantity
                        ' check only when the ini Show value for BronHoeveelheidMateriaal is "2"
                        ' or "3", while "2" and "3" select it on their own. Any other value falls
                        ' through to the single check on field 8.
                        If gsBronHoeveelheidInvoertechniekGebruikt = "2" Or gsBronHoeveelheidInvoertechniekGebruikt = "3" Or gsBronHoeveelheidInvoertechniekGebruikt = "-1" And (IniFileShowHide.GetString("BronHoeveelheidMateriaal", "Show", "1") = "2" Or IniFileShowHide.GetString("BronHoeveelheidMateriaal", "Show", "1") = "3") Then

                            If Not lbFout Then
                                ' With the two-field technique, field 26 is read first and field
                                ' 27 second. Both checks pass the same field name and the
                                ' TEKST(637) label, so a message for either one reads the same to
                                ' the user.
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 26), "BronHoeveelheidMateriaal", "1", GetVeldnaam(TEKST(637)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                            ' Fields 26 and 27 are both checked under BronHoeveelheidMateriaal. In
                            ' the form branch they map to txtBronHoevNumHoeveelheid and
                            ' cmbBronHoevNumEenheid.
                            If Not lbFout Then
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 27), "BronHoeveelheidMateriaal", "1", GetVeldnaam(TEKST(637)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                        Else
                            If Not lbFout Then
                                ' The single-field technique reads field 8 with the TEKST(639)
                                ' label rather than TEKST(637), so its message text differs from
                                ' the two-field case.
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 8), "BronHoeveelheidMateriaal", "1", GetVeldnaam(TEKST(639)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                        End If
                    End If

                    ' Evaluates the same gate as the quantity fields, so BronBereikbaarheid and
                    ' BronBevestiging (fields 13 and 14) are required under exactly the conditions
                    ' the quantity is.
                    If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then
                        If Not lbFout Then
                            ' Field 13 is checked before field 14. A failure here stops field 14
                            ' and every later check from running.
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 13), "BronBereikbaarheid", "1", GetVeldnaam(TEKST(644)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                lbFout = True
                            End If
                        End If

                        If Not lbFout Then
                            ' Field 14 is the last Kenmerken field outside the risk-model part.
                            ' What follows depends on field 51.
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 14), "BronBevestiging", "1", GetVeldnaam(TEKST(648)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                lbFout = True
                            End If
                        End If
                    End If

                    ' Only an exact "0" in field 51 skips the risk-model fields. An empty field
                    ' still runs them.
                    If GetField(lsRecord, 51) <> "0" Then ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)

                        ' The BRL fields are only checked this way when the flag is "1" and the
                        ' ini shows them. Otherwise, the branch below checks type and kind with
                        ' its own arguments.
                        If gsFlagRisicobeoordelingBRL = "1" AndAlso IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") = "1" Then ' 20121104 cut off based on Show

                            If gbModusVoorbereiding Then
                                ' In preparation mode, the four fields are passed with their own
                                ' names and flag "YY1". In the other mode, the same positions are
                                ' passed with "99999" in place of a name. The form branch makes
                                ' the same split.
                                If Not lbFout Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "BronTypeVelsavia", "YY1", GetVeldnaam(TEKST(642)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                        lbFout = True
                                    End If
                                End If

                                ' Field 17 is checked with "YY1" here, the same flag as field 16.
                                ' In the non-BRL branch below it gets "0".
                                If Not lbFout Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 17), "BronSoortVelsavia", "YY1", GetVeldnaam(TEKST(646)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                        lbFout = True
                                    End If
                                End If

                                ' Within the BRL branch, the surface fields use only the Not
                                ' gbComplex Or gbComplexBasisBronnen test. They lack the address
                                ' and VerplichtOokVeldenBasisBron part that the non-BRL branch
                                ' applies to the same fields.
                                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "BronOppervlakteStructuur", "YY1", GetVeldnaam(TEKST(643)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "BronConditieOppervlakte", "YY1", GetVeldnaam(TEKST(641)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If
                                End If
                            Else
                                If Not lbFout Then
                                    ' All four checks in this mode pass "99999" as the field name.
                                    ' Only the flag varies: "1" for fields 16, 18 and 19, and "0"
                                    ' for field 17.
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "99999", "1", GetVeldnaam(TEKST(642)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                        lbFout = True
                                    End If
                                End If
                                If Not lbFout Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 17), "99999", "0", GetVeldnaam(TEKST(646)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                        lbFout = True
                                    End If
                                End If

                                ' Same basis-sources gate as in preparation mode, so fields 18 and
                                ' 19 are skipped for complex projects without basis sources in
                                ' both modes.
                                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "99999", "1", GetVeldnaam(TEKST(643)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "99999", "1", GetVeldnaam(TEKST(641)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If
                                End If

                            End If
                        Else 'gsFlagRisicobeoordelingBRL = False
                            If Not lbFout Then
                                ' Without the BRL setting, field 16 (BronTypeVelsavia) gets "1"
                                ' and field 17 (BronSoortVelsavia) gets "0". These are the same
                                ' flags as the inventory-mode branch above, but with the field
                                ' names passed instead of "99999".
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "BronTypeVelsavia", "1", GetVeldnaam(TEKST(642)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                            If Not lbFout Then
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 17), "BronSoortVelsavia", "0", GetVeldnaam(TEKST(646)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If

                            ' Here the surface fields sit behind the full compound gate. A complex
                            ' project with basis sources on still skips them unless an address is
                            ' being checked or VerplichtOokVeldenBasisBron is "1".
                            If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then
                                If Not lbFout Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "BronOppervlakteStructuur", "1", GetVeldnaam(TEKST(643)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                        lbFout = True
                                    End If
                                End If

                                If Not lbFout Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "BronConditieOppervlakte", "1", GetVeldnaam(TEKST(641)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                        lbFout = True
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If

                If gsFlagEindcontrole Then
                    If Not lbFout Then
                        ' Field 67 is the one field checked in end-check mode and not otherwise.
                        ' It is not tied to any ini tab setting.
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 67), "BronSaneringToelichting", "1", GetVeldnaam(TEKST(3347)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            lbFout = True
                        End If
                    End If
                End If

                ' This tab gate has no end-check condition. The Advies fields are therefore
                ' checked in end-check mode too, unlike the Kenmerken and Monsters tabs.
                If IniFileShowHide.GetString("ShowTab", "BronAdvies", gsShowHideTabsDefault(15)) <> "0" Then
                    ' Field 20 holds the main and alternative removal methods joined by "#".
                    ' Turning "#" into "|" lets GetField take them as parts 1 and 2, so "x#y"
                    ' gives "x" and "y".
                    Dim lsAdvies As String = GetField(lsRecord, 20)
                    ' An empty field 20 is left as it is, so both parts below are taken from an
                    ' empty string. A value without "#" has no separator after the replace, so its
                    ' whole text is part 1.
                    If lsAdvies <> "" Then
                        lsAdvies = lsAdvies.Replace("#", "|")
                    End If

                    If Not lbFout Then
                        ' The primary removal method is checked with flag "YY1" and the TEKST(638)
                        ' label.
                        If Not ValidateControlsAlgemeenExt(GetField(lsAdvies, 1), "BronVerwijdermethode", "YY1", GetVeldnaam(TEKST(638)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            lbFout = True
                        End If
                    End If

                    If Not lbFout Then
                        ' The alternative method gets flag "YY0" and a literal quoted label. The
                        ' form branch passes "YY1" and a different literal for the same field.
                        If Not ValidateControlsAlgemeenExt(GetField(lsAdvies, 2), "BronVerwijdermethode2", "YY0", "'alternatieve verwijdermethode' " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            lbFout = True
                        End If
                    End If

                    ' The exact-"0" test on field 51 also guards fields 47, 32, 33, 71 and 58
                    ' below. These sit outside the compound gate that follows.
                    If GetField(lsRecord, 51) <> "0" Then ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)

                        ' Only the three risk-class checks are behind this gate. A complex project
                        ' without basis sources skips them but still reaches fields 47, 32, 33 and
                        ' 71 when field 51 is not "0".
                        If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then
                            ' Field 29 holds two risk classes joined the same way, read here as
                            ' parts 1 and 2.
                            Dim lsRiskClass As String = GetField(lsRecord, 29)
                            If lsRiskClass <> "" Then
                                lsRiskClass = lsRiskClass.Replace("#", "|")
                            End If

                            If Not lbFout Then
                                ' The source's risk classes use
                                ' ValidateControlsAlgemeenCheckboxesExt. That helper takes two
                                ' trailing arguments instead of five, and both are Nothing here
                                ' because there is no form.
                                If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRiskClass, 1), "BronRisicoKlasse", "YY1", GetVeldnaam(TEKST(649)) & " " & lsLogMessage, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                            If Not lbFout Then
                                ' The second class gets flag "YY0" and its TEKST(4403) label
                                ' wrapped in single quotes, the same way the alternative method's
                                ' label is quoted.
                                If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRiskClass, 2), "BronRisicoKlasse2", "YY0", "'" & TEKST(4403) & "' " & lsLogMessage, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If

                            If Not lbFout Then
                                ' Field 54 is read straight from the record, not split on "#", and
                                ' it uses a literal label.
                                If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRecord, 54), "BronRisicoklasseBuitenBinnen", "YY1", "Binnen-/Buitensanering " & lsLogMessage, Nothing, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                        End If

                        If Not lbFout Then
                            ' Fields 47, 32, 33 and 71 all use flag "0". They run whenever field
                            ' 51 is not "0", whatever the project type.
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 47), "AanpakVervolgOnderzoek", "0", GetVeldnaam(TEKST(2459)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                lbFout = True
                            End If
                        End If

                        If Not lbFout Then
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 32), "BronSaneringsurgentie", "0", GetVeldnaam(TEKST(645)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                lbFout = True
                            End If
                        End If

                        If Not lbFout Then
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 33), "BronSaneringsurgentieToelichting", "0", GetVeldnaam(TEKST(640)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                lbFout = True
                            End If
                        End If

                        If Not lbFout Then
                            ' Field 71 is the last unconditional check in this block. Only the
                            ' field 57/58 pair follows.
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 71), "BronVoorstelAfTeBakenenGebied", "0", GetVeldnaam(TEKST(3949)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                lbFout = True
                            End If
                        End If

                        ' Field 58 is only checked when field 57 is "1".
                        If GetField(lsRecord, 57) = "1" Then ' Alleen tonen en controle als "Monsterlijst gereden = ja"
                            ' Field 57 must be exactly "1". Any other value, including empty,
                            ' skips field 58.
                            If Not lbFout Then
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 58), "BronPotentieelRisicovol", "0", GetVeldnaam(TEKST(3184)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                    ' Unlike the other checks in this branch, this failure returns
                                    ' at once. The tree node selection after the checks therefore
                                    ' does not run.
                                    Return False
                                End If
                            End If
                        End If

                    End If

                End If

                ' Mirrors the Kenmerken gate: skipped in end-check mode, and skipped when the ini
                ' value is exactly "0". gsShowHideTabsDefault(16) is the default.
                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "BronMonsters", gsShowHideTabsDefault(16)) <> "0" Then
                    If Not lbFout Then
                        ' Field 56 is the last field check before the photo counting. It uses flag
                        ' "0".
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 56), "MonsterRedenNietBemonsterd", "0", GetVeldnaam(TEKST(3113)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                            ' This failure also returns at once and bypasses the node selection
                            ' below.
                            Return False
                        End If
                    End If
                End If

                ' Despite its prefix, this is a Boolean that becomes True once enough photos are
                ' found.
                Dim liFotos As Boolean = False

                ' The source's own photo requirement applies only to non-complex projects or when
                ' basis sources are on. Complex projects also get a per-address photo check in the
                ' loop below.
                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                    If Not lbFout Then
                        Dim liMinimumFotos As Integer = 0
                        Dim lsFotosVerplicht As String = ""
                        ' Preparation mode and inventory mode read separate photo settings.
                        If gbModusVoorbereiding Then
                            ' Preparation mode reads VerplWvb and the other mode reads VerplInv.
                            ' Both come from the BronFotoAfbeelding section with default "0".
                            lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplWvb", "0")
                        Else
                            lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplInv", "0")
                        End If
                        ' An empty ini value is handled like the "0" default, which keeps the
                        ' minimum at 0.
                        If lsFotosVerplicht = "" Then lsFotosVerplicht = "0"
                        ' Any setting other than "0" or "1" is read as a minimum photo count. A
                        ' value CInt cannot convert leaves 0, and 0 or any negative number is
                        ' raised to 1, so "abc" and "-2" both mean one photo. "0" and "1" keep the
                        ' minimum at 0.
                        If lsFotosVerplicht <> "0" And lsFotosVerplicht <> "1" Then
                            Try
                                ' For a decimal string, CInt rounds to the nearest whole number
                                ' with ties to even. So "2.5" gives 2 and "2.6" gives 3.
                                liMinimumFotos = CInt(lsFotosVerplicht)
                            Catch ex As Exception
                            End Try
                            If liMinimumFotos < 1 Then liMinimumFotos = 1
                        End If

                        Dim liAantalFotos As Integer = 0
                        If giNr10Records > 0 Then
                            ' gs10Records is read from index 1 to giNr10Records, and index 0 is
                            ' not read here. When giNr10Records is 0, the If above skips the loop
                            ' and liFotos stays False.
                            For liFoto = 1 To giNr10Records
                                ' Photo records start with "10|" followed by field 38 of this
                                ' record. The closing "|" keeps a key such as 12 from also
                                ' matching the photos of 123.
                                If gs10Records(liFoto).StartsWith("10|" & GetField(lsRecord, 38) & "|") Then
                                    ' Only matching photos are counted. The count is compared with
                                    ' the minimum right after each increment, so the loop can stop
                                    ' before reaching the end of the array.
                                    liAantalFotos += 1
                                    ' When the setting is "0" or "1", the first matching photo is
                                    ' enough. For a count setting, the loop stops once the running
                                    ' count reaches the minimum. Example: setting "3" with only
                                    ' two matching photos leaves liFotos False.
                                    If Not (lsFotosVerplicht <> "1" AndAlso lsFotosVerplicht <> "0") OrElse Not (liAantalFotos < liMinimumFotos) Then
                                        ' Example: with setting "2" and photos for this source at
                                        ' indexes 4 and 9, the first match makes the count 1,
                                        ' still below 2. The second match makes it 2, sets liFotos
                                        ' and ends the loop.
                                        liFotos = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        ' A source with no matching photo always gets here. With setting "0" or
                        ' "1" the minimum is 0, so only the helper call below can fail it.
                        If Not liFotos Then
                            ' Only a minimum above 1 gets the count message here. With a minimum
                            ' of 0 or 1, the decision is left to
                            ' ValidateControlsAlgemeenFotosGemaakt.
                            If liMinimumFotos > 1 Then
                                Dim lsMelding As String = lsLogMessage
                                If lsMelding.EndsWith(":") Then lsMelding = lsMelding.Substring(0, lsMelding.Length - 1)
                                ' Substring(5) drops "voor" and the character after it, which is
                                ' expected to be a space. Example: "voor X:" becomes "X" once the
                                ' colon is trimmed above. Working on a copy leaves lsLogMessage
                                ' unchanged.
                                If lsMelding.StartsWith("voor") Then lsMelding = lsMelding.Substring(5)
                                ' The message joins the trimmed location, the project name in
                                ' quotes and the minimum count. It is shown as an information box
                                ' with gsSoftwareNaam as its title.
                                MsgBox(TEKST(2456) & " " & lsMelding & " " & TEKST(2469) & " '" & gsProjnaam & "' " & TEKST(3884) & " " & liMinimumFotos.ToString & " " & TEKST(3885), MsgBoxStyle.Information, gsSoftwareNaam)
                                ' The form branch returns straight after its count message. This
                                ' branch sets the flag instead, so the tree-selection block at the
                                ' end can still run.
                                lbFout = True
                            Else
                                ' With a minimum of 0 or 1 and no photo found, the helper gets the
                                ' untrimmed lsLogMessage, and its result alone decides whether
                                ' this counts as a failure.
                                If Not ValidateControlsAlgemeenFotosGemaakt("BronFotoAfbeelding", "YY1", lsLogMessage, Nothing) Then
                                    lbFout = True
                                End If
                            End If
                        End If
                    End If
                End If

                'Add Schoolverzoeken
                'Controle Schoolverzoek aanwezigheid van gekoppelde inspectie.
                'Gekoppeld als twee samengevoegde adressen
                If gbComplex Then
                    ' Both collections must be non-empty. Otherwise no per-address record can be
                    ' paired with an address, and the whole loop is skipped.
                    If giNr5Records > 0 And giNr3Records > 0 Then
                        ' Each per-address record is examined in turn. Several can belong to the
                        ' same source, and each one gets its own address lookup and checks.
                        For i5 = 1 To giNr5Records
                            ' A per-address record belongs to this source when its field 3 equals
                            ' field 38 of the record. Its address is the gs3 record whose field 13
                            ' equals field 2 of the per-address record.
                            If gsRALVORIAGeneral.GetField(lsRecord, 38) = gsRALVORIAGeneral.GetField(gs5Records(i5), 3) Then
                                ' Stays "" when no address matches. The per-address record is then
                                ' skipped without any checks.
                                Dim ls3Loop = ""

                                For i3 = 1 To giNr3Records
                                    If gsRALVORIAGeneral.GetField(gs3Records(i3), 13) = gsRALVORIAGeneral.GetField(gs5Records(i5), 2) Then
                                        ' Kept as text because it goes into the string global
                                        ' gsShowBronForAddress.
                                        ls3Loop = i3.ToString

                                        ' The message is rebuilt rather than appended, so each
                                        ' address names only itself. After the loop, lsLogMessage
                                        ' keeps the text of the last matched address.
                                        lsLogMessage = TEKST(2800) & " '" & GetField(lsRecord, 2) & "'" ' Probleem object
                                        If lsRuimtenaam <> "" Then
                                            lsLogMessage = lsLogMessage & " " & TEKST(2801) & " '" & lsRuimtenaam & "'" ' Probleem bron
                                        End If
                                        ' Field 11 of the matched address record names that
                                        ' address in the message.
                                        lsLogMessage = lsLogMessage & " " & TEKST(3858) & " '" & gsRALVORIAGeneral.GetField(gs3Records(i3), 11) & "'" ' Heeft verzoek Inspectie
                                        ' Only the first matching address record is used.
                                        Exit For
                                    End If
                                Next

                                ' gsShowBronForAddress holds the 1-based position of the matched
                                ' address in gs3Records, as text, while that address's fields are
                                ' checked. The compound conditions earlier in this method read it,
                                ' so a value left from a previous call changes which fields are
                                ' required.
                                If ls3Loop <> "" Then
                                    'Bron voor adres gevonden
                                    gsShowBronForAddress = ls3Loop
                                    ' In this method, gsShowBronForAddressSet is only ever
                                    ' assigned "0", both when an address is set and when it is
                                    ' cleared.
                                    gsShowBronForAddressSet = "0"

                                    If Not lbFout Then
                                        ' Per-address quantity fields are checked whatever input
                                        ' technique was chosen above.
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 26), "BronHoeveelheidMateriaal", "1", GetVeldnaam(TEKST(637)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If
                                    ' The amount and unit per address come from fields 26 and 27
                                    ' of gs5Records(i5), the same positions the source record
                                    ' uses.
                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 27), "BronHoeveelheidMateriaal", "1", GetVeldnaam(TEKST(637)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    If Not lbFout Then
                                        ' The per-address BronBereikbaarheid and BronBevestiging
                                        ' checks have no gate of their own, unlike the
                                        ' source-level checks of the same fields.
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 13), "BronBereikbaarheid", "1", GetVeldnaam(TEKST(644)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 14), "BronBevestiging", "1", GetVeldnaam(TEKST(648)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    ' Surface and risk fields per address are only checked when
                                    ' gsExtraVeldenPerAdres is "1".
                                    If gsExtraVeldenPerAdres = "1" Then
                                        ' Fields 18 and 19 of the per-address record use flag "1",
                                        ' the same as the non-BRL source-level check.
                                        If Not lbFout Then
                                            If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 18), "BronOppervlakteStructuur", "1", GetVeldnaam(TEKST(643)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                                lbFout = True
                                            End If
                                        End If

                                        If Not lbFout Then
                                            If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 19), "BronConditieOppervlakte", "1", GetVeldnaam(TEKST(641)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                                lbFout = True
                                            End If
                                        End If

                                        ' The risk-model gate reads field 51 of the source record,
                                        ' not of the per-address record.
                                        If GetField(lsRecord, 51) <> "0" Then ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)
                                            ' The per-address risk classes come from field 29 of
                                            ' the per-address record and are split on "#" in the
                                            ' same way as the source's.
                                            Dim lsRiskClass As String = GetField(gs5Records(i5), 29)
                                            If lsRiskClass <> "" Then
                                                lsRiskClass = lsRiskClass.Replace("#", "|")
                                            End If

                                            If Not lbFout Then
                                                ' The per-address classes go through
                                                ' ValidateControlsAlgemeenExt, not the checkbox
                                                ' helper used for the source record. Both classes
                                                ' here get the TEKST(649) label.
                                                If Not ValidateControlsAlgemeenExt(GetField(lsRiskClass, 1), "BronRisicoKlasse", "YY1", GetVeldnaam(TEKST(649)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                                    lbFout = True
                                                End If
                                            End If
                                            If Not lbFout Then
                                                If Not ValidateControlsAlgemeenExt(GetField(lsRiskClass, 2), "BronRisicoKlasse2", "YY0", GetVeldnaam(TEKST(649)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                                    lbFout = True
                                                End If
                                            End If

                                            If Not lbFout Then
                                                If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 54), "BronRisicoklasseBuitenBinnen", "YY1", "Binnen-/Buitensanering " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                                    lbFout = True
                                                End If
                                            End If
                                        End If ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)
                                    End If

                                    If Not lbFout Then
                                        ' The per-address date and inspector are checked whenever
                                        ' an address matched. The basis-sources gate that governs
                                        ' the source-level pair does not apply here.
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 7), "BronDatumUitvoering", "-99999", GetVeldnaam(TEKST(617)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    If Not lbFout Then
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 6), "BronUitvoerendInspecteur", "-99999", GetVeldnaam(TEKST(3924)) & " " & lsLogMessage, Nothing, Nothing, Nothing, Nothing, Nothing) Then
                                            lbFout = True
                                        End If
                                    End If

                                    ' Cleared after the per-address checks. This branch has no
                                    ' return in between, so the reset always happens.
                                    gsShowBronForAddress = ""
                                    gsShowBronForAddressSet = "0"

                                    ' Reset for each address, so a photo found for an earlier
                                    ' address does not count for this one.
                                    liFotos = False
                                    ' The per-address photo check runs only while no failure is
                                    ' recorded. Once lbFout is set, later addresses are still
                                    ' matched and their marker is set and cleared, but none of
                                    ' their fields or photos are checked.
                                    If Not lbFout Then
                                        Dim liMinimumFotos As Integer = 0
                                        Dim lsFotosVerplicht As String = ""
                                        If gbModusVoorbereiding Then
                                            lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplWvb", "0")
                                        Else
                                            lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplInv", "0")
                                        End If
                                        If lsFotosVerplicht = "" Then lsFotosVerplicht = "0"
                                        ' The minimum is worked out again for each address from
                                        ' the same ini setting, so all addresses share one
                                        ' required count.
                                        If lsFotosVerplicht <> "0" And lsFotosVerplicht <> "1" Then
                                            Try
                                                liMinimumFotos = CInt(lsFotosVerplicht)
                                            Catch ex As Exception
                                            End Try
                                            If liMinimumFotos < 1 Then liMinimumFotos = 1
                                        End If

                                        Dim liAantalFotos As Integer = 0
                                        If giNr10Records > 0 Then
                                            For liFoto = 1 To giNr10Records
                                                ' A per-address photo must also carry this address's
                                                ' key, field 2 of the per-address record, in its
                                                ' field 10.
                                                If gs10Records(liFoto).StartsWith("10|" & gsRALVORIAGeneral.GetField(lsRecord, 38) & "|") AndAlso gsRALVORIAGeneral.GetField(gs10Records(liFoto), 10) = gsRALVORIAGeneral.GetField(gs5Records(i5), 2) Then
                                                    ' Example: two addresses, each with one photo under
                                                    ' this source. With setting "1", each address passes
                                                    ' on its own photo, because field 10 of the photo
                                                    ' has to match that address.
                                                    liAantalFotos += 1
                                                    If Not (lsFotosVerplicht <> "1" AndAlso lsFotosVerplicht <> "0") OrElse Not (liAantalFotos < liMinimumFotos) Then
                                                        liFotos = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If

                                        If Not liFotos Then
                                            ' This uses the same count message as for the source,
                                            ' but the rebuilt lsLogMessage now also names the
                                            ' matched address.
                                            If liMinimumFotos > 1 Then
                                                Dim lsMelding As String = lsLogMessage
                                                If lsMelding.EndsWith(":") Then lsMelding = lsMelding.Substring(0, lsMelding.Length - 1)
                                                If lsMelding.StartsWith("voor") Then lsMelding = lsMelding.Substring(5)
                                                MsgBox(TEKST(2456) & " " & lsMelding & " " & TEKST(2469) & " '" & gsProjnaam & "' " & TEKST(3884) & " " & liMinimumFotos.ToString & " " & TEKST(3885), MsgBoxStyle.Information, gsSoftwareNaam)
                                                lbFout = True
                                            Else
                                                If Not ValidateControlsAlgemeenFotosGemaakt("BronFotoAfbeelding", "YY1", lsLogMessage, Nothing) Then
                                                    lbFout = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Next
                    End If
                End If

                ' Reached after all checks in this branch, except the two that return directly.
                If lbFout Then
                    ' The tree is only moved in validate-hard mode "3", with a positive liLoop and
                    ' a supplied inspection form. The node key is "N2R" + room index + "B" +
                    ' source index, so indexes 5 and 9 give "N2R5B9". An out-of-range index or a
                    ' failed lookup is swallowed, and the result stays False.
                    If gsRALVORIAAlgemeen.gsValidateHard = "3" And liLoop > 0 And Not IsNothing(lvFormInspectie) Then
                        Try
                            ' The second argument True makes Find search nodes at every level. The
                            ' two loop positions index gsFldsTreeviewIndex to get the numbers
                            ' placed in the key.
                            lastNodes = lvFormInspectie.treeProject.Nodes.Find("N2R" & gsFldsTreeviewIndex(liRuimtenaamLoop).ToString & "B" & gsFldsTreeviewIndex(liLoop).ToString, True)
                            If lastNodes.Length > 0 Then
                                ' EnsureVisible expands the parent nodes and scrolls the tree so
                                ' the selected source is in view.
                                lvFormInspectie.treeProject.SelectedNode = lastNodes(0)
                                lastNodes(0).EnsureVisible()
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' False is returned whether or not the tree could be moved.
                    Return False
                End If
            Else
                ' The node key is built without checking either loop index. Callers passing a form
                ' must therefore pass real positions, not the -1 defaults.
                lsCurrentProjectNode = "N2R" & gsFldsTreeviewIndex(liRuimtenaamLoop).ToString & "B" & gsFldsTreeviewIndex(liLoop).ToString
                ' From here on, each check returns at its first failure. The control, tab page and
                ' node are passed so the helper can point the user at the field.
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 3), "BronOmschrijving", "1", TEKST(621), .txtBronOmschrijving, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                    ' The description is the first check in this branch. A failure here returns
                    ' before any other field is looked at.
                    Return False
                End If

                ' 20130206 gsflagbarcode
                If gsFlagBarcode = "1" Then
                    ' Uses the same gsFlagBarcode = "1" test as the record-only branch, pointing
                    ' at txtBronBarcode on the Algemeen page.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 63), "BronBarcode", "0", TEKST(3278), .txtBronBarcode, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If
                End If

                ' Fields 48, 50 and 59 all point at controls on tabpageBronAlgemeen.
                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 48), "BronFunctie", "0", TEKST(2291), .cmbBronFunctie, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                    Return False
                End If

                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 50), "BronBouwjaar", "1", TEKST(2297), .txtBronBouwjaar, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                    Return False
                End If

                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 59), "BronVerdieping", "0", TEKST(3223), .cmbBronVerdieping, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                    Return False
                End If

                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                    ' Only the inspector checklist in field 6 is checked here. This branch does
                    ' not check the date in field 7.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 6), "BronUitvoerendInspecteur", "-99999", TEKST(3924), .chlbBronUitvoerendInspecteur, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If
                End If

                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "BronHoofdgroep", "1", TEKST(623), .cmbBronHoofdgroep, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                    Return False
                End If

                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "BronAspekt", "1", TEKST(624), .cmbBronAspekt, .tabBronnenSub, .tabpageBronAlgemeen, lsCurrentProjectNode, .treeProject) Then
                    Return False
                End If

                If Not gsFlagEindcontrole Then
                    ' The remarks control is on tabpageBronInspecteerbaarheid, a different page
                    ' from the general fields above.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 24), "BronOpmerkingen", "1", TEKST(628), .txtBronOpmerkingen, .tabBronnenSub, .tabpageBronInspecteerbaarheid, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If
                End If

                ' The lookup returns the stored ini value or the default
                ' gsShowHideTabsDefault(13). Only an exact "0" hides the tab and skips its checks.
                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "BronKenmerken", gsShowHideTabsDefault(13)) <> "0" Then

                    If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then

                        ' Uses the same input-technique test as the record-only branch. A change
                        ' to one copy alters which fields are required in that branch alone.
                        If gsBronHoeveelheidInvoertechniekGebruikt = "2" Or gsBronHoeveelheidInvoertechniekGebruikt = "3" Or gsBronHoeveelheidInvoertechniekGebruikt = "-1" And (IniFileShowHide.GetString("BronHoeveelheidMateriaal", "Show", "1") = "2" Or IniFileShowHide.GetString("BronHoeveelheidMateriaal", "Show", "1") = "3") Then

                            ' The amount goes to txtBronHoevNumHoeveelheid and the unit to
                            ' cmbBronHoevNumEenheid, both on tabpageBronKenmerken.
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 26), "BronHoeveelheidMateriaal", "1", TEKST(637), .txtBronHoevNumHoeveelheid, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                Return False
                            End If
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 27), "BronHoeveelheidMateriaal", "1", TEKST(637), .cmbBronHoevNumEenheid, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                Return False
                            End If
                        Else
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 8), "BronHoeveelheidMateriaal", "1", TEKST(639), .txtBronHoeveelheidMateriaal, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                Return False
                            End If
                        End If
                    End If

                    If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then
                        ' Fields 13 and 14 point at their combo boxes on the Kenmerken page. They
                        ' are gated the same way as the quantity above.
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 13), "BronBereikbaarheid", "1", TEKST(644), .cmbBronBereikbaarheid, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                            Return False
                        End If

                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 14), "BronBevestiging", "1", TEKST(648), .cmbBronBevestiging, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                            Return False
                        End If
                    End If

                    If GetField(lsRecord, 51) <> "0" Then ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)

                        ' Both conditions must hold for the BRL handling: the flag must be "1" and
                        ' the ini Show value must be "1", with "0" as the default.
                        If gsFlagRisicobeoordelingBRL = "1" AndAlso IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") = "1" Then ' 20121104 cut off based on Show

                            If gbModusVoorbereiding Then
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "BronTypeVelsavia", "YY1", TEKST(642), .cmbBronTypeVelsavia, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                    Return False
                                End If

                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 17), "BronSoortVelsavia", "YY1", TEKST(646), .cmbBronSoortVelsavia, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                    Return False
                                End If

                                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "BronOppervlakteStructuur", "YY1", TEKST(643), .cmbBronOppervlakteStructuur, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If

                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "BronConditieOppervlakte", "YY1", TEKST(641), .cmbBronConditieOppervlakte, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If
                                End If
                            Else
                                ' In this mode "99999" is passed as the field name, but the real
                                ' combo boxes and the Kenmerken page are still passed.
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "99999", "1", TEKST(642), .cmbBronTypeVelsavia, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                    Return False
                                End If
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 17), "99999", "0", TEKST(646), .cmbBronSoortVelsavia, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                    Return False
                                End If

                                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "99999", "1", TEKST(643), .cmbBronOppervlakteStructuur, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If

                                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "99999", "1", TEKST(641), .cmbBronConditieOppervlakte, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If
                                End If

                            End If
                        Else 'gsFlagRisicobeoordelingBRL = False
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "BronTypeVelsavia", "1", TEKST(642), .cmbBronTypeVelsavia, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                Return False
                            End If
                            ' As in the record-only branch, field 17 gets "0" and field 16 gets
                            ' "1" when the BRL handling is off.
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 17), "BronSoortVelsavia", "0", TEKST(646), .cmbBronSoortVelsavia, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                Return False
                            End If

                            If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then
                                ' The surface fields here need the full compound gate, just as in
                                ' the record-only branch.
                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "BronOppervlakteStructuur", "1", TEKST(643), .cmbBronOppervlakteStructuur, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                    Return False
                                End If

                                If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "BronConditieOppervlakte", "1", TEKST(641), .cmbBronConditieOppervlakte, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                    Return False
                                End If
                            End If

                        End If
                    End If
                End If

                If gsFlagEindcontrole Then
                    ' The end-check explanation maps to txtBronECRemediationExplanation on
                    ' tabpageBronEindcontrole.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 67), "BronSaneringToelichting", "1", TEKST(3347), .txtBronECRemediationExplanation, .tabBronnenSub, .tabpageBronEindcontrole, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If
                End If

                If IniFileShowHide.GetString("ShowTab", "BronAdvies", gsShowHideTabsDefault(15)) <> "0" Then
                    Dim lsAdvies As String = GetField(lsRecord, 20)
                    If lsAdvies <> "" Then
                        lsAdvies = lsAdvies.Replace("#", "|")
                    End If

                    If Not ValidateControlsAlgemeenExt(GetField(lsAdvies, 1), "BronVerwijdermethode", "YY1", TEKST(638), .cmbBronVerwijdermethode, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If

                    ' The alternative method uses flag "YY1" here, where the record-only branch
                    ' passes "YY0". Its label is a literal string, not a TEKST lookup.
                    If Not ValidateControlsAlgemeenExt(GetField(lsAdvies, 2), "BronVerwijdermethode2", "YY1", "Alternatieve verwijdermethode", .cmbBronVerwijdermethode2, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If

                    If GetField(lsRecord, 51) <> "0" Then ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)

                        If Not gbComplex OrElse (gbComplex AndAlso gbComplexBasisBronnen = "1") And (gsShowBronForAddress <> "" Or gsRALVORIAAlgemeen.VerplichtOokVeldenBasisBron = "1") Then
                            Dim lsRiskClass As String = GetField(lsRecord, 29)
                            If lsRiskClass <> "" Then
                                lsRiskClass = lsRiskClass.Replace("#", "|")
                            End If

                            ' The checkbox checks receive no control or tab. On failure, this
                            ' method itself selects the source node and the Advies tab before
                            ' returning. Errors raised while doing so are swallowed, so the result
                            ' stays False.
                            If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRiskClass, 1), "BronRisicoKlasse", "YY1", TEKST(649), Nothing, Nothing) Then
                                ' The inner Try covers only the node lookup. A failed lookup
                                ' therefore does not stop the Advies tab from being selected
                                ' afterwards.
                                Try
                                    ' lsCurrentProjectNode has always been assigned by this point
                                    ' in this branch, so the test depends on .treeProject. And
                                    ' evaluates both sides.
                                    If Not IsNothing(lsCurrentProjectNode) And Not IsNothing(.treeProject) Then
                                        Try
                                            lastNodes = .treeProject.Nodes.Find(lsCurrentProjectNode, True)
                                            If lastNodes.Length > 0 Then
                                                .treeProject.SelectedNode = lastNodes(0)
                                                lastNodes(0).EnsureVisible()
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    .tabBronnenSub.SelectedTab = .tabpageBronAdvies
                                Catch ex As Exception
                                End Try

                                Return False
                            End If
                            ' The same navigation is repeated for the second risk class, which
                            ' uses flag "YY0" and the TEKST(4403) label.
                            If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRiskClass, 2), "BronRisicoKlasse2", "YY0", TEKST(4403), Nothing, Nothing) Then ' 20150129
                                Try
                                    If Not IsNothing(lsCurrentProjectNode) And Not IsNothing(.treeProject) Then
                                        Try
                                            lastNodes = .treeProject.Nodes.Find(lsCurrentProjectNode, True)
                                            If lastNodes.Length > 0 Then
                                                .treeProject.SelectedNode = lastNodes(0)
                                                lastNodes(0).EnsureVisible()
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    .tabBronnenSub.SelectedTab = .tabpageBronAdvies
                                Catch ex As Exception
                                End Try
                                Return False
                            End If

                            ' Field 54 is read directly, not split on "#". A failure here
                            ' navigates the same way as the two class checks.
                            If Not ValidateControlsAlgemeenCheckboxesExt(GetField(lsRecord, 54), "BronRisicoklasseBuitenBinnen", "YY1", "Binnen-/Buitensanering", Nothing, Nothing) Then
                                Try
                                    If Not IsNothing(lsCurrentProjectNode) And Not IsNothing(.treeProject) Then
                                        Try
                                            lastNodes = .treeProject.Nodes.Find(lsCurrentProjectNode, True)
                                            If lastNodes.Length > 0 Then
                                                .treeProject.SelectedNode = lastNodes(0)
                                                lastNodes(0).EnsureVisible()
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    .tabBronnenSub.SelectedTab = .tabpageBronAdvies
                                Catch ex As Exception
                                End Try
                                Return False
                            End If
                        End If

                        ' Fields 47, 32, 33 and 71 run for every project type once field 51 is not
                        ' "0". Each one points at its own control on the Advies page.
                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 47), "AanpakVervolgOnderzoek", "0", TEKST(2459), .cmbAanpakVervolg, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                            Return False
                        End If

                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 32), "BronSaneringsurgentie", "0", TEKST(645), .cmbBronSaneringsurgentie, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                            Return False
                        End If

                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 33), "BronSaneringsurgentieToelichting", "0", TEKST(640), .txtBronSaneringsurgentieToelichting, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                            Return False
                        End If

                        If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 71), "BronVoorstelAfTeBakenenGebied", "0", TEKST(3949), .txtBronAfTeBakenenGebied, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                            Return False
                        End If

                        If GetField(lsRecord, 57) = "1" Then ' Alleen tonen en controle als "Monsterlijst gereden = ja"
                            ' lstPotentieelRisicovolMaatregelen is the control linked to field 58,
                            ' which is only checked when field 57 is "1".
                            If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 58), "BronPotentieelRisicovol", "0", TEKST(3184), .lstPotentieelRisicovolMaatregelen, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                                Return False
                            End If
                        End If

                    End If

                End If

                Dim liFotos As Boolean = False

                ' The same VerplWvb/VerplInv parsing appears four times in this method: for the
                ' source and per address, in each branch.
                If Not gbComplex Or gbComplexBasisBronnen = "1" Then
                    Dim liMinimumFotos As Integer = 0
                    Dim lsFotosVerplicht As String = ""
                    If gbModusVoorbereiding Then
                        lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplWvb", "0")
                    Else
                        lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplInv", "0")
                    End If
                    If lsFotosVerplicht = "" Then lsFotosVerplicht = "0"
                    If lsFotosVerplicht <> "0" And lsFotosVerplicht <> "1" Then
                        Try
                            liMinimumFotos = CInt(lsFotosVerplicht)
                        Catch ex As Exception
                        End Try
                        If liMinimumFotos < 1 Then liMinimumFotos = 1
                    End If

                    Dim liAantalFotos As Integer = 0
                    If giNr10Records > 0 Then
                        For liFoto = 1 To giNr10Records
                            ' A photo counts for the source when its record starts with "10|",
                            ' this record's field 38, and a closing "|".
                            If gs10Records(liFoto).StartsWith("10|" & GetField(lsRecord, 38) & "|") Then
                                liAantalFotos += 1
                                If Not (lsFotosVerplicht <> "1" AndAlso lsFotosVerplicht <> "0") OrElse Not (liAantalFotos < liMinimumFotos) Then
                                    liFotos = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    If Not liFotos Then
                        If liMinimumFotos > 1 Then
                            ' In this branch, the count message returns at once. With a minimum of
                            ' 0 or 1, the helper decides.
                            MsgBox(TEKST(3881) & " " & liMinimumFotos.ToString & " " & TEKST(3882) & lsLogMessage & " " & TEKST(3883), MsgBoxStyle.Information, gsSoftwareNaam)
                            ' Unlike the record-only branch, lsLogMessage is used here without
                            ' trimming, and the project name is not included.
                            Return False
                        End If
                        ' Reached only with a minimum of 0 or 1. A False result returns without
                        ' this method selecting any tab or node.
                        If Not ValidateControlsAlgemeenFotosGemaakt("BronFotoAfbeelding", "YY1", lsLogMessage, Nothing) Then
                            Return False
                        End If
                    End If
                End If

                ' This is a second photo check, separate from the VerplWvb/VerplInv setting above.
                ' It counts every photo of the source against MinimumValue and lets the user waive
                ' the requirement.
                Dim liMinimumAantalFotos As Integer = 0
                If gbModusVoorbereiding Then
                    ' Preparation mode reads BronPhotosWvb and the other mode reads BronPhotosInv,
                    ' both from the MinimumValue section.
                    liMinimumAantalFotos = IniFileShowHide.GetInteger("MinimumValue", "BronPhotosWvb", 0)
                Else
                    liMinimumAantalFotos = IniFileShowHide.GetInteger("MinimumValue", "BronPhotosInv", 0)
                End If
                ' Field 76 is read once into this local. A "1" written further down by this same
                ' call does not change the value tested here.
                Dim lsControleFotosUit As String = GetField(lsRecord, 76)
                ' Field 76 = "1" switches this check off for one source, and
                ' gsDisableCommitmentFotos = "1" switches it off for all. A minimum of 0, the ini
                ' default, also skips it.
                If lsControleFotosUit <> "1" AndAlso gsDisableCommitmentFotos <> "1" Then
                    Dim liAantalBronFotos As Integer = 0
                    If liMinimumAantalFotos > 0 Then
                        ' Unlike the earlier count, this loop has no early exit. It counts every
                        ' photo whose record starts with this source's key, whatever its field 10
                        ' holds.
                        If giNr10Records > 0 Then
                            For liFoto = 1 To giNr10Records
                                If gs10Records(liFoto).StartsWith("10|" & GetField(lsRecord, 38) & "|") Then
                                    liAantalBronFotos += 1
                                End If
                            Next
                        End If
                        ' Example: a minimum of 3 with two matching photos opens the dialog. With
                        ' three or more photos it stays closed.
                        If liAantalBronFotos < liMinimumAantalFotos Then
                            ' The dialog is modal, so validation waits for the user's answer.
                            Dim frmIgnore As New frmMessageIgnore
                            ' The dialog text follows the form-branch count message above, but
                            ' uses the MinimumValue minimum instead of the VerplWvb/VerplInv one.
                            frmIgnore.Message = TEKST(3881) & " " & liMinimumAantalFotos.ToString & " " & TEKST(3882) & lsLogMessage & " " & TEKST(3883)
                            frmIgnore.Text = gsSoftwareNaam
                            frmIgnore.checkboxText = "Schakel deze controle uit voor deze bron."
                            frmIgnore.ShowDialog()
                            ' Ticking the box writes "1" into field 76 of lsRecord, the same flag
                            ' tested above, and validation continues. A later run over the same
                            ' record then skips this check. Closing the dialog without ticking the
                            ' box fails validation.
                            If frmIgnore.IgnoreSet Then
                                ' lsRecord is passed ByRef, so the caller's variable holds the
                                ' record with field 76 set after this call returns.
                                SetField(lsRecord, 76, "1")
                            Else
                                ' Leaving the box unticked returns False without moving the tree
                                ' or selecting a tab.
                                Return False
                            End If
                        End If
                    End If
                End If

                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "BronMonsters", gsShowHideTabsDefault(16)) <> "0" Then
                    ' Field 56 is checked after both photo checks. A photo failure therefore
                    ' returns before this field is looked at.
                    If Not ValidateControlsAlgemeenExt(GetField(lsRecord, 56), "MonsterRedenNietBemonsterd", "0", TEKST(3113), .txtMonsterRedenNietBemonsterd, .tabBronnenSub, .tabpageBronMonsters, lsCurrentProjectNode, .treeProject) Then
                        Return False
                    End If
                End If

                'Add Schoolverzoeken
                'Controle Schoolverzoek aanwezigheid van gekoppelde inspectie.
                'Gekoppeld als twee samengevoegde adressen
                If gbComplex Then
                    If giNr5Records > 0 And giNr3Records > 0 Then
                        ' In this branch, per-address checks return at the first failure, so later
                        ' addresses are not examined on that call.
                        For i5 = 1 To giNr5Records
                            If gsRALVORIAGeneral.GetField(lsRecord, 38) = gsRALVORIAGeneral.GetField(gs5Records(i5), 3) Then
                                Dim ls3Loop = ""

                                For i3 = 1 To giNr3Records
                                    ' Only the first gs3 record whose field 13 equals field 2 of
                                    ' the per-address record is used, because of the Exit For
                                    ' below.
                                    If gsRALVORIAGeneral.GetField(gs3Records(i3), 13) = gsRALVORIAGeneral.GetField(gs5Records(i5), 2) Then
                                        ls3Loop = i3.ToString

                                        lsLogMessage = TEKST(2800) & " '" & GetField(lsRecord, 2) & "'" ' Probleem object
                                        If lsRuimtenaam <> "" Then
                                            lsLogMessage = lsLogMessage & " " & TEKST(2801) & " '" & lsRuimtenaam & "'" ' Probleem bron
                                        End If
                                        lsLogMessage = lsLogMessage & " " & TEKST(3858) & " '" & gsRALVORIAGeneral.GetField(gs3Records(i3), 11) & "'" ' Heeft verzoek Inspectie
                                        Exit For
                                    End If


                                Next
                                ' In this branch, any Return False before the reset below leaves
                                ' gsShowBronForAddress set to the failing address.
                                If ls3Loop <> "" Then
                                    'Bron voor adres gevonden
                                    gsShowBronForAddress = ls3Loop
                                    gsShowBronForAddressSet = "0"


                                    ' The per-address fields reuse the source's own controls but
                                    ' pass tabpageBronPerAddress as the page.
                                    If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 26), "BronHoeveelheidMateriaal", "1", TEKST(637), .txtBronHoevNumHoeveelheid, .tabBronnenSub, .tabpageBronPerAddress, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If
                                    If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 27), "BronHoeveelheidMateriaal", "1", TEKST(637), .cmbBronHoevNumEenheid, .tabBronnenSub, .tabpageBronPerAddress, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If

                                    If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 13), "BronBereikbaarheid", "1", TEKST(644), .cmbBronBereikbaarheid, .tabBronnenSub, .tabpageBronPerAddress, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If

                                    If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 14), "BronBevestiging", "1", TEKST(648), .cmbBronBevestiging, .tabBronnenSub, .tabpageBronPerAddress, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If


                                    ' The inspector is checked per address but the date in field 7
                                    ' is not, matching the source-level checks in this branch.
                                    If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 6), "BronUitvoerendInspecteur", "-99999", TEKST(3924), .chlbBronUitvoerendInspecteur, .tabBronnenSub, .tabpageBronPerAddress, lsCurrentProjectNode, .treeProject) Then
                                        Return False
                                    End If

                                    If gsExtraVeldenPerAdres = "1" Then
                                        ' These two per-address fields point the user at the
                                        ' Kenmerken tab, not the per-address tab.
                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 18), "BronOppervlakteStructuur", "1", TEKST(643), .cmbBronOppervlakteStructuur, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                            Return False
                                        End If

                                        If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 19), "BronConditieOppervlakte", "1", TEKST(641), .cmbBronConditieOppervlakte, .tabBronnenSub, .tabpageBronKenmerken, lsCurrentProjectNode, .treeProject) Then
                                            Return False
                                        End If

                                        ' The risk-model gate reads the source record's field 51,
                                        ' so one source-level value switches the per-address risk
                                        ' checks on or off for every address.
                                        If GetField(lsRecord, 51) <> "0" Then ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)
                                            Dim lsRiskClass As String = GetField(gs5Records(i5), 29)
                                            If lsRiskClass <> "" Then
                                                lsRiskClass = lsRiskClass.Replace("#", "|")
                                            End If

                                            ' The per-address risk fields pass no control, only
                                            ' the Advies tab and the node.
                                            If Not ValidateControlsAlgemeenExt(GetField(lsRiskClass, 1), "BronRisicoKlasse", "YY1", TEKST(649), Nothing, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                                                Return False
                                            End If
                                            If Not ValidateControlsAlgemeenExt(GetField(lsRiskClass, 2), "BronRisicoKlasse2", "YY0", TEKST(649), Nothing, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                                                Return False
                                            End If

                                            If Not ValidateControlsAlgemeenExt(GetField(gs5Records(i5), 54), "BronRisicoklasseBuitenBinnen", "YY1", "Binnen-/Buitensanering", Nothing, .tabBronnenSub, .tabpageBronAdvies, lsCurrentProjectNode, .treeProject) Then
                                                Return False
                                            End If
                                        End If ' Verwerking gegever Risicobeoordelingsmodel (BRL of TNO)
                                    End If

                                    ' Reached only when every per-address field check above
                                    ' passed.
                                    gsShowBronForAddress = ""
                                    gsShowBronForAddressSet = "0"

                                    liFotos = False
                                    Dim liMinimumFotos As Integer = 0
                                    Dim lsFotosVerplicht As String = ""
                                    If gbModusVoorbereiding Then
                                        lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplWvb", "0")
                                    Else
                                        lsFotosVerplicht = IniFileShowHide.GetString("BronFotoAfbeelding", "VerplInv", "0")
                                    End If
                                    If lsFotosVerplicht = "" Then lsFotosVerplicht = "0"
                                    ' The minimum is recomputed per address from the same setting,
                                    ' so every address needs the same number of its own photos.
                                    If lsFotosVerplicht <> "0" And lsFotosVerplicht <> "1" Then
                                        Try
                                            liMinimumFotos = CInt(lsFotosVerplicht)
                                        Catch ex As Exception
                                        End Try
                                        If liMinimumFotos < 1 Then liMinimumFotos = 1
                                    End If

                                    Dim liAantalFotos As Integer = 0
                                    If giNr10Records > 0 Then
                                        For liFoto = 1 To giNr10Records
                                            If gs10Records(liFoto).StartsWith("10|" & gsRALVORIAGeneral.GetField(lsRecord, 38) & "|") AndAlso gsRALVORIAGeneral.GetField(gs10Records(liFoto), 10) = gsRALVORIAGeneral.GetField(gs5Records(i5), 2) Then
                                                liAantalFotos += 1
                                                ' Example: with setting "3" and two photos tagged
                                                ' with this address, the count stays below 3 and
                                                ' liFotos stays False, so the count message below is
                                                ' shown.
                                                If Not (lsFotosVerplicht <> "1" AndAlso lsFotosVerplicht <> "0") OrElse Not (liAantalFotos < liMinimumFotos) Then
                                                    liFotos = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If

                                    If Not liFotos Then
                                        If liMinimumFotos > 1 Then
                                            ' Here lsLogMessage itself is trimmed. That is
                                            ' harmless because it is rebuilt for each matched
                                            ' address.
                                            If lsLogMessage.StartsWith("voor") Then lsLogMessage = lsLogMessage.Substring(5)
                                            ' Unlike the source-level message, this text names the
                                            ' matched address through the rebuilt lsLogMessage.
                                            MsgBox(TEKST(3881) & " " & liMinimumFotos.ToString & " " & TEKST(3882) & " " & lsLogMessage & " " & TEKST(3883), MsgBoxStyle.Information, gsSoftwareNaam)
                                            Return False
                                        End If
                                        If Not ValidateControlsAlgemeenFotosGemaakt("BronFotoAfbeelding", "YY1", lsLogMessage, Nothing) Then
                                            Try
                                                ' lvFormInspectie is optional. When it is Nothing,
                                                ' the lookup throws, the error is swallowed, and the
                                                ' call still returns False.
                                                lastNodes = lvFormInspectie.treeProject.Nodes.Find("N2T22", True)
                                                If lastNodes.Length > 0 Then
                                                    lvFormInspectie.treeProject.SelectedNode = lastNodes(0)
                                                    lastNodes(0).EnsureVisible()
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            ' This failure tries to select the fixed key "N2T22"
                                            ' on lvFormInspectie's tree rather than
                                            ' lsCurrentProjectNode on lvForm's tree.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If

                        Next
                        ' The address marker is cleared after the loop so that later validation
                        ' and the form do not treat the last address as current.
                        gsShowBronForAddress = ""
                        ' Runs only when the loop finishes without returning.
                        gsShowBronForAddressSet = "0"
                    End If
                End If
            End If

        End With

        ' The status is cleared on entry and again on success. Every Return False path skips this
        ' line.
        gsValidateControlsAlgemaanStatus = "0"
        ' True is returned only when every check that ran passed. In the form branch, it can also
        ' follow a MinimumValue photo shortfall the user waived in the dialog.
        Return True
    End Function
End Module

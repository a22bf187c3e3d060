' Shows or hides form controls and tab pages based on per-section settings, then writes the values
' it used back to the same store so they become explicit. Each method uses _proIniFile when
' IsyriLinrVelsaviaRapportage returns True and _showHideIniFile otherwise, for both reading and
' writing. SetControlsAlgemeen also lays out the visible controls top to bottom through the ByRef
' liTop. A caller that invokes it once per field, in display order, gets the rows stacked with the
' spacing it computes. SetTabAlgemeen removes a tab page when its setting is "0".
Partial Public Class Algemeen

#Region "Definities"

#End Region

    ''' <summary>
    ''' Acts only when lsModus is "Show"; any other mode changes nothing. Visibility comes from key
    ''' ControlDefinitie, with lsDefault as the fallback. Only the value "1" shows the label, the
    ''' control and up to four buttons; any other value hides them. Controls are typed Object, so
    ''' their Top, Visible, Font, Height and BackColor members are resolved late-bound at run time.
    ''' </summary>
    Public Sub SetControlsAlgemeen(ByVal lsModus As String, ByVal lsSection As String, ByVal lsDefault As String, ByRef liTop As Integer, ByRef lbLabel As Label, ByRef txTextbox As Object,
                                      Optional ByRef btButton As Object = Nothing, Optional ByRef btButton2 As Object = Nothing, Optional ByRef btButton3 As Object = Nothing, _
                                    Optional ByRef btButton4 As Object = Nothing)

        If lsModus = "Show" Then
            Dim lsControlDefinitie As String
            Dim lsColorDefinitionInventarisatie As String = Nothing
            Dim lsColorDefinitionRapportage As String = Nothing
            Dim lsColorDefinitionWerkvoorbereiding As String = Nothing
            Dim lbIsCombobox As Boolean = False
            Dim InForced As Boolean = False
            ' A "#F" prefix is stripped and later forces the hidden outcome, because
            ' ControlDefinitie becomes "FORCED", which is not "1". In that case the stored setting
            ' is not overwritten. This prefix is checked first, so "#F#R..." carries both
            ' prefixes.
            If lsDefault.StartsWith("#F") Then
                lsDefault = lsDefault.Substring(2)
                InForced = True
            End If
            ' A "#R" prefix sets every color definition to "-10281" instead of reading it. Since
            ' none of them then equals "0", no required-field back color is applied. lbIsCombobox
            ' also keeps these values from being written back.
            If lsDefault.StartsWith("#R") Then
                lsColorDefinitionWerkvoorbereiding = "-10281"
                lsColorDefinitionInventarisatie = "-10281"
                lsColorDefinitionRapportage = "-10281"
                lsDefault = lsDefault.Substring(2)
                lbIsCombobox = True
            Else
                ' Only the color keys belonging to the active store are read; the others stay
                ' Nothing.
                If IsyriLinrVelsaviaRapportage() = True Then
                    lsColorDefinitionRapportage = _proIniFile.GetString(lsSection, "ColorDefinitionRapportage", "-10281")
                Else
                    lsColorDefinitionWerkvoorbereiding = _showHideIniFile.GetString(lsSection, "ColorDefinitionWerkvoorbereiding", "-10281")
                    lsColorDefinitionInventarisatie = _showHideIniFile.GetString(lsSection, "ColorDefinitionInventarisatie", "-10281")
                End If
            End If
            lsControlDefinitie = ""
            If IsyriLinrVelsaviaRapportage() = True Then
                lsControlDefinitie = _proIniFile.GetString(lsSection, "ControlDefinitie", lsDefault)
            Else
                lsControlDefinitie = _showHideIniFile.GetString(lsSection, "ControlDefinitie", lsDefault)
            End If
            If InForced = True Then
                lsControlDefinitie = "FORCED"
            End If
            If lsControlDefinitie = "1" Then
                ' A liTop of -99999 or less means no layout is done. Controls keep their position
                ' and visibility, only the font is set, and ControlDefinitie is not written back.
                If liTop > -99999 Then
                    If IsNothing(lbLabel) = False Then
                        lbLabel.Top = liTop
                        lbLabel.Visible = True
                    End If
                    If IsNothing(txTextbox) = False Then
                        ' The control and any buttons are placed 2 pixels higher than the label.
                        txTextbox.Top = liTop - 2
                        txTextbox.Visible = True
                        If _isWerkvoorbereiding = False And _applyFonts = True Then
                            ' Controls whose type name ends in .tx4ole (case-insensitive) get
                            ' _checkboxesOptionsFont, and all others get _defaultFont. Fonts are
                            ' applied only when _isWerkvoorbereiding is False and _applyFonts is
                            ' True.
                            If txTextbox.GetType().FullName.ToLower().ToString().EndsWith(".tx4ole") Then
                                txTextbox.Font = _checkboxesOptionsFont
                            Else
                                txTextbox.Font = _defaultFont
                            End If
                        End If
                    End If
                    If IsNothing(btButton) = False Then
                        btButton.Visible = True
                        btButton.Top = liTop - 2
                    End If
                    If IsNothing(btButton2) = False Then
                        btButton2.Visible = True
                        btButton2.Top = liTop - 2
                    End If
                    If IsNothing(btButton3) = False Then
                        btButton3.Visible = True
                        btButton3.Top = liTop - 2
                    End If
                    If IsNothing(btButton4) = False Then
                        btButton4.Visible = True
                        btButton4.Top = liTop - 2
                    End If
                    ' The row height starts from the control's own Height. If that cannot be read,
                    ' for example because the control is Nothing, it stays -1 and the minimum
                    ' below takes over.
                    Dim liTextboxHeight As Integer = -1
                    Try
                        liTextboxHeight = CInt(txTextbox.Height)
                    Catch ex As Exception
                    End Try
                    If IsNothing(txTextbox) = False Then
                        If _isWerkvoorbereiding = False And _applyFonts = True Then
                            Try
                                ' For .tx4ole controls, the height is measured instead from a
                                ' temporary TextBox in _defaultFont, plus 2. The temporary box is
                                ' disposed straight away.
                                If txTextbox.GetType().FullName.ToLower().ToString().EndsWith(".tx4ole") Then
                                    Dim frmTextbox As New TextBox
                                    frmTextbox.Font = _defaultFont
                                    frmTextbox.Text = "XAp"
                                    liTextboxHeight = frmTextbox.Height + 2
                                    frmTextbox.Dispose()
                                    frmTextbox = Nothing
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ' Rows are at least 27 pixels tall, with 7 pixels of spacing. With liTop at
                    ' 100, a 20-pixel control is clamped to 27, so the next row starts at 100 + 27
                    ' + 7 = 134. A 40-pixel control gives 147.
                    If liTextboxHeight < 27 Then
                        liTextboxHeight = 27
                    End If
                    liTop = liTop + liTextboxHeight + 7
                Else
                    If IsNothing(txTextbox) = False Then
                        If _isWerkvoorbereiding = False And _applyFonts = True Then
                            txTextbox.Font = _defaultFont
                        End If
                    End If
                End If
                ' A required-field back color is applied only when the active color definition is
                ' "0". Which global string supplies the color depends on the store and on
                ' _isWerkvoorbereiding.
                If IsyriLinrVelsaviaRapportage() = True Then
                    If lsColorDefinitionRapportage = "0" Then
                        If lsBackcolorVerplichtRapportage.ToLower = "geen" Then
                        Else
                            ' Color.FromArgb(-10281) is kept if the configured string is not an
                            ' integer. A value of "-1" gives white, and "geen" in any letter case
                            ' leaves the back color untouched. Alpha is forced to 255 here and in
                            ' the werkvoorbereiding branch, but not in the inventarisatie branch.
                            ' Controls whose type ends in .tx4ole never get a back color.
                            Dim BackColor As Color = Color.FromArgb(-10281)
                            Try
                                BackColor = Color.FromArgb(255, Color.FromArgb(CInt(lsBackcolorVerplichtRapportage)))
                            Catch ex As Exception
                            End Try
                            If lsBackcolorVerplichtRapportage = "-1" Then
                                BackColor = Color.White
                            End If
                            If IsNothing(txTextbox) = False Then
                                If txTextbox.GetType().ToString.ToLower().EndsWith(".tx4ole".ToLower()) = False Then
                                    txTextbox.BackColor = BackColor
                                End If
                            End If
                        End If
                    End If
                Else
                    If _isWerkvoorbereiding = True Then
                        If lsColorDefinitionWerkvoorbereiding = "0" Then
                            If lsBackcolorVerplichtWerkvoorbereiding.ToLower = "geen" Then
                            Else
                                Dim BackColor As Color = Color.FromArgb(-10281)
                                Try
                                    BackColor = Color.FromArgb(255, Color.FromArgb(CInt(lsBackcolorVerplichtWerkvoorbereiding)))
                                Catch ex As Exception
                                End Try
                                If lsBackcolorVerplichtWerkvoorbereiding = "-1" Then
                                    BackColor = Color.White
                                End If
                                If IsNothing(txTextbox) = False Then
                                    If txTextbox.GetType().ToString.ToLower().EndsWith(".tx4ole".ToLower()) = False Then
                                        txTextbox.BackColor = BackColor
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If lsColorDefinitionInventarisatie = "0" Then
                            If lsBackcolorVerplichtInventarisatie.ToLower = "geen" Then
                            Else
                                Dim BackColor As Color = Color.FromArgb(-10281)
                                Try
                                    BackColor = Color.FromArgb(CInt(lsBackcolorVerplichtInventarisatie))
                                Catch ex As Exception
                                End Try
                                If lsBackcolorVerplichtInventarisatie = "-1" Then
                                    BackColor = Color.White
                                End If
                                If IsNothing(txTextbox) = False Then
                                    If txTextbox.GetType().ToString.ToLower().EndsWith(".tx4ole".ToLower()) = False Then
                                        Try
                                            txTextbox.BackColor = BackColor
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' The value is normalized before saving: a shown control is recorded as "1" and a
                ' hidden one as "0", whatever text was read.
                lsControlDefinitie = "1"
            Else
                ' Hiding ignores liTop, and any exception from a control lacking Visible is
                ' swallowed.
                Try
                    If IsNothing(lbLabel) = False Then
                        lbLabel.Visible = False
                    End If
                    If IsNothing(txTextbox) = False Then
                        txTextbox.Visible = False
                    End If
                    If IsNothing(btButton) = False Then
                        btButton.Visible = False
                    End If
                    If IsNothing(btButton2) = False Then
                        btButton2.Visible = False
                    End If
                    If IsNothing(btButton3) = False Then
                        btButton3.Visible = False
                    End If
                    If IsNothing(btButton4) = False Then
                        btButton4.Visible = False
                    End If
                Catch ex As Exception

                End Try
                lsControlDefinitie = "0"
            End If
            ' Settings are written back unless the section name starts with "RAPPORTAGEINVOER|"
            ' (case-insensitive), so defaults read on first use become stored values.
            ' ControlDefinitie is skipped for forced calls and when liTop is -99999 or less. The
            ' color keys are skipped after a "#R" default.
            If lsSection.ToUpper().StartsWith("RAPPORTAGEINVOER|") = False Then
                If IsyriLinrVelsaviaRapportage() = True Then
                    If liTop > -99999 And InForced = False Then
                        _proIniFile.WriteString(lsSection, "ControlDefinitie", lsControlDefinitie)
                    End If
                    If lbIsCombobox = False Then
                        _proIniFile.WriteString(lsSection, "ColorDefinitionRapportage", lsColorDefinitionRapportage)
                    End If
                Else
                    If liTop > -99999 And InForced = False Then
                        _showHideIniFile.WriteString(lsSection, "ControlDefinitie", lsControlDefinitie)
                    End If
                    If lbIsCombobox = False Then
                        _showHideIniFile.WriteString(lsSection, "ColorDefinitionWerkvoorbereiding", lsColorDefinitionWerkvoorbereiding)
                        _showHideIniFile.WriteString(lsSection, "ColorDefinitionInventarisatie", lsColorDefinitionInventarisatie)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads key lsSection from section RAPPORTAGEINVOER of the active store and validates it. When
    ''' the result is "0", it removes lsTabpage from lsTab, then writes the validated value back.
    ''' </summary>
    Public Sub SetTabAlgemeen(ByVal lsSection As String, ByVal lsDefault As String, ByRef lsTab As TabControl, ByRef lsTabpage As TabPage)
        Dim lsValue As String
        If IsyriLinrVelsaviaRapportage() = True Then
            lsValue = _proIniFile.GetString("RAPPORTAGEINVOER", lsSection, lsDefault)
        Else
            lsValue = _showHideIniFile.GetString("RAPPORTAGEINVOER", lsSection, lsDefault)
        End If
        ' Key TAB4.MM (case-insensitive) accepts "", "5" or "A"; every other key accepts only "1"
        ' or "0". Anything else falls back to lsDefault, which is not checked itself. For example,
        ' a stored "yes" with default "1" becomes "1".
        If lsSection.ToLower() = "TAB4.MM".ToLower() Then
            If lsValue <> "" And lsValue <> "5" And lsValue <> "A" Then
                lsValue = lsDefault
            End If
        Else
            If lsValue <> "1" And lsValue <> "0" Then
                lsValue = lsDefault
            End If
        End If
        If lsValue = "0" Then
            Try
                ' Any exception from the removal is ignored, and the value is still written back.
                lsTab.TabPages.Remove(lsTabpage)
            Catch ex As Exception
            End Try
        End If
        ' Saving the validated value replaces an invalid stored entry, so the next call reads a
        ' valid one.
        If IsyriLinrVelsaviaRapportage() = True Then
            _proIniFile.WriteString("RAPPORTAGEINVOER", lsSection, lsValue)
        Else
            _showHideIniFile.WriteString("RAPPORTAGEINVOER", lsSection, lsValue)
        End If
    End Sub

End Class

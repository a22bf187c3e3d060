' Hooks combo-box change events into the results grid's editing cells, keeps the user off the
' second tab until the category combo has text, and fills grid rows and status labels from a
' chosen value. When a combo editing control appears, one of two forwarding handlers is attached
' according to the current column. UpdateRowFromSelection runs either from such a combo change or
' with an explicit value and row, and ZoekPakketSamenstelling looks up a package's code and
' composition in the number list. The form, its grid and the shared fields _addedCount,
' _addedNames and _selectedValue are the state these methods use.
Imports WinSCP
Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

#Region "     Types en Constanten "

#End Region

#Region "     Form events "

    Private Sub HandleEditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles resultsGrid.EditingControlShowing

        ' ****************************************************************
        ' Purpose:  selectedIndexChangedEvent toevoegen in gridcontrols (jammer dat er geen factory voorhanden is)
        ' ****************************************************************

        Dim cmbEdit As ComboBox = TryCast(e.Control, ComboBox)
        ' DataGridView reuses its editing control between cells, so both handlers are removed
        ' first; otherwise each visit to a combo cell would add another subscription and one
        ' selection change would fire the handler several times.
        If cmbEdit IsNot Nothing Then
            RemoveHandler cmbEdit.SelectedIndexChanged, AddressOf ForwardPrimaryEvent
            RemoveHandler cmbEdit.SelectedIndexChanged, AddressOf ForwardSecondaryEvent
        End If

        ' Only the two columns named by the lookup table get a handler, one each; in any other
        ' column the handlers stay detached.
        If GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(StringResources.LookupTable.GetText(44572)).Index Then
            Dim cmbColumn As ComboBox = DirectCast(e.Control, ComboBox)
            AddHandler cmbColumn.SelectedIndexChanged, AddressOf ForwardPrimaryEvent     '.itemchecked is geen event van datagridviewcombocolumn
        ElseIf GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(StringResources.LookupTable.GetText(44598)).Index Then
            Dim cmbColumn As ComboBox = DirectCast(e.Control, ComboBox)
            AddHandler cmbColumn.SelectedIndexChanged, AddressOf ForwardSecondaryEvent     '.itemchecked is geen event van datagridviewcombocolumn
        End If

    End Sub

    ''' <summary>
    ''' SelectedTab is read after the change, so the name held here is the newly chosen tab despite
    ''' its variable name.
    ''' </summary>
    Private Sub ValidateSelectedTab(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainTabs.SelectedIndexChanged

        ' ****************************************************************
        ' Purpose:  beletten op de onderzoekentab onder te klikken vooraleer er een cliënt/staal geselecteerd is
        ' ****************************************************************

        Dim sVorigeTab As String = GetMainTabs().SelectedTab.Name

        Try

            ' Choosing the second tab while the category combo is empty sends the user back to the
            ' first tab; setting SelectedTab raises this event again, but the first tab then fails
            ' the test, so it does not loop.
            If (sVorigeTab <> "" AndAlso sVorigeTab = GetSecondTabPage().Name) And GetCategoryComboBox().Text = "" Then
                GetMainTabs().SelectedTab = GetFirstTabPage()
                MsgBox(My.Resources.ClientUitkiezenBoodschap, MsgBoxStyle.Information, _messageTitle)
            End If


        Catch ex As Exception

        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Matches case-insensitively on the package name followed by " (", so "abc" matches an item
    ''' "ABC (..." but not "abcd (...".
    ''' </summary>
    Sub ZoekPakketSamenstelling(ByVal lsPakket As String, ByRef lsPakketCode As String, ByRef lsSamenstelling As String)

        ' ****************************************************************
        ' Purpose:  pakketcode en geconverteerde samenstelling opzoeken
        ' ****************************************************************

        Dim lsPakketInfo As String
        Dim liTel As Integer

        ' Both outputs are cleared first, so an empty list or no match returns two empty strings.
        lsPakketCode = ""
        lsSamenstelling = ""

        If GetNumberList().Items.Count > 0 Then

            For liTel = 0 To GetNumberList().Items.Count - 1

                lsPakketInfo = GetNumberList().Items(liTel).ToString

                If lsPakketInfo.ToLower.StartsWith(lsPakket.ToLower & " (") Then

                    ' Field keys "2" and "3" are passed to GetPackageField to take the code and
                    ' the composition from the matched item.
                    lsPakketCode = FtpSessions.AppHelpers.GetPackageField(lsPakketInfo, "2")
                    lsSamenstelling = FtpSessions.AppHelpers.GetPackageField(lsPakketInfo, "3")
                    ' The first matching item wins; later items with the same prefix are ignored.
                    Exit For

                End If

            Next liTel

        End If

    End Sub

    ''' <summary>
    ''' With sWaarde empty, the call comes from a combo box event and sender must be that ComboBox.
    ''' A non-empty sWaarde is a sample (LoadLabTasks filling its rows) used as the selection, and
    ''' sender is ignored. An iRijIndex of -1 targets the current row.
    ''' </summary>
    Private Sub UpdateRowFromSelection(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal sWaarde As String = "", Optional ByVal iRijIndex As Integer = -1)

        ' ****************************************************************
        ' Purpose:  rij in de grid aanvullen met de gegevens van de gekozen waarde
        ' ****************************************************************

        Dim lsPakketCode As String = ""
        Dim lsSamenstelling As String = ""
        Dim cmbColumn As ComboBox = Nothing
        Dim iExtraId As Integer = 0
        Dim bGevonden As Boolean
        Dim iRij As Integer
        Dim sVeld1, sVeld2, sVeld3, sVeld4, sVeld5, sVeld6, sVeld7, sVeld8, sVeld9, sVeld10, sVeld11, sVeld12 As String
        Dim sSelectie As String
        Dim sTekst As String
        Dim liTel As Integer
        Dim cmbPakket As ComboBox

        ' OrElse skips the current-cell check when a value is supplied, so rows can be filled
        ' while no cell is being edited.
        If sWaarde <> "" OrElse GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(StringResources.LookupTable.GetText(43808)).Index Then

            If sWaarde = "" Then cmbColumn = DirectCast(sender, ComboBox)

            If iRijIndex > -1 Then
                iRij = iRijIndex
            Else
                iRij = GetResultsGrid().CurrentRow.Index
            End If

            ' Four fields start from lookup-table texts and the rest as empty strings;
            ' GetExtraInformatie receives these together with the selection.
            sVeld1 = StringResources.LookupTable.GetText(43834)
            sVeld2 = StringResources.LookupTable.GetText(43840)
            sVeld5 = ""
            sVeld3 = StringResources.LookupTable.GetText(43846)
            sVeld6 = ""
            sVeld7 = ""
            sVeld8 = ""
            sVeld9 = ""
            sVeld10 = ""
            sVeld11 = ""
            sVeld4 = StringResources.LookupTable.GetText(43852)

            If sWaarde <> "" Then
                sSelectie = sWaarde
            Else
                sSelectie = cmbColumn.Text
            End If

            sVeld12 = ""

            GetExtraInformatie(sSelectie, iExtraId, sVeld1, sVeld2, sVeld3, sVeld4, sVeld5, sVeld6, sVeld7, sVeld8, sVeld9, sVeld10, sVeld11, sVeld12)

            GetResultsGrid().Rows(iRij).Cells(GetNameColumn().Index).Value = FtpSessions.AppHelpers.CleanValue(sVeld2)
            GetResultsGrid().Rows(iRij).Cells(StringResources.LookupTable.GetText(43858)).Value = FtpSessions.AppHelpers.CleanValue(sVeld1)

            If GetCategoryComboBox().Text.ToLower.StartsWith(StringResources.LookupTable.GetText(43882)) Then
                ' Uses &= on the existing cell value, so each selection in this category appends
                ' to the text rather than replacing it.
                GetResultsGrid().Rows(iRij).Cells(StringResources.LookupTable.GetText(43906)).Value &= StringResources.LookupTable.GetText(43930) & sSelectie
            End If

            GetResultsGrid().Rows(iRij).Cells(StringResources.LookupTable.GetText(43936)).Value = sVeld5
            ' The type cell is cleared first and gets _selectedValue again only when the loop
            ' below finds it.
            GetResultsGrid().Rows(iRij).Cells(GetTypeColumn().Index).Value = ""

            bGevonden = False

            If _addedCount > 0 Then

                ' _addedNames is walked from index 1 to _addedCount and compared
                ' case-insensitively with _selectedValue, not with the current selection.
                For liTel = 1 To _addedCount

                    If _addedNames(liTel).ToLower = _selectedValue.ToLower Then
                        bGevonden = True
                        Exit For
                    End If

                Next liTel

            End If

            If bGevonden Then GetResultsGrid().Rows(iRij).Cells(GetTypeColumn().Index).Value = _selectedValue

            ' The default status text stays unless a selection exists; with a non-empty sVeld12
            ' the longer message also shows that field.
            GetStatusLabel().Text = StringResources.LookupTable.GetText(43948)

            If sSelectie <> "" And sVeld12 <> "" Then
                GetStatusLabel().Text = StringResources.LookupTable.GetText(43984) & sSelectie & StringResources.LookupTable.GetText(44050) & sVeld12 & StringResources.LookupTable.GetText(44058)
            ElseIf sSelectie <> "" Then
                GetStatusLabel().Text = StringResources.LookupTable.GetText(44064) & sSelectie
            End If

            ' The total label is assembled from optional parts, and each part is added only when
            ' its field is non-empty.
            sTekst = StringResources.LookupTable.GetText(44130)
            If sVeld12 <> "" Then sTekst = sTekst & StringResources.LookupTable.GetText(44136) & sVeld12 & StringResources.LookupTable.GetText(44204)
            ' The two fields are joined and trimmed as one piece, and the piece is added when
            ' either field has text.
            If sVeld6 <> "" Or sVeld7 <> "" Then sTekst = sTekst & StringResources.LookupTable.GetText(44210) & Trim(sVeld6 & StringResources.LookupTable.GetText(44258) & sVeld7) & StringResources.LookupTable.GetText(44264)
            If sVeld8 <> "" Then sTekst = sTekst & StringResources.LookupTable.GetText(44270) & sVeld8 & StringResources.LookupTable.GetText(44290)
            If sVeld4 <> "" Then sTekst = sTekst & StringResources.LookupTable.GetText(44296) & FtpSessions.AppHelpers.CleanValue(sVeld4) & StringResources.LookupTable.GetText(44332)
            GetTotalLabel().Text = FtpSessions.AppHelpers.CleanValue(sTekst)

            sTekst = StringResources.LookupTable.GetText(44338)
            If sVeld10 <> "" Then sTekst = sTekst & StringResources.LookupTable.GetText(44344) & sVeld10 & StringResources.LookupTable.GetText(44372)
            If sVeld9 <> "" Then
                sTekst &= StringResources.LookupTable.GetText(44378)
                ' When sVeld9 equals the lookup text one wording is appended, otherwise the other
                ' one.
                If sVeld9 = StringResources.LookupTable.GetText(44414) Then
                    sTekst &= StringResources.LookupTable.GetText(44420)
                Else
                    sTekst &= StringResources.LookupTable.GetText(44430)
                End If
            End If
            If sVeld11 <> "" Then sTekst = sTekst & StringResources.LookupTable.GetText(44442) & sVeld11 & StringResources.LookupTable.GetText(44484)
            GetSummaryLabel().Text = FtpSessions.AppHelpers.CleanValue(sTekst)

        ElseIf GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(StringResources.LookupTable.GetText(44490)).Index Then

            ' This branch is for the package column, and the sender is cast to ComboBox.
            cmbPakket = DirectCast(sender, ComboBox)
            ZoekPakketSamenstelling(cmbPakket.Text, lsPakketCode, lsSamenstelling)
            ' The description label is cleared first, so a package without a composition leaves it
            ' empty instead of showing the previous one.
            GetDescriptionLabel().Text = ""
            If lsSamenstelling <> "" Then GetDescriptionLabel().Text = StringResources.LookupTable.GetText(44520) & lsSamenstelling

        End If

    End Sub

End Class

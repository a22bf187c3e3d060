' Keeps the second tab page and the save button available only while the three general fields
' (category combo, unit combo, search text box) all hold text. Each of those fields re-runs
' SetEnabledVerplichteVeldenAlgemeen on every text change, which validates silently and then
' removes or re-adds the tab page and toggles the save button. The toolbar button jumps to the
' second tab. Clicking a cell in the "bestellijnopen" column deletes that grid row.
Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    Structure OpdrachtResult
        Dim Result As String
        Dim Bestandsnaam As String
        Dim BestandsLocatie As String
        Dim Status As String
        Dim DatumOpdracht As String
        Dim IDOpdracht As String
        Dim Klantcode As String
        Dim Monsters As String
        Dim MonstersIndexen As String
        Dim Laboratorium As String
        Dim MeldingCommMap As String
        Dim CommunicatiemapLaboratorium As String
        Dim MonstersRuw As String
    End Structure

    Private Sub HandleCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeButton.Click
        Me.Close()
    End Sub

    Private Sub HandleGridCellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles resultsGrid.CellClick

        Dim strColumnaam As String

        ' Row -1 is the header, and the upper bound Count - 2 skips the last row, so with 5 rows
        ' only indices 0 to 3 can be removed.
        If e.RowIndex < 0 OrElse e.RowIndex > GetResultsGrid().Rows.Count - 2 Then Exit Sub

        strColumnaam = GetResultsGrid().Columns(e.ColumnIndex).Name

        ' ToLower makes the column-name match case-insensitive.
        If strColumnaam.ToLower = "bestellijnopen" Then
            GetResultsGrid().Rows.RemoveAt(e.RowIndex)
        End If

    End Sub

    Private Sub HandleTabSwitch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveToolStripButton.Click
        GetMainTabs().SelectedTab = GetSecondTabPage()
    End Sub

    ''' <summary>
    ''' Fields are checked in order and the first empty one returns False, so at most one message
    ''' appears. Messages are shown only when lsModus equals "Stal"; any other mode only reports the
    ''' result.
    ''' </summary>
    Public Function ValideerAlgemeneTabblad(ByVal lsModus As Object) As Boolean

        If GetCategoryComboBox().Text = "" Then
            If lsModus = "Stal" Then
                MsgBox("No customer code entered.", MsgBoxStyle.Information, _messageTitle)
            End If
            Return False
        End If
        If GetUnitComboBox().Text = "" Then
            If lsModus = "Stal" Then
                MsgBox("No name monsters entered.", MsgBoxStyle.Information, _messageTitle)
            End If

            Return False
        End If
        If GetSearchTextBox().Text = "" Then
            If lsModus = "Stal" Then

                MsgBox("No reference number of the laboratory application entered.", MsgBoxStyle.Information, _messageTitle)
            End If

            Return False
        End If

        Return True

    End Function

    Private Sub OnGeneralFieldsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles categoryComboBox.TextChanged
        SetEnabledVerplichteVeldenAlgemeen()
    End Sub

    Private Sub HandlePlaceholder(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnSecondaryFieldChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles unitComboBox.TextChanged
        SetEnabledVerplichteVeldenAlgemeen()
    End Sub

    Private Sub OnTertiaryFieldChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles searchTextBox.TextChanged
        SetEnabledVerplichteVeldenAlgemeen()
    End Sub

    Public Sub SetEnabledVerplichteVeldenAlgemeen()
        ' Passing "" keeps validation silent while the user types.
        If ValideerAlgemeneTabblad("") = False Then

            ' The Contains checks stop a missing page from being removed or a present one from
            ' being added twice. A page that is added back goes to the end of the tab strip.
            If GetMainTabs().TabPages.Contains(GetSecondTabPage()) Then
                GetMainTabs().TabPages.Remove(GetSecondTabPage())
            End If
            GetSaveButton().Enabled = False
        Else
            If GetMainTabs().TabPages.Contains(GetSecondTabPage()) = False Then
                GetMainTabs().TabPages.Add(GetSecondTabPage())
            End If
            GetSaveButton().Enabled = True
        End If
    End Sub
End Class

Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    Private Sub grdvInventarisaties_Click(sender As Object, e As EventArgs) Handles grdvProjects.Click
        ' Any error in this handler is skipped, and execution carries on with the next statement.
        On Error Resume Next
        ' Disables single-project actions when several rows are selected, or when the one selected
        ' row is not the current row. Zero selected rows falls to the Else branch and enables
        ' everything.
        If grdvProjects.SelectedRows.Count > 1 Or (grdvProjects.SelectedRows.Count = 1 AndAlso grdvProjects.SelectedRows(0).Index <> grdvProjects.CurrentRow.Index) Then
            ' The delete actions are not disabled here, so they stay enabled for a multi-row
            ' selection.
            btnOpenen.Enabled = False
            mnProjectOpenen.Enabled = False
            tstrpMnProjectOpenen.Enabled = False
            tstrpMnProjectKopieren.Enabled = False
            tstrpMnMeldingsformulier.Enabled = False
            mnProjectKopieren.Enabled = False
            mnMelding.Enabled = False
            mnProjectOpenProjectfolder.Enabled = False
            mnProjectToonDetails.Enabled = False
        Else
            btnOpenen.Enabled = True
            mnProjectOpenen.Enabled = True
            tstrpMnProjectOpenen.Enabled = True
            tstrpMnProjectKopieren.Enabled = True
            tstrpMnProjectVerwijderen.Enabled = True
            tstrpMnMeldingsformulier.Enabled = True
            mnProjectKopieren.Enabled = True
            mnProjectVerwijderen.Enabled = True
            mnMelding.Enabled = True
            mnProjectOpenProjectfolder.Enabled = True
            mnProjectToonDetails.Enabled = True
        End If
        On Error GoTo 0
    End Sub

    Private Sub grdvInventarisaties_DoubleClick(sender As Object, e As EventArgs) Handles grdvProjects.DoubleClick
        ' This calls the handler directly, so it runs even while btnOpenen is disabled.
        btnOpenen_Click(sender, e)
    End Sub

    Public Sub grdvInventarisaties_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdvProjects.RowHeaderMouseClick

    End Sub

End Class

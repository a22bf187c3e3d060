' Restores archived projects to the active list from the main menu. In cloud mode the work goes to
' ArchiveProject for the grid of the visible tab. Otherwise each selected archive row is looked
' up. A project whose folder is missing locally but present at its archive path is copied back
' through gsRALVORIAAsbestos.ArchiveProject. Any other project only has its database record set to
' "0". Both grids are then reloaded and the shared EndArchiveDirect cleanup re-enables the form.
Imports AxAcroPDFLib
Imports RALVORIA.Asbestos.RALVORIA_Asbestos_Functions

Imports System.IO
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement


Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

#Region " METHODES EVENT BESTAND "

    Private Sub mnProjectDeArchiveren_Click(sender As Object, e As EventArgs) Handles mnProjectDeArchiveren.Click
        ' In cloud mode the local folder handling below is skipped; "0" is sent when the archive
        ' tab is shown and "1" otherwise.
        If gbrapportagesFromCloud Then
            If tabSelectieProjecten.SelectedTab.Name = tabpageProjectenArchief.Name Then
                ArchiveProject(grdvInventarisatiesArchief, "0")
            Else
                ArchiveProject(grdvProjects, "1")
            End If
            Exit Sub
        End If
        Dim strDirProjectData As String
        Dim strAanvrager As String
        Dim strProjnaam As String
        Dim strInvulvelden As String = ""
        ' The first lookup below validates the selection and fills the name for the single-project
        ' question, leaving before any change if it returns False.
        Dim lngRowIndexSelectedRow As Integer = -1 'geselecteerde row nummer
        ' Zoek projectgegevens van het geselecteerde project
        If CheckAndGetProjectInfoSelectedRow(strDirProjectData, strAanvrager, strProjnaam, lngRowIndexSelectedRow, grdvInventarisatiesArchief, "DEARCHIVEREN", strInvulvelden, "", "", "", "", "", "") = False Then Exit Sub
        Dim intAantalRowAfwerking As Integer = 0
        ' With several rows one generic question replaces the named one, and the selection count
        ' sets how many loop passes follow.
        If grdvInventarisatiesArchief.SelectedRows.Count > 1 Then
            If MsgBox(TEKST(4215), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then
                Exit Sub
            End If
            intAantalRowAfwerking = grdvInventarisatiesArchief.SelectedRows.Count
        Else
            If MsgBox(TEKST(214) & " '" & strProjnaam & "' " & TEKST(2227), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then
                Exit Sub
            End If
            intAantalRowAfwerking = 1
        End If

        ' The form stays disabled with a wait cursor until the normal end or the EndArchiveDirect
        ' label turns it back on.
        Me.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Application.UseWaitCursor = True
        Threading.Thread.Sleep(500)

        'progress form
        Dim frmVoortgang As RALVORIA.General.Voortgang = Nothing

        Dim strResult As String = ""
        Dim strProjectenNietGevonden As String = ""

        ' A single row reuses the data from the first lookup; with more rows each pass re-reads
        ' SelectedRows(i), and a failed lookup jumps to cleanup, dropping the remaining rows.
        For i As Integer = 0 To intAantalRowAfwerking - 1
            'bij meerdere rows de gekozen selectieProject gegevens ophalen
            If grdvInventarisatiesArchief.SelectedRows.Count > 1 Then
                '  2.De te verwijderen/archiveren project zoeken
                lngRowIndexSelectedRow = grdvInventarisatiesArchief.SelectedRows(i).Index
                If CheckAndGetProjectInfoSelectedRow(strDirProjectData, strAanvrager, strProjnaam, lngRowIndexSelectedRow, grdvInventarisatiesArchief, "DEARCHIVEREN", strInvulvelden, "", "", "", "", "", "") = False Then GoTo EndArchiveDirect
            End If

            '1a) Voortgangs scherm
            If Not IsNothing(frmVoortgang) Then
                frmVoortgang.ProgressFormChange(TEKST(4451) & ": " & strProjnaam, TEKST(4441))
            End If

            'Controle bestaat Project dan hoefd niet geactiveerd te worden
            If (Not IO.Directory.Exists(strDirProjectData)) AndAlso (Not IO.Directory.Exists(gsDirProject & strProjnaam & "\")) AndAlso strInvulvelden <> "" AndAlso IO.Directory.Exists(strInvulvelden) Then
                ' The progress form is created on the first project that needs copying, so its
                ' presence later means at least one copy ran.
                If IsNothing(frmVoortgang) Then
                    frmVoortgang = New RALVORIA.General.Voortgang
                    frmVoortgang.ProgressFormShow(TEKST(4451), "")
                    If Not IsNothing(frmVoortgang) Then
                        frmVoortgang.ProgressFormChange(TEKST(4451) & ": " & strProjnaam, TEKST(4441))
                    End If
                End If
                Dim resultDearchiveren As RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.ResultStructure_General
                resultDearchiveren = gsRALVORIAAsbestos.ArchiveProject(strDirProjectData, gsDirDatabase, gsDirProject, strProjnaam, gsRALVORIAAlgemeen.SaveLocationFile, False, "DEARCHIVE", strInvulvelden, frmVoortgang)
                ' Failed ends the whole run. The remaining selected projects are
                ' skipped, and the jump passes over the grid reload and the summary.
                If resultDearchiveren.Code = RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.ResultCode_General.Failed Then
                    Try
                        frmVoortgang.Close()
                        frmVoortgang.Dispose()
                        frmVoortgang = Nothing
                    Catch ex As Exception

                    End Try
                    MsgBox(resultDearchiveren.Message, MsgBoxStyle.Information, gsSoftwareNaam)
                    GoTo EndArchiveDirect
                Else
                    ' Results other than Succes and Failed do not stop the loop; their messages
                    ' are joined and shown at the end.
                    If resultDearchiveren.Code <> RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.ResultCode_General.Succes Then
                        strResult = strResult & resultDearchiveren.Message
                    End If
                End If
                ' Names collect pipe-separated, e.g. "A|B|", and are formatted into readable text
                ' for the summary.
                strProjectenNietGevonden = strProjectenNietGevonden & strProjnaam & "|"
            Else
                gsProjnaam = strProjnaam
                ' "0" is the same value the projects grid is loaded with below, so the row moves
                ' out of the archive list.
                ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "DEARCHIVE")
            End If
        Next
        '2) hoofdscherm grids invullen
        'Database vernieuwen
        LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")
        LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvInventarisatiesArchief, "1", "")

        Me.Enabled = True
        Cursor.Current = Cursors.Default
        Application.UseWaitCursor = False

        If Not IsNothing(frmVoortgang) Then
            strProjectenNietGevonden = gsRALVORIAGeneral.SetFormatTextWithPipeForMessage(strProjectenNietGevonden, "en")
            ' A formatted list longer than 65 characters is dropped, leaving only the heading in
            ' the summary.
            If strProjectenNietGevonden.Length > 65 Then
                strProjectenNietGevonden = ""
            End If
            If Not IsNothing(frmVoortgang) Then frmVoortgang.ProgressFormChange(TEKST(4452), strProjectenNietGevonden)
            ' The pause keeps the summary visible for three seconds before cleanup closes the
            ' form.
            Threading.Thread.Sleep(3000) 'rustmoment 
        End If
        Call grdvInventarisaties_Click(sender, e)

EndArchiveDirect:
        Me.Enabled = True
        Cursor.Current = Cursors.Default
        Application.UseWaitCursor = False
        ' Without a progress form Close is called on Nothing, and the empty Catch absorbs the
        ' resulting exception.
        Try
            frmVoortgang.Close()
            frmVoortgang.Dispose()
            frmVoortgang = Nothing
        Catch ex As Exception

        End Try
        ' Collected messages are shown even when a Failed result ended the run early.
        If strResult <> "" Then
            MsgBox(strResult, MsgBoxStyle.Information, gsSoftwareNaam)
        End If
    End Sub

#End Region

End Class

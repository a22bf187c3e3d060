' Handles the main form's configuration and close menu actions, and validates project selections
' and new project codes before other operations use them. CheckAndGetProjectInfoSelectedRow turns
' a grid row into the project file, folder and descriptive fields through ByRef parameters. When
' the file is not at its recorded location, it falls back to the general project directory.
' CheckNewProjectName rejects duplicate codes and existing files, strips characters not allowed in
' file names, and proves the target folder is writable by creating and deleting a probe file.
' Messages come from TEKST and use gsSoftwareNaam as caption.
Imports System.IO

Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

#Region "MenuFunctioneelEventSub"
    '-------------------------------------------------------------------------------------------------------------------------------------------------------
    '   MenuEvents
    '-------------------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub mnConfigConfiguratie_Click(sender As Object, e As System.EventArgs) Handles mnConfigConfiguratie.Click, tstrpMnConfiguration.Click
        Call HideSplash()
        Dim frm As New Configuratie
        With frm
            .ShowDialog()
            ' Reset only after the modal dialog has returned, and before the form is disposed.
            gbNietReageren = False
            .Dispose()
        End With
    End Sub

    Private Sub mnFileClose_Click(sender As Object, e As System.EventArgs) Handles mnFileClose.Click
        'Afsluiten van TALDATO
        Dim Licensemgr As New CryptoLicensingClass
        ' The licence is released first, whichever answer the user gives to the prompt below.
        Licensemgr.ReleaseLicense()


        'controle op verzension van Summary Report Email
        If frmHoofdmenu.tstrpEmailNotSent.Visible Then
            ' DefaultButton2 makes No the default, so pressing Enter goes on to close the
            ' application.
            If MsgBox(TEKST(3407), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.Yes Then
                mnEmailSummary_Click(sender, e)
                ' Answering Yes sends the summary instead of closing; leaving here skips the End
                ' statement, so the application keeps running.
                Exit Sub
            End If
        End If
        End
    End Sub

#End Region

    '-------------------------------------------------------------------------------------------------------------------------------------------------------
    'Eigen functies ivm veiligheidscontroles in beide alle barcodes e.d.
    '-------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Function CheckAndGetProjectInfoSelectedRow(ByRef lsProjectdir As String, _
                                            ByRef lsProjectFileName As String, _
                                            ByRef lsProjectName As String, _
                                            ByRef liSelectedRow As Integer, _
                                            ByVal lsDatagrid As DataGridView, _
                                            lsAanroep As String, _
                                            ByRef lsArchiefDir As String, _
                                           Optional ByRef lsprojectTypeInv As String = "", _
                                           Optional ByRef lsProjectFase As String = "", _
                                           Optional ByRef lsProjectOpdrGev As String = "", _
                                           Optional ByRef lsProjectLocatie As String = "", _
                                           Optional ByRef lsProjectPlaatsnaam As String = "", _
                                           Optional ByRef lsprojectInspecteur As String = "" _
                                            ) As Boolean
        'Controleer allereerst of er een project is geselecteerd
        '- heeft de gebruiker een project geselecteerd

        If lsDatagrid.SelectedRows.Count = 0 Then
            ' If no rows are selected at all, the check ends before any row index is considered.
            MsgBox(TEKST(208), MsgBoxStyle.Information, gsSoftwareNaam)
            Return False
        End If
        Dim liSelectedrowIndex As Integer = -1

        ' A caller-supplied index of 0 or more is used as is; otherwise the grid's current row
        ' decides, and the ByRef argument holds -1 until a valid row is found.
        If liSelectedRow > -1 Then
            liSelectedrowIndex = liSelectedRow
        Else
            liSelectedRow = liSelectedrowIndex

            Try
                ' If reading CurrentRow throws, the exception is swallowed and the index stays -1,
                ' which leads to the message below.
                liSelectedrowIndex = lsDatagrid.CurrentRow.Index
            Catch
                'Er is niets geselecteerd

            End Try

            If liSelectedrowIndex < 0 Then
                MsgBox(TEKST(208), MsgBoxStyle.Information, gsSoftwareNaam)
                Return False
            End If

            'De index van de geselecteerde rij opslaan
            liSelectedRow = liSelectedrowIndex
        End If


        '- bepaal the projectdir, -filename, -name
        gsProjnaam = ""
        ' A failure while reading these cells is ignored; cells are read in order, so every ByRef
        ' value after the failing column keeps whatever the caller passed in.
        Try
            lsProjectFileName = lsDatagrid.Item("AsbFile", liSelectedrowIndex).Value()
            lsProjectdir = ProperPath(lsDatagrid.Item("AsbFileLocation", liSelectedrowIndex).Value())
            lsProjectName = lsDatagrid.Item("ProjectCode", liSelectedrowIndex).Value()

            lsprojectTypeInv = lsDatagrid.Item("Type", liSelectedrowIndex).Value
            lsProjectFase = lsDatagrid.Item("Status", liSelectedrowIndex).Value
            lsProjectOpdrGev = lsDatagrid.Item("Opdrachtgever", liSelectedrowIndex).Value
            lsProjectLocatie = lsDatagrid.Item("Locatie", liSelectedrowIndex).Value
            lsProjectPlaatsnaam = lsDatagrid.Item("Plaatsnaam", liSelectedrowIndex).Value
            lsprojectInspecteur = lsDatagrid.Item("Inspecteur", liSelectedrowIndex).Value
        Catch ex As Exception

        End Try

        Try
            ' Read in its own Try, so a grid without an ArchiefFolder column still yields the
            ' project fields above; a Nothing value becomes an empty string below.
            lsArchiefDir = lsDatagrid.Item("ArchiefFolder", liSelectedrowIndex).Value()
        Catch ex As Exception
            If gbMakeDataDump Then ToDump("Error in CheckAndGetProjectInforSelectRow A")
            If gbMakeDataDump Then ToDump("ex=" & ex.Message)
        End Try

        If IsNothing(lsArchiefDir) Then
            lsArchiefDir = ""
        End If


        ' Rows from the archive grid, and DELETE or DELETEARCHIVE calls, skip the file and folder
        ' checks entirely.
        If lsDatagrid.Name.ToLower <> "grdvInventarisatiesArchief".ToLower Then
            '- zo ja, bestaat deze (ook) op de aangewezen locatie?
            If lsAanroep <> "DELETE" And lsAanroep <> "DELETEARCHIVE" Then
                If Not File.Exists(lsProjectdir & lsProjectFileName) Then
                    If Not File.Exists(lsProjectdir & lsProjectFileName) Then
                        ' Fallback location is the general project directory plus a subfolder
                        ' named after the project code, concatenated directly with ProperPath's
                        ' result. For example, D:\Proj\ with code P01 and file X.asb tests
                        ' D:\Proj\P01\X.asb; on success the ByRef folder is redirected there.
                        Dim lsDirProject As String = gsRALVORIAGeneral.ProperPath(gsDirProject)
                        If File.Exists(lsDirProject & lsProjectName & "\" & lsProjectFileName) Then
                            lsProjectdir = lsDirProject & lsProjectName & "\"
                        End If
                    End If
                    If Not File.Exists(lsProjectdir & lsProjectFileName) Then
                        MsgBox(TEKST(209) & " " & lsProjectName, MsgBoxStyle.Information, gsSoftwareNaam)
                        Return False
                    End If
                End If
                '- zo ja, bestaat er een working dir?
                If Not CheckDir(lsProjectdir) Then Return False
            End If
        End If


        Return True

    End Function

    Public Function CheckNewProjectName(ByRef lsNewProjectCode As String, lsNewProjectDir As String, ShowMessage As Boolean) As Boolean

        Dim i As Short
        Dim lsProjectToCheck As String
        Dim bgoed As Boolean
        Dim j As Short

        ' Repeats until the code contains no forbidden characters. Each pass re-checks emptiness,
        ' duplicates and existing files on the cleaned code, which the caller also receives
        ' through the ByRef argument.
        Do
            If Trim(lsNewProjectCode) = "" Then
                Return False
            End If

            'controle op al aanwezig in programma
            bgoed = True
            If (grdvProjects.RowCount > 0) Then
                For j = 0 To grdvProjects.RowCount - 1
                    lsProjectToCheck = grdvProjects.Item("ProjectCode", j).Value
                    ' The comparison is trimmed and case-insensitive, so " ab " matches "AB".
                    If (Trim(lsNewProjectCode.ToLower) = Trim(lsProjectToCheck.ToLower)) Then
                        If ShowMessage Then MsgBox(TEKST(210), MsgBoxStyle.Information, gsSoftwareNaam)
                        Return False
                    End If
                Next
            End If
            If bgoed Then
                'Niet aanwezig in GridView
                If File.Exists(lsNewProjectDir & lsNewProjectCode & "." & gsASBExtension) Then
                    'Op de opgegeven locatie bestaat dit project wel
                    If ShowMessage Then MsgBox(TEKST(4146), MsgBoxStyle.Information, gsSoftwareNaam)
                    Return False
                End If
            End If


            'controle op welformedness
            bgoed = True
contr:
            ' Each of the nine characters not allowed in Windows file names is searched for. After
            ' one occurrence is removed, the scan restarts from the first character, so "a/b*c"
            ' becomes "ab*c" and then "abc".
            For i = 1 To Len("\/:*?""<>|")
                j = InStr(1, lsNewProjectCode, Mid("\/:*?""<>|", i, 1))
                If j > 0 Then
                    bgoed = False
                    lsNewProjectCode = Mid(lsNewProjectCode, 1, j - 1) & Mid(lsNewProjectCode, j + 1)
                    GoTo contr
                End If
            Next

            ' A stripped name is reported and the loop runs again; if stripping left only
            ' whitespace, the first check then returns False.
            If Not bgoed Then
                If ShowMessage Then MsgBox(TEKST(212) & " " & lsNewProjectCode, MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo faif
            End If
            Exit Do
faif:
        Loop

        i = 0

        ' Probe write: creating the project file proves the folder accepts it, and the error
        ' handler sets i to 1 instead of raising.
        Dim fn As Integer = FreeFile()
        'Foutencontrole
        On Error GoTo errf
        'Wegschrjven en vernietigen deze naa
        If Not ShowMessage Then
            ' The folder is created only in silent mode; with messages on, a missing folder makes
            ' FileOpen fail and TEKST(213) is shown.
            If Not IO.Directory.Exists(lsNewProjectDir) Then IO.Directory.CreateDirectory(lsNewProjectDir)
        End If
        FileOpen(fn, lsNewProjectDir & lsNewProjectCode & "." & gsASBExtension, OpenMode.Output)
        On Error GoTo 0

        If i <> 0 Then
            If ShowMessage Then MsgBox(TEKST(213), MsgBoxStyle.Information, gsSoftwareNaam)
            Return False
        End If
        FileClose(fn)
        ' The probe file is deleted, so a successful check leaves no file behind.
        File.Delete(lsNewProjectDir & lsNewProjectCode & "." & gsASBExtension)

        Return True

        Exit Function
errf:
        ' Resume Next continues after the failed statement, which leads to the i check, and that
        ' returns False.
        i = 1
        Resume Next
    End Function

End Class

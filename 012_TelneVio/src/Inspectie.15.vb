' Handles the sample grid (cell edits and row deletion), imports new JPG photos from a shared
' exchange folder, and jumps to a tree node from a menu item. A finished sample-code edit strips
' '|', '#' and '_' from the entered text and checks it for duplicates in the global gs14Records
' array. It then writes the new code into the linked record and into records that referenced the
' old code, and fills empty date, time and stamp cells. StartTimerFotoMapUitlezen stores a start
' time and a mode in globals that the timer's Tick handler reads. Each tick copies JPGs created
' after that start time into the project folder under a unique name, deletes the source, and adds
' a pipe-delimited photo entry for the mode. StopTimerFotoMapUitlezen clears the mode, which stops
' the tick from switching the timer back on.
Imports System.IO
Imports BRABEVIO
Imports RALVORIA.Applications
Imports TelneVio.Opstarten
Imports DalneRia.My
Imports RALVORIA.Email
Imports RALVORIA.Camera

Partial Public Class Inspectie
    Inherits Form

    ''' <summary>
    ''' lbMonsterInvoerViaDialoogscherm starts False and is handed to
    ''' CheckGetOnMonsterInvoerMethode; a False result ends the handler before any cell is touched.
    ''' </summary>
    Private Sub dgvBronMonsters_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBronMonsters.CellEndEdit
        If gbMakeDataDump Then ToDump("dgvBronMonsters_CellEndEdit")
        Dim lbMonsterInvoerViaDialoogscherm As Boolean = False
        If CheckGetOnMonsterInvoerMethode(lbMonsterInvoerViaDialoogscherm) = False Then
            Exit Sub
        End If
        ' The Monstercode block further down reads this variable. Its condition is a subset of the
        ' cleanup block's condition, so the variable has always been assigned by the time it is
        ' read there.
        Dim lsEntryMonstercodeBarcode As String
        Dim lsNewMonstercode As String

        'With Streepjescode opvullen
        If lbMonsterInvoerViaDialoogscherm = False And dgvBronMonsters.CurrentCell.ColumnIndex = dgvBronMonsters.Columns("Monstercode").Index Or dgvBronMonsters.CurrentCell.ColumnIndex = Barcode.Index Or (lbMonsterInvoerViaDialoogscherm = False And dgvBronMonsters.CurrentCell.ColumnIndex = Materiaal.Index) Then
            ' In the condition above And binds tighter than Or. The Barcode column is therefore
            ' cleaned even when samples are entered through the dialog, while Monstercode and
            ' Materiaal are cleaned only when they are not.
            lsEntryMonstercodeBarcode = ""
            If dgvBronMonsters.CurrentCell.ColumnIndex = Barcode.Index Then
                ' A Nothing cell leaves the code empty, which skips the cleanup and, for
                ' Monstercode, the duplicate check and record updates.
                If Not IsNothing(dgvBronMonsters.Rows(e.RowIndex).Cells(Barcode.Index).Value) Then
                    lsEntryMonstercodeBarcode = dgvBronMonsters.CurrentCell.Value.ToString
                End If
            ElseIf dgvBronMonsters.CurrentCell.ColumnIndex = Materiaal.Index Then
                If Not IsNothing(dgvBronMonsters.Rows(e.RowIndex).Cells(Materiaal.Index).Value) Then
                    lsEntryMonstercodeBarcode = dgvBronMonsters.CurrentCell.Value.ToString
                End If
            Else
                If Not IsNothing(dgvBronMonsters.Rows(e.RowIndex).Cells(Monstercode.Index).Value) Then
                    lsEntryMonstercodeBarcode = dgvBronMonsters.CurrentCell.Value.ToString
                End If

            End If

            ' Every '|', '#' and '_' is removed, and the trimmed result is written back to the
            ' cell; for example "AB|12#_" becomes "AB12".
            If lsEntryMonstercodeBarcode.IndexOf("|") > -1 Or lsEntryMonstercodeBarcode.IndexOf("#") > -1 Or lsEntryMonstercodeBarcode.IndexOf("_") > -1 Then
                lsEntryMonstercodeBarcode = lsEntryMonstercodeBarcode.Replace("|", "")
                lsEntryMonstercodeBarcode = lsEntryMonstercodeBarcode.Replace("#", "")
                lsEntryMonstercodeBarcode = lsEntryMonstercodeBarcode.Replace("_", "")
                dgvBronMonsters.CurrentCell.Value = lsEntryMonstercodeBarcode.Trim
                ' A combobox cell whose value is not among the column's Items makes the grid raise
                ' a DataError. The cleaned text is therefore added as an item when it is missing,
                ' and the cell is set to that item.
                If dgvBronMonsters.CurrentCell.ColumnIndex = Materiaal.Index Then
                    Dim lcmbMaterialen As DataGridViewComboBoxColumn = dgvBronMonsters.Columns("Materiaal")
                    If Not lcmbMaterialen.Items.Contains(lsEntryMonstercodeBarcode) Then
                        lcmbMaterialen.Items.Add(lsEntryMonstercodeBarcode)
                        dgvBronMonsters.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = lcmbMaterialen.Items(lcmbMaterialen.Items.Count - 1)
                    End If
                End If
            End If
        End If
        'Einde With Streepjescode opvullen

        If lbMonsterInvoerViaDialoogscherm = False And dgvBronMonsters.CurrentCell.ColumnIndex = dgvBronMonsters.Columns("Monstercode").Index Then
            ' Holds the row's Index14Record cell text, a 1-based position in gs14Records; empty
            ' means the row has no linked record.
            Dim lsIndexMonsterNummerRegistratie As String
            If lsEntryMonstercodeBarcode <> "" Then
                lsIndexMonsterNummerRegistratie = ""
                Dim lsMonsterRegistratieNummer As String = ""


                If IsNothing(dgvBronMonsters.Rows(e.RowIndex).Cells(Index14Record.Index).Value) = False Then
                    lsIndexMonsterNummerRegistratie = dgvBronMonsters.Rows(e.RowIndex).Cells(Index14Record.Index).Value.ToString

                    Try
                        lsMonsterRegistratieNummer = GetField(gs14Records(lsIndexMonsterNummerRegistratie), 4)
                    Catch ex As Exception
                    End Try
                End If

                If giNr14Records > 0 Then
                    ' Field 4 of every record is compared case-insensitively, the row's own record
                    ' excepted. For example, a row linked to record 3 that enters "m1" while
                    ' record 5 holds "M1" gets the message once. The edit is kept either way.
                    For liInd As Integer = 1 To giNr14Records
                        lsNewMonstercode = GetField(gs14Records(liInd), 4)
                        If lsNewMonstercode.ToLower = lsEntryMonstercodeBarcode.ToLower Then
                            If lsIndexMonsterNummerRegistratie <> liInd.ToString Then
                                MsgBox("Deze monstercode is al in gebruik. Dit is toegestaan voor de TaldaTo Velsavia 2014 software, maar mogelijk heeft u zelf redenen om dit niet te willen. Indien gewenst kunt u deze aanpassen.",
                               MsgBoxStyle.Information, gsSoftwareNaam)
                                Exit For
                            End If

                        End If
                    Next
                End If

                ' Without a linked record there is nothing to update; without a known old code
                ' there is nothing to pass on. Other records whose field 10 holds the old code,
                ' compared case-insensitively, get the new code. The row's own field 4 is written
                ' last.
                If giNr14Records > 0 AndAlso lsIndexMonsterNummerRegistratie <> "" Then
                    If lsMonsterRegistratieNummer <> "" Then
                        For liInd As Integer = 1 To giNr14Records
                            ' lsNewMonstercode is reused here to hold field 10 of each record,
                            ' which is compared with the old code.
                            lsNewMonstercode = GetField(gs14Records(liInd), 10)
                            If lsNewMonstercode.ToLower = lsMonsterRegistratieNummer.ToLower AndAlso lsIndexMonsterNummerRegistratie <> liInd.ToString Then
                                SetField(gs14Records(liInd), 10, lsEntryMonstercodeBarcode)
                            End If
                        Next
                    End If
                    ' The Try swallows a non-numeric or out-of-range index so the rest of the edit
                    ' handling still runs.
                    Try
                        SetField(gs14Records(lsIndexMonsterNummerRegistratie), 4, lsEntryMonstercodeBarcode)
                    Catch ex As Exception
                    End Try
                End If

            End If
            'Toevoegen Edit Datum en uur monsterneming Start
            Dim lsTijdstipMonstername As String = "", lsDatumMonstername As String = ""
            ' A Nothing cell makes ToString throw; the catch leaves the variable empty, which
            ' causes the cell to be filled with the current value below.
            Try
                lsTijdstipMonstername = dgvBronMonsters.Rows(e.RowIndex).Cells(TijdstipMonstername.Index).Value.ToString
                lsDatumMonstername = dgvBronMonsters.Rows(e.RowIndex).Cells(DatumMonstername.Index).Value.ToString
            Catch ex As Exception
            End Try
            Try

                ' Only empty cells are filled: the date as day-month-year with dashes, the time as
                ' 24-hour HH:mm. Existing values stay.
                If lsDatumMonstername = "" Then
                    dgvBronMonsters.Rows(e.RowIndex).Cells(DatumMonstername.Index).Value = Format(Now, "dd-MM-yyyy")
                End If

                If lsTijdstipMonstername = "" Then
                    dgvBronMonsters.Rows(e.RowIndex).Cells(TijdstipMonstername.Index).Value = Format(Now, "HH:mm")
                End If
            Catch ex As Exception
            End Try

            'Toevoegen Edit Datum en uur monsterneming Slot

            'Toevoegen Edit Datum en uur monsterneming Start
            Dim lsDateTimeStamp As String = ""

            Try
                ' The stamp identifies the row. It is written as a 14-digit yyyyMMddHHmmss value
                ' only when the cell is empty, so later edits keep the first stamp.
                lsDateTimeStamp = dgvBronMonsters.Rows(e.RowIndex).Cells(DateTimeStamp.Index).Value.ToString
            Catch ex As Exception
            End Try
            Try
                'vm16nummer veranderd in uniekeidentificerende index in het aparte datetimestamp veld en geen str24 code van DateTimeNow. DateTimeNow opslaan in nieuw veld
                If lsDateTimeStamp = "" Then
                    dgvBronMonsters.Rows(e.RowIndex).Cells(DateTimeStamp.Index).Value = Format(Now, "yyyyMMddHHmmss")
                End If
            Catch ex As Exception
            End Try
            'Toevoegen Edit Datum en uur monsterneming Slot

            If lsEntryMonstercodeBarcode <> "" Then
                ' Called in EDIT mode for this row with an empty cell value and Nothing as the
                ' last argument, and only when a code was entered.
                Dim lsModus As String = "EDIT", liRowIndex As Integer = e.RowIndex, lscmbCellValue As String = ""
                FillDGVBronMonstersReferentieMonsterCombobox(lsModus, liRowIndex, lscmbCellValue, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The grid removes the row itself after this event unless Cancel is set. The function is
    ''' therefore called with an empty mode so that it does not call RemoveAt as well.
    ''' </summary>
    Private Sub dgvBronMonsters_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvBronMonsters.UserDeletingRow
        If gbMakeDataDump Then ToDump("dgvBronMonsters_UserDeletingRow")
        If dgvBronMonstersVerwijderRow(e.Row.Index, "") = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms and the row has a linked record index. Every other
    ''' path leaves the default False, which in UserDeletingRow cancels the delete.
    ''' </summary>
    Public Function dgvBronMonstersVerwijderRow(ByVal liRowIndex As Integer, ByVal lsModus As String) As Boolean
        '------------------------------------------------------------------------
        'lsModus = BUTTON bij doorgeven = we komen via de toolstripbutton delete
        '------------------------------------------------------------------------
        Dim lsIndexMonsterNummerRegistratie As String = GetDGVCell(dgvBronMonsters, liRowIndex, Index14Record.Index), lsMonstercode As String, lsMonstertype As String
        lsMonstercode = ""
        lsMonstertype = ""
        If IsNothing(frmInspectie.dgvBronMonsters.Rows(liRowIndex).Cells(frmInspectie.Monstercode.Index).Value) = False Then
            lsMonstercode = frmInspectie.dgvBronMonsters.Rows(liRowIndex).Cells(frmInspectie.Monstercode.Index).Value.ToString
        End If
        If IsNothing(frmInspectie.dgvBronMonsters.Rows(liRowIndex).Cells(frmInspectie.Monstertype.Index).Value) = False Then
            lsMonstertype = frmInspectie.dgvBronMonsters.Rows(liRowIndex).Cells(frmInspectie.Monstertype.Index).Value.ToString
            ' The displayed type text is turned into a code first; only codes other than "5" go
            ' through the already-processed check.
            lsMonstertype = gsRALVORIAAlgemeen.TypeMonsterTekstToCode(lsMonstertype)
        End If

        If lsMonstercode <> "" AndAlso lsMonstertype <> "" Then
            If lsMonstertype.ToLower <> "5" Then


                Dim lsMonsternummersAll As String
                ' The list holds pipe-separated number#code entries. Searching for "#code|"
                ' case-insensitively tests whether this code has any entry. Example:
                ' "|101#A1|102#B2|103#A1|" with code "a1" matches, and the loop below collects
                ' "101|103|".
                lsMonsternummersAll = frmInspectie.GetSamplesAlreadyDone("VM")
                If lsMonsternummersAll.ToLower.IndexOf("#" + lsMonstercode.ToLower + "|") > -1 Then
                    Dim liIndexMonster As Integer = 0, lsMonsternummers As String = "", lsMonsternummer As String
                    ' Dropping the leading pipe makes field 1 the first entry; the loop stops at
                    ' the first empty field, which the trailing pipe provides.
                    If lsMonsternummersAll.StartsWith("|") Then lsMonsternummersAll = lsMonsternummersAll.Substring(1)
                    Do
                        liIndexMonster = liIndexMonster + 1
                        lsMonsternummer = GetField(lsMonsternummersAll, liIndexMonster)
                        If lsMonsternummer = "" Then Exit Do
                        ' Only entries whose text after '#' equals the code exactly, ignoring
                        ' case, contribute the number before '#'.
                        If lsMonsternummer.IndexOf("#") > -1 AndAlso lsMonsternummer.Substring(lsMonsternummer.IndexOf("#") + 1).ToLower = lsMonstercode.ToLower Then
                            lsMonsternummers = lsMonsternummers + lsMonsternummer.Substring(0, lsMonsternummer.IndexOf("#")) + "|"
                        End If
                    Loop
                    lsMonsternummers = gsRALVORIAAlgemeen.OpmaakPipe(lsMonsternummers, False)
                    '2833 Monster met monsternummer 
                    '2834 is reeds verwerkt en naar het lab verzonden. Gelieve eerst het monster geschiedenis (zoek opdracht tool) te verwijderen.
                    MsgBox(TEKST(2833) + " " + lsMonsternummers + ". " + TEKST(2834), MsgBoxStyle.Information, gsSoftwareNaam)
                    dgvBronMonstersVerwijderRow = False
                    Exit Function

                End If
            End If
        End If
        '2835 Let op indien Monster monsternummer 
        '2836 Verwijderd wordt dan wordt ook betreffende foto-verslaggeringn verwijderd. Monster verwijderen?
        If MsgBox(TEKST(2835) + " " + lsMonstercode + " " + TEKST(2836), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then
            dgvBronMonstersVerwijderRow = False
        Else
            ' Only the toolbar path removes the row here; on a user delete the grid removes it
            ' after the event returns.
            If lsModus = "BUTTON" Then dgvBronMonsters.Rows.RemoveAt(liRowIndex)

            If lsIndexMonsterNummerRegistratie <> "" Then
                ' The record index is queued in lstMonsterDelete, and this sample's photo entries
                ' are moved from lstMonsterFotosAll to lstMonsterFotosDeleted.
                lstMonsterDelete.Items.Add(lsIndexMonsterNummerRegistratie)

                If lstMonsterFotosAll.Items.Count > 0 Then
                    ' The loop runs backwards so RemoveAt does not shift entries that are still to
                    ' be visited. The trailing pipe in the prefix keeps index 1 from matching
                    ' entries of index 12.
                    For liInd As Integer = lstMonsterFotosAll.Items.Count - 1 To 0 Step -1
                        If lstMonsterFotosAll.Items.Item(liInd).ToString.StartsWith("18|" + lsIndexMonsterNummerRegistratie + "|") Then
                            lstMonsterFotosDeleted.Items.Add(lstMonsterFotosAll.Items.Item(liInd).ToString)
                            lstMonsterFotosAll.Items.RemoveAt(liInd)
                        End If
                    Next
                End If
                ' The same change call the Bron photo import makes after adding a photo.
                SetControlsBronChange(True, 1)
                dgvBronMonstersVerwijderRow = True
            Else
            End If
        End If
    End Function

    Private Sub tmrGezamenlijkeFotoMapUitlezen_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGezamenlijkeFotoMapUitlezen.Tick
        Dim lsNewFotoPath As String
        ' Both checks return before the timer is disabled, so it keeps ticking and tries again at
        ' the next interval.
        If gsDirUitwisselmapFotos = "" Then Exit Sub
        If Directory.Exists(gsDirUitwisselmapFotos) = False Then Exit Sub

        ' DoEvents below pumps messages, timer ticks included, so the timer stays off while files
        ' are handled to keep a second tick from importing the same photos. It is switched back on
        ' at the end of this sub, unless the timer was stopped meanwhile.
        tmrGezamenlijkeFotoMapUitlezen.Enabled = False

        Dim ld1 As Date = Now

        ' GetDirectoryName drops the last path segment. The configured path must end with a
        ' separator (for example "X\Fotos\" gives "X\Fotos") for the folder itself to be scanned;
        ' otherwise its parent is scanned.
        Dim dirInfo As New System.IO.DirectoryInfo(System.IO.Path.GetDirectoryName(gsDirUitwisselmapFotos))

        Dim fileInfo() As System.IO.FileInfo
        'Nieuwe namen gebruiken Monsters, Research/Notities
        'ProjectNaam_PHOTOMonster_MonsterIndexNmr.jpg
        'ProjectNaam_PHOTOMonster_MonsterIndexNmr_X.jpg

        'ProjectNaam_Research_X.jpg

        fileInfo = dirInfo.GetFiles("*.JPG", System.IO.SearchOption.TopDirectoryOnly)

        ' The *.JPG pattern is matched without regard to case on Windows, so .jpg files are found
        ' too; subfolders are not searched.
        Dim liIndexFoto As Integer
        Dim lbCopyResult As Boolean
        If fileInfo.Length > 0 Then
            For liInd As Integer = 0 To fileInfo.Length - 1
                ' Only files created after StartTimerFotoMapUitlezen set
                ' gdStartTimerUitwisselmapFotos are handled. A file whose copy or delete fails
                ' still passes this test on the next tick.
                If fileInfo(liInd).CreationTime > gdStartTimerUitwisselmapFotos Then
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(200)
                    lbCopyResult = False
                    ' Opening for input fails while another process still holds the file. Up to 10
                    ' tries 200 ms apart give it about two seconds; after that the file is skipped
                    ' for this tick.
                    For liIndex As Integer = 1 To 10
                        Try
                            'Kijk of Pictures toegankelijk zijn
                            Dim liBestand As Integer = FreeFile()
                            FileOpen(liBestand, fileInfo(liInd).FullName, OpenMode.Input)
                            FileClose(liBestand)
                            lbCopyResult = True
                            Exit For
                        Catch ex As Exception
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(200)
                        End Try
                    Next

                    Application.DoEvents()

                    If lbCopyResult Then


                        Dim lsPictureUniqueIndex As String, lsPictureText As String
                        ' The mode picks the index and caption from form fields, comparing
                        ' case-insensitively. Monster and UitslBep read the global forms
                        ' gvFormAanroepTemp and gvFormAanroepUitslBepTemp.
                        If gsStartTimerUitwisselmapFotosModus.ToLower = "Ruimte".ToLower Then
                            lsPictureUniqueIndex = frmInspectie.lblRuimteTreeviewIndex.Text
                            lsPictureText = TEKST(89) + " " + frmInspectie.txtRuimteNaam.Text
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Bron".ToLower Then
                            lsPictureUniqueIndex = frmInspectie.lblBronTreeviewIndex.Text
                            lsPictureText = (TEKST(91) + " " + frmInspectie.txtBronNaam.Text).Trim
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Project".ToLower Then
                            lsPictureUniqueIndex = "0"
                            lsPictureText = TEKST(93)
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Desk".ToLower Or gsStartTimerUitwisselmapFotosModus.ToLower = "Notitie".ToLower Then
                            lsPictureUniqueIndex = "-1"
                            lsPictureText = TEKST(95)
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Monster".ToLower Then
                            lsPictureUniqueIndex = gvFormAanroepTemp.lblUniekeIndex14RecordMonsterVeld19.Text
                            lsPictureText = "Monster " + gvFormAanroepTemp.lblMonsterHidden.Text
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "UitslBep".ToLower Then
                            lsPictureUniqueIndex = gvFormAanroepUitslBepTemp.lblUniekeUitslBepID.Text
                            lsPictureText = gvFormAanroepUitslBepTemp.txtBetreft.Text
                        End If

                        ' Base names, for example with gsProjnaam "P": Bron index 7 gives
                        ' "P_PHOTO_7.jpg", Monster 7 gives "P_PHOTOMONSTER_7.jpg", and Desk gives
                        ' "P_Research_PHOTO.jpg".
                        lsNewFotoPath = ""

                        If gsStartTimerUitwisselmapFotosModus.ToLower = "Desk".ToLower Or gsStartTimerUitwisselmapFotosModus.ToLower = "Notitie".ToLower Then
                            If gsStartTimerUitwisselmapFotosModus.ToLower = "Notitie".ToLower Then
                                lsNewFotoPath = gsProjnaam + "_Notitie_PHOTO.jpg"
                            Else
                                lsNewFotoPath = gsProjnaam + "_Research_PHOTO.jpg"
                            End If
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Monster".ToLower Then
                            lsNewFotoPath = gsProjnaam + "_PHOTOMONSTER_" + lsPictureUniqueIndex + ".jpg"
                        ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "UitslBep".ToLower Then
                            lsNewFotoPath = gsProjnaam + "_UitslBep.jpg"
                        Else
                            lsNewFotoPath = gsProjnaam + "_PHOTO_" + lsPictureUniqueIndex + ".jpg"
                        End If


                        ' While the name exists in gsDirProjectAktueel, a counter is added:
                        ' "P_PHOTO_7_1.jpg", then "_2" and so on. For Desk the name becomes
                        ' "P_Research_1.jpg". The folder path is concatenated directly, so it must
                        ' end with a separator.
                        liIndexFoto = 0

                        Do While True
                            If File.Exists(gsDirProjectAktueel + lsNewFotoPath) Then
                                liIndexFoto = liIndexFoto + 1
                                If gsStartTimerUitwisselmapFotosModus.ToLower = "Desk".ToLower Or gsStartTimerUitwisselmapFotosModus.ToLower = "Notitie".ToLower Then
                                    If gsStartTimerUitwisselmapFotosModus.ToLower = "Notitie".ToLower Then
                                        lsNewFotoPath = gsProjnaam + "_Notitie_" + liIndexFoto.ToString + ".jpg"
                                    Else
                                        lsNewFotoPath = gsProjnaam + "_Research_" + liIndexFoto.ToString + ".jpg"
                                    End If
                                ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "UitslBep".ToLower Then
                                    lsNewFotoPath = gsProjnaam + "_UitslBep_" + liIndexFoto.ToString + ".jpg"
                                ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Monster".ToLower Then
                                    lsNewFotoPath = gsProjnaam + "_PHOTOMONSTER_" + lsPictureUniqueIndex + "_" + liIndexFoto.ToString + ".jpg"
                                Else
                                    lsNewFotoPath = gsProjnaam + "_PHOTO_" + lsPictureUniqueIndex + "_" + liIndexFoto.ToString + ".jpg"
                                End If
                            Else
                                Exit Do
                            End If
                        Loop

                        lbCopyResult = False

                        Try
                            ' If the copy fails, the source stays in the exchange folder and no
                            ' entry is added.
                            File.Copy(fileInfo(liInd).FullName, gsDirProjectAktueel + lsNewFotoPath, True)
                            lbCopyResult = True
                        Catch ex As Exception

                            lbCopyResult = False
                        End Try

                        If lbCopyResult Then
                            Dim lilndDelete As Integer, lbDeleteFile As Boolean
                            ' The delete is tried up to 10 times with exceptions swallowed, and
                            ' File.Exists decides success. The photo entry is added even if the
                            ' source remains.
                            For lilndDelete = 1 To 10
                                Application.DoEvents()
                                Try
                                    File.Delete(fileInfo(liInd).FullName)
                                Catch ex As Exception

                                End Try
                                lbDeleteFile = File.Exists(fileInfo(liInd).FullName)
                                If lbDeleteFile = False Then
                                    Exit For
                                Else
                                    Application.DoEvents()
                                End If
                            Next

                            If gsStartTimerUitwisselmapFotosModus.ToLower = "Project".ToLower Then
                                SaveProjectFotos()
                                ' The flag becomes "0" when an existing project photo record
                                ' (prefix "10|0|") has an empty field 10, and otherwise "1". It is
                                ' stored as field 5 of the new record.
                                Dim lsStandaardFotoNietVerwijderen As String = "1", liIndexReeds10Record As Integer
                                If giNr10Records > 0 Then
                                    For liIndexReeds10Record = 1 To giNr10Records
                                        If gs10Records(liIndexReeds10Record).StartsWith("10|0|") Then
                                            If gsRALVORIAGeneral.GetField(gs10Records(liIndexReeds10Record), 10) = "" Then
                                                lsStandaardFotoNietVerwijderen = "0"
                                                Exit For

                                            End If
                                        End If
                                    Next
                                End If
                                ' gs10Records is 1-based: the count is raised, the array is grown
                                ' to it with Preserve, and the new record goes into the last slot,
                                ' whose index is passed to FillFotosProject.
                                giNr10Records = giNr10Records + 1
                                ReDim Preserve gs10Records(giNr10Records)
                                gs10Records(giNr10Records) = "10|0|" + lsNewFotoPath + "|" + lsPictureText + "|" + lsStandaardFotoNietVerwijderen + "|1||"
                                FillFotosProject(giNr10Records, Nothing)
                                frmInspectie.SetControlsProjectChange(True, 0)
                            ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Ruimte".ToLower Then
                                SaveRuimteFotos()
                                giNr10Records = giNr10Records + 1
                                ReDim Preserve gs10Records(giNr10Records)
                                gs10Records(giNr10Records) = "10|" + frmInspectie.lblRuimteIndexAlgemeen.Text + "|" + lsNewFotoPath + "|" + lsPictureText + "|0|1||"
                                FillFotosRuimte(giNr10Records)
                                frmInspectie.SetControlsRuimteChange(True, 0)
                            ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Bron".ToLower Then
                                SaveBronFotos(gsShowBronForAddress, Nothing)
                                giNr10Records = giNr10Records + 1
                                ReDim Preserve gs10Records(giNr10Records)
                                ' With gsShowBronForAddress set, field 13 of that gs3Records entry
                                ' is stored as field 10 of the new record, after three empty
                                ' fields.
                                If gsShowBronForAddress <> "" Then
                                    gs10Records(giNr10Records) = "10|" + frmInspectie.lblBronIndexAlgemeen.Text + "|" + lsNewFotoPath + "|" + lsPictureText + "|0|1||||" + gsRALVORIAGeneral.GetField(gs3Records(gsShowBronForAddress), 13) + "|"
                                Else
                                    gs10Records(giNr10Records) = "10|" + frmInspectie.lblBronIndexAlgemeen.Text + "|" + lsNewFotoPath + "|" + lsPictureText + "|0|1||"
                                End If
                                FillFotosBron(giNr10Records)
                                frmInspectie.SetControlsBronChange(True, 1)
                            ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Desk".ToLower Or gsStartTimerUitwisselmapFotosModus.ToLower = "Notitie".ToLower Then

                                ' Desk and Notitie add no record; the new file name is only shown
                                ' in txtDocument when that box is visible.
                                If gvFormDeskresearchNotitieTemp.txtDocument.Visible Then gvFormDeskresearchNotitieTemp.txtDocument.Text = lsNewFotoPath


                            ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "Monster".ToLower Then

                                Dim lsNieuweMonsterFoto As String = ""

                                ' The entry has the "18|index|" shape and is marked NEW.
                                ' lblChanged set to "1" flags the monster form as changed.
                                lsNieuweMonsterFoto = "18|" + gvFormAanroepTemp.lblUniekeIndex14RecordMonsterVeld19.Text + "|" + lsNewFotoPath + "|Monster " + gvFormAanroepTemp.lblMonsterHidden.Text + "|0|1||NEW|"
                                gvFormAanroepTemp.lstMonsterFotos.Items.Add(lsNieuweMonsterFoto)
                                FillFotosMonster(gvFormAanroepTemp, gvFormAanroepTemp.lstMonsterFotos.Items.Count)
                                gvFormAanroepTemp.lblChanged.Text = "1"

                            ElseIf gsStartTimerUitwisselmapFotosModus.ToLower = "UitslBep".ToLower Then

                                Dim lsNieuweUitslBepFoto As String = ""
                                ' A missing ID is first filled with a 14-digit timestamp so that
                                ' the "19|" entry has a key; later photos on the same form reuse
                                ' it.
                                If gvFormAanroepUitslBepTemp.lblUniekeUitslBepID.Text = "" Then gvFormAanroepUitslBepTemp.lblUniekeUitslBepID.Text = Format(Now, "yyyyMMddHHmmss")
                                lsNieuweUitslBepFoto = "19|" + gvFormAanroepUitslBepTemp.lblUniekeUitslBepID.Text + "|" + lsNewFotoPath + "|" + gvFormAanroepUitslBepTemp.txtBetreft.Text + "|0|1||NEW|"
                                gvFormAanroepUitslBepTemp.lstFotosVoorUitslBep.Items.Add(lsNieuweUitslBepFoto)
                                FillFotosUitslBeperk(-1, gvFormAanroepUitslBepTemp)
                                gvFormAanroepUitslBepTemp.SetControlsChange(True, 1)
                            End If
                        End If
                    End If
                End If
            Next
        End If
        ' The timer is re-enabled only while a mode is set, so a StopTimerFotoMapUitlezen call
        ' made during DoEvents keeps it off.
        If gsStartTimerUitwisselmapFotosModus <> "" Then tmrGezamenlijkeFotoMapUitlezen.Enabled = True
    End Sub

    Public Sub StartTimerFotoMapUitlezen(ByVal lsModus As String)
        ' The timer is switched off when no exchange folder is configured, when the folder is
        ' missing, or when gbModusVoorbereiding is set.
        If gsDirUitwisselmapFotos = "" Then tmrGezamenlijkeFotoMapUitlezen.Enabled = False : Exit Sub
        If Directory.Exists(gsDirUitwisselmapFotos) = False Then tmrGezamenlijkeFotoMapUitlezen.Enabled = False : Exit Sub
        If gbModusVoorbereiding Then tmrGezamenlijkeFotoMapUitlezen.Enabled = False : Exit Sub

        If lsModus.ToLower = "Ruimte".ToLower Then
            ' When the ini Show setting is not "1", the method returns without touching the timer
            ' or the mode, so a running timer keeps its previous mode.
            If IniFileShowHide.GetString("RuimteFotoAfbeelding", "Show", "0") <> "1" Then
                Exit Sub
            End If
        End If
        If lsModus.ToLower = "UitslBep".ToLower Then
            If IniFileShowHide.GetString("UitsluitingBeperkingFotoAfbeelding", "Show", "0") <> "1" Then
                Exit Sub
            End If
        End If

        'Desk -1 Project = 0 Bron = Bronnummer,RuimteNr = Ruimtenummer
        gdStartTimerUitwisselmapFotos = Now
        ' The start time is set to the current time so that only photos created from now on are
        ' imported; the folder is then checked every second in the given mode.
        tmrGezamenlijkeFotoMapUitlezen.Interval = 1000
        gsStartTimerUitwisselmapFotosModus = lsModus
        tmrGezamenlijkeFotoMapUitlezen.Enabled = True
    End Sub

    Public Sub StopTimerFotoMapUitlezen()
        ' Clearing the mode also keeps a tick that is currently running from re-enabling the timer
        ' at its end.
        tmrGezamenlijkeFotoMapUitlezen.Enabled = False
        gsStartTimerUitwisselmapFotosModus = ""
    End Sub

    Private Sub tstrpMnToonLabopdrachten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstrpMnToonLabopdrachten.Click
        Dim lsChildren() As TreeNode
        ' Searches the whole tree, all child levels included, for nodes keyed "N2T6"; the first
        ' match is selected, scrolled into view and focused. Nothing happens when there is no
        ' match.
        lsChildren = treeProject.Nodes.Find("N2T6", True)
        If lsChildren.Length > 0 Then
            treeProject.SelectedNode = lsChildren(0)
            lsChildren(0).EnsureVisible()
            treeProject.Focus()
        End If
    End Sub

End Class

''' <summary>
''' Lets the user look through the attachments received in the project's LAVS_Data folder, open
''' them, and file the checked ones as one of several item kinds chosen from a dropdown. Checking a
''' row enables the dropdown and its button. The button handler checks each checked file's extension
''' against the chosen kind, copies the file into the project folder under a free name, and appends
''' a pipe-delimited record (or the records for converted drawings) to the matching global array. It
''' then moves the original into LAVS_Data\Processed and hides the row. The form closes once no row
''' is left visible.
''' </summary>
Public Class LAVSOntvangenBijlagen
    Private lsDialogresult As DialogResult

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The icon is taken from the main menu form, and the DoEvents calls let the form handle
    ''' pending window messages before and after it is centred.
    ''' </summary>
    Private Sub LAVSOntvangenBijlagen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'FORM FORMATTEREN

        Me.Icon = frmHoofdmenu.Icon
        System.Windows.Forms.Application.DoEvents()
        Me.CenterToScreen()
        System.Windows.Forms.Application.DoEvents()

        ' Starts as Cancel each time the form loads.
        Me.lsDialogresult = DialogResult.Cancel

    End Sub

    Private Sub dgvLAVSOntvangenBijlagen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLAVSOntvangenBijlagen.CellContentClick

        Dim KolomNaam As String
        KolomNaam = dgvLAVSOntvangenBijlagen.Columns(e.ColumnIndex).Name
        ' Both sides are lowercased, so a column matches its designer column name regardless of
        ' case.
        Select Case KolomNaam.ToLower

            Case CheckToProcess.Name.ToString.ToLower
                ' Commits the clicked checkbox first, because without this the clicked cell's
                ' Value still holds the state from before the click and the scan below would be
                ' one click behind.
                dgvLAVSOntvangenBijlagen.EndEdit()
                'Toon pulldown
                lblSelectieVerwerkenAls.Enabled = False
                cmbSelectieVerwerkenAls.Enabled = False
                btnSelectieVerwerkenAls.Enabled = False
                ' The label, dropdown and button stay enabled only while at least one row is
                ' checked, and the scan stops at the first checked row.
                For iNr As Integer = 0 To dgvLAVSOntvangenBijlagen.RowCount - 1
                    If dgvLAVSOntvangenBijlagen.Rows(iNr).Cells(CheckToProcess.Index).Value = True Then
                        lblSelectieVerwerkenAls.Enabled = True
                        cmbSelectieVerwerkenAls.Enabled = True
                        btnSelectieVerwerkenAls.Enabled = True
                        Exit For
                    End If
                Next

            Case btnInzien.Name.ToString.ToLower
                ' Open file in inleesDir
                Dim i As Integer
                Dim LAVS_DataBestand As String
                i = e.RowIndex
                ' The path is built by plain concatenation, so gsDirProjectAktueel has to end with
                ' a backslash for it to point inside the project folder.
                LAVS_DataBestand = gsDirProjectAktueel & "LAVS_Data\" & dgvLAVSOntvangenBijlagen.Rows(i).Cells(BestandFull.Index).Value.ToString
                Try
                    ' Starting a file path opens the file in its associated program; any failure,
                    ' such as a missing file or no associated program, is ignored without a
                    ' message.
                    System.Diagnostics.Process.Start(LAVS_DataBestand)
                Catch ex As Exception

                End Try
        End Select

    End Sub

    Private Sub btnSelectieVerwerkenAls_Click(sender As Object, e As EventArgs) Handles btnSelectieVerwerkenAls.Click
        Dim sScherm As String
        Dim sMsg As String
        Dim bOK As Boolean = True
        Dim bFirst As Boolean

        'Selectie verwerken als
        If cmbSelectieVerwerkenAls.SelectedIndex = -1 Then Exit Sub
        ' bFirst makes sure the warning about files that cannot be processed is shown at most once
        ' per click.
        bFirst = True
        For iRow As Integer = 0 To dgvLAVSOntvangenBijlagen.RowCount - 1

            ' Unchecked rows are skipped, which includes rows already processed, since those are
            ' unchecked and hidden below.
            If Not CBool(dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(CheckToProcess.Index).Value) Then Continue For
            bOK = True
            ' Only the kinds TEKST(4188) and TEKST(4189) restrict extensions; the other kinds
            ' accept any file.
            If cmbSelectieVerwerkenAls.SelectedItem.ToString.ToLower = TEKST(4188).ToLower Or cmbSelectieVerwerkenAls.SelectedItem.ToString.ToLower = TEKST(4189).ToLower Then

                Dim LAVSBestandFull As String
                Dim LAVSBestandsnaam As String
                Dim LAVSBestandsnaamExt As String
                LAVSBestandFull = dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(BestandFull.Index).Value.ToString
                LAVSBestandsnaam = dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(Bestandsnaam.Index).Value.ToString
                ' The extension is taken from the last dot, so "plan.v2.pdf" gives ".pdf"; a name
                ' without a dot has none.
                LAVSBestandsnaamExt = System.IO.Path.GetExtension(LAVSBestandsnaam)
                If cmbSelectieVerwerkenAls.SelectedItem.ToString.ToLower = TEKST(4188).ToLower Then
                    ' For TEKST(4188) only .jpg, .jpeg and .png pass, compared in lower case, so
                    ' "Foto.JPG" is accepted.
                    If LAVSBestandsnaamExt.ToLower <> ".jpg" And LAVSBestandsnaamExt.ToLower <> ".jpeg" And LAVSBestandsnaamExt.ToLower <> ".png" Then
                        bOK = False
                    End If

                Else
                    ' TEKST(4189) accepts the three image types plus .tiff, .eps, .dwg, .dxf and
                    ' .pdf; a file with no extension fails both lists.
                    If LAVSBestandsnaamExt.ToLower <> ".jpg" And _
                       LAVSBestandsnaamExt.ToLower <> ".jpeg" And _
                       LAVSBestandsnaamExt.ToLower <> ".png" And _
                       LAVSBestandsnaamExt.ToLower <> ".tiff" And _
                       LAVSBestandsnaamExt.ToLower <> ".eps" And _
                       LAVSBestandsnaamExt.ToLower <> ".dwg" And _
                       LAVSBestandsnaamExt.ToLower <> ".dxf" And _
                       LAVSBestandsnaamExt.ToLower <> ".pdf" Then
                        bOK = False
                    End If
                End If

            End If

            ' A rejected row is unchecked so it is not picked up again; only the first rejection
            ' in this pass shows the message.
            If bFirst And Not bOK Then
                'Melding geven dat niet alles kan worden verwerkt
                sMsg = TEKST(4202)
                MsgBox(sMsg, MsgBoxStyle.Information, gsSoftwareNaam)
                bFirst = False
                dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(CheckToProcess.Index).Value = False
            ElseIf Not bOK Then
                dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(CheckToProcess.Index).Value = False
            End If

            If bOK Then
                bOK = True
                Dim LAVSBestandFull As String
                Dim LAVSBestandsnaam As String
                Dim LAVSBestandsnaamExt As String
                LAVSBestandFull = dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(BestandFull.Index).Value.ToString
                LAVSBestandsnaam = dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(Bestandsnaam.Index).Value.ToString
                LAVSBestandsnaamExt = System.IO.Path.GetExtension(LAVSBestandsnaam)
                ' Splits the name so a number can go before the extension: "plan.v2.pdf" leaves
                ' "plan.v2" and ".pdf", and a name without a dot keeps its full name with an empty
                ' extension.
                LAVSBestandsnaam = LAVSBestandsnaam.Substring(0, LAVSBestandsnaam.Length - LAVSBestandsnaamExt.Length)
                ' When the source file is missing, nothing is copied and the existence check below
                ' decides whether the row goes on.
                If System.IO.File.Exists(gsDirProjectAktueel & "LAVS_Data\" & LAVSBestandFull) Then
                    If System.IO.File.Exists(gsDirProjectAktueel & LAVSBestandsnaam & LAVSBestandsnaamExt) Then
                        'Bestand bestaat al. Stel nieuwe naam samen
                        'Bijvoorbeeld bestaandebestand.doc wordt bestaandebestand_1.doc
                        'Net zolang totdat het uniek is.
                        Dim iNr As Integer = 0
                        ' Counts up from 1 until a free name is found: if "plan.v2.pdf" exists,
                        ' "plan.v2_1.pdf" is tried, then "plan.v2_2.pdf", and the winning suffix
                        ' stays in LAVSBestandsnaam for the copy and for every record built below.
                        Do
                            iNr = iNr + 1
                            If System.IO.File.Exists(gsDirProjectAktueel & LAVSBestandsnaam & "_" & iNr.ToString & LAVSBestandsnaamExt) = False Then
                                LAVSBestandsnaam = LAVSBestandsnaam & "_" & iNr.ToString
                                Exit Do
                            End If
                        Loop
                    End If

                    Try
                        ' Copy errors are swallowed; the File.Exists check that follows is what
                        ' stops a failed copy from producing a record.
                        System.IO.File.Copy(gsDirProjectAktueel & "LAVS_Data\" & LAVSBestandFull, gsDirProjectAktueel & LAVSBestandsnaam & LAVSBestandsnaamExt, True)
                    Catch ex As Exception

                    End Try
                End If

                If Not System.IO.File.Exists(gsDirProjectAktueel & LAVSBestandsnaam & LAVSBestandsnaamExt) Then
                    bOK = False
                End If

                If bOK Then
                    Dim bSuccess As Boolean
                    bSuccess = False
                    Select Case cmbSelectieVerwerkenAls.SelectedItem.ToString.ToLower

                        Case TEKST(4186).ToLower
                            'Als deskresearch
                            'ItemTypeID = 11
                            sScherm = "11|"

                            'File of bestandsnaam
                            'As fieldnummer 2
                            sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"

                            'Datum en tijd toevoegen
                            sMsg = Now

                            'datum zonder tijd
                            sMsg = sMsg.Replace("0:00:00", "").Trim
                            ' Assigning Now to a String formats it with the current culture, so
                            ' the date text in the record follows the user's regional settings.
                            sScherm = sScherm & sMsg & "|"

                            'Soort deskresearch
                            sScherm = sScherm & "Overig|"

                            'Bestandsnaam herhalen
                            'As fieldnummer 4
                            sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"

                            'Aantal projecten
                            sScherm = sScherm & "1||"

                            'IsOpened
                            'As fieldnummer 6
                            sScherm = sScherm & "0|"

                            'per lege field een pipeline toevoegen voor Opdracht maken
                            sScherm = sScherm & "||||||||||||||"

                            ' These arrays are used from index 1: the counter is raised first and
                            ' the array is resized to it, so a count of 2 becomes 3 and the new
                            ' record lands at index 3, leaving index 0 unused.
                            giNrDeskresearchRecords = giNrDeskresearchRecords + 1
                            ReDim Preserve gsDeskresearchRecords(giNrDeskresearchRecords)
                            gsDeskresearchRecords(giNrDeskresearchRecords) = sScherm
                            bSuccess = True
                        Case TEKST(4187).ToLower
                            'Als notitie
                            'Itemtype 12
                            sScherm = "12|"

                            'File of bestandsnaam
                            'As fieldnummer 2
                            sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"

                            'Datum en tijd toevoegen
                            sMsg = Now

                            'datum zonder tijd
                            sMsg = sMsg.Replace("0:00:00", "").Trim
                            sScherm = sScherm & sMsg & "|"

                            sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"
                            'per lege field een pipeline toevoegen voor Opdracht maken
                            sScherm = sScherm & "||||||||||||||"

                            giNrNotitiesAfspraken = giNrNotitiesAfspraken + 1
                            ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
                            gsNotitiesAfspraken(giNrNotitiesAfspraken) = sScherm
                            bSuccess = True
                        Case TEKST(4188).ToLower
                            'ItemTypeID = 10
                            sScherm = "10|0|"
                            'Alle selecties worden toegevoegd in een fotoproject
                            'Eerst kijken of er al een fotoproject is
                            'Zo niet, dan bestandsnaam opgeven door het fotoproject te maken
                            'Zo wel, dan toevoegen
                            sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"
                            ' The flag after the name is 1 only when no type-10 record exists yet,
                            ' so within one pass only the first photo gets 1 and the later ones
                            ' get 0.
                            sScherm = sScherm & "Foto project|"
                            If giNr10Records = 0 Then
                                sScherm = sScherm & "1|"
                            Else
                                sScherm = sScherm & "0|"
                            End If

                            'IsOpened
                            sScherm = sScherm & "1|"

                            'per lege field een pipeline toevoegen voor Opdracht maken
                            sScherm = sScherm & "||||||||||||||"
                            ' Same one-based append pattern as the other record arrays.
                            giNr10Records = giNr10Records + 1
                            ReDim Preserve gs10Records(giNr10Records)
                            gs10Records(giNr10Records) = sScherm
                            bSuccess = True
                        Case TEKST(4189).ToLower
                            If LAVSBestandsnaamExt.ToLower = ".pdf" Then
                                If gbMakeDataDump Then ToDump("Converteer PDF")
                                Dim iNrGraphicsFiles As Integer
                                Dim sGraphicsFilesArray() As String
                                Dim sMessage As String
                                Dim i As Integer
                                Dim bSuccesfull As Boolean = True

                                ' The converter is given the project folder and name first, then
                                ' the copied PDF. It reports how many image files it produced and
                                ' returns them in sGraphicsFilesArray, whose elements 1 to
                                ' iNrGraphicsFiles are appended as drawing records.
                                gsRALVORIAAsbestos.DirProject = gsDirProjectAktueel
                                gsRALVORIAAsbestos.ProjectNaam = gsProjnaam
                                bSuccesfull = gsRALVORIAAsbestos.ProjectDrawingsConvertPDFToGraphics(iNrGraphicsFiles, sGraphicsFilesArray, gsDirProjectAktueel & LAVSBestandsnaam & LAVSBestandsnaamExt, sMessage, i, Nothing)
                                If bSuccesfull Then
                                    ' bSuccess is set only when at least one image came out, so a
                                    ' failed or empty conversion keeps the original in LAVS_Data
                                    ' and leaves the row visible and checked.
                                    If iNrGraphicsFiles > 0 Then
                                        For i = 1 To iNrGraphicsFiles
                                            'ItemTypeID = 54
                                            giNrTekeningenProject = giNrTekeningenProject + 1
                                            ReDim Preserve gsTekeningenProject(giNrTekeningenProject)
                                            gsTekeningenProject(giNrTekeningenProject) = sGraphicsFilesArray(i)
                                        Next
                                        bSuccess = True
                                    End If
                                End If
                            Else
                                'ItemTypeID = 54
                                sScherm = "54|"

                                'BestandsnaamZonderExtensie
                                'As fieldnummer 2
                                sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"

                                'Bestandsnaam
                                'As fieldnummer 4
                                sScherm = sScherm & LAVSBestandsnaam & LAVSBestandsnaamExt & "|"

                                'DescTekst
                                sScherm = sScherm & "||"

                                'ProjectDrawingsID
                                'As fieldnummer 6
                                Do
                                    ' The drawing ID is the current time down to hundredths of a
                                    ' second. If field 6 of any existing drawing record, read
                                    ' through GetField, already holds that value, the loop waits
                                    ' 100 ms and builds a new one, so two files processed within
                                    ' the same hundredth still get different IDs.
                                    sMsg = Format(Now(), "yyyyMMddHHmmssff")
                                    bOK = True
                                    If giNrTekeningenProject > 0 Then
                                        For i As Integer = 1 To giNrTekeningenProject
                                            If gsRALVORIAGeneral.GetField(gsTekeningenProject(i), 6) = sMsg Then
                                                bOK = False
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If bOK Then Exit Do
                                    System.Threading.Thread.Sleep(100)
                                Loop
                                sScherm = sScherm & sMsg & "|"

                                'per lege field een pipeline toevoegen voor Tekeningen maken
                                sScherm = sScherm & "|||"

                                ' Appended one-based like the other arrays, after the ID has been
                                ' checked against every earlier drawing record.
                                giNrTekeningenProject = giNrTekeningenProject + 1
                                ReDim Preserve gsTekeningenProject(giNrTekeningenProject)
                                gsTekeningenProject(giNrTekeningenProject) = sScherm
                                bSuccess = True
                            End If
                    End Select

                    ' The two folders are created if they are missing, and creation errors are
                    ' ignored; the original is moved only when the Processed folder exists.
                    If bSuccess Then
                        'Verwijder orginele bestand in de LAVS_Data
                        If Not System.IO.Directory.Exists(gsDirProjectAktueel & "LAVS_Data\") Then
                            Try
                                System.IO.Directory.CreateDirectory(gsDirProjectAktueel & "LAVS_Data\")
                            Catch ex As Exception

                            End Try
                        End If

                        If Not System.IO.Directory.Exists(gsDirProjectAktueel & "LAVS_Data\Processed\") Then
                            Try
                                System.IO.Directory.CreateDirectory(gsDirProjectAktueel & "LAVS_Data\Processed\")
                            Catch ex As Exception

                            End Try
                        End If

                        If System.IO.Directory.Exists(gsDirProjectAktueel & "LAVS_Data\Processed\") Then
                            Try
                                ' Copy with overwrite followed by delete acts as a move that
                                ' replaces any earlier processed file of the same name; if either
                                ' step fails, the error is ignored and the row is still hidden.
                                System.IO.File.Copy(gsDirProjectAktueel & "LAVS_Data\" & LAVSBestandFull, gsDirProjectAktueel & "LAVS_Data\Processed\" & LAVSBestandFull, True)
                                System.IO.File.Delete(gsDirProjectAktueel & "LAVS_Data\" & LAVSBestandFull)
                            Catch ex As Exception

                            End Try
                        End If
                        ' Hiding and unchecking marks the row as done, so the loop skips it on
                        ' later clicks and the visibility check below counts it as finished.
                        dgvLAVSOntvangenBijlagen.Rows(iRow).Visible = False
                        dgvLAVSOntvangenBijlagen.Rows(iRow).Cells(CheckToProcess.Index).Value = False
                    End If

                End If

            End If
        Next
        ' The selection and its controls are reset after every pass and are enabled again only
        ' when a checkbox is clicked.
        cmbSelectieVerwerkenAls.SelectedIndex = -1
        lblSelectieVerwerkenAls.Enabled = False
        cmbSelectieVerwerkenAls.Enabled = False
        btnSelectieVerwerkenAls.Enabled = False
        'Als alle rijen niet meer zichtbaar zijn, dan de formulier sluiten
        bOK = True
        ' The form closes only if no row is visible; a grid with no rows at all also counts as
        ' finished.
        For iRow As Integer = 0 To dgvLAVSOntvangenBijlagen.RowCount - 1
            If dgvLAVSOntvangenBijlagen.Rows(iRow).Visible Then
                bOK = False
                Exit For
            End If
        Next
        If bOK Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Marking every key press as handled stops typed characters from reaching the dropdown, so a
    ''' kind can be chosen only from the list.
    ''' </summary>
    Private Sub cmbSelectieVerwerkenAls_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbSelectieVerwerkenAls.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Closes the form without processing anything; checked rows stay where they are in LAVS_Data.
    ''' </summary>
    Private Sub btnSluiten_Click(sender As Object, e As EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub
End Class

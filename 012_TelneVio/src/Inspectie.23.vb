' Lets the user edit one sample row of the dgvBronMonsters grid in a modal MonstersExtraInfoClass
' dialog, and holds the handlers for report creation and for the end-check time, option and tab
' controls. dgvBronMonstersOpenDetailsForm copies row cells and configuration list files into the
' dialog and moves this sample's photo entries out of lstMonsterFotosAll into the dialog. It then
' shows the dialog and either writes the edited values back (OK) or returns the photo entries
' (Cancel). Report creation first validates and saves the project, checks the author, company and
' project leader, unlocks the project file, runs mnCreateReportSub, then locks the file again.
' Global counters, flags and a sample-code marker are shared with code elsewhere in the class.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports System.Data.OleDb
Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills a new dialog from row liRowIndex, which must be a valid row index; sender is not used.
    ''' The dialog object outlives ShowDialog, so its controls are read back after it closes and it
    ''' is disposed only at the end.
    ''' </summary>
    Public Sub dgvBronMonstersOpenDetailsForm(ByVal sender As Object, ByVal liRowIndex As Integer)
        Dim lbShowSize As Integer
        Dim obj As New MonstersExtraInfoClass
        With obj
            .Text = TEKST(2815) 'Monster Informatie
            Dim lsField As String = ""
            ' Gives a row its unique index the first time it is opened: an empty Index cell takes
            ' the next value of the global counter giMonsterIndex. For example, a counter at 7
            ' writes "8" to both the label and the cell, and later openings reuse "8".
            If Not IsNothing(dgvBronMonsters.Rows(liRowIndex).Cells(Index.Index).Value) Then
                lsField = dgvBronMonsters.Rows(liRowIndex).Cells(Index.Index).Value
            End If
            If lsField = "" Then
                giMonsterIndex = giMonsterIndex + 1
                .lblUniekeIndex14RecordMonsterVeld19.Text = giMonsterIndex.ToString
                dgvBronMonsters.Rows(liRowIndex).Cells(Index.Index).Value = giMonsterIndex.ToString
            Else
                .lblUniekeIndex14RecordMonsterVeld19.Text = lsField
            End If
            Dim lsTijdstipMonsternameField As String = ""
            Dim lsDatumMonsternameField As String = ""
            ' Value.ToString throws when the cell holds Nothing; the empty Catch leaves the string
            ' as "", so the defaults below are applied.
            Try
                lsTijdstipMonsternameField = dgvBronMonsters.Rows(liRowIndex).Cells(TijdstipMonstername.Index).Value.ToString
            Catch ex As Exception

            End Try
            Try
                lsDatumMonsternameField = dgvBronMonsters.Rows(liRowIndex).Cells(DatumMonstername.Index).Value.ToString
            Catch ex As Exception

            End Try
            ' Missing sampling date and time default to the current moment, as dd-MM-yyyy and
            ' HH:mm; a sample first opened at 14:05 gets the time "14:05".
            Try
                If lsDatumMonsternameField = "" Then
                    dgvBronMonsters.Rows(liRowIndex).Cells(DatumMonstername.Index).Value = Format(Date.Now, ("dd-MM-yyyy"))
                End If
                If lsTijdstipMonsternameField = "" Then
                    dgvBronMonsters.Rows(liRowIndex).Cells(TijdstipMonstername.Index).Value = Format(Date.Now, ("HH:mm"))
                End If
            Catch ex As Exception

            End Try
            Dim lsDateTimeStamp As String = ""
            Try
                lsDateTimeStamp = dgvBronMonsters.Rows(liRowIndex).Cells(DateTimeStamp.Index).Value.ToString
            Catch ex As Exception

            End Try
            ' The stamp is written once as 14 digits in yyyyMMddHHmmss order and is never
            ' overwritten here, so it keeps the time of the first opening.
            Try
                If lsDateTimeStamp = "" Then
                    dgvBronMonsters.Rows(liRowIndex).Cells(DateTimeStamp.Index).Value = Format(Now(), ("yyyyMMddHHmmss"))
                End If
            Catch ex As Exception

            End Try
            ' The sample code is kept in a global marker while the dialog is open; the marker is
            ' cleared as soon as ShowDialog returns.
            .lblMonster.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Monstercode.Index)
            gsRALVORIAMarkerMonstercode = .lblMonster.Text
            ' The hidden label takes the raw cell Value rather than going through GetDGVCell.
            .lblMonsterHidden.Text = dgvBronMonsters.Rows(liRowIndex).Cells(Monstercode.Index).Value

            .txtBarcode.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Barcode.Index)
            ' Codes "1", "2" and "0" select one of the three radio buttons; any other value leaves
            ' all three unchecked. The same mapping is reversed when OK is pressed.
            lsField = GetDGVCell(dgvBronMonsters, liRowIndex, Hechtgebondenheid.Index)
            Select Case lsField
                Case Is = "1" : .optHechtgebondenHechtgebonden.Checked = True
                Case Is = "2" : .optHechtgebondenNietHechtgebonden.Checked = True
                Case Is = "0" : .optHechtgebondenOnbekend.Checked = True
            End Select
            'Monster verpakking vullen
            With .cmbMonsterVerpakking
                ' The packaging list loads only if the file exists in the central or the local
                ' configuration folder; CheckCfgMap supplies the path that is opened. Blank lines
                ' are skipped, a read error ends loading with whatever lines were read so far, and
                ' Finally always closes the FreeFile handle.
                If File.Exists(gsDirConfigCentraal & "MonsterVerpakkingsMateriaal.DAT") Or _
                    File.Exists(gsDirConfig & "MonsterVerpakkingsMateriaal.DAT") Then
                    Dim lbError As Integer = 0
                    Dim iFileNo As Integer = FreeFile()
                    Try
                        FileOpen(iFileNo, CheckCfgMap("MonsterVerpakkingsMateriaal.DAT"), OpenMode.Input)
                        Do Until EOF(iFileNo)
                            lsField = "" : lsField = LineInput(iFileNo)
                            If lsField <> "" Then .Items.Add(lsField)
                        Loop
                    Catch ex As Exception
                        lbError = 1
                    Finally
                        FileClose(iFileNo)
                    End Try
                End If
                ' The stored value is set after the list is filled, so it still shows when it is
                ' not one of the file's lines.
                .Text = GetDGVCell(dgvBronMonsters, liRowIndex, VerpakkingsMateriaal.Index)
            End With
            'Monster verpakking materialen vullen
            With .cmbMateriaalDet
                ' The material list is cleared before loading, so reopening the dialog does not
                ' stack copies of the file's lines.
                .Items.Clear()
                If File.Exists(gsDirConfigCentraal & "MonsterMateriaal.DAT") Or _
                    File.Exists(gsDirConfig & "MonsterMateriaal.DAT") Then
                    Dim lbError As Integer = 0
                    Dim iFileNo As Integer = FreeFile()
                    Try
                        FileOpen(iFileNo, CheckCfgMap("MonsterMateriaal.DAT"), OpenMode.Input)
                        Do Until EOF(iFileNo)
                            lsField = "" : lsField = LineInput(iFileNo)
                            If lsField <> "" Then .Items.Add(lsField)
                        Loop
                    Catch ex As Exception
                        lbError = 1
                    Finally
                        FileClose(iFileNo)
                    End Try
                End If
                .Text = GetDGVCell(dgvBronMonsters, liRowIndex, Materiaal.Index)
            End With
            'Enria lijst vullen met Monster plaatsen, pompnummers, instrumenten en filters
            frmHoofdmenu.FillComboLijst(.cmbPlaats, "MonsterPlaatsomschrijving.dat")
            ' FillComboLijst on the main menu form fills the place, pump, instrument and filter
            ' combos from their .dat files before the row's stored values are put in their text.
            frmHoofdmenu.FillComboLijst(.cmbPompnummer, "MonsterPompnummer.dat")
            frmHoofdmenu.FillComboLijst(.cmbInstrument, "MonsterInstrument.dat")
            frmHoofdmenu.FillComboLijst(.cmbFiltertype, "MonsterFiltertype.dat")

            .txtEnriaLocatieInDeRuimte.Text = GetDGVCell(dgvBronMonsters, liRowIndex, LocatieinRuimte.Index)
            .txtEnriaRuimteVoorEenMonster.Text = GetDGVCell(dgvBronMonsters, liRowIndex, EnriaRuimteVoorMonster.Index)
            ' Remarks are stored on one line with "##" in place of line breaks; "a##b" shows as
            ' two lines here, and the OK branch converts back.
            .txtOpmerkingen.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Opmerking.Index).ToString.Replace("##", vbCrLf)

            .cmbPlaats.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Plaatsomschrijving.Index)
            .cmbPompnummer.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Pompnummer.Index)
            .cmbInstrument.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Instrument.Index)
            .cmbFiltertype.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Filtertype.Index)
            .updStartDebiet.Text = GetDGVCell(dgvBronMonsters, liRowIndex, DebietStart.Index)
            .updEindDebiet.Text = GetDGVCell(dgvBronMonsters, liRowIndex, DebietEind.Index)

            ' The checkbox handler is detached while the stored flag is applied, so setting
            ' Checked from code does not run chkbMonsterFotosOpKantoor_CheckedChanged. Only "1"
            ' checks the box.
            .DisableCommitmentFoto = GetDGVCell(dgvBronMonsters, liRowIndex, DisableCommitmentFotos.Index)
            RemoveHandler .chkbMonsterFotosOpKantoor.CheckedChanged, AddressOf .chkbMonsterFotosOpKantoor_CheckedChanged
            If .DisableCommitmentFoto = "1" Then
                .chkbMonsterFotosOpKantoor.Checked = True
            Else
                .chkbMonsterFotosOpKantoor.Checked = False
            End If
            AddHandler .chkbMonsterFotosOpKantoor.CheckedChanged, AddressOf .chkbMonsterFotosOpKantoor_CheckedChanged
            .lblBronNaam.Text = GetDGVCell(dgvBronMonsters, liRowIndex, Monstertype.Index)

            ' Start date and time are joined with a space and parsed by CDate; for example
            ' "dd-MM-yyyy" plus "HH:mm" text gives one Date. If parsing fails, the Catch leaves
            ' the picker at its own default.
            Dim lsdatumstart As String = ""
            Dim lstijdstart As String = ""
            Dim lsdatumeind As String = ""
            Dim ldDateValue2 As Date = Nothing
            Try
                lsdatumstart = GetDGVCell(dgvBronMonsters, liRowIndex, DatumMonstername.Index)
                lstijdstart = GetDGVCell(dgvBronMonsters, liRowIndex, TijdstipMonstername.Index)

                ldDateValue2 = CDate(lsdatumstart & " " & lstijdstart)
                If Not IsNothing(ldDateValue2) Then
                    .dtpStarttijd.Value = ldDateValue2
                End If
            Catch ex As Exception

            End Try
            ldDateValue2 = Nothing
            Try
                ' The end moment is held as a full date-time in a single cell, the same way the OK
                ' branch writes it with gsDateFormat.
                lsdatumeind = GetDGVCell(dgvBronMonsters, liRowIndex, EindtijdMonstername.Index)
                ldDateValue2 = CDate(lsdatumeind)
                If Not IsNothing(ldDateValue2) Then
                    .dtpEindtijd.Value = ldDateValue2
                End If
            Catch ex As Exception

            End Try

            ' The sampled volume label is computed from the start and end flow and the start and
            ' end pickers, so it must run after the pickers have been set above.
            gsRALVORIAGeneral.SetBemonsterdVolumeLuchtmonsters(.lblBemonsterdVolumeExtEI, .updStartDebiet.Value, .updEindDebiet.Value, .dtpStarttijd.Value, .dtpEindtijd.Value, TEKST(4281))

            'Monster foto's uitlezen
            .flowpanelFoto.Visible = False
            ' The photo panel starts hidden with zero height.
            .flowpanelFoto.Height = 0

            ' Photo entries are "|"-separated strings; those starting with "18|" plus this
            ' sample's unique index move into the dialog list. lbArray records their positions
            ' from slot 1 onward, and slot 0 is unused.
            .lstMonsterFotos.Items.Clear()
            Dim lbTeller As Integer = 0
            Dim lbArray() As Integer
            ReDim lbArray(lbTeller)
            If lstMonsterFotosAll.Items.Count > 0 Then
                For lbTeller1 As Integer = 0 To lstMonsterFotosAll.Items.Count - 1
                    lsField = lstMonsterFotosAll.Items.Item(lbTeller1).ToString
                    If lsField.StartsWith("18|" & .lblUniekeIndex14RecordMonsterVeld19.Text & "|") Then
                        .lstMonsterFotos.Items.Add(lsField)
                        lbTeller = lbTeller + 1
                        ReDim Preserve lbArray(lbTeller)
                        lbArray(lbTeller) = lbTeller1
                    End If
                Next
                If lbTeller > 0 Then
                    ' Removal runs from the last recorded position to the first, so each removal
                    ' leaves the earlier positions valid. For matches at 2 and 5, lbArray holds
                    ' {_,2,5}, and item 5 is removed before item 2.
                    For lbTeller1 As Integer = lbTeller To 1 Step -1
                        lstMonsterFotosAll.Items.RemoveAt(lbArray(lbTeller1))
                    Next
                End If
            End If

            ' The height from lbShowSize is replaced a few lines below by 85% of the smallest
            ' screen's height.
            SetControlsMonsterEdit(obj, lbShowSize)
            .Height = lbShowSize + 2 * 20

            ' The form is 820 wide, centred horizontally and placed at the top. On a 1920×1080
            ' smallest screen it is 918 high with a left edge of (1920-820)/2 = 550.
            Dim msScreen As Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen
            .Height = msScreen.Height * 0.85
            .Width = 820
            .StartPosition = FormStartPosition.Manual
            .Location = New Point((msScreen.Width - .Width) / 2, 0)


            ' The split container fills the form less fixed margins, and every input takes the
            ' barcode box width of Width-300, which is 520 here, so all fields share one left edge
            ' and one right edge.
            .SplitContainer1.Height = .Height - 44
            .SplitContainer1.Width = .Width - 21
            .SplitContainer1.IsSplitterFixed = True
            .SplitContainer1.SplitterDistance = 60
            .txtBarcode.Width = .Width - 300
            .cmbMonsterVerpakking.Width = .txtBarcode.Width
            .cmbMateriaalDet.Width = .txtBarcode.Width
            .lblBemonsterdVolumeExtEI.Left = .txtBarcode.Left
            .cmbPlaats.Width = .txtBarcode.Width
            .cmbPompnummer.Width = .txtBarcode.Width
            .cmbFiltertype.Width = .txtBarcode.Width
            .cmbInstrument.Width = .txtBarcode.Width
            .txtOpmerkingen.Width = .txtBarcode.Width
            .txtEnriaLocatieInDeRuimte.Width = .txtBarcode.Width
            .txtEnriaRuimteVoorEenMonster.Width = .txtBarcode.Width

            ' The select button's right edge lines up with the barcode box's right edge; the
            ' camera button sits 20 pixels to its left, and the checkbox sits directly left of the
            ' camera button.
            .btnSelectFoto.Left = .txtBarcode.Width + .txtBarcode.Left - .btnSelectFoto.Width
            .btnMaakFoto.Left = .btnSelectFoto.Left - .btnMaakFoto.Width - 20

            .chkbMonsterFotosOpKantoor.Left = .btnMaakFoto.Left - .chkbMonsterFotosOpKantoor.Width

            .flowpanelFoto.Left = 8
            .flowpanelFoto.Width = .btnSelectFoto.Left + .btnSelectFoto.Width - 10

            ' The photo folder timer runs while the dialog is open and is stopped in both the
            ' Cancel and the OK branches.
            StartTimerFotoMapUitlezen("Monster")

            ' The take-photo button is hidden only when the hide setting is "1", an exchange
            ' folder is set and the program is not in preparation mode.
            If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then
                .btnMaakFoto.Visible = False
            End If
            Dim ldrResult As DialogResult = .ShowDialog()
            gsRALVORIAMarkerMonstercode = ""
            ' On Cancel, both the kept photo entries and the ones marked for deletion return to
            ' lstMonsterFotosAll, appended at the end, and no grid cell is changed.
            If ldrResult = DialogResult.Cancel Then
                StopTimerFotoMapUitlezen()
                'Monster Fotos teruggezet
                If .lstMonsterFotos.Items.Count > 0 Then
                    For lbTeller1 As Integer = 0 To .lstMonsterFotos.Items.Count - 1
                        lstMonsterFotosAll.Items.Add(.lstMonsterFotos.Items.Item(lbTeller1).ToString)
                    Next
                End If
                If .lstMonsterFotosDelete.Items.Count > 0 Then
                    For lbTeller1 As Integer = 0 To .lstMonsterFotosDelete.Items.Count - 1
                        lstMonsterFotosAll.Items.Add(.lstMonsterFotosDelete.Items.Item(lbTeller1).ToString)
                    Next
                End If

            ElseIf ldrResult = DialogResult.OK Then
                StopTimerFotoMapUitlezen()
                ' On OK, the edited values are written back, trimmed where shown; the sampled
                ' volume cell is emptied.
                dgvBronMonsters.Rows(liRowIndex).Cells(Barcode.Index).Value = .txtBarcode.Text.Trim
                dgvBronMonsters.Rows(liRowIndex).Cells(Materiaal.Index).Value = .cmbMateriaalDet.Text.Trim
                lsField = ""
                If .optHechtgebondenHechtgebonden.Checked = True Then
                    lsField = "1"
                ElseIf .optHechtgebondenNietHechtgebonden.Checked = True Then
                    lsField = "2"
                ElseIf .optHechtgebondenOnbekend.Checked = True Then
                    lsField = "0"
                End If
                dgvBronMonsters.Rows(liRowIndex).Cells(Hechtgebondenheid.Index).Value = lsField
                dgvBronMonsters.Rows(liRowIndex).Cells(VerpakkingsMateriaal.Index).Value = .cmbMonsterVerpakking.Text.Trim
                dgvBronMonsters.Rows(liRowIndex).Cells(Plaatsomschrijving.Index).Value = .cmbPlaats.Text
                dgvBronMonsters.Rows(liRowIndex).Cells(Materiaal.Index).Value = .cmbMateriaalDet.Text.Trim
                dgvBronMonsters.Rows(liRowIndex).Cells(BemonsterdVolume.Index).Value = ""
                dgvBronMonsters.Rows(liRowIndex).Cells(LocatieinRuimte.Index).Value = .txtEnriaLocatieInDeRuimte.Text.Trim
                dgvBronMonsters.Rows(liRowIndex).Cells(EnriaRuimteVoorMonster.Index).Value = .txtEnriaRuimteVoorEenMonster.Text.Trim

                ' Line breaks become "##" again so the remark fits the one-line storage read at
                ' dialog start.
                dgvBronMonsters.Rows(liRowIndex).Cells(Opmerking.Index).Value = .txtOpmerkingen.Text.Trim.Replace(vbCrLf, "##")

                ' Times, pump, instrument, filter and flow values are written back only for
                ' projects with the NEN2991 flag "1" and rows whose type is "luchtmonster",
                ' compared case-insensitively.
                If gsProjectNEN2991 = "1" Then
                    If Convert.ToString(dgvBronMonsters.Rows(liRowIndex).Cells(Monstertype.Index).Value).ToLower = "luchtmonster".ToLower Then
                        Try
                            ' gsDateFormat is split at its last space into a date part and a time
                            ' part; "dd-MM-yyyy HH:mm" gives "dd-MM-yyyy" and "HH:mm". A format
                            ' with no space makes Substring throw, and the Catch leaves both cells
                            ' unchanged.
                            dgvBronMonsters.Rows(liRowIndex).Cells(DatumMonstername.Index).Value = Format(.dtpStarttijd.Value, gsDateFormat.Substring(0, gsDateFormat.LastIndexOf(" ")))
                            dgvBronMonsters.Rows(liRowIndex).Cells(TijdstipMonstername.Index).Value = Format(.dtpStarttijd.Value, gsDateFormat.Substring(gsDateFormat.LastIndexOf(" ") + 1))
                        Catch ex As Exception

                        End Try
                        Try
                            dgvBronMonsters.Rows(liRowIndex).Cells(EindtijdMonstername.Index).Value = Format(.dtpEindtijd.Value, gsDateFormat)
                        Catch ex As Exception

                        End Try
                        dgvBronMonsters.Rows(liRowIndex).Cells(Pompnummer.Index).Value = .cmbPompnummer.Text
                        dgvBronMonsters.Rows(liRowIndex).Cells(Instrument.Index).Value = .cmbInstrument.Text
                        dgvBronMonsters.Rows(liRowIndex).Cells(Filtertype.Index).Value = .cmbFiltertype.Text
                        dgvBronMonsters.Rows(liRowIndex).Cells(DebietStart.Index).Value = .updStartDebiet.Value.ToString
                        dgvBronMonsters.Rows(liRowIndex).Cells(DebietEind.Index).Value = .updEindDebiet.Value.ToString

                    End If
                End If
                ' Kept photo entries go back to the full list, while entries marked for deletion
                ' move to lstMonsterFotosDeleted instead.
                If .lstMonsterFotos.Items.Count > 0 Then
                    For lbTeller1 As Integer = 0 To .lstMonsterFotos.Items.Count - 1
                        lstMonsterFotosAll.Items.Add(.lstMonsterFotos.Items.Item(lbTeller1).ToString)
                    Next
                End If
                If .lstMonsterFotosDelete.Items.Count > 0 Then
                    For lbTeller1 As Integer = 0 To .lstMonsterFotosDelete.Items.Count - 1
                        lstMonsterFotosDeleted.Items.Add(.lstMonsterFotosDelete.Items.Item(lbTeller1).ToString)
                    Next
                End If
                dgvBronMonsters.Rows(liRowIndex).Cells(DisableCommitmentFotos.Index).Value = .DisableCommitmentFoto

                ' Marks the source data as changed after a confirmed edit.
                SetControlsBronChange(True, 1)
            End If
        End With
        obj.Dispose()
    End Sub

    Private Sub dgvBronMonsters_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvBronMonsters.RowHeaderMouseDoubleClick
        ' A double-click on a row header opens the detail dialog for that row.
        dgvBronMonstersOpenDetailsForm(sender, e.RowIndex)
    End Sub

    ''' <summary>
    ''' Stops at once if ProjectValideerEnSlaOp("MAAKRAPPORT") fails. An author, a company name and
    ''' a project leader must all be non-blank; a missing Reporting.ini or a read error leaves them
    ''' blank and shows the information message.
    ''' </summary>
    Private Sub mnCreateReport(ByVal sender As Object, ByVal e As EventArgs) Handles mnCreateWordDocument.Click, tstrpCreateWordDocument.Click
        If Not ProjectValideerEnSlaOp("MAAKRAPPORT") Then Exit Sub
        Dim lsAuteur As String = ""
        Dim lsProjectleider As String = ""
        If File.Exists(gsDirConfig & "Reporting.ini") Then
            Dim loIniFile As New iniFile(gsDirConfig & "Reporting.ini")
            Try
                lsAuteur = loIniFile.GetString("Auteur", "Naam", "")
                lsProjectleider = loIniFile.GetString("Projectleider", "Naam", "")
            Catch ex As Exception

            End Try
        End If
        If lsAuteur.Trim = "" OrElse IsNothing(gsRALVORIAAlgemeen.CompanyName) OrElse gsRALVORIAAlgemeen.CompanyName.Trim = "" OrElse lsProjectleider.Trim = "" Then
            MsgBox(TEKST(3414), MsgBoxStyle.Information, gsSoftwareNaam)
        Else
            ' The form is disabled and repainted during generation. The project file is unlocked
            ' for the call and locked again afterwards, also after an exception, because the Catch
            ' only shows the message.
            Me.Enabled = False
            Application.DoEvents()
            Database.LockAsbFile("UNLOCK", gsASBFilenaam)
            Try
                mnCreateReportSub(sender, e)
            Catch ex As Exception
                MsgBox(TEKST(3321) & " " & ex.Message, MsgBoxStyle.Critical, gsSoftwareNaam)
            End Try
            Database.LockAsbFile("LOCK", gsASBFilenaam)
            Me.Enabled = True
            Application.DoEvents()
        End If
    End Sub

    Private Sub mnCreateReportSub(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbLicentieOK As Boolean = False
        ' The reporting object is created with the central configuration folder, and lbLicentieOK
        ' is tested afterwards; when it is False, only a message is shown.
        Dim loReporting As New RALVORIA.Reporting.RALVORIA_Reporting_Functions("REPORTING-LICENSE-KEY", lbLicentieOK, gsDirConfigCentraal)
        If Not lbLicentieOK Then
            MsgBox(TEKST(3320), MsgBoxStyle.Information, gsSoftwareNaam)
        Else
            With loReporting
                .LogFile = gsDirConfig & gsNameLogFile
                .ShowMessage = True
                .SoftwareNaam = gsSoftwareNaam
                .ShowKeyboardDynamically = gsToonKeyboardDynamisch
                .DirTabTipKeyboard = gsDirTabTipKeyboard
                Dim lfFont As Font = Nothing
                ' An alternative font is passed only outside preparation mode with its flag set;
                ' otherwise the font is Nothing.
                If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then lfFont = gfFontInventarisatie
                Dim loResult As RALVORIA.Reporting.RALVORIA_Reporting_Functions.ASB2APRFile_Result
                ' gsFlagEindcontrole chooses between the end-check report list with its matching
                ' mode and the inventory list with its matching mode.
                If gsFlagEindcontrole Then
                    loResult = .CreateReportASBFile(gsASBFilenaam, gsDirProgram, gsDirConfig, gsDirConfig & "Reporting.ini", "Velsavia Rapporttype Eindcontrole.lst", RALVORIA.Reporting.RALVORIA_Reporting_Functions.CreateReportASBFile_Mode.Eindcontrole, lfFont, Me)
                Else
                    loResult = .CreateReportASBFile(gsASBFilenaam, gsDirProgram, gsDirConfig, gsDirConfig & "Reporting.ini", "Velsavia Rapporttype Inventarisatie.lst", RALVORIA.Reporting.RALVORIA_Reporting_Functions.CreateReportASBFile_Mode.Inventarisatie, lfFont, Me)
                End If
            End With
        End If
        ' The form is re-enabled here as well as in the caller, so it is usable again even when
        ' the licence check fails.
        Me.Enabled = True
        Application.DoEvents()
        ' Errors while disposing the reporting object are ignored.
        Try
            loReporting.Dispose()
            loReporting = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbECTime_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbECTimeEnd.SelectedIndexChanged, cmbECTimeStart.SelectedIndexChanged
        ' Changing either end-check time marks the project as changed.
        SetControlsProjectChange(True, 0)
    End Sub

    Private Sub cmbECTimeStart_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbECTimeStart.TextChanged
        ' When a start time past the first entry is chosen and the start and end dates are equal,
        ' the end time moves four entries later; start index 10 gives end index 14. On Error
        ' Resume Next ignores the out-of-range error when fewer than four entries follow.
        If cmbECTimeStart.SelectedIndex > 0 Then
            If dtpECDateStart.Value = dtpECDateEnd.Value Then
                On Error Resume Next
                cmbECTimeEnd.SelectedIndex = cmbECTimeStart.SelectedIndex + 4
                On Error GoTo 0
            End If
        End If
    End Sub

    Private Sub optBron_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optBronECRemediationOKNo.CheckedChanged, optBronECRemediationOKYes.CheckedChanged, optBronECVelsaviaLeftBehindNo.CheckedChanged, optBronECVelsaviaLeftBehindYes.CheckedChanged, optBronECAllRemovedNo.CheckedChanged, optBronECAllRemovedYes.CheckedChanged, optBronECAllRemovedOndergelegenDelenNo.CheckedChanged, optBronECAllRemovedOndergelegenDelenYes.CheckedChanged, optBronECAllRemovedAangelegenDelenNo.CheckedChanged, optBronECAllRemovedAangelegenDelenYes.CheckedChanged, optECOpnameNo2.CheckedChanged, optECOpnameYes2.CheckedChanged, optECOpnameNo1.CheckedChanged, optECOpnameYes1.CheckedChanged, optECOpnameNo7.CheckedChanged, optECOpnameYes7.CheckedChanged, optECOpnameNo6.CheckedChanged, optECOpnameYes6.CheckedChanged, optECOpnameNo5.CheckedChanged, optECOpnameYes5.CheckedChanged, optECOpnameNo4.CheckedChanged, optECOpnameYes4.CheckedChanged, optECOpnameNo3.CheckedChanged, optECOpnameYes3.CheckedChanged
        ' Any end-check yes/no option marks the source data as changed.
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub tabEindcontroleSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabEindcontroleSub.SelectedIndexChanged
        ' A disabled tab cannot stay selected: when giTabAktueelProjectgegevens is above -1,
        ' selection returns to the tab at giTabAktueelEindcontrole.
        If giTabAktueelProjectgegevens > -1 And Not tabEindcontroleSub.TabPages(tabEindcontroleSub.SelectedIndex).Enabled Then
            tabEindcontroleSub.SelectedTab = tabEindcontroleSub.TabPages(giTabAktueelEindcontrole)
        Else
            ' Otherwise, the project tree node matching the selected sub-tab (N1T8a, N1T8b or
            ' N1T8c) is selected and scrolled into view; a missing node changes nothing.
            Dim lnNodes() As TreeNode
            Dim lsTabNaam As String = tabEindcontroleSub.SelectedTab.Name
            Try
                If lsTabNaam = tabpageEindcontroleSub1.Name Then
                    lnNodes = treeProject.Nodes.Find("N1T8a", True)
                    If lnNodes.Length > 0 Then
                        treeProject.SelectedNode = lnNodes(0)
                        lnNodes(0).EnsureVisible()
                    End If
                ElseIf lsTabNaam = tabpageEindcontroleSub2.Name Then
                    lnNodes = treeProject.Nodes.Find("N1T8b", True)
                    If lnNodes.Length > 0 Then
                        treeProject.SelectedNode = lnNodes(0)
                        lnNodes(0).EnsureVisible()
                    End If
                ElseIf lsTabNaam = tabpageEindcontroleInrichting.Name Then
                    lnNodes = treeProject.Nodes.Find("N1T8c", True)
                    If lnNodes.Length > 0 Then
                        treeProject.SelectedNode = lnNodes(0)
                        lnNodes(0).EnsureVisible()
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        ' The global flag gbNietReageren is raised only for the duration of moving focus to
        ' txtFocusBox.
        gbNietReageren = True
        txtFocusBox.Focus()
        gbNietReageren = False
    End Sub

    Private Sub tabEindcontroleSub_TabIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabEindcontroleSub.TabIndexChanged

    End Sub

    Private Sub lstEerderUitgevoerdOnderzoekEC_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstEerderUitgevoerdOnderzoekEC.DoubleClick
        ' A double-click reuses the button click handler, passing a new Button whose only set
        ' property is the end-check button's Name.
        Dim lbtnButton As New Button
        lbtnButton.Name = "btnEerderUitgevoerdOnderzoekEC"
        btnEerderUitgevoerdOnderzoek_Click(lbtnButton, e)
    End Sub

    Private Sub lstEerderUitgevoerdOnderzoekEC_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstEerderUitgevoerdOnderzoekEC.SelectedIndexChanged

    End Sub
End Class

' Shows details for the selected row of a results grid by looking up the row's sample code in
' in-memory delimited records and writing the found fields into four labels. The selection handler
' reads the Monstercode and isARS cells. It calls GetExtraInformatie to fill its output variables
' and ZoekPakketSamenstelling to get the package update text. GetExtraInformatie finds the lookup
' record whose field 4 matches the code, then gathers distinct values from extra rows linked to
' that record by field 38. _currentResultIndex remembers the last shown row, so the labels are
' rebuilt only when the selection moves to another row.
Imports MelleRia
Imports Utilities


Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

#Region "Frm"

    ''' <summary>
    ''' Runs on every selection change, including programmatic ones. The work is skipped while the
    ''' current row index equals _currentResultIndex.
    ''' </summary>
    Private Sub RowSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsGrid.SelectionChanged

        Dim i As Integer

        Dim lsPakket As String
        Dim lsUpdate As String
        Dim iTemp As Integer

        ' The grid can report a selection change with no current row, for example while it is
        ' cleared or refilled, so the handler exits before reading an index.
        If (IsNothing(GetResultsGrid().CurrentRow)) Then
            Exit Sub
        End If

        i = GetResultsGrid().CurrentRow.Index

        If (i <> _currentResultIndex) Then

            ' The note label first gets heading text 70, plus text 71 and the sample code if the
            ' cell is non-empty. This is overwritten below once the lookup has run.
            GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, "")
            If (GetResultsGrid().Rows(i).Cells.Item("Monstercode").Value <> "") Then
                GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, "") & vbCrLf & _textProvider.TEKST(71, FileTransferHelpers.Entries, "") & vbCrLf & GetResultsGrid().Rows(i).Cells.Item("Monstercode").Value
            End If

            ' These outputs must start empty on each call, because GetExtraInformatie appends to
            ' several of them (source, sampler, material, room) instead of assigning them.
            Dim lsBron As String = ""
            Dim lsRuimte As String = ""
            Dim lsType As String = ""
            Dim lsMonsterNemer As String = ""
            Dim lsDatumMonstername As String = ""
            Dim lsTijdMonstername As String = ""
            Dim lsBarcode As String = ""
            Dim lsActieveMeting As String = ""
            Dim lsVerpakking As String = ""
            Dim lsBemonsterdVolume As String = ""
            Dim lsMateriaal As String = ""

            ' A cell that holds no value yields Nothing, so it is turned into an empty string
            ' before the code is compared or passed on.
            Dim msMonsterCode As String = GetResultsGrid().Rows(i).Cells.Item("Monstercode").Value
            If (IsNothing(msMonsterCode)) Then
                msMonsterCode = ""
            End If

            ' The description and progress labels are cleared first, so a row without a sample
            ' code does not keep the text of the previous row.
            GetDescriptionLabel().Text = ""
            GetProgressLabel().Text = ""

            If (Not msMonsterCode = "") Then

                Dim lsOmschrijvingmateriaal As String = ""
                Dim lsOpmerkingen As String = ""

                GetExtraInformatie(msMonsterCode, iTemp, lsBron, lsRuimte, lsMonsterNemer, lsMateriaal, lsType,
                                            lsDatumMonstername, lsTijdMonstername, lsBarcode, lsActieveMeting, lsVerpakking,
                                            lsBemonsterdVolume, lsOmschrijvingmateriaal, lsOpmerkingen)

                GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, "")

                ' The material description, when present, is added as a fourth line under the
                ' sample code.
                If (msMonsterCode <> "") And (Not (lsOmschrijvingmateriaal = "")) Then
                    GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, "") & vbCrLf & _textProvider.TEKST(71, FileTransferHelpers.Entries, "") & vbCrLf & msMonsterCode & vbCrLf & lsOmschrijvingmateriaal & vbCrLf
                Else
                    If (msMonsterCode <> "") Then
                        GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, "") & vbCrLf & _textProvider.TEKST(71, FileTransferHelpers.Entries, "") & vbCrLf & msMonsterCode
                    End If
                End If

                Dim lsXtraInfo As String = ""

                If lsOmschrijvingmateriaal <> "" Then
                    lsXtraInfo += _textProvider.TEKST(73, FileTransferHelpers.Entries, "") & vbCrLf & lsOmschrijvingmateriaal & vbCrLf
                End If

                ' Date and time are joined with " - ", and Trim only removes outer spaces. So date
                ' "D" with an empty time gives "D -".
                If (lsDatumMonstername <> "") Or (lsTijdMonstername <> "") Then
                    lsXtraInfo += _textProvider.TEKST(74, FileTransferHelpers.Entries, "") & vbCrLf & Trim(lsDatumMonstername & " - " & lsTijdMonstername) & vbCrLf
                End If

                If (lsBarcode <> "") Then
                    lsXtraInfo += _textProvider.TEKST(75, FileTransferHelpers.Entries, "") & lsBarcode & vbCrLf
                End If
                ' lsMateriaal is built as lines each ending in vbCrLf, so a value that holds only
                ' line breaks counts as empty here.
                If (Not Replace(lsMateriaal, vbCrLf, "") = "") Then
                    lsXtraInfo += _textProvider.TEKST(76, FileTransferHelpers.Entries, "") & vbCrLf & FileTransferHelpers.CleanFileName(lsMateriaal) & vbCrLf
                End If
                GetDescriptionLabel().Text = FileTransferHelpers.CleanFileName(lsXtraInfo)

                ' The same buffer is reused for the second label, with packaging (text 77) and
                ' sampled volume (text 79).
                lsXtraInfo = ""
                If (lsVerpakking <> "") Then
                    lsXtraInfo += _textProvider.TEKST(77, FileTransferHelpers.Entries, "") & " " & vbCrLf & lsVerpakking & vbCrLf
                End If

                If (lsBemonsterdVolume <> "") Then
                    lsXtraInfo += _textProvider.TEKST(79, FileTransferHelpers.Entries, "") & " " & vbCrLf & lsBemonsterdVolume & vbCrLf
                End If

                GetProgressLabel().Text = FileTransferHelpers.CleanFileName(lsXtraInfo)

            End If

            GetFooterLabel().Text = ""

            ' A non-empty isARS cell is passed to ZoekPakketSamenstelling, and only its update
            ' output is shown in the footer under text 80.
            If (GetResultsGrid().Rows(i).Cells.Item("isARS").Value <> "") Then

                ZoekPakketSamenstelling(GetResultsGrid().Rows(i).Cells.Item("isARS").Value, lsPakket, lsUpdate)
                GetFooterLabel().Text = ""

                If Not (lsUpdate = "") Then
                    GetFooterLabel().Text = _textProvider.TEKST(80, FileTransferHelpers.Entries, "") & vbCrLf & lsUpdate
                End If

            End If

        End If

        ' The index is stored after every non-empty selection, so reselecting the same row does
        ' not rebuild the labels.
        _currentResultIndex = GetResultsGrid().CurrentRow.Index

    End Sub

    ''' <summary>
    ''' Haalt extra informatie op van het opgestuurde monster.
    ''' </summary>
    ''' <param name="lsMonsterCode">Monstercode van het opgestuurde monster</param>
    ''' <param name="liIndex">Velden index van de ontcijferde info</param>
    ''' <param name="lsBron">Bron van het opgestuurde monster</param>
    ''' <param name="lsRuimte">Ruimte waar het monster verzameld is</param>
    ''' <param name="lsMonsternemer">Naam van de monsternemer</param>
    ''' <param name="lsMateriaal">Omschrijving van het opgestuurde monster</param>
    ''' <param name="lsType">Type monstercode</param>
    ''' <param name="lsDatumMonstername">Datum wanneer er genomen is van het monster</param>
    ''' <param name="lsTijdMonstername">Tijd waarop het monster genomen is</param>
    ''' <param name="lsBarcode">Barcode</param>
    ''' <param name="lsVerpakking">Verpakking</param>
    ''' <param name="lsBemonsterdVolume">Bemonsterdvolume</param>
    ''' <param name="lsOmschrijvingmateriaal">Omschrijving van het materiaal</param>
    ''' <param name="lsOpmerkingen">Opmerking van de monsternemer</param>
    Public Sub GetExtraInformatie(ByVal lsMonsterCode As String, ByRef liIndex As Integer, ByRef lsBron As String, ByRef lsRuimte As String, ByRef lsMonsternemer As String, ByRef lsMateriaal As String, ByRef lsType As String, ByRef lsDatumMonstername As String, ByRef lsTijdMonstername As String, ByRef lsBarcode As String, ByRef lsActieveMeting As String, ByRef lsVerpakking As String, ByRef lsBemonsterdVolume As String, ByRef lsOmschrijvingmateriaal As String, ByRef lsOpmerkingen As String)

        ' Both arrays are read from index 1 up to their counts, so slot 0 is never read. The loop
        ' does not stop at the first match, so a later matching record overwrites the scalar
        ' outputs and adds to the accumulated ones.
        If _lookupIndex > 0 Then
            Dim i As Integer
            Dim j As Integer

            For i = 1 To _lookupIndex

                ' The sample code match ignores case by lowering both sides.
                If FileTransferHelpers.ExtractField(_lookupValues(i), 4).ToLower = lsMonsterCode.ToLower Then

                    ' Field 2 is the record index that extra rows refer to in their field 38. It
                    ' is converted from text to Integer on assignment.
                    liIndex = FileTransferHelpers.ExtractField(_lookupValues(i), 2)

                    lsType = FileTransferHelpers.ExtractField(_lookupValues(i), 3)
                    lsType = _commonModule.TypeMonsterCodeToTekst(FileTransferHelpers.ExtractField(_lookupValues(i), 3))

                    lsDatumMonstername = FileTransferHelpers.ExtractField(_lookupValues(i), 13)
                    lsTijdMonstername = FileTransferHelpers.ExtractField(_lookupValues(i), 14)
                    lsBarcode = FileTransferHelpers.ExtractField(_lookupValues(i), 15)

                    lsActieveMeting = FileTransferHelpers.ExtractField(_lookupValues(i), 17)
                    lsVerpakking = FileTransferHelpers.ExtractField(_lookupValues(i), 16)
                    lsBemonsterdVolume = FileTransferHelpers.ExtractField(_lookupValues(i), 18)

                    lsOmschrijvingmateriaal = FileTransferHelpers.ExtractField(_lookupValues(i), 7)
                    lsOpmerkingen = FileTransferHelpers.ExtractField(_lookupValues(i), 8)

                    ' lsManifest holds field 2 of the latest TRANSPORTMANIFEST row met during the
                    ' scan. It is reset for each matched lookup record, so a manifest row only
                    ' applies to linked rows that follow it in _extraRows.
                    Dim lsManifest As String = ""

                    If _extraRowCount > 0 Then

                        For j = 1 To _extraRowCount

                            ' Rows whose field 38 equals liIndex feed the outputs. All other rows
                            ' go to the Else branch, where manifest rows are detected.
                            If _extraRows(j).StartsWith("") AndAlso FileTransferHelpers.ExtractField(_extraRows(j), 38) = liIndex Then
                                'bron
                                If ((vbCrLf & lsBron).ToLower.IndexOf(vbCrLf & FileTransferHelpers.ExtractField(_extraRows(j).ToLower, 2) & vbCrLf) = -1) Then
                                    ' Values are kept one per line without duplicates. Wrapping
                                    ' both sides in vbCrLf makes the check match whole lines,
                                    ' ignoring case: with lsBron = "A" & vbCrLf, a row value "a"
                                    ' is found and skipped, while "AB" is appended.
                                    lsBron = lsBron & FileTransferHelpers.ExtractField(_extraRows(j), 2) & vbCrLf
                                End If

                                If ((vbCrLf & lsMonsternemer).ToLower.IndexOf(vbCrLf & FileTransferHelpers.ExtractField(_extraRows(j).ToLower, 6) & vbCrLf) = -1) Then
                                    lsMonsternemer = lsMonsternemer & FileTransferHelpers.ExtractField(_extraRows(j), 6) & vbCrLf
                                End If

                                ' Unlike source and sampler, an empty material field is not added
                                ' as an empty line.
                                If (FileTransferHelpers.ExtractField(_extraRows(j).ToLower, 16) <> "") And ((vbCrLf & lsMateriaal).ToLower.IndexOf(vbCrLf & FileTransferHelpers.ExtractField(_extraRows(j).ToLower, 16) & vbCrLf) = -1) Then
                                    lsMateriaal = lsMateriaal & FileTransferHelpers.ExtractField(_extraRows(j), 16) & vbCrLf
                                End If

                                ' The room list gets the current manifest value. Before any
                                ' manifest row this is "", so one empty line is added once.
                                If ((vbCrLf & lsRuimte).ToLower.IndexOf(vbCrLf & lsManifest.ToLower & vbCrLf) = -1) Then
                                    lsRuimte = lsRuimte & lsManifest & vbCrLf
                                End If

                            Else
                                If (_extraRows(j).StartsWith("TRANSPORTMANIFEST")) Then
                                    lsManifest = FileTransferHelpers.ExtractField(_extraRows(j), 2)
                                End If

                            End If

                        Next

                    End If

                End If
            Next
        End If

    End Sub

#End Region

End Class

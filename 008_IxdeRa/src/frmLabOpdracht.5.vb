' Shows details for the row selected in the results grid of the lab order form. When the selection
' moves to a different row, the selection handler reads the row's sample code and package code,
' asks GetExtraInformatie for the sample's fields, and fills the status, total, summary and
' description labels. GetExtraInformatie searches the shared _lines and _extraLines buffers, so
' these and their counts (_lineCount, _extraLineCount) must be loaded before a selection arrives.
' _currentRowIndex is shared state that stops the handler from rebuilding the labels while the
' same row stays current.
#Region " Imports "

Imports MelleRia.Algemeen.TekstFuncties
Imports MelleRia.Algemeen.LabFuncties
Imports MelleRia.Algemeen.XMLFuncties
Imports MelleRia.Algemeen
Imports MelleRia.Algemeen.BestandsFuncties
Imports System.io
Imports System.IO.File
Imports MelleRia.Algemeen.FTPFunctions
Imports MelleRia.Algemeen.EventlogFuncties
Imports MelleRia.Algemeen.AdoFuncties
Imports MelleRia.Algemeen.datumFuncties
Imports MelleRia.Algemeen.ListviewFuncties
Imports System.data.sqlclient
Imports WinSCP
Imports MelleRia.Algemeen.ListboxFuncties
Imports MelleRia.Algemeen.GCSEMKMelding
Imports MelleRia.Algemeen.SocketFuncties
Imports Microsoft.VisualBasic
Imports MelleRia.Algemeen.ProductieFuncties
Imports System.IO.Directory
Imports System.Math
Imports System.Globalization.CultureInfo
Imports FtpSessions

#End Region

Partial Public Class frmLabOpdracht
    Inherits Form

#Region " Globale variables "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Runs on every selection change but rebuilds the labels only when the current row differs
    ''' from the one recorded in _currentRowIndex. A null current row, such as in an empty grid,
    ''' ends the handler at once and leaves the recorded index as it was.
    ''' </summary>
    Private Sub GridSelectionChanged(ByVal e As Object, ByVal o As System.EventArgs) Handles resultsGrid.SelectionChanged

        If IsNothing(GetResultsGrid().CurrentRow) Then
            Return
        End If

        Dim liSelectedIndex As Integer = GetResultsGrid().CurrentRow.Index

        If liSelectedIndex <> _currentRowIndex Then

            ' Sets the default status. It is overwritten further down when the row has a sample
            ' code, so the agreement text stays visible only for rows without one.
            GetStatusLabel().Text = Labels.lblGeenSelectieGemaakt

            If GetResultsGrid().Rows(liSelectedIndex).Cells(Labels.UserSettingEnums.tblMELDING_KvEMKMELD).Value <> "" Then

                GetStatusLabel().Text = Labels.lblSelectieGemaaktIn & GetResultsGrid().Rows(liSelectedIndex).Cells(Labels.UserSettingEnums.tblMELDING_OVEREENKOMST).Value

            End If

            ' Several outputs start as Labels.lblLeeg rather than an empty string because
            ' GetExtraInformatie appends ";"-separated values to them instead of replacing them.
            Dim sBron As String = Labels.lblLeeg
            Dim sRuimte As String = Labels.lblLeeg
            Dim sType As String = ""
            Dim sMonsternemer As String = Labels.lblLeeg
            Dim sDatumMonstername As String = ""
            Dim sTijdMonsternaam As String = ""
            Dim sBarcode As String = ""
            Dim sActieveMeting As String = ""
            Dim sVerpakking As String = ""
            Dim sBemonsterdVolume As String = ""
            Dim sMateriaal As String = Labels.lblLeeg

            Dim sMonsterCode As String = GetResultsGrid().Rows(liSelectedIndex).Cells(Labels.UserSettingEnums.tblMELDING_MONSTERCODE).Value
            ' A cell holding Nothing becomes an empty string, so the comparisons below need no
            ' null checks.
            If IsNothing(sMonsterCode) Then sMonsterCode = ""

            ' Both labels are cleared first so a row without a sample code does not keep the
            ' previous row's details.
            GetTotalLabel().Text = ""
            GetSummaryLabel().Text = ""

            If Not sMonsterCode = "" Then

                Dim liIndex As Integer
                Dim srMonsterNummer As String = ""

                ' The outputs are passed ByRef. sType must be empty going in, because
                ' GetExtraInformatie fills the sample fields only while the type is still empty.
                GetExtraInformatie(sMonsterCode, _
                                   liIndex, _
                                   sBron, _
                                   sRuimte, _
                                   sMonsternemer, _
                                   sMateriaal, _
                                   sType, _
                                   sDatumMonstername, _
                                   sTijdMonsternaam, _
                                   sBarcode, _
                                   sActieveMeting, _
                                   sVerpakking, _
                                   sBemonsterdVolume, _
                                   srMonsterNummer)

                GetStatusLabel().Text = "Te monsteren materiaal geselecteerd: "

                ' sMonsterCode is already known to be non-empty here, so only the sample number
                ' decides which message is shown. The inner check in the Else branch repeats the
                ' outer condition.
                If Not sMonsterCode = "" And Not srMonsterNummer = "" Then
                    GetStatusLabel().Text = "Te monsteren materiaal geselecteerd: " & sMonsterCode & " met monsternummer " & srMonsterNummer
                Else
                    If Not sMonsterCode = "" Then
                        GetStatusLabel().Text = "Te monsteren materiaal geselecteerd: " & sMonsterCode
                    End If

                End If

                ' Builds the total label's text as blocks separated by blank lines, adding each
                ' block only when its value is non-empty. For example, with only sample number 12
                ' the text is a line feed, "monster : 12" and two more line feeds.
                Dim srTekstGeselecteerdeBarcode As String = vbLf


                If Not srMonsterNummer = "" Then srTekstGeselecteerdeBarcode = srTekstGeselecteerdeBarcode & "monster : " & srMonsterNummer & vbLf & vbLf

                ' Either the date or the time alone is enough, and the two are written as separate
                ' blocks with a blank line between them.
                If Not sDatumMonstername = "" Or Not sTijdMonsternaam = "" Then
                    srTekstGeselecteerdeBarcode = srTekstGeselecteerdeBarcode & Trim(sDatumMonstername & vbLf & vbLf & sTijdMonsternaam) & vbLf & vbLf
                End If

                If Not sBarcode = "" Then
                    srTekstGeselecteerdeBarcode = srTekstGeselecteerdeBarcode & "Monsternemer / lot : " & sBarcode & vbLf & vbLf
                End If

                ' Line feeds are removed before the empty test, so material text made only of line
                ' feeds adds no block.
                If Not Microsoft.VisualBasic.Strings.Replace(sMateriaal, vbLf, "") = "" Then
                    srTekstGeselecteerdeBarcode = srTekstGeselecteerdeBarcode & "materiaal : " & AppHelpers.QuoteCleanUp(sMateriaal) & vbLf
                End If

                GetTotalLabel().Text = AppHelpers.QuoteCleanUp(srTekstGeselecteerdeBarcode)
                ' Resets the buffer so the packaging and sampled-volume text goes to the summary
                ' label on its own.
                srTekstGeselecteerdeBarcode = vbLf

                If Not sVerpakking = "" Then
                    srTekstGeselecteerdeBarcode = srTekstGeselecteerdeBarcode & sVerpakking & vbLf & vbLf
                End If

                If Not sBemonsterdVolume = "" Then
                    srTekstGeselecteerdeBarcode = srTekstGeselecteerdeBarcode & sBemonsterdVolume & vbLf
                End If

                GetSummaryLabel().Text = AppHelpers.QuoteCleanUp(srTekstGeselecteerdeBarcode)

            End If

            GetDescriptionLabel().Text = ""

            ' The description is filled only when the row has a package code and the lookup
            ' returns a non-empty composition. Otherwise it stays empty.
            If GetResultsGrid().Rows(liSelectedIndex).Cells(Labels.UserSettingEnums.tblMONSTER_KvPAKKETCODE).Value <> "" Then

                Dim lsPakketCode As String
                Dim lsPakketSamenstelling As String

                ZoekPakketSamenstelling(CStr(GetResultsGrid().Rows(liSelectedIndex).Cells(Labels.UserSettingEnums.tblMONSTER_KvPAKKETCODE).Value), _
                                        lsPakketCode, _
                                        lsPakketSamenstelling)
                GetDescriptionLabel().Text = ""

                If lsPakketSamenstelling <> "" Then GetDescriptionLabel().Text = Labels.lblDitPakketBevat & lsPakketSamenstelling

            End If

        End If

        ' Recorded after the work so that repeated SelectionChanged events on the same row are
        ' skipped by the check at the top.
        _currentRowIndex = GetResultsGrid().CurrentRow.Index


    End Sub

    ''' <summary>
    ''' Looks up the sample code in _lines and copies the first matching line's detail fields into
    ''' the ByRef outputs. It then gathers source, sampler, material and room from the MNSTR lines
    ''' of _extraLines whose field 38 equals that line's index, appending each value as a "value;"
    ''' entry.
    ''' </summary>
    Public Sub GetExtraInformatie(ByVal lsMonsterCode As String, _
                                   ByRef liIndex As Integer, _
                                   ByRef lsBron As String, _
                                   ByRef lsRuimte As String, _
                                   ByRef lsMonsternemer As String, _
                                   ByRef lsMateriaal As String, _
                                   ByRef lsType As String, _
                                   ByRef lsDatumMonstername As String, _
                                   ByRef lsTijdMonstername As String, _
                                   ByRef lsBarcode As String, _
                                   ByRef lsActieveMeting As String, _
                                   ByRef lsVerpakking As String, _
                                   ByRef lsBemonsterdVolume As String, _
                                   ByRef lsOmschrijvingmateriaal As String)


        If _lineCount > 0 Then

            ' The buffers are read from index 1 up to and including the count, so index 0 is never
            ' read.
            For li As Integer = 1 To _lineCount

                ' Matching on field 4 ignores case. Every matching line updates liIndex, so after
                ' the loop it holds the index of the last match.
                If AppHelpers.GetField(_lines(li), 4).ToLower = lsMonsterCode.ToLower Then

                    liIndex = AppHelpers.GetField(_lines(li), 2)
                    ' Acts as a first-match guard: once the type text is set, later matching lines
                    ' do not overwrite the fields. If TypeMonsterCodeToTekst returns an empty
                    ' string, a later match runs this block again and appends more values.
                    If lsType = "" Then
                        lsType = AppHelpers.GetField(_lines(li), 3)
                        lsType = gsRALVORIAAlgemeen.TypeMonsterCodeToTekst(AppHelpers.GetField(_lines(li), 3))

                        lsDatumMonstername = AppHelpers.GetField(_lines(li), 13)
                        lsTijdMonstername = AppHelpers.GetField(_lines(li), 14)
                        lsBarcode = AppHelpers.GetField(_lines(li), 15)
                        lsActieveMeting = AppHelpers.GetField(_lines(li), 17)
                        lsVerpakking = AppHelpers.GetField(_lines(li), 16)
                        lsBemonsterdVolume = AppHelpers.GetField(_lines(li), 18)
                        lsOmschrijvingmateriaal = AppHelpers.GetField(_lines(li), 7)

                        Dim lsRuimteTest As String = ""

                        If _extraLineCount > 0 Then

                            For lj As Integer = 1 To _extraLineCount

                                ' CDbl requires field 38 of each MNSTR line to be numeric, and a
                                ' non-numeric value throws. AndAlso stops lines that do not start
                                ' with MNSTR from being converted.
                                If _extraLines(lj).StartsWith("MNSTR") AndAlso CDbl(AppHelpers.GetField(_extraLines(lj), 38)) = liIndex Then

                                    ' Duplicates are skipped by searching the lower-cased
                                    ' accumulated list for the value wrapped in semicolons, so
                                    ' "Kelder" and "kelder" count as one entry.
                                    If lsBron.ToLower.IndexOf(";" & AppHelpers.GetField(_extraLines(lj).ToLower, 2) & ";") = -1 Then
                                        lsBron = lsBron & AppHelpers.GetField(_extraLines(lj), 2) & ";"
                                    End If

                                    If lsMonsternemer.ToLower.IndexOf(";" & AppHelpers.GetField(_extraLines(lj).ToLower, 6) & ";") = -1 Then
                                        lsMonsternemer = lsMonsternemer & AppHelpers.GetField(_extraLines(lj), 6) & ";"
                                    End If

                                    ' Empty material values are not appended, unlike source and
                                    ' sampler.
                                    If Not AppHelpers.GetField(_extraLines(lj).ToLower, 16) = "" AndAlso lsMateriaal.ToLower.IndexOf(";" & AppHelpers.GetField(_extraLines(lj).ToLower, 16) & ";") = -1 Then
                                        lsMateriaal = lsMateriaal & AppHelpers.GetField(_extraLines(lj), 16) & ";"
                                    End If

                                    ' seek out the room value if any
                                    If lsRuimte.ToLower.IndexOf(";" & lsRuimteTest.ToLower & ";") = -1 Then
                                        ' The room is the field 2 value of the most recent MLOC
                                        ' line above this MNSTR line, so the order of _extraLines
                                        ' decides the room. Before any MLOC line has been seen,
                                        ' the value is an empty string.
                                        lsRuimte = lsRuimte & lsRuimteTest & ";"
                                    End If

                                Else

                                    ' MLOC lines only store a room for the MNSTR lines that follow
                                    ' them. MNSTR lines with another index also reach this branch
                                    ' and are ignored.
                                    If _extraLines(lj).StartsWith("MLOC") Then
                                        lsRuimteTest = AppHelpers.GetField(_extraLines(lj), 2)
                                    End If

                                End If

                            Next lj

                        End If

                    End If

                End If

            Next li

        End If

    End Sub

#End Region

End Class

' Fills a row of the results grid from a value picked in one of its combo-box columns, and updates
' the form's note, description, progress and footer labels to match. OnEditingControlShowing
' attaches one of two forwarding handlers to the grid's editing ComboBox, chosen by the column
' being edited. FillRowFromSelection then branches on the grid's current column in the same way.
' For the first column it fetches details through GetExtraInformatie and writes them into the row.
' For the second it shows the package composition from ZoekPakketSamenstelling. OnRowsRemoved
' resets _currentResultIndex and, when a current cell remains, moves to row 0 and reruns
' RowSelectionChanged.
Imports Localization
Imports Utilities

Partial Public Class frmLabOpdrachtDetect
    Inherits Form

    ''' <summary>
    ''' When lsWaarde is given, it is used instead of the sender ComboBox's text, so the sender may
    ''' be anything. When lnRijNr is 0 or more, that row is filled instead of the current row. For
    ''' example, lnRijNr = 3 fills row 3, and the default of -1 fills the current row.
    ''' </summary>
    Private Sub FillRowFromSelection(sender As Object, e As System.EventArgs, Optional lsWaarde As String = "", Optional lnRijNr As Integer = -1)
        Dim lsPakketCode As String, lsSamenstelling As String, lbPakketOk As Boolean

        If GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(ModuleLoader.GetStringById(28296)).Index Then
            Dim bcb As ComboBox
            If lsWaarde = "" Then bcb = sender

            Dim lnSendRowIndex As Integer

            If lnRijNr > -1 Then
                lnSendRowIndex = lnRijNr
            Else
                lnSendRowIndex = GetResultsGrid().CurrentRow.Index
            End If

            Dim lsBepCode As String, lsBepOms As String, lsBepKanaal As String, lsBepEenheid As String
            Dim lsSubCode As String, lsAfdCode As String, lsSpecialismeCode As String
            Dim lsMin As String, lsMax As String, lsMeting As String, lsAnIDRes As String

            ' These seeds are what reach the row and labels unless GetExtraInformatie changes
            ' them.
            lsBepKanaal = ModuleLoader.GetStringById(28322)
            lsBepEenheid = ModuleLoader.GetStringById(28328)
            lsSubCode = ""
            lsBepCode = ModuleLoader.GetStringById(28334)
            lsAfdCode = ""
            lsSpecialismeCode = ""
            lsMin = ""
            lsMax = ""
            lsMeting = ""
            lsAnIDRes = ""
            lsBepOms = ModuleLoader.GetStringById(28340)
            Dim lsBepEenheidCode As String, lsAutoReply As String
            Dim lnIndex As Integer
            Dim lsTestWaarde As String
            If lsWaarde <> "" Then
                lsTestWaarde = lsWaarde
            Else
                lsTestWaarde = bcb.Text
            End If

            lsBepEenheidCode = ""
            lsAutoReply = ""
            GetExtraInformatie(lsTestWaarde, lnIndex, lsBepKanaal, lsBepEenheid, lsBepCode, lsBepOms, _
                               lsSubCode, lsAfdCode, lsSpecialismeCode, _
                               lsMin, lsMax, lsMeting, lsAnIDRes, lsBepEenheidCode, lsAutoReply)
            ' The unit and channel pass through FileTransferHelpers.CleanFileName before storage.
            ' The sub code is stored as returned.
            GetResultsGrid().Rows(lnSendRowIndex).Cells(GetTextBoxColumn1().Index).Value = FileTransferHelpers.CleanFileName(lsBepEenheid)
            GetResultsGrid().Rows(lnSendRowIndex).Cells(ModuleLoader.GetStringById(28346)).Value = FileTransferHelpers.CleanFileName(lsBepKanaal)
            GetResultsGrid().Rows(lnSendRowIndex).Cells(ModuleLoader.GetStringById(28370)).Value = lsSubCode

            ' These three cells are cleared first, so values from an earlier selection in this row
            ' do not survive when the new lookup yields nothing for them.
            GetResultsGrid().Rows(lnSendRowIndex).Cells(GetTextBoxColumn4().Index).Value = ""
            GetResultsGrid().Rows(lnSendRowIndex).Cells(GetComboBoxColumn2().Index).Value = ""
            GetResultsGrid().Rows(lnSendRowIndex).Cells(GetTextBoxColumn5().Index).Value = ""
            If lsAutoReply <> "" Then
                ' The auto-reply text has every occurrence of one looked-up substring replaced by
                ' another before it is shown.
                GetResultsGrid().Rows(lnSendRowIndex).Cells(GetTextBoxColumn5().Index).Value = lsAutoReply.Replace(ModuleLoader.GetStringById(28382), ModuleLoader.GetStringById(28390))
            End If

            ' When the sub code matches (compared in lower case), _sampleNote is put in the combo
            ' cell. It is put there only if it equals an entry of _packageItems, ignoring case.
            If lsSubCode.ToLower = ModuleLoader.GetStringById(28396) Then
                If _sampleNote <> "" Then
                    lbPakketOk = False
                    If _packageItems.Length > 1 Then
                        ' The search starts at index 1, so entry 0 is never compared. With a
                        ' length of 1 or 0 the loop is skipped and lbPakketOk stays False. For
                        ' example, items {"x","A","B"} with note "b" match at index 2, and the
                        ' cell gets "b" as written in _sampleNote.
                        For nr As Integer = 1 To _packageItems.Length - 1
                            If _packageItems(nr).ToLower = _sampleNote.ToLower Then lbPakketOk = True
                        Next
                    End If
                    If lbPakketOk Then GetResultsGrid().Rows(lnSendRowIndex).Cells(GetComboBoxColumn2().Index).Value = _sampleNote
                End If
                ' Any exception from this assignment is discarded, so the label updates below
                ' still run.
                Try
                    If lsAnIDRes <> "" Then
                        GetResultsGrid().Rows(lnSendRowIndex).Cells(GetTextBoxColumn4().Index).Value = lsAnIDRes
                    End If
                Catch ex As Exception

                End Try
            ElseIf Not (lsSubCode.ToLower = ModuleLoader.GetStringById(28424) OrElse _monsterName = "") Then
                lbPakketOk = False
                If _packageItems.Length > 1 Then
                    For nr As Integer = 1 To _packageItems.Length - 1
                        If _packageItems(nr).ToLower = _monsterName.ToLower Then lbPakketOk = True
                    Next
                End If
                If lbPakketOk Then GetResultsGrid().Rows(lnSendRowIndex).Cells(GetComboBoxColumn2().Index).Value = _monsterName
            End If

            ' The note label always gets its base text first. It is then replaced by a longer text
            ' when a value was selected, and that text also includes the unit code when one was
            ' found.
            GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28452))
            If lsTestWaarde <> "" And lsBepEenheidCode <> "" Then
                GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28458)) & ModuleLoader.GetStringById(28464) & _textProvider.TEKST(71, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28470)) & ModuleLoader.GetStringById(28476) & lsTestWaarde & ModuleLoader.GetStringById(28482) & lsBepEenheidCode & ModuleLoader.GetStringById(28490)
            ElseIf lsTestWaarde <> "" Then
                GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28496)) & ModuleLoader.GetStringById(28502) & _textProvider.TEKST(71, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28508)) & ModuleLoader.GetStringById(28514) & lsTestWaarde
            End If

            ' The description is built from separate pieces, and each piece is added only when its
            ' source value is non-empty. With all of them empty, only the starting text remains.
            Dim lsTest As String = ModuleLoader.GetStringById(28520)
            If lsBepEenheidCode <> "" Then
                lsTest = lsTest & _textProvider.TEKST(73, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28526)) & ModuleLoader.GetStringById(28532) & lsBepEenheidCode & ModuleLoader.GetStringById(28538)
            End If
            If lsAfdCode <> "" Or lsSpecialismeCode <> "" Then
                ' Trim strips leading and trailing whitespace from the joined pair, which helps
                ' when one of the two codes is empty.
                lsTest = lsTest & _textProvider.TEKST(74, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28544)) & ModuleLoader.GetStringById(28550) & Trim(lsAfdCode & ModuleLoader.GetStringById(28556) & lsSpecialismeCode) & ModuleLoader.GetStringById(28562)
            End If
            If lsMin <> "" Then
                lsTest = lsTest & _textProvider.TEKST(75, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28568)) & lsMin & ModuleLoader.GetStringById(28574)
            End If
            ' The description counts as present only if something remains after one looked-up
            ' substring is removed from it.
            If Replace(lsBepOms, ModuleLoader.GetStringById(28580), "") <> "" Then
                lsTest = lsTest & _textProvider.TEKST(76, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28586)) & ModuleLoader.GetStringById(28592) & FileTransferHelpers.CleanFileName(lsBepOms) & ModuleLoader.GetStringById(28598)
            End If
            GetDescriptionLabel().Text = FileTransferHelpers.CleanFileName(lsTest)

            ' The progress label is built the same way, from the measurement and the analysis
            ' result.
            lsTest = ModuleLoader.GetStringById(28604)
            If lsMeting <> "" Then
                lsTest = lsTest & _textProvider.TEKST(77, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28610)) & ModuleLoader.GetStringById(28616) & lsMeting & ModuleLoader.GetStringById(28622)
            End If
            If lsAnIDRes <> "" Then
                lsTest = lsTest & _textProvider.TEKST(79, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28628)) & ModuleLoader.GetStringById(28634) & lsAnIDRes & ModuleLoader.GetStringById(28640)
            End If
            GetProgressLabel().Text = FileTransferHelpers.CleanFileName(lsTest)

        ElseIf GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(ModuleLoader.GetStringById(28646)).Index Then
            Dim bcb As ComboBox = sender

            ' Only the composition is used here. The package code that comes back is ignored.
            ZoekPakketSamenstelling(bcb.Text, lsPakketCode, lsSamenstelling)
            GetFooterLabel().Text = ""
            If lsSamenstelling <> "" Then
                GetFooterLabel().Text = _textProvider.TEKST(80, FileTransferHelpers.Entries, ModuleLoader.GetStringById(28676)) & ModuleLoader.GetStringById(28682) & lsSamenstelling
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both outputs start empty. The composition is then simply the package text passed in, and
    ''' lsPakketCode is always left empty.
    ''' </summary>
    Public Sub ZoekPakketSamenstelling(ByVal lsPakket As String, ByRef lsPakketCode As String, ByRef lsSamenstelling As String)
        lsPakketCode = ""
        lsSamenstelling = ""
        lsSamenstelling = lsPakket
    End Sub

    Private Sub OnEditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles ResultsGrid.EditingControlShowing
        ' The grid reuses its editing control, so both handlers are removed before one is added.
        ' Without this, each edit would add another subscription and the handler would fire
        ' several times per selection.
        If GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(ModuleLoader.GetStringById(28688)).Index Then
            Dim Foreground As ComboBox = CType(e.Control, ComboBox)
            RemoveHandler Foreground.SelectedIndexChanged, AddressOf Me.ForwardEventToHandler
            RemoveHandler Foreground.SelectedIndexChanged, AddressOf Me.ForwardEventToHandlerAlt
            ' Add the event handler.
            AddHandler Foreground.SelectedIndexChanged, AddressOf Me.ForwardEventToHandler
        ElseIf GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(ModuleLoader.GetStringById(28714)).Index Then
            Dim ec As ComboBox = CType(e.Control, ComboBox)
            RemoveHandler ec.SelectedIndexChanged, AddressOf Me.ForwardEventToHandler
            RemoveHandler ec.SelectedIndexChanged, AddressOf Me.ForwardEventToHandlerAlt
            AddHandler ec.SelectedIndexChanged, AddressOf Me.ForwardEventToHandlerAlt
        ElseIf GetResultsGrid().CurrentCell.ColumnIndex = GetResultsGrid().Columns(GetTextBoxColumn4().Index).Index Then
        End If
    End Sub

    Private Sub OnRowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles ResultsGrid.RowsRemoved
        ' -1 marks that no result is current after rows are removed.
        _currentResultIndex = -1

        If IsNothing(GetResultsGrid().CurrentCell) Then

        Else
            ' Selection moves to column 1 of row 0, and the row-selection logic is rerun so the
            ' form reflects the new current row.
            GetResultsGrid().CurrentCell = GetResultsGrid().Item(1, 0)
            RowSelectionChanged(sender, e)
        End If

    End Sub

End Class

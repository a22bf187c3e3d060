' Reloads lab codes when the category selection changes. The handler finds the numbered config
' entry that matches the category and opens the code file and the template file. It loads the
' template's schema into a DataSet and then fills it with the code file. From that data it fills
' the unit combo, the monster list, the grid's ParReference combo column, the inspector list and
' the number list. It then rebuilds result rows from the option list. Both handlers reset
' _currentRowIndex and call GridSelectionChanged, so the selection logic starts with no remembered
' row.
Imports System.Globalization
Imports System.IO
Imports System.Xml

Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    Private Sub LoadLabTasks(sender As Object, e As EventArgs) Handles categoryComboBox.SelectedIndexChanged

        Dim CodeColumn As System.Windows.Forms.DataGridViewComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        ' If no entry matches, the loop below exits the sub, so _selectedIndex stays -1.
        _selectedIndex = -1
        Dim intTeller As Integer = 0
        Dim CodeData As DataSet
        Dim dtConfig As DataTable
        Dim dtCode As DataTable
        Dim dtRegistratieCode As DataTable
        Dim dtRegistratieCodeItem As DataTable
        Dim fs, fs1 As FileStream
        'Lees XML-file in 
        Dim intHit As Integer
        Dim intCodeID As Integer
        Dim intRegistratieId As Integer
        Dim intTemp As Integer = 0
        Dim strAttribute As String
        Dim strAttribute2 As String
        Dim strComment As String
        Dim strTemp As String
        Dim strTemplate As String
        Dim strTransfer_Type As String
        Dim strRegistratieCodeList As String
        ' Scans the numbered sections LabCodeConfigCode1, 2, 3 and so on, comparing each Code to
        ' the selected category without regard to case. The first empty Code ends the search with
        ' a message, so the entries must be numbered without gaps. For example, if only entries 1
        ' and 2 exist, a category that matches neither stops at 3.
        While True
            intTeller = intTeller + 1
            strAttribute = _configReader.ReadString("LabCodeConfigCode" & intTeller.ToString, "Code", "")
            If strAttribute = "" Then
                MsgBox("Registratie niet gevonden")
                Exit Sub
            End If
            If strAttribute.ToLower = GetCategoryComboBox().SelectedItem.ToString.ToLower Then
                GetDetailLabel().Text = _configReader.ReadString("LabCodeConfigRegistratieCodeList" & intTeller.ToString, "Value", "")
                ' The value passes through RemovePath and is opened below relative to ReportPath.
                _fileName = gsRALVORIAAlgemeen.RemovePath(_configReader.ReadString("LabCodeConfigLabCode" & intTeller.ToString, "Value", ""))
                strTemplate = _configReader.ReadString("LabCodeConfigTemplate" & intTeller.ToString, "Value", "")
                strTransfer_Type = _configReader.ReadString("LabCodeConfigTransfer_Type" & intTeller.ToString, "Value", "")
                _selectedValue = _configReader.ReadString("LabCodeConfigZendcodeLab" & intTeller.ToString, "Value", "")
                _selectedIndex = intTeller
                Exit While
            End If
        End While
        'Code-file inlezen
        Try
            ' Both streams must open. If the template fails, the code stream that is already open
            ' is closed before leaving.
            fs = New FileStream(TranslationSupport.TranslationHelper.ReportPath & _fileName, FileMode.Open)
            fs1 = New FileStream(strTemplate, FileMode.Open)
        Catch exfs As Exception
            If fs IsNot Nothing Then fs.Close()
            MsgBox("Het LabCode.Config-bestand of het Template-bestand kunnen niet gevonden worden.", MsgBoxStyle.Information, _messageTitle)
            Exit Sub
        End Try
        CodeData = New DataSet()
        CodeData.Locale = CultureInfo.CurrentCulture
        Dim xtr1 As XmlTextReader
        xtr1 = New XmlTextReader(fs1)
        xtr1.XmlResolver = Nothing
        Try
            ' Only the schema is read from the template, so the template sets the tables and
            ' columns and the code file supplies only data.
            CodeData.ReadXmlSchema(xtr1)
        Catch
            xtr1.Close()
            fs1.Close()
            fs.Close()
            MsgBox("Template-bestand is niet geldig.", MsgBoxStyle.Information, _messageTitle)
            Exit Sub
        End Try
        xtr1.Close()
        fs1.Close()
        ' Empties every table so that the only rows present come from the code file read next.
        For Each Tbl As Object In CodeData.Tables
            Tbl.Clear()
        Next
        Dim xtr As XmlTextReader
        xtr = New XmlTextReader(fs)
        xtr.XmlResolver = Nothing
        Try
            ' Finally closes the reader and the stream whether ReadXml succeeds or fails.
            CodeData.ReadXml(xtr)
        Catch
            MsgBox("LabCode.Config-bestand is niet geldig.", MsgBoxStyle.Information, _messageTitle)
            Exit Sub
        Finally
            xtr.Close()
            fs.Close()
        End Try
        For Each Tbl As Object In CodeData.Tables
            Tbl.AcceptChanges()
        Next

        GetUnitComboBox().Items.Clear()
        dtConfig = CodeData.Tables("ConfigWaarden")
        ' A row without Registratie or Zendcode is skipped; a missing column throws and the error
        ' is swallowed, leaving that value empty. Each kept row adds its name to the unit combo
        ' and "name - code" to the monster list.
        For Each dtr As Object In dtConfig.Rows
            strAttribute = ""
            strAttribute2 = ""
            Try
                strAttribute = dtr("Registratie").ToString
                strAttribute2 = dtr("Zendcode").ToString
            Catch
            End Try
            If strAttribute <> "" And strAttribute2 <> "" Then
                GetUnitComboBox().Items.Add(strAttribute)
                GetMonsterList().Items.Add(strAttribute & " - " & strAttribute2)
            End If
        Next

        CodeColumn = CType(GetResultsGrid().Columns("ParReference"), DataGridViewComboBoxColumn)
        _addedCount = 0
        ' _addedNames is used from index 1. The counter is raised before each store, so after two
        ' codes the array has length 3, with the names at indexes 1 and 2.
        ReDim _addedNames(_addedCount)

        With CodeColumn
            .Items.Clear()
            dtCode = CodeData.Tables("Code")
            For Each dtr As Object In dtCode.Rows
                intHit = -1
                strAttribute = ""
                strAttribute2 = ""
                ' The list starts and ends with commas so that each code can be found by searching
                ' for ",code,".
                strRegistratieCodeList = "," 'registratie-code is emtpy; vul met code(s) of ALL

                Try
                    intHit = dtr("Code_ID")
                    strAttribute = dtr("Code_Code").ToString
                    strAttribute2 = dtr("Code_Zendcode").ToString
                Catch
                End Try

                strAttribute = strAttribute.Trim
                strAttribute2 = strAttribute2.Trim

                If strAttribute <> "" And strAttribute2 <> "" Then
                    ' This is a two-step join. Code_ID matches Registratie_ID in RegistratieCode.
                    ' Each matching RegistratieCode_Id then selects the RegistratieCodeItem rows
                    ' whose codes are collected.
                    If intHit > -1 Then
                        dtRegistratieCode = CodeData.Tables("RegistratieCode")
                        For Each dtrRC As Object In dtRegistratieCode.Rows
                            intCodeID = -1
                            intRegistratieId = -1
                            Try
                                intCodeID = dtrRC("RegistratieCode_Id")
                                intRegistratieId = dtrRC("Registratie_ID").ToString
                            Catch
                            End Try
                            If intRegistratieId = intHit Then
                                dtRegistratieCodeItem = CodeData.Tables("RegistratieCodeItem")
                                For Each dtrRCI As Object In dtRegistratieCodeItem.Rows
                                    intRegistratieId = -1
                                    strTemp = ""
                                    Try
                                        intRegistratieId = dtrRCI("RegistratieCode_Id")
                                        strTemp = dtrRCI("RegistratieCode_Code").ToString
                                    Catch
                                    End Try
                                    If (intRegistratieId > -1 And strTemp <> "") AndAlso intRegistratieId = intCodeID Then
                                        ' Duplicates are dropped without regard to case. With the
                                        ' list ",A,", the item "a" finds ",a," and is skipped; the
                                        ' item "B" makes the list ",A,B,".
                                        If strRegistratieCodeList.ToLower.IndexOf("," & strTemp.ToLower & ",") = -1 Then
                                            strRegistratieCodeList = strRegistratieCodeList & strTemp & ","
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If

                    ' The same code name goes into the combo column items, into _addedNames and
                    ' into the number list entry below.
                    .Items.Add(strAttribute)

                    _addedCount = _addedCount + 1
                    ReDim Preserve _addedNames(_addedCount)
                    _addedNames(_addedCount) = strAttribute

                    GetInspectorList().Items.Add(strAttribute2)

                    ' The list passes through ScrambleString here and again inside the number list
                    ' entry. The third "::"-separated part therefore holds the result of applying
                    ' it twice.
                    strRegistratieCodeList = FtpSessions.AppHelpers.ScrambleString(strRegistratieCodeList)

                    GetNumberList().Items.Add(strAttribute & "::" & strAttribute2 & "::" & FtpSessions.AppHelpers.ScrambleString(strRegistratieCodeList))

                End If
            Next
        End With

        ' The unit combo text comes from the Transfer_Type of the matched entry.
        GetUnitComboBox().Text = strTransfer_Type

        GetResultsGrid().Rows.Clear()
        ' Works in two passes. The first pass counts the option items whose third part, taken with
        ' GetPart, is not found as ",part," in _filterText, then adds that many rows at once. The
        ' second pass fills those rows in the same order. For example, parts X, Y and Z with
        ' _filterText ",Y," give two rows: X in row 0 and Z in row 1.
        If GetOptionList().Items.Count > 0 Then
            Dim cntNull = 0
            For i = 1 To GetOptionList().Items.Count
                Dim strKeep As String = FtpSessions.AppHelpers.GetPart(GetOptionList().Items(i - 1).ToString, 3)
                If _filterText.ToLower.IndexOf("," & strKeep.ToLower & ",") = -1 Then
                    cntNull += 1
                End If
            Next
            If cntNull > 0 Then
                GetResultsGrid().Rows.Add(cntNull)
            End If
            cntNull = 0
            For i = 1 To GetOptionList().Items.Count
                Dim strKeep As String = FtpSessions.AppHelpers.GetPart(GetOptionList().Items(i - 1).ToString, 3)
                If _filterText.ToLower.IndexOf("," & strKeep.ToLower & ",") = -1 Then
                    cntNull += 1
                    GetResultsGrid().Rows(cntNull - 1).Cells(GetComboColumn().Index).Value = strKeep
                    ' Runs after the combo value is set, for the row index just filled.
                    Me.UpdateRowFromSelection(sender, e, strKeep, cntNull - 1)
                    Dim bnIsEen As Boolean = False
                    ' The type cell gets _selectedValue only when that value matches, ignoring
                    ' case, one of the codes added above.
                    If _addedCount > 0 Then
                        For iBeheerder As Integer = 1 To _addedCount
                            If _addedNames(iBeheerder).ToLower = _selectedValue.ToLower Then
                                bnIsEen = True
                                Exit For
                            End If
                        Next
                    End If
                    If bnIsEen = True Then GetResultsGrid().Rows(cntNull - 1).Cells(GetTypeColumn().Index).Value = _selectedValue
                End If
            Next
        End If
        ' Cleared before GridSelectionChanged so the selection handler starts with no remembered
        ' row.
        _currentRowIndex = -1
        GridSelectionChanged(sender, e)
        'Registratieset invullen
        _configReader.WriteString("Setup", "Opdracht_Laatste", GetCategoryComboBox().SelectedItem.ToString.ToLower)
        SetEnabledVerplichteVeldenAlgemeen()
    End Sub

    Private Sub HandleRowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles resultsGrid.RowsRemoved

        ' After rows are removed, the remembered row is cleared. If the grid still has a current
        ' cell, the current cell moves to column 1 of row 0 and the selection handler runs again.
        ' With no current cell the handler stops here.
        _currentRowIndex = -1

        If IsNothing(GetResultsGrid().CurrentCell) Then Exit Sub
        GetResultsGrid().CurrentCell = GetResultsGrid()(1, 0)
        GridSelectionChanged(sender, e)

    End Sub

End Class

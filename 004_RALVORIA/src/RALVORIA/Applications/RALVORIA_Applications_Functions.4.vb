' Builds the extra-data interface settings for one process type and one database connection by
' filtering four DataTables and appending the result to DataConnections. Each matching extra-data
' row adds one ExtraDataInterfaceSettings entry. Column-layout rows tied to that entry's
' extra-data connection id become its ColumnLayout array. For combo-typed columns, the
' combobox-selection and dependent-date-column tables supply nested Selections and
' DependendDateColumns arrays, and two special selection names are replaced by group names read
' from an ini file under Paths. Arrays grow one element at a time with ReDim Preserve, and the
' running count is passed ByRef, so repeated calls keep appending to the same settings array.
Imports RALVORIA.General
Imports RALVORIA.Applications
Imports Activation.AppState
Imports Activation.AppState.DataFieldReader

Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions

    ''' <summary>
    ''' ProcessType and IDDatabaseConnectionExtraData select which extra-data rows are used.
    ''' NrExtraDataInterfaceSettings must hold the current upper index of ExtraDataInterfaceSettings
    ''' on entry and comes back holding the new one. Nothing or empty layout, selection and
    ''' dependent-date tables only leave the nested arrays empty. dtTableExtraData must not be
    ''' Nothing, because its Rows are read directly.
    ''' </summary>
    Public Overridable Sub SetLayoutSettingsExtraData(ByVal ProcessType As Integer, ByVal dtTableExtraData As DataTable, ByVal dtTableColumnLayout As DataTable, ByVal dtTableComboboxSelections As DataTable, ByVal IDDatabaseConnectionExtraData As Integer, ByRef NrExtraDataInterfaceSettings As Integer, ByRef DataConnections As RALVORIA_DataConnections_Data, ByVal dtTableDependendDateColumns As DataTable, ByVal Paths As RALVORIA_Paths_Config)
        ' When RALVORIA_Process_Temperature is False, the method returns without changing any
        ' ByRef argument.
        If RALVORIA_Process_Temperature Then
            '1. Get and set general layout settings
            Dim i As Integer
            ' j, k and m hold the current upper index of ColumnLayout, Selections and
            ' DependendDateColumns. Each is reset to -1 before its array is rebuilt, so ReDim
            ' yields a zero-length array and the first match lands at index 0.
            Dim j As Integer
            Dim k As Integer
            Dim m As Integer
            Dim dr As DataRow
            ' The counter is 1-based and the row is read at i - 1; a row that cannot be fetched
            ' leaves dr Nothing and is skipped.
            For i = 1 To dtTableExtraData.Rows.Count
                dr = Nothing
                Try
                    dr = dtTableExtraData.Rows(i - 1)
                Catch ex As Exception
                End Try
                If Not IsNothing(dr) Then
                    Dim IDDatabase As String
                    Dim ProcessTypeExtraData As Integer
                    Dim Value As String
                    Dim Value2 As String
                    ' Both key fields are read as strings; an empty connection id, or a process
                    ' type that fails to convert and so stays at -1, excludes the row in the test
                    ' below.
                    IDDatabase = GetDataField(ExtraData_IDDatabaseConnection, dr)
                    ProcessTypeExtraData = -1
                    Try
                        ProcessTypeExtraData = CInt(GetDataField(ExtraData_ProcessType, dr))
                    Catch ex As Exception
                    End Try
                    ' AndAlso short-circuits, so CDbl only runs on a non-empty id; the comparison
                    ' is numeric, so an id stored as "03" matches a connection id of 3.
                    If IDDatabase <> "" AndAlso ProcessTypeExtraData > -1 AndAlso CDbl(IDDatabase) = IDDatabaseConnectionExtraData AndAlso ProcessTypeExtraData = ProcessType Then
                        '2. Layout datatable found with general settingsd datatable process type and database connection, so add; retrieve ProcessType and DatabaseConnection; this are Primary keys so always defined
                        NrExtraDataInterfaceSettings = NrExtraDataInterfaceSettings + 1
                        ' The counter is raised before the ReDim and used as the new upper bound,
                        ' so the entry is written at that index. For example, a count of 0 on
                        ' entry becomes 1, the array gets indices 0 and 1, and this row fills
                        ' index 1 while earlier elements are preserved.
                        ReDim Preserve DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings)
                        With DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings)
                            ' ConcernsDataType always receives the requested ProcessType, which
                            ' the row has already matched.
                            .ConcernsDataType = ProcessType
                            .UniqueIdColumn = GetDataField(ExtraData_UniqueIdColumn, dr)
                            ' IDDatabase is reused: from here on it holds the extra-data
                            ' connection id that links this entry to its column-layout rows, not
                            ' the connection id tested above.
                            IDDatabase = GetDataField(ExtraData_IDDatabaseConnectionExtraData, dr)
                            ' Whatever the row holds, the two checkbox settings end up as
                            ' ShowCheckboxNone and ShowCheckboxNotChecked, because any other value
                            ' is overwritten.
                            .ShowCheckboxNotApplicable = GetDataField(ExtraData_ShowCheckboxNotApplicable, dr)
                            If .ShowCheckboxNotApplicable <> EnumCheckBoxNotApplicable.ShowCheckboxNone Then
                                .ShowCheckboxNotApplicable = EnumCheckBoxNotApplicable.ShowCheckboxNone
                            End If
                            .ShowCheckboxMarkedAsFinished = GetDataField(ExtraData_ShowCheckboxMarkedAsFinished, dr)
                            If .ShowCheckboxMarkedAsFinished <> EnumCheckBoxMarkedAsFinished.ShowCheckboxNotChecked Then
                                .ShowCheckboxMarkedAsFinished = EnumCheckBoxMarkedAsFinished.ShowCheckboxNotChecked
                            End If

                            'Select layout settings from DataTable ColumnLayout
                            j = -1
                            ' ReDim to upper bound -1 gives an empty ColumnLayout array, so an
                            ' entry with no matching layout rows still has a non-Nothing array.
                            ReDim DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j)
                            ' Without an extra-data connection id or layout rows, the entry keeps
                            ' the empty layout array built above.
                            If IDDatabase <> "" AndAlso Not IsNothing(dtTableColumnLayout) AndAlso dtTableColumnLayout.Rows.Count > 0 Then
                                Dim dr1 As Object
                                For Each dr1 In dtTableColumnLayout.Rows
                                    ' An exception while handling one layout row ends work on that
                                    ' row only, and the loop continues with the next row. A layout
                                    ' entry already added keeps whatever fields were set before
                                    ' the exception.
                                    Try
                                        'A. General Column layout settings
                                        Value2 = GetDataField(ColumnLayout_IDDatabaseConnectionExtraData, dr1)
                                        ' Matching ignores case, and the layout side is trimmed,
                                        ' so " ab " matches "AB"; the extra-data id itself is not
                                        ' trimmed.
                                        If Value2 <> "" AndAlso Value2.Trim.ToLower = IDDatabase.ToLower Then
                                            'Primary Key, so always defined
                                            Value2 = GetDataField(ColumnLayout_ColumnNameDatabase, dr1)
                                            ' Rows with an empty database column name are skipped
                                            ' and do not take a layout slot.
                                            If Value2 <> "" Then
                                                j = j + 1
                                                ReDim Preserve DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j)
                                                With DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j)
                                                    .FieldnameDatabase = Value2
                                                    .Label = GetDataField(ColumnLayout_Label, dr1)            'Might be ""
                                                    .TooltipText = GetDataField(ColumnLayout_TooltipText, dr1)
                                                    Value2 = GetDataField(ColumnLayout_Visible, dr1)
                                                    ' Only an explicit No hides the column; an empty or
                                                    ' any other value leaves it visible.
                                                    If Value2 = EnumYesNo.No Then
                                                        .Visible = False
                                                    Else
                                                        .Visible = True
                                                    End If
                                                    Value2 = GetDataField(ColumnLayout_Editable, dr1)
                                                    ' Editable uses the opposite default: only an
                                                    ' explicit Yes makes the column editable.
                                                    If Value2 = EnumYesNo.Yes Then
                                                        .Editable = EnumYES_NO.YES
                                                    Else
                                                        .Editable = EnumYES_NO.NO
                                                    End If
                                                    Value2 = GetDataField(ColumnLayout_Width, dr1)
                                                    ' Width falls back to 10 when the stored value is
                                                    ' empty or not an integer, so "abc" gives 10 and
                                                    ' "25" gives 25.
                                                    Dim iWidth As Integer = 10
                                                    Try
                                                        iWidth = CInt(Value2)
                                                    Catch ex As Exception
                                                    End Try
                                                    .Width = iWidth
                                                    ' StatusColumn and InspectionTypeColumn default to
                                                    ' showing and are switched off only by the explicit
                                                    ' no-value for each.
                                                    .StatusColumn = ColumnLayoutStatusColumn.ColumnStatusShow
                                                    Value2 = GetDataField(ColumnLayout_StatusColumn, dr1)
                                                    If Value2 = EnumYesNoStatusColumn.No Then
                                                        .StatusColumn = ColumnLayoutStatusColumn.ColumnStatusDoNotShow
                                                    End If
                                                    .InspectionTypeColumn = EnumInspectionTypesShowDetails.ShowType
                                                    Value2 = GetDataField(ColumnLayout_InspectionTypeColumn, dr1)
                                                    If Value2 = EnumInspectionTypesShowDetails.DoNotShowType Then
                                                        .InspectionTypeColumn = EnumInspectionTypesShowDetails.DoNotShowType
                                                    End If
                                                    ' Both detail flags start at No. ShowInDetails1
                                                    ' accepts only Yes, while ShowInDetails2 also keeps
                                                    ' YesLeftofDetail, so any other stored value is
                                                    ' dropped.
                                                    .ShowInDetails1 = EnumYesNoDetail.No
                                                    .ShowInDetails2 = EnumYesNoDetail.No
                                                    Value2 = GetDataField(ColumnLayout_ShowInDetails1, dr1)
                                                    If Value2 = EnumYesNoDetail.Yes Then
                                                        .ShowInDetails1 = Value2
                                                    End If
                                                    Value2 = GetDataField(ColumnLayout_ShowInDetails2, dr1)
                                                    If Value2 = EnumYesNoDetail.Yes Or Value2 = EnumYesNoDetail.YesLeftofDetail Then
                                                        .ShowInDetails2 = Value2
                                                    End If
                                                    .Type = GetDataField(ColumnLayout_Type, dr1)
                                                    ' Nested selections are built only for number-combo
                                                    ' or text-combo columns, and the type match ignores
                                                    ' case.
                                                    If .Type.ToLower = EnumAllDatatypesByNumber.DatatypeNumberCombo.ToLower Or .Type.ToLower = EnumAllDatatypesByText.DatatypeTextCombo.ToLower Then
                                                        'Combobox selections
                                                        Dim ColumnName As String = GetDataField(ColumnLayout_ColumnNameDatabase, dr1)

                                                        'Select Layout Combobox selections from DataTable; Combobox selections do not have a defined primary key; get all selections 
                                                        k = -1
                                                        ' Selections is reset to an empty array for every
                                                        ' combo column before matching rows are appended.
                                                        ReDim DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).Selections(k)
                                                        If ColumnName <> "" AndAlso Not IsNothing(dtTableComboboxSelections) AndAlso dtTableComboboxSelections.Rows.Count > 0 Then
                                                            Dim dr2 As Object
                                                            For Each dr2 In dtTableComboboxSelections.Rows
                                                                Try
                                                                    ' Clearing both values before the read means a row
                                                                    ' whose fields cannot be read fails the match below
                                                                    ' and is skipped.
                                                                    Value2 = ""
                                                                    Value = ""
                                                                    Value2 = GetDataField(ComboboxSelections_ColumnNameDatabase, dr2)
                                                                    Value = GetDataField(ComboboxSelections_Name, dr2)
                                                                Catch ex As Exception
                                                                End Try
                                                                ' Selection rows are matched to the column by exact,
                                                                ' case-sensitive name, and rows with an empty
                                                                ' selection name are ignored.
                                                                If Value2 <> "" AndAlso Value2 = ColumnName AndAlso Value <> "" Then
                                                                    'Primary Key, so always defined
                                                                    If Value.ToLower = EnumSpecialColumnNames.GetResnrFromGroup.ToLower Or Value.ToLower = EnumSpecialColumnNames.GetControlchartTypeFromGroup.ToLower Then
                                                                        ' The folder path and ConfigFilename are joined
                                                                        ' directly, so RALVORIAServerConfig must already end
                                                                        ' with a separator; if the file is absent, the
                                                                        ' special row adds nothing.
                                                                        If Not IsNothing(Paths) AndAlso Not IsNothing(Paths.RALVORIAServerConfig) AndAlso System.IO.File.Exists(Paths.RALVORIAServerConfig & ConfigFilename) Then
                                                                            Dim config As iniFile = New iniFile(Paths.RALVORIAServerConfig & ConfigFilename)
                                                                            Dim i1 As Integer = 0
                                                                            Dim AddItem As Boolean
                                                                            ' Reads the numbered keys ConfigGroupPrefix & 1, & 2
                                                                            ' and so on until the first empty value, so a gap in
                                                                            ' the numbering ends the list there.
                                                                            Do
                                                                                i1 = i1 + 1
                                                                                Value2 = config.GetString(ConfigGroupPrefix & i1, ConfigResultnrSection, "")     'Groupnaam
                                                                                If Value2 = "" Then Exit Do
                                                                                AddItem = True
                                                                                ' A group name already in Selections, compared
                                                                                ' without regard to case, is not added again. For
                                                                                ' example, groups "A", "a" and "B" give two
                                                                                ' selections, "A" and "B". Names added earlier from
                                                                                ' ordinary rows count as existing too.
                                                                                If k > -1 Then
                                                                                    Dim j1 As Integer
                                                                                    For j1 = 1 To k + 1
                                                                                        If DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).Selections(j1 - 1).Name.ToLower = Value2.ToLower Then
                                                                                            AddItem = False
                                                                                            Exit For
                                                                                        End If
                                                                                    Next
                                                                                End If
                                                                                If AddItem Then
                                                                                    k = k + 1
                                                                                    ReDim Preserve DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).Selections(k)
                                                                                    With DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).Selections(k)
                                                                                        .Name = Value2
                                                                                        ' Group-derived selections carry no status or
                                                                                        ' Set-When values; all are blank, and
                                                                                        ' ResultsInPartFinished is left at its default.
                                                                                        .StatusOverview = ""
                                                                                        .SetWhenSentToInspector = ""
                                                                                        .SetWhenResultsReceived = ""
                                                                                        .SetWhenCreated = ""
                                                                                        .SetWhenAuthorizedInspector = ""
                                                                                        .SetWhenAuthorizedSeniorInspector = ""
                                                                                        .SetWhenAuthorizedAKI = ""
                                                                                        .SetWhenSentMail = ""
                                                                                        .SetWhenSentNDT = ""
                                                                                        .SetWhenReceivedNDT = ""
                                                                                        .SetWhenExported = ""
                                                                                    End With
                                                                                End If
                                                                            Loop
                                                                        End If
                                                                    Else
                                                                        ' Ordinary selection rows are appended without a
                                                                        ' duplicate check and copy all their status and
                                                                        ' Set-When fields from the row.
                                                                        k = k + 1
                                                                        ReDim Preserve DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).Selections(k)
                                                                        With DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).Selections(k)
                                                                            .Name = Value
                                                                            .StatusOverview = GetDataField(ComboboxSelections_StatusOverview, dr2)
                                                                            .SetWhenSentToInspector = GetDataField(ComboboxSelections_SetWhenSentToInspector, dr2)
                                                                            .SetWhenResultsReceived = GetDataField(ComboboxSelections_SetWhenResultsReceived, dr2)
                                                                            .SetWhenCreated = GetDataField(ComboboxSelections_SetWhenCreated, dr2)
                                                                            .SetWhenAuthorizedInspector = GetDataField(ComboboxSelections_SetWhenAuthorizedInspector, dr2)
                                                                            .SetWhenAuthorizedSeniorInspector = GetDataField(ComboboxSelections_SetWhenAuthorizedSeniorInspector, dr2)
                                                                            .SetWhenAuthorizedAKI = GetDataField(ComboboxSelections_SetWhenAuthorizedAKI, dr2)
                                                                            .SetWhenSentMail = GetDataField(ComboboxSelections_SetWhenSentMail, dr2)
                                                                            .SetWhenSentNDT = GetDataField(ComboboxSelections_SetWhenSentNDT, dr2)
                                                                            .SetWhenReceivedNDT = GetDataField(ComboboxSelections_SetWhenReceivedNDT, dr2)
                                                                            .SetWhenExported = GetDataField(ComboboxSelections_SetWhenExported, dr2)
                                                                            .ResultsInPartFinished = GetDataField(ComboboxSelections_ResultsInPartFinished, dr2)
                                                                        End With
                                                                    End If
                                                                End If
                                                            Next
                                                        End If
                                                    End If

                                                    ' DependendDateColumns is reset to empty for every
                                                    ' column, so non-combo columns always end with a
                                                    ' zero-length array.
                                                    m = -1
                                                    ReDim DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).DependendDateColumns(m)
                                                    If .Type.ToLower = EnumAllDatatypesByNumber.DatatypeNumberCombo.ToLower Or .Type.ToLower = EnumAllDatatypesByText.DatatypeTextCombo.ToLower Then
                                                        ' Dependent date rows are linked through their
                                                        ' combo-list column name, compared exactly with this
                                                        ' column's database name. Each match adds the
                                                        ' database field name it carries.
                                                        Dim DependendColumnName As String = GetDataField(ColumnLayout_ColumnNameDatabase, dr1)
                                                        If DependendColumnName <> "" AndAlso Not IsNothing(dtTableDependendDateColumns) AndAlso dtTableDependendDateColumns.Rows.Count > 0 Then
                                                            Dim dr3 As Object
                                                            For Each dr3 In dtTableDependendDateColumns.Rows
                                                                Try
                                                                    'A. Dependend Date columns settings
                                                                    '    This are the columns that are set to the current dateTime
                                                                    '    This can only be done on the server not on the client
                                                                    Value2 = ""
                                                                    Value = ""
                                                                    Value2 = GetDataField(DependendDateColumns_ColumnnameCombolist, dr3)
                                                                    Value = GetDataField(DependendDateColumns_ColumnnameDatabase, dr3)
                                                                Catch ex As Exception
                                                                End Try
                                                                ' Rows with an empty target field name are skipped,
                                                                ' even when the combo-list name matches.
                                                                If Value2 <> "" AndAlso Value2 = DependendColumnName AndAlso Value <> "" Then
                                                                    'Primary Key, so always defined
                                                                    m = m + 1
                                                                    ReDim Preserve DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).DependendDateColumns(m)
                                                                    With DataConnections.DatabaseConnectionExtraData.ExtraDataInterfaceSettings(NrExtraDataInterfaceSettings).ColumnLayout(j).DependendDateColumns(m)
                                                                        .DatabaseFieldName = Value
                                                                    End With
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                End With
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                            End If
                        End With
                    End If
                End If
            Next
        End If
    End Sub

End Class
End Namespace

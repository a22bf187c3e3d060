' Loads the application's configuration into the caller's ByRef structures and reports the outcome
' as a ReadConfigConfigurationManager_Result. After an activation check it restores Visual.xml and
' Pm.xml from their .org copies, then fills GeneralConfig, Paths and EmailSettings from
' Config.ini; Mode "PM" stops there. Otherwise Pm.xml is loaded into a DataSet, and its tables are
' turned, in a fixed order, into function levels, data connections with their column layouts and
' extra-data interfaces, users and inspection definitions. Later sections read the arrays and
' counters built by earlier ones, so function levels must precede users, and data connections must
' precede both the extra-data pass and the users' connection lists.
Option Strict Off
Imports System.Xml
Imports System.IO
Namespace RALVORIA.Applications

    Partial Public Class RALVORIA_Applications_Functions

        ''' <summary>
        ''' The early returns decide which outputs are filled. An activation failure or an error
        ''' copying Visual.xml leaves every ByRef argument as the caller passed it. Mode "PM", or an
        ''' error at Pm.xml, returns with only GeneralConfig, Paths and EmailSettings filled.
        ''' Otherwise each array output is rebuilt from scratch with ReDim, so its previous content
        ''' is discarded. Missing tables or rows are not errors: Result stays OK and the matching
        ''' array simply ends empty.
        ''' </summary>
        Public Function ReadConfigConfigurationManager(ByVal ConfigFolder As String, ByRef GeneralConfig As RALVORIA_General_Config, ByRef Paths As RALVORIA_Paths_Config, ByRef FunctionLevels() As RALVORIA_FunctionLevels_Data, ByRef Users() As RALVORIA_User_Data, ByRef DataConnections() As RALVORIA_DataConnections_Data, ByRef EmailSettings As EmailSettings, ByRef InspectionDefinitionConnections() As InspectionConnection, ByVal Mode As String) As ReadConfigConfigurationManager_Result
            Dim tr As FileStream
            Dim xmldata As DataSet
            Dim r, r2 As DataRow
            ' tDataTable holds the ValuesCombo table, which is used both for logging and for the
            ' column layouts of the connections. tDataTable3 and tDataTable4 are reused for
            ' several different tables in turn.
            Dim tDataTable, tDataTable_ValuesComboLanguage, tDataTable3, tDataTable4, tDataTable_UsersProductionOrder, tDataTable_UsersDatabasesCheckboxes, tDataTable_NewExtraDataInterfaceSettings As DataTable
            Dim tString As String
            Dim Reader As XmlTextReader
            Dim tKLIniFile As RALVORIA.General.iniFile

            ' N1 to N4 hold the last filled index of FunctionLevels, DataConnections, Users and
            ' InspectionDefinitionConnections, and -1 means empty. Later sections loop from 0 to
            ' these counters, so they must stay in step with the arrays. iz and iw do the same for
            ' nested arrays and are reset before each reuse.
            Dim N1, N2, N3, N4, iz, iw, iy, iv As Integer
            Dim tReturnResult As New ReadConfigConfigurationManager_Result
            ' The result starts as OK with an empty message and is changed only on the early
            ' returns below.
            tReturnResult.Result = ReadConfigConfigurationManager_ResultCode.OK
            tReturnResult.Message = ""

            ' Activation is checked before any file is touched. The message is the text that
            ' SetText gives for entry 2 of MessageTexts in CurrentLanguage.
            If Not Activation.AppState.ActivationOK Then
                With tReturnResult
                    .Result = ReadConfigConfigurationManager_ResultCode.NOTACTIVATED
                    .Message = Activation.AppState.DataFieldReader.SetText(2, Activation.AppState.MessageTexts(2), Activation.AppState.CurrentLanguage)
                End With
                Return tReturnResult
            End If

            ' Visual.xml is replaced by a fresh copy of Visual.xml.org, and ProperPath's result is
            ' used directly as the prefix of the file name. File.Delete does not throw when the
            ' file is absent, so a first run works. File.Copy throws if the .org file is missing.
            ' Any exception from either call becomes DeEnCryptionError with a fixed English
            ' message.
            Try
                File.Delete(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Visual.xml")
                File.Copy(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Visual.xml.org", Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Visual.xml")
            Catch ex As Exception
                With tReturnResult
                    .Result = ReadConfigConfigurationManager_ResultCode.DeEnCryptionError
                    .Message = "An error occurred uncrypting the configuration file"
                End With
                Return tReturnResult
            End Try

            ' Config.ini is read from the same folder. Each value comes from a named section and
            ' key. Folder values also pass through ProperPath, while company and e-mail values are
            ' stored exactly as returned.
            tKLIniFile = New RALVORIA.General.iniFile(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Config.ini")
            GeneralConfig.CompanyName = tKLIniFile.GetAppSetting("Visual", "CompanyName", "")
            GeneralConfig.CompanyGCSID = tKLIniFile.GetAppSetting("Visual", "CompanyGCSID", "")
            Paths.UsersFolder = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "UsersFolder", ""))
            Paths.RALVORIAServerConfig = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "RALVORIAServerFolder", ""))
            Paths.Database = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "DatabaseFolder", ""))
            ' The third argument here is Paths.Database, read on the line above, where the other
            ' keys pass an empty string. The Database line must therefore stay before this one.
            Paths.LocationFilesLockingProject = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "LocationFilesLockingProject", Paths.Database))
            Paths.ProjectFolder = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "ProjectFolder", ""))
            Paths.InspectionDefinitions = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "InspectionDefinitions", ""))
            Paths.CREFiles = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "CREFilesFolder", ""))
            Paths.CredoExportThickness = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "CredoExportThickness", ""))
            Paths.CredoExportVisualFindings = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "CredoExportVisualFindings", ""))
            Paths.TaldaToInspectionConfig = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "TaldaToInspectionConfig", ""))
            Paths.TaldaToInspectionProgram = Activation.AppState.DataFieldReader.ProperPath(tKLIniFile.GetAppSetting("Paths", "TaldaToInspectionProgram", ""))

            ' The e-mail settings are copied as plain strings. UseSSL passes "No" as its third
            ' argument where the others pass "". No parsing or validation happens here.
            EmailSettings.SMTP = tKLIniFile.GetAppSetting("EmailSettings", "SMTP", "")
            EmailSettings.SMTPPort = tKLIniFile.GetAppSetting("EmailSettings", "SMTPPort", "")
            EmailSettings.UseSSL = tKLIniFile.GetAppSetting("EmailSettings", "UseSSL", "No")
            EmailSettings.UseAuthentication = tKLIniFile.GetAppSetting("EmailSettings", "UseAuthentication", "")
            EmailSettings.CredentialsAccount = tKLIniFile.GetAppSetting("EmailSettings", "CredentialsAccount", "")
            EmailSettings.CredentialsPassword = tKLIniFile.GetAppSetting("EmailSettings", "CredentialsPassword", "")

            ' PM mode needs only the ini-based values. Returning here skips Pm.xml entirely and
            ' leaves FunctionLevels, DataConnections, Users and InspectionDefinitionConnections as
            ' the caller passed them. ToUpper makes "pm" and "Pm" behave the same as "PM".
            If Mode.ToUpper = "PM" Then Return tReturnResult

            ' Pm.xml is recreated from Pm.xml.org in the same way as Visual.xml, with the same
            ' result code and message on failure. At this point GeneralConfig, Paths and
            ' EmailSettings are already filled, so a failure here still leaves them set.
            Try
                File.Delete(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Pm.xml")
                File.Copy(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Pm.xml.org", Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Pm.xml")
            Catch ex As Exception
                With tReturnResult
                    .Result = ReadConfigConfigurationManager_ResultCode.DeEnCryptionError
                    .Message = "An error occurred uncrypting the configuration file"
                End With
                Return tReturnResult
            End Try

            'Read the configuration file
            Try
                ' FileMode.Open requires the file to exist. The stream is opened in its own Try so
                ' that a failure to open gives XMLCouldNotBeOpened. The message is the SetText
                ' text for entry 1, followed by a colon, a line break and the exception text.
                tr = New FileStream(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "Pm.xml", FileMode.Open)
            Catch ex As Exception
                With tReturnResult
                    .Result = ReadConfigConfigurationManager_ResultCode.XMLCouldNotBeOpened
                    .Message = Activation.AppState.DataFieldReader.SetText(1, Activation.AppState.MessageTexts(1), Activation.AppState.CurrentLanguage) & ": " & vbNewLine & ex.Message
                End With
                Try
                    tr.Close()
                Catch ex2 As Exception
                End Try
                ' A file named check in the config folder is removed on every path after this
                ' point. It is deleted here on an open failure, in the Finally below, and again
                ' once the tables are accepted. Errors from these deletes are ignored.
                Try
                    File.Delete(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "check")
                Catch ex2 As Exception
                End Try
                Return tReturnResult
            End Try

            xmldata = New DataSet
            ' Locale is set before ReadXml, so the DataSet it fills compares and formats strings
            ' by the current culture.
            xmldata.Locale = System.Globalization.CultureInfo.CurrentCulture


            ' The reader wraps the stream that is already open, and both are closed in the Finally
            ' below.
            Reader = New XmlTextReader(tr)
            ' With XmlResolver set to Nothing, references in Pm.xml to external DTDs or entities
            ' are not fetched while reading.
            Reader.XmlResolver = Nothing
            Try
                ' ReadXml builds the tables from the document, and the sections below look them up
                ' by element name, for example FunctionLevels, DataConnections or Users. A parse
                ' error gives the same result code and message format as a failure to open.
                xmldata.ReadXml(Reader)
            Catch ex As Exception
                With tReturnResult
                    .Result = ReadConfigConfigurationManager_ResultCode.XMLCouldNotBeOpened
                    .Message = Activation.AppState.DataFieldReader.SetText(1, Activation.AppState.MessageTexts(1), Activation.AppState.CurrentLanguage) & ": " & vbNewLine & ex.Message
                End With
                Return tReturnResult
            Finally
                Reader.Close()
                tr.Close()
                Try
                    File.Delete(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "check")
                Catch ex3 As Exception
                End Try
            End Try

            ' AcceptChanges marks every loaded row as Unchanged, so the rows no longer carry the
            ' Added state from loading. A failure on one table is ignored and the loop moves on to
            ' the next.
            For Each tC In xmldata.Tables
                Try
                    tC.AcceptChanges()
                Catch ex As Exception

                End Try
            Next


            Try
                File.Delete(Activation.AppState.DataFieldReader.ProperPath(ConfigFolder) & "check")
            Catch ex As Exception

            End Try

            tDataTable = Nothing
            Try
                ' Tables(name) returns Nothing when the document has no such element. Each table
                ' used below is therefore checked with IsNothing before its rows are read.
                tDataTable = xmldata.Tables("ValuesCombo")
            Catch ex As Exception
            End Try
            ' ValuesCombo rows are logged only when a log file is configured. Each log line joins
            ' one string-table entry with the row's value of the field named by another
            ' string-table entry.
            If Activation.AppState.LogFile <> "" Then
                If Not IsNothing(tDataTable) AndAlso Not IsNothing(tDataTable.Rows) AndAlso tDataTable.Rows.Count > 0 Then
                    For iv = 0 To tDataTable.Rows.Count - 1
                        r = tDataTable.Rows(iv)
                        Activation.AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(3376) & Activation.AppState.DataFieldReader.GetDataField(ConfigStrings.StringTable.GetString(3398), r))
                    Next
                End If
            End If
            ' ValuesComboLanguage supplies the choice lists for boolean and combobox layout
            ' columns. NewExtraDataInterfaceSettings is only passed on to
            ' SetLayoutSettingsExtraData.
            tDataTable_ValuesComboLanguage = Nothing
            Try
                tDataTable_ValuesComboLanguage = xmldata.Tables("ValuesComboLanguage")
            Catch ex As Exception
            End Try
            tDataTable_NewExtraDataInterfaceSettings = Nothing
            Try
                tDataTable_NewExtraDataInterfaceSettings = xmldata.Tables("NewExtraDataInterfaceSettings")
            Catch ex As Exception

            End Try
            tDataTable3 = Nothing
            Try
                tDataTable3 = xmldata.Tables("FunctionLevels")
            Catch ex As Exception
            End Try
            r = Nothing
            'Get the content of the maintable
            Try
                r = tDataTable3.Rows(0)
            Catch ex As Exception
            End Try

            '*************************************************************************
            'FunctionLevels
            '*************************************************************************
            N1 = -1
            ' ReDim with upper bound -1 gives an empty array rather than Nothing. FunctionLevels
            ' therefore has Length 0 when no level is accepted.
            ReDim FunctionLevels(N1)
            If Not IsNothing(tDataTable3) AndAlso tDataTable3.Rows.Count > 0 Then
                For Each r In tDataTable3.Rows
                    Dim FunctionLevel_Name As String = ""
                    Dim FunctionLevel_ID As String = ""

                    ' Each right starts as "R". An XML value of exactly "FB" turns it into "FB",
                    ' and any other value, including empty or missing, leaves "R". For example,
                    ' Scoping="FB" in the XML gives Scoping="FB" here.
                    Dim ConfigurationManager As String = "R"
                    Dim ProgressControl As String = "R"
                    Dim BusinessReports As String = "R"
                    Dim Scoping As String = "R"
                    Dim Inspector As String = "R"
                    Dim SeniorInspector As String = "R"
                    Dim Workload As String = "R"
                    Dim AKI As String = "R"
                    ' One Try covers all reads of the row. If a read throws midway, the remaining
                    ' rights stay "R", yet the row is still stored when the name was already
                    ' read.
                    Try
                        FunctionLevel_Name = Activation.AppState.DataFieldReader.GetDataField("Name", r)
                        FunctionLevel_ID = Activation.AppState.DataFieldReader.GetDataField("ID", r)

                        tString = Activation.AppState.DataFieldReader.GetDataField("ConfigurationManager", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            ConfigurationManager = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("ProgressControl", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            ProgressControl = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("BusinessReports", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            BusinessReports = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("Scoping", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            Scoping = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("Workload", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            Workload = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("Inspector", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            Inspector = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("SeniorInspector", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            SeniorInspector = "FB"
                        End If
                        tString = Activation.AppState.DataFieldReader.GetDataField("Aki", r)
                        If Not IsNothing(tString) AndAlso tString = "FB" Then
                            AKI = "FB"
                        End If
                    Catch ex As Exception

                    End Try
                    ' Only rows with a non-empty Name are kept. A Nothing name also compares equal
                    ' to "" in Visual Basic and is skipped. The ID is not checked, so an empty or
                    ' repeated FunctionLevelID is stored too. For example, rows named A, "", B
                    ' give two levels and N1 = 1.
                    If FunctionLevel_Name <> "" Then
                        N1 += 1
                        ' ReDim Preserve grows the array by one and keeps the earlier entries. N1
                        ' stays equal to the last index, and the user lookup below loops up to it.
                        ReDim Preserve FunctionLevels(N1)
                        FunctionLevels(N1).Name = FunctionLevel_Name
                        FunctionLevels(N1).FunctionLevelID = FunctionLevel_ID
                        FunctionLevels(N1).ConfigurationManager = ConfigurationManager
                        FunctionLevels(N1).ProgressControl = ProgressControl
                        FunctionLevels(N1).BusinessReports = BusinessReports
                        FunctionLevels(N1).Scoping = Scoping
                        FunctionLevels(N1).Workload = Workload
                        FunctionLevels(N1).Inspector = Inspector
                        FunctionLevels(N1).SeniorInspector = SeniorInspector
                        FunctionLevels(N1).AKI = AKI
                    End If
                Next
            End If

            '*************************************************************************

            '*************************************************************************
            'DataConnections   
            '*************************************************************************
            'Get the main table
            tDataTable4 = Nothing
            ' A DataConnections row becomes a connection only if Name, IDDatabaseConnection,
            ' TypeOfConnection, Query and UniqueIdColumn are all non-empty after reading.
            Try
                tDataTable4 = xmldata.Tables("DataConnections")
            Catch ex As Exception
            End Try
            r = Nothing
            'Get the content of the maintable
            Try
                r = tDataTable4.Rows(0)
            Catch ex As Exception
            End Try
            N2 = -1
            ReDim DataConnections(N2)
            If Not IsNothing(tDataTable4) AndAlso tDataTable4.Rows.Count > 0 Then
                For Each r In tDataTable4.Rows
                    Dim Name As String = ""
                    Dim Query As String = ""
                    Dim UniqueIdColumn As String = ""
                    Dim IDDatabaseConnection As String = ""
                    ' TypeOfConnection starts as a non-empty text. If a read throws before Query
                    ' is filled, however, Query stays empty and the row is dropped anyway.
                    Dim TypeOfConnection As String = "Error read type of connection Xml file"
                    Dim tOC As String
                    Try
                        Name = Activation.AppState.DataFieldReader.GetDataField("Name", r)
                        IDDatabaseConnection = Activation.AppState.DataFieldReader.GetDataField("IDDatabaseConnection", r)
                        TypeOfConnection = Activation.AppState.DataFieldReader.GetDataField("TypeOfConnection", r)
                        ' Only the exact, case-sensitive texts Access2007, Access2003 and Oracle
                        ' are kept. Anything else becomes empty and is rejected by the check
                        ' below. For example, "oracle" or "SQL" drops the whole connection, not
                        ' just its type.
                        If TypeOfConnection <> "Access2007" And _
                        TypeOfConnection <> "Access2003" And _
                        TypeOfConnection <> "Oracle" Then TypeOfConnection = ""
                        Query = Activation.AppState.DataFieldReader.GetDataField("Query", r)
                        UniqueIdColumn = Activation.AppState.DataFieldReader.GetDataField("UniqueIdColumn", r)
                    Catch ex As Exception

                    End Try
                    If Not IsNothing(Name) AndAlso Name <> "" AndAlso Not IsNothing(Query) AndAlso Query <> "" AndAlso Not IsNothing(IDDatabaseConnection) AndAlso IDDatabaseConnection <> "" AndAlso Not IsNothing(TypeOfConnection) AndAlso TypeOfConnection <> "" AndAlso Not IsNothing(UniqueIdColumn) AndAlso UniqueIdColumn <> "" Then
                        N2 += 1
                        ReDim Preserve DataConnections(N2)
                        DataConnections(N2).Name = Name
                        tOC = TypeOfConnection
                        ' The type was already limited to the three accepted texts, so one of
                        ' these cases always applies.
                        Select Case tOC
                            Case "Access2007"
                                DataConnections(N2).TypeOfConnection = RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Access2007
                            Case "Access2003"
                                DataConnections(N2).TypeOfConnection = RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Access2003
                            Case "Oracle"
                                DataConnections(N2).TypeOfConnection = RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Oracle
                        End Select
                        DataConnections(N2).IDDatabaseConnection = IDDatabaseConnection
                        DataConnections(N2).Query = Query
                        DataConnections(N2).UniqueIdColumn = UniqueIdColumn
                        ' UniqueIdColumnType is always set to "Text", whatever the XML contains.
                        DataConnections(N2).UniqueIdColumnType = "Text"
                        ' These further fields are read outside any Try. An exception from
                        ' GetDataField here therefore leaves the method instead of skipping the
                        ' row. Only AKITenPercent is normalized, from Nothing to an empty string.
                        DataConnections(N2).ProjectFolderSubFolderName = Activation.AppState.DataFieldReader.GetDataField("ProjectFolderSubFolderName", r)
                        DataConnections(N2).AKITenPercent = Activation.AppState.DataFieldReader.GetDataField("AKITenPercent", r)
                        If IsNothing(DataConnections(N2).AKITenPercent) Then DataConnections(N2).AKITenPercent = ""
                        DataConnections(N2).TitleDetailForm = Activation.AppState.DataFieldReader.GetDataField("TitleDetailForm", r)


                        DataConnections(N2).DataSourceFile = Activation.AppState.DataFieldReader.GetDataField("DataSourceFile", r)
                        DataConnections(N2).OracleDataSource = Activation.AppState.DataFieldReader.GetDataField("OracleDataSource", r)
                        DataConnections(N2).OracleUser = Activation.AppState.DataFieldReader.GetDataField("OracleUser", r)
                        DataConnections(N2).OraclePassword = Activation.AppState.DataFieldReader.GetDataField("OraclePassword", r)


                        ' This ID is what the extra-data pass below matches against. The
                        ' ExtraDataInterfaceSettings value read next selects which ValuesCombo
                        ' rows form this connection's column layout.
                        DataConnections(N2).IDDatabaseConnectionExtraData = Activation.AppState.DataFieldReader.GetDataField("IDDatabaseConnectionExtraData", r)
                        'Get The layout
                        Dim tIDDatabaseConnectionExtraData As String = Activation.AppState.DataFieldReader.GetDataField("ExtraDataInterfaceSettings", r)
                        iz = -1
                        ' ColumnLayout starts empty for every connection. It is filled from
                        ' ValuesCombo rows whose IDDatabaseConnectionExtraData equals this
                        ' connection's ExtraDataInterfaceSettings value, in table order.
                        ReDim DataConnections(N2).ColumnLayout(iz)
                        If tIDDatabaseConnectionExtraData <> "" AndAlso Not IsNothing(tDataTable) AndAlso tDataTable.Rows.Count > 0 Then
                            For Each tLayoutRow As Object In tDataTable.Rows
                                Try
                                    tString = Activation.AppState.DataFieldReader.GetDataField("IDDatabaseConnectionExtraData", tLayoutRow)
                                    ' The layout row's value is trimmed and lowered, but the
                                    ' connection's value is only lowered. So "Main " in the table
                                    ' matches "main" on the connection, while " main" on the
                                    ' connection matches nothing.
                                    If tString <> "" AndAlso tString.Trim.ToLower = tIDDatabaseConnectionExtraData.ToLower Then
                                        tString = Activation.AppState.DataFieldReader.GetDataField("ColumnNameDatabase", tLayoutRow)
                                        ' Rows without a ColumnNameDatabase add no column. One Try
                                        ' covers the whole layout row. If a later read throws, the
                                        ' entry already appended keeps the fields set so far and
                                        ' the loop moves to the next row.
                                        If tString <> "" Then
                                            iz += 1
                                            ReDim Preserve DataConnections(N2).ColumnLayout(iz)
                                            DataConnections(N2).ColumnLayout(iz).FieldnameDatabase = tString

                                            DataConnections(N2).ColumnLayout(iz).FieldnameDatabaseLength = Activation.AppState.DataFieldReader.GetDataField("ColumnNameDatabaseLength", tLayoutRow)
                                            DataConnections(N2).ColumnLayout(iz).Label = Activation.AppState.DataFieldReader.GetDataField("Label", tLayoutRow)
                                            DataConnections(N2).ColumnLayout(iz).ToolTipText = Activation.AppState.DataFieldReader.GetDataField("ToolTipText", tLayoutRow)
                                            tString = Activation.AppState.DataFieldReader.GetDataField("VisibleOverview", tLayoutRow)
                                            ' Visibility and editability default to True, and only
                                            ' the exact text "No" turns them off. "no", "False" or
                                            ' a missing value leave the column visible and
                                            ' editable.
                                            If tString = "No" Then
                                                DataConnections(N2).ColumnLayout(iz).VisibleOverview = False
                                            Else
                                                DataConnections(N2).ColumnLayout(iz).VisibleOverview = True
                                            End If
                                            tString = Activation.AppState.DataFieldReader.GetDataField("EditableOverview", tLayoutRow)
                                            If tString = "No" Then
                                                DataConnections(N2).ColumnLayout(iz).EditableOverview = False
                                            Else
                                                DataConnections(N2).ColumnLayout(iz).EditableOverview = True
                                            End If
                                            tString = Activation.AppState.DataFieldReader.GetDataField("ColumnWidthDatagridview", tLayoutRow)
                                            ' The width starts at 10 and keeps that value when
                                            ' CInt fails. For example, "120" gives 120, "12.6" is
                                            ' rounded to 13, and "" or "wide" leaves 10.
                                            Dim tWidth As Integer = 10
                                            Try
                                                tWidth = CInt(tString)
                                            Catch ex As Exception
                                            End Try
                                            DataConnections(N2).ColumnLayout(iz).Width = tWidth
                                            tString = Activation.AppState.DataFieldReader.GetDataField("UsesTheText", tLayoutRow)
                                            ' StatusColumnOverview is True only for the exact text
                                            ' "True". Values such as "true" or "1" leave it False.
                                            DataConnections(N2).ColumnLayout(iz).StatusColumnOverview = False
                                            If tString = "True" Then DataConnections(N2).ColumnLayout(iz).StatusColumnOverview = True

                                            DataConnections(N2).ColumnLayout(iz).Type = Activation.AppState.DataFieldReader.GetDataField("Type", tLayoutRow)
                                            ' An empty or missing Type becomes "Text". The
                                            ' boolean/combobox test lowers the text, so "Boolean"
                                            ' and "COMBOBOX" both qualify for a choice list.
                                            If DataConnections(N2).ColumnLayout(iz).Type = "" Then DataConnections(N2).ColumnLayout(iz).Type = "Text"
                                            If DataConnections(N2).ColumnLayout(iz).Type.ToLower = "boolean" Or _
                                            DataConnections(N2).ColumnLayout(iz).Type.ToLower = "combobox" Then

                                                'Get the other columns

                                                Dim tID As String = Activation.AppState.DataFieldReader.GetDataField("IDSelection", tLayoutRow)
                                                iw = -1
                                                ' The choices come from ValuesComboLanguage rows
                                                ' whose IDSelection equals the column's IDSelection
                                                ' exactly, in table order. Visual Basic treats
                                                ' Nothing and "" as equal, so a column without
                                                ' IDSelection collects every row that also lacks
                                                ' one.
                                                ReDim DataConnections(N2).ColumnLayout(iz).Selections(iw)
                                                If Not IsNothing(tDataTable_ValuesComboLanguage) AndAlso Not IsNothing(tDataTable_ValuesComboLanguage.Rows) AndAlso tDataTable_ValuesComboLanguage.Rows.Count > 0 Then
                                                    For iy = 0 To tDataTable_ValuesComboLanguage.Rows.Count - 1
                                                        Dim tID2 As String = Activation.AppState.DataFieldReader.GetDataField("IDSelection", tDataTable_ValuesComboLanguage.Rows(iy))
                                                        If tID = tID2 Then
                                                            iw += 1
                                                            ReDim Preserve DataConnections(N2).ColumnLayout(iz).Selections(iw)
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).Name = Activation.AppState.DataFieldReader.GetDataField("Name", tDataTable_ValuesComboLanguage.Rows(iy))
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).StatusOverview = Activation.AppState.DataFieldReader.GetDataField("StatusOverview", tDataTable_ValuesComboLanguage.Rows(iy))

                                                            ' Only Name and StatusOverview of each choice come
                                                            ' from the XML. The SetWhen fields and
                                                            ' ResultsInPartFinished are always empty strings
                                                            ' here.
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenResultsReceived = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenSentToInspector = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenCreated = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenAuthorizedInspector = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenAuthorizedSeniorInspector = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenAuthorizedAKI = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenSentMail = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenSentNDT = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenReceivedNDT = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).SetWhenExported = ""
                                                            DataConnections(N2).ColumnLayout(iz).Selections(iw).ResultsInPartFinished = ""
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                        End If
                    End If
                Next

            End If
            '*************************************************************************
            '*************************************************************************
            'DatabaseConnectionExtraDataInterface
            '*************************************************************************
            Dim tDatabaseConnectionExtraData_ColumnLayout As DataTable
            ' This pass relies on DataConnections and N2 from above. For each connection with a
            ' non-empty IDDatabaseConnectionExtraData, it scans every
            ' DatabaseConnectionExtraDataInterface row. When no connection was accepted or the
            ' table is missing, nothing happens.
            tDataTable4 = Nothing
            Try
                tDataTable4 = xmldata.Tables("DatabaseConnectionExtraDataInterface")
            Catch ex As Exception
            End Try
            tDatabaseConnectionExtraData_ColumnLayout = Nothing
            Try
                ' The column layouts for the extra-data interfaces come from
                ' DatabaseConnectionExtraData_ColumnLayout, a different table from the ValuesCombo
                ' layouts used for the main connection.
                tDatabaseConnectionExtraData_ColumnLayout = xmldata.Tables("DatabaseConnectionExtraData_ColumnLayout")
            Catch ex As Exception

            End Try
            'Get the content of the maintable
            If N2 > -1 AndAlso Not IsNothing(tDataTable4) AndAlso tDataTable4.Rows.Count > 0 Then
                For ir = 0 To N2
                    Dim tIDDatabaseConnectionExtraData As String = DataConnections(ir).IDDatabaseConnectionExtraData
                    If tIDDatabaseConnectionExtraData <> "" Then
                        For irr As Integer = 1 To tDataTable4.Rows.Count
                            r = Nothing
                            Try
                                ' irr runs from 1 and the row index is irr - 1, so every row from
                                ' 0 to Count - 1 is visited.
                                r = tDataTable4.Rows(irr - 1)
                            Catch ex As Exception
                            End Try
                            If Not IsNothing(r) Then
                                Dim tName As String = ""
                                Dim tID As String = ""
                                Try
                                    tName = Activation.AppState.DataFieldReader.GetDataField("Name", r)
                                    tID = Activation.AppState.DataFieldReader.GetDataField("IDDatabaseConnectionExtraData", r)

                                Catch ex As Exception
                                End Try
                                ' A row matches when its Name is non-empty and its
                                ' IDDatabaseConnectionExtraData equals the connection's exactly,
                                ' case included. The loop does not stop at a match. If several
                                ' rows match, each overwrites the previous one, including its
                                ' rebuilt settings array, so the last matching row wins.
                                If Not IsNothing(tName) AndAlso tName <> "" AndAlso Not IsNothing(tID) AndAlso tID <> "" AndAlso tID = tIDDatabaseConnectionExtraData Then
                                    DataConnections(ir).DatabaseConnectionExtraData.Name = tName
                                    DataConnections(ir).DatabaseConnectionExtraData.IDDatabaseConnectionExtraData = tID
                                    Dim tTypeOfConnection As String = ""
                                    ' The text starts as Access2007, which survives only if the
                                    ' read below throws. Any value other than the three accepted
                                    ' texts becomes empty. Then no case of the Select applies and
                                    ' TypeOfConnection keeps its earlier value. Unlike the main
                                    ' connection, the row is not rejected.
                                    Dim tTypeOfConnectionText As String = "Access2007"
                                    Try
                                        tTypeOfConnectionText = Activation.AppState.DataFieldReader.GetDataField("TypeOfConnection", r)
                                        If tTypeOfConnectionText <> "Access2007" And
                                        tTypeOfConnectionText <> "Access2003" And
                                        tTypeOfConnectionText <> "Oracle" Then
                                            tTypeOfConnectionText = ""
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Select Case tTypeOfConnectionText
                                        Case "Access2007"
                                            DataConnections(ir).DatabaseConnectionExtraData.TypeOfConnection = RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Access2007
                                        Case "Access2003"
                                            DataConnections(ir).DatabaseConnectionExtraData.TypeOfConnection = RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Access2003
                                        Case "Oracle"
                                            DataConnections(ir).DatabaseConnectionExtraData.TypeOfConnection = RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Oracle
                                    End Select


                                    DataConnections(ir).DatabaseConnectionExtraData.DataSourceFile = Activation.AppState.DataFieldReader.GetDataField("DataSourceFile", r)
                                    DataConnections(ir).DatabaseConnectionExtraData.OracleDataSource = Activation.AppState.DataFieldReader.GetDataField("OracleDataSource", r)
                                    DataConnections(ir).DatabaseConnectionExtraData.OracleUser = Activation.AppState.DataFieldReader.GetDataField("OracleUser", r)
                                    DataConnections(ir).DatabaseConnectionExtraData.OraclePassword = Activation.AppState.DataFieldReader.GetDataField("OraclePassword", r)

                                    ' ExtraDataInterfaceSettings is emptied and iz is reset to -1
                                    ' before the array is rebuilt. SetLayoutSettingsExtraData runs
                                    ' only when the row names layout settings and the layout table
                                    ' has rows. It is then called 13 times, with iir from 0 to 12,
                                    ' and receives the layout, ValuesCombo, ValuesComboLanguage
                                    ' and NewExtraDataInterfaceSettings tables together with this
                                    ' connection and Paths.
                                    Dim tString2 = Activation.AppState.DataFieldReader.GetDataField("ExtraDataInterfaceSettings", r)
                                    iz = -1 'ColumnCounter
                                    ReDim DataConnections(ir).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(iz)
                                    If tString2 <> "" AndAlso Not IsNothing(tDatabaseConnectionExtraData_ColumnLayout) AndAlso tDatabaseConnectionExtraData_ColumnLayout.Rows.Count > 0 Then
                                        For iir = 0 To 12
                                            SetLayoutSettingsExtraData(iir, tDatabaseConnectionExtraData_ColumnLayout, tDataTable, tDataTable_ValuesComboLanguage, _
                                                       tString2, iz, DataConnections(ir), tDataTable_NewExtraDataInterfaceSettings, Paths)
                                        Next
                                    End If
                                End If
                            End If
                        Next 'For irr = 1 To tDataTable4.Rows.Count
                    End If
                Next
            End If
            '*************************************************************************

            '*************************************************************************
            'Users   
            '*************************************************************************
            'Get the main table
            tDataTable4 = Nothing
            ' The users' rights are never read from the user row. They are copied from the
            ' function level whose FunctionLevelID equals the row's FunctionLevel_ID, so this
            ' section must run after FunctionLevels is filled.
            Try
                tDataTable4 = xmldata.Tables("Users")
            Catch ex As Exception
            End Try
            tDataTable_UsersProductionOrder = Nothing
            Try
                ' UsersProductionOrder supplies each user's list of database connections below.
                tDataTable_UsersProductionOrder = xmldata.Tables("UsersProductionOrder")
            Catch ex As Exception

            End Try
            N3 = -1
            ReDim Users(N3)
            Dim tFound As Boolean = False
            If Not IsNothing(tDataTable4) AndAlso tDataTable4.Rows.Count > 0 Then
                For Each r In tDataTable4.Rows
                    Dim tUserName As String = ""
                    Dim tFunctionLevel_ID As String = ""
                    Dim tLogin As String = ""
                    Dim tConfigurationManager As String = "FB"
                    Dim tProgressControl As String = "FB"
                    Dim tBusinessReports As String = "FB"
                    Dim tScoping As String = "FB"
                    Dim tInspector As String = "FB"
                    Dim tSeniorInspector As String = "FB"
                    Dim tWorkload As String = "FB"
                    Dim tAKI As String = "FB"
                    Dim tIDProgressControlSettings As String = ""

                    Try
                        tUserName = Activation.AppState.DataFieldReader.GetDataField("Name", r)
                        tLogin = Activation.AppState.DataFieldReader.GetDataField("Login", r)
                        tFunctionLevel_ID = Activation.AppState.DataFieldReader.GetDataField("FunctionLevel_ID", r)

                        tIDProgressControlSettings = Activation.AppState.DataFieldReader.GetDataField("IDProgressControlSettings", r)
                        'Uses two tables : functionlevels and users  
                        'First find the right function level 

                        tFound = False
                        ' The search runs up to N1 from the FunctionLevels pass and stops at the
                        ' first exact, case-sensitive ID match. When N1 is -1 the loop does not
                        ' run, no user is found, and Users ends empty. For example,
                        ' FunctionLevel_ID "2" with levels "1", "2", "2" takes the rights of the
                        ' first "2".
                        For i = 0 To N1

                            If FunctionLevels(i).FunctionLevelID = tFunctionLevel_ID Then
                                tConfigurationManager = FunctionLevels(i).ConfigurationManager
                                tProgressControl = FunctionLevels(i).ProgressControl
                                tBusinessReports = FunctionLevels(i).BusinessReports
                                tScoping = FunctionLevels(i).Scoping
                                tWorkload = FunctionLevels(i).Workload
                                tInspector = FunctionLevels(i).Inspector
                                tSeniorInspector = FunctionLevels(i).SeniorInspector
                                tAKI = FunctionLevels(i).AKI
                                tFound = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' A user is stored only with a non-empty Name, a non-empty Login and a
                    ' matching function level. Rows failing any of these are dropped without a
                    ' message.
                    If tUserName <> "" And tLogin <> "" And tFound Then
                        N3 += 1
                        ReDim Preserve Users(N3)
                        Users(N3).Name = tUserName
                        Users(N3).Login = tLogin
                        Users(N3).FunctionLevel_ID = tFunctionLevel_ID
                        Users(N3).ConfigurationManager = tConfigurationManager
                        Users(N3).ProgressControl = tProgressControl
                        Users(N3).BusinessReports = tBusinessReports
                        Users(N3).Scoping = tScoping
                        Users(N3).Workload = tWorkload
                        Users(N3).Inspector = tInspector
                        Users(N3).SeniorInspector = tSeniorInspector
                        Users(N3).AKI = tAKI

                        Users(N3).IDProgressControlSettings = tIDProgressControlSettings

                        'Get the DataConnections
                        Dim tIDDatabaseConnection As String = Activation.AppState.DataFieldReader.GetDataField("IDDatabaseConnection", r)
                        iz = -1
                        ReDim Users(N3).IDDatabaseConnection(iz)
                        If tIDDatabaseConnection <> "" AndAlso N2 > -1 AndAlso Not IsNothing(tDataTable_UsersProductionOrder) AndAlso tDataTable_UsersProductionOrder.Rows.Count > 0 Then
                            For Each r2 In tDataTable_UsersProductionOrder.Rows
                                Try
                                    tString = Activation.AppState.DataFieldReader.GetDataField("UserLogin", r2)
                                    ' The table's UserLogin and the user's login are both trimmed
                                    ' and lowered. So "anna" in the table matches "anna" or "Anna"
                                    ' on the user.
                                    If tString <> "" AndAlso tString.Trim.ToLower = tLogin.Trim.ToLower Then
                                        'Check if the connection is used
                                        tString = Activation.AppState.DataFieldReader.GetDataField("IDDatabaseConnection", r2)
                                        ' A production-order connection is added only if it names
                                        ' an accepted DataConnection, compared trimmed and
                                        ' case-insensitively. The ID is stored as it appears in
                                        ' UsersProductionOrder, untrimmed. Two rows with the same
                                        ' login and connection add the same ID twice.
                                        If tString <> "" Then
                                            tFound = False
                                            For i = 0 To N2
                                                If DataConnections(i).IDDatabaseConnection.ToLower.Trim = tString.ToLower.Trim Then
                                                    tFound = True
                                                    Exit For
                                                End If
                                            Next

                                            If tFound Then
                                                'Add the connection
                                                iz += 1
                                                ReDim Preserve Users(N3).IDDatabaseConnection(iz)
                                                Users(N3).IDDatabaseConnection(iz) = tString
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                        End If
                    End If
                Next
            End If


            ' UsersDatabasesCheckboxes is looked up only after all users are built. The loop below
            ' applies it to each stored user.
            tDataTable_UsersDatabasesCheckboxes = Nothing
            Try
                tDataTable_UsersDatabasesCheckboxes = xmldata.Tables("UsersDatabasesCheckboxes")
            Catch ex As Exception

            End Try

            ' Every accepted user first gets "FB" for all fourteen checkbox values and empty
            ' default filters. Users without a matching UsersDatabasesCheckboxes row keep these
            ' defaults.
            If N3 > -1 Then
                For i = 0 To N3
                    With Users(i)
                        .ScopingCheckboxNA = "FB"
                        .ScopingCheckboxManuallyFinished = "FB"

                        .PreparationCheckboxNA = "FB"
                        .PreparationCheckboxManuallyFinished = "FB"

                        .ExecutionCheckboxNA = "FB"
                        .ExecutionCheckboxManuallyFinished = "FB"

                        .ReviewCheckboxNA = "FB"
                        .ReviewCheckboxManuallyFinished = "FB"

                        .FollowUpCheckboxNA = "FB"
                        .FollowUpCheckboxManuallyFinished = "FB"

                        .ReportingCheckboxNA = "FB"
                        .ReportingCheckboxManuallyFinished = "FB"

                        .AdminCOCheckboxNA = "FB"
                        .AdminCOCheckboxManuallyFinished = "FB"

                        .DefaultFilter1 = ""
                        .DefaultFilter1Description = ""
                        .DefaultFilter2 = ""
                        .DefaultFilter2Description = ""
                        .DefaultFilter3 = ""
                        .DefaultFilter3Description = ""
                        .DefaultFilter4 = ""
                        .DefaultFilter4Description = ""
                        .DefaultFilter5 = ""
                        .DefaultFilter5Description = ""

                        If Not IsNothing(tDataTable_UsersDatabasesCheckboxes) AndAlso tDataTable_UsersDatabasesCheckboxes.Rows.Count > 0 Then
                            For Each r2 In tDataTable_UsersDatabasesCheckboxes.Rows
                                Try
                                    tString = Activation.AppState.DataFieldReader.GetDataField("IDProgressControlSettings", r2)
                                Catch ex As Exception
                                End Try
                                ' Rows are matched on IDProgressControlSettings, trimmed and
                                ' case-insensitive on both sides, and Exit For makes the first
                                ' match win. A matched row replaces every default, so a blank
                                ' checkbox cell gives an empty string rather than "FB".
                                If tString <> "" AndAlso tString.Trim.ToLower = .IDProgressControlSettings.ToLower.Trim Then
                                    .ScopingCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("ScopingCheckboxNA", r2)
                                    .ScopingCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("ScopingCheckboxManuallyFinished", r2)
                                    .PreparationCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("PreparationCheckboxNA", r2)
                                    .PreparationCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("PreparationCheckboxManuallyFinished", r2)
                                    .ExecutionCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("ExecutionCheckboxNA", r2)
                                    .ExecutionCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("ExecutionCheckboxManuallyFinished", r2)
                                    .ReviewCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("ReviewCheckboxNA", r2)
                                    .ReviewCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("ReviewCheckboxManuallyFinished", r2)
                                    .FollowUpCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("FollowUpCheckboxNA", r2)
                                    .FollowUpCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("FollowUpCheckboxManuallyFinished", r2)
                                    .ReportingCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("ReportingCheckboxNA", r2)
                                    .ReportingCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("ReportingCheckboxManuallyFinished", r2)
                                    .AdminCOCheckboxNA = Activation.AppState.DataFieldReader.GetDataField("AdminCOCheckboxNA", r2)
                                    .AdminCOCheckboxManuallyFinished = Activation.AppState.DataFieldReader.GetDataField("AdminCOCheckboxManuallyFinished", r2)
                                    .DefaultFilter1 = Activation.AppState.DataFieldReader.GetDataField("Filter1", r2)
                                    .DefaultFilter1Description = Activation.AppState.DataFieldReader.GetDataField("Filter1Description", r2)
                                    ' An empty or whitespace description falls back to the filter
                                    ' text itself. For example, Filter2 "Status=Open" with a blank
                                    ' Filter2Description gives the description "Status=Open". The
                                    ' same rule applies to all five filters.
                                    If IsNothing(.DefaultFilter1Description) OrElse .DefaultFilter1Description.Trim = "" Then .DefaultFilter1Description = .DefaultFilter1

                                    .DefaultFilter2 = Activation.AppState.DataFieldReader.GetDataField("Filter2", r2)
                                    .DefaultFilter2Description = Activation.AppState.DataFieldReader.GetDataField("Filter2Description", r2)
                                    If IsNothing(.DefaultFilter2Description) OrElse .DefaultFilter2Description.Trim = "" Then .DefaultFilter2Description = .DefaultFilter2

                                    .DefaultFilter3 = Activation.AppState.DataFieldReader.GetDataField("Filter3", r2)
                                    .DefaultFilter3Description = Activation.AppState.DataFieldReader.GetDataField("Filter3Description", r2)
                                    If IsNothing(.DefaultFilter3Description) OrElse .DefaultFilter3Description.Trim = "" Then .DefaultFilter3Description = .DefaultFilter3

                                    .DefaultFilter4 = Activation.AppState.DataFieldReader.GetDataField("Filter4", r2)
                                    .DefaultFilter4Description = Activation.AppState.DataFieldReader.GetDataField("Filter4Description", r2)
                                    If IsNothing(.DefaultFilter4Description) OrElse .DefaultFilter4Description.Trim = "" Then .DefaultFilter4Description = .DefaultFilter4

                                    .DefaultFilter5 = Activation.AppState.DataFieldReader.GetDataField("Filter5", r2)
                                    .DefaultFilter5Description = Activation.AppState.DataFieldReader.GetDataField("Filter5Description", r2)
                                    If IsNothing(.DefaultFilter5Description) OrElse .DefaultFilter5Description.Trim = "" Then .DefaultFilter5Description = .DefaultFilter5
                                    Exit For
                                End If

                            Next
                        End If
                    End With
                Next
            End If
            '*************************************************************************

            '***************************************************************************************
            'Inspection types with available definitions
            '***************************************************************************************

            'Get the main table
            tDataTable3 = Nothing
            ' Each InspectionDefinitionConnections row with a non-empty Type and DefinitionFile
            ' becomes an entry. Rows missing either are skipped.
            Try
                tDataTable3 = xmldata.Tables("InspectionDefinitionConnections")
            Catch ex As Exception
            End Try

            'Get the content of the maintable
            r = Nothing
            Try
                r = tDataTable3.Rows(0)
            Catch ex As Exception
            End Try

            N4 = -1
            ReDim InspectionDefinitionConnections(N4)
            If Not IsNothing(tDataTable3) AndAlso tDataTable3.Rows.Count > 0 Then
                For Each r In tDataTable3.Rows
                    Dim tTypeString As String = ""
                    Dim tDefinitionFile As String = ""
                    Dim tTypeOfDocumentTextual As String = ""
                    Dim tExecuteImmediately As Boolean = False
                    Try
                        tTypeString = Activation.AppState.DataFieldReader.GetDataField("Type", r)
                        tDefinitionFile = Activation.AppState.DataFieldReader.GetDataField("DefinitionFile", r)
                        tTypeOfDocumentTextual = Activation.AppState.DataFieldReader.GetDataField("TypeOfDocumentTextual", r)
                        Dim tExecuteImmediatelyText As String = Activation.AppState.DataFieldReader.GetDataField("ExecuteImmediately", r)
                        tExecuteImmediately = False
                        ' ExecuteImmediately is True for "true" in any case or for exactly "1".
                        ' Values such as "yes" or "-1", or a missing value, give False.
                        If Not IsNothing(tExecuteImmediatelyText) AndAlso (tExecuteImmediatelyText.ToLower = "true" Or tExecuteImmediatelyText = "1") Then tExecuteImmediately = True
                    Catch ex As Exception

                    End Try
                    If tTypeString <> "" And tDefinitionFile <> "" Then
                        Dim tType As InspectionConnection_Type = RALVORIA_Applications_Functions.InspectionConnection_Type.Unknown
                        ' The type text is lowered and compared with a fixed name and two
                        ' string-table entries per type, all lowered too. Text matching none of
                        ' them still produces an entry, with Type Unknown. TypeFromXML keeps the
                        ' original text either way.
                        Select Case tTypeString.ToLower
                            Case "PreparationIWLForm".ToLower, ConfigStrings.StringTable.GetString(7442).ToLower, ConfigStrings.StringTable.GetString(7460).ToLower
                                tType = RALVORIA_Applications_Functions.InspectionConnection_Type.PreparationIWLForm
                            Case "PreparationCSForm".ToLower, ConfigStrings.StringTable.GetString(7518).ToLower, ConfigStrings.StringTable.GetString(7534).ToLower
                                tType = RALVORIA_Applications_Functions.InspectionConnection_Type.PreparationCSForm
                            Case "PreparationIPForm".ToLower, ConfigStrings.StringTable.GetString(7590).ToLower, ConfigStrings.StringTable.GetString(7606).ToLower
                                tType = RALVORIA_Applications_Functions.InspectionConnection_Type.PreparationIPForm
                        End Select
                        ' A blank TypeOfDocumentTextual defaults to the enum name of the resolved
                        ' type, for example "PreparationCSForm", or "Unknown" when no case
                        ' matched.
                        If IsNothing(tTypeOfDocumentTextual) OrElse tTypeOfDocumentTextual.Trim = "" Then tTypeOfDocumentTextual = tType.ToString
                        N4 += 1
                        ReDim Preserve InspectionDefinitionConnections(N4)
                        InspectionDefinitionConnections(N4).Type = tType
                        InspectionDefinitionConnections(N4).TypeFromXML = tTypeString
                        InspectionDefinitionConnections(N4).DefinitionFile = tDefinitionFile
                        InspectionDefinitionConnections(N4).TypeOfDocumentTextual = tTypeOfDocumentTextual
                        InspectionDefinitionConnections(N4).ExecuteImmediately = tExecuteImmediately
                    End If
                Next
            End If


            '***************************************************************************************
            '*************************************************************************************** 

            tDataTable3 = Nothing
            Try
                tDataTable3 = xmldata.Tables("UserFullRights")
            Catch ex As Exception
            End Try

            'Get the content of the maintable
            r = Nothing
            Try
                r = tDataTable3.Rows(0)
            Catch ex As Exception
            End Try

            ' Reaching this point means every section ran. Result is still OK and Message is
            ' empty, even if some tables were absent and their arrays ended empty.
            Return tReturnResult

        End Function

    End Class

End Namespace

' Loads the configuration through ReadConfigConfigurationManager and then checks it step by step,
' so that the program can refuse to start with a setup it cannot use. Each check that fails shows
' one warning dialog and returns False at once, so later checks never run, and the order of the
' checks decides which problem the user sees first. The ByRef arguments carry results back to the
' caller: the matching user's index and login, the per-user configuration folder, folder paths
' filled in or normalised inside Paths, and resolved inspection definition file names. In server
' mode, extra folders and the inspection program's files are read from further ini files before
' the data connections and inspection definitions are validated.
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports RALVORIA.General
Imports Activation

Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions

#Region "Load and validate Configurations"

    ''' <summary>
    ''' Returns True only when every check passes. The read step fills the ByRef arrays and Paths,
    ''' and this function overwrites some of their fields, so a caller that gets False may still see
    ''' them partly updated. Mode only changes behaviour when it equals "Server"; the default empty
    ''' string skips the server-only block.
    ''' </summary>
    Public Function LoadAndValidateConfigurationManager(ConfigFolder As String, ByRef GeneralConfig As RALVORIA_General_Config, ByRef Paths As RALVORIA_Paths_Config, ByRef FunctionLevels() As RALVORIA_FunctionLevels_Data, _
                                            ByRef Users() As RALVORIA_User_Data, ByRef DataConnections() As RALVORIA_DataConnections_Data, _
                                            ByRef DirConfig As String, ByRef IndexUser As Integer, _
                                            ByRef UserLogin As String, ByRef EmailSettings As EmailSettings, _
                                            ByRef InspectionDefinitionConnections() As InspectionConnection, Optional Mode As String = "") As Boolean

        ' The read result is checked before anything else, because every later check uses the
        ' arrays and Paths that this call fills in.
        Dim ReadConfigResult As ReadConfigConfigurationManager_Result = ReadConfigConfigurationManager(ConfigFolder, GeneralConfig, Paths, FunctionLevels, Users, DataConnections, EmailSettings, InspectionDefinitionConnections, "")

        ' Any code other than OK stops here. The dialog adds the reader's message and the result
        ' code, so the user can tell which part of the read failed.
        If ReadConfigResult.Result <> ReadConfigConfigurationManager_ResultCode.OK Then
            MessageBox.Show(AppState.DataFieldReader.SetText(15, AppState.DefaultTexts(15), AppState.CurrentLanguage) + vbCrLf + ReadConfigResult.Message + vbCrLf + "Result code = " + ReadConfigResult.Result.ToString + vbCrLf + "Change the path to the data or close the program.", AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' At least one function level is required, and a Nothing array counts as empty.
        If IsNothing(FunctionLevels) OrElse FunctionLevels.Length < 1 Then
            MessageBox.Show(AppState.DataFieldReader.SetText(14, AppState.DefaultTexts(14), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' Users must hold at least one record, because the login search below indexes into this
        ' array.
        If IsNothing(Users) OrElse Users.Length < 1 Then
            MessageBox.Show(AppState.DataFieldReader.SetText(20, AppState.DefaultTexts(20), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Each required folder gets two separate checks, first for a blank setting and then for a
        ' folder that does not exist, so each case gets its own message.
        If IsNothing(Paths) OrElse IsNothing(Paths.UsersFolder) OrElse Paths.UsersFolder.Trim = "" Then
            MessageBox.Show(AppState.DataFieldReader.SetText(16, AppState.DefaultTexts(16), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' The existence test runs only after the blank test, so Directory.Exists never receives an
        ' empty or Nothing path.
        If Not Directory.Exists(Paths.UsersFolder) Then
            MessageBox.Show(AppState.DataFieldReader.SetText(21, AppState.DefaultTexts(21), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The project folder and the inspection definitions folder follow the same
        ' blank-then-exists pattern, each with its own pair of messages.
        If IsNothing(Paths) OrElse IsNothing(Paths.ProjectFolder) OrElse Paths.ProjectFolder.Trim = "" Then
            MessageBox.Show(AppState.DataFieldReader.SetText(47, AppState.DefaultTexts(47), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Not Directory.Exists(Paths.ProjectFolder) Then
            MessageBox.Show(AppState.DataFieldReader.SetText(48, AppState.DefaultTexts(48), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If IsNothing(Paths) OrElse IsNothing(Paths.InspectionDefinitions) OrElse Paths.InspectionDefinitions.Trim = "" Then
            MessageBox.Show(AppState.DataFieldReader.SetText(51, AppState.DefaultTexts(51), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Not Directory.Exists(Paths.InspectionDefinitions) Then
            MessageBox.Show(AppState.DataFieldReader.SetText(52, AppState.DefaultTexts(52), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' The account name of the current process is the key used to find the user record below.
        ' If reading it throws, the dialog shows the exception message.
        Try
            UserLogin = Environment.UserName
        Catch ex As Exception
            MessageBox.Show(AppState.DataFieldReader.SetText(22, AppState.DefaultTexts(22), AppState.CurrentLanguage) + "Exception message: " + ex.Message, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

        ' The comparison ignores case and surrounding spaces on both sides, so a login "Operator "
        ' matches a record whose Login is "operator". IndexUser is ByRef and serves as the loop
        ' variable, so Exit For leaves it on the first matching record, for example 1 when the
        ' match is the second of three users. Without a match it ends at Users.Length, which is
        ' why the function returns before using it.
        Dim UserFound As Boolean = False
        ' An empty login skips the search entirely and is reported as a user that was not found.
        If UserLogin <> "" Then
            For IndexUser = 0 To Users.Length - 1
                If UserLogin.ToLower.Trim = Users(IndexUser).Login.ToLower.Trim Then
                    UserFound = True
                    Exit For
                End If
            Next
        End If
        If UserFound = False Then
            MessageBox.Show(AppState.DataFieldReader.SetText(17, AppState.DefaultTexts(17), AppState.CurrentLanguage) + vbCrLf + "Userlogin = " + UserLogin, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' The per-user folder is the users folder joined directly with the user's Name, so
        ' UsersFolder needs a trailing separator for the result to sit inside it. Creation errors
        ' are swallowed here; a folder that still does not exist is caught by the Directory.Exists
        ' check after DirConfig is built.
        If Not Directory.Exists(Paths.UsersFolder + Users(IndexUser).Name) Then
            Try
                Directory.CreateDirectory(Paths.UsersFolder + Users(IndexUser).Name)
            Catch ex As Exception

            End Try
        End If
        ' The Config subfolder is created in the same way, after its parent folder.
        If Not Directory.Exists(Paths.UsersFolder + Users(IndexUser).Name + "\Config\") Then
            Try
                Directory.CreateDirectory(Paths.UsersFolder + Users(IndexUser).Name + "\Config\")
            Catch ex As Exception

            End Try
        End If
        ' DirConfig is returned to the caller as the user's configuration folder. The existence
        ' check right after it is the point where a failed creation above becomes a visible error.
        DirConfig = AppState.DataFieldReader.ProperPath(Paths.UsersFolder + Users(IndexUser).Name + "\Config\")
        If Not Directory.Exists(DirConfig) Then
            MessageBox.Show(AppState.DataFieldReader.SetText(18, AppState.DefaultTexts(18), AppState.CurrentLanguage) + vbCrLf + "DirConfig = " + DirConfig, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' A folder can exist and still be read-only, so a small Test.ini is written and then
        ' deleted to prove write access. The legacy Visual Basic file functions use file number 77
        ' here and again below, so the number must be closed before it is reused.
        Try
            FileOpen(77, DirConfig + "\Test.ini", OpenMode.Output)
            WriteLine(77, "[Test]")
            FileClose(77)
            File.Delete(DirConfig + "\Test.ini")
        Catch ex As Exception
            ' The number is closed in the failure path as well, so a write that fails after
            ' opening does not leave file 77 open for the lock-folder test that follows.
            FileClose(77)
            MessageBox.Show(AppState.DataFieldReader.SetText(19, AppState.DefaultTexts(19), AppState.CurrentLanguage) + vbCrLf + "DirConfig = " + DirConfig, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

        ' The database path must be set because it serves as the fallback for the lock file
        ' location just below.
        If IsNothing(Paths) OrElse IsNothing(Paths.Database) OrElse Paths.Database.Trim = "" Then
            MessageBox.Show(AppState.DataFieldReader.SetText(42, AppState.DefaultTexts(42), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' When the lock file location is blank or names a folder that does not exist, the database
        ' path is used instead. ProperPath is then applied to whichever value was chosen, and the
        ' result is stored back into Paths for the caller.
        If IsNothing(Paths) OrElse IsNothing(Paths.LocationFilesLockingProject) OrElse Paths.LocationFilesLockingProject.Trim = "" OrElse Not Directory.Exists(Paths.LocationFilesLockingProject) Then
            Paths.LocationFilesLockingProject = Paths.Database
        End If
        Paths.LocationFilesLockingProject = AppState.DataFieldReader.ProperPath(Paths.LocationFilesLockingProject)
        ' Write access to the lock location is probed the same way as for DirConfig. Here the file
        ' name is appended directly to the normalised path.
        Try
            FileOpen(77, Paths.LocationFilesLockingProject + "Test.lock.txt", OpenMode.Output)
            WriteLine(77, "[Test]")
            FileClose(77)
            File.Delete(Paths.LocationFilesLockingProject + "Test.lock.txt")
        Catch ex As Exception
            FileClose(77)
            MessageBox.Show(AppState.DataFieldReader.SetText(44, AppState.DefaultTexts(44), AppState.CurrentLanguage) + vbCrLf + "LocationFilesLockingProject = " + Paths.LocationFilesLockingProject, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try


        ' The server configuration folder is joined directly with file names below, so it needs a
        ' trailing separator to point inside that folder.
        If IsNothing(Paths) OrElse IsNothing(Paths.RALVORIAServerConfig) OrElse Paths.RALVORIAServerConfig.Trim = "" Then
            MessageBox.Show(AppState.DataFieldReader.SetText(26, AppState.DefaultTexts(26), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' This file must exist in both modes, but only its GeneralSettings key is read from it.
        If Not File.Exists(Paths.RALVORIAServerConfig + "GeneralConfiguration.ini") Then
            MessageBox.Show(AppState.DataFieldReader.SetText(27, AppState.DefaultTexts(27), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Dim IniServerConfig As New RALVORIA.General.iniFile(Paths.RALVORIAServerConfig + "GeneralConfiguration.ini")
        Dim Str As String
        ' In the general configuration only the presence of this key is checked. The folder stored
        ' in Paths comes from RALVORIA_Server.ini in server mode.
        Str = IniServerConfig.GetString("GeneralSettings", "RALVORIAServerFolderSentData", "")
        ' The default passed is "", so an empty result covers both a key that is absent and a key
        ' with an empty value.
        If Str = "" Then
            MessageBox.Show(AppState.DataFieldReader.SetText(28, AppState.DefaultTexts(28), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' Only server mode requires RALVORIA_Server.ini. The block reuses the IniServerConfig
        ' variable for each ini file it reads in turn.
        If Mode = "Server" Then
            If Not File.Exists(Paths.RALVORIAServerConfig + "RALVORIA_Server.ini") Then
                MessageBox.Show(AppState.DataFieldReader.SetText(55, AppState.DefaultTexts(55), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If


            ' Both folders read from this file must be non-empty and must already exist. Each is
            ' stored into Paths only after its own check passes, so a failure on the second folder
            ' leaves the first one already assigned.
            IniServerConfig = New RALVORIA.General.iniFile(Paths.RALVORIAServerConfig + "RALVORIA_Server.ini")
            Str = IniServerConfig.GetString("RALVORIA_Server", "RALVORIAServerFolderSentData", "")
            If IsNothing(Str) OrElse Str.Trim = "" OrElse Not Directory.Exists(Str) Then
                MessageBox.Show(AppState.DataFieldReader.SetText(56, AppState.DefaultTexts(56), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Paths.RALVORIAServerFolderSentData = Str

            ' The received-results folder follows the same rule and is stored in its own Paths
            ' field.
            Str = IniServerConfig.GetString("RALVORIA_Server", "RALVORIAServerFolderReceivedResultsPocketLRS", "")
            If IsNothing(Str) OrElse Str.Trim = "" OrElse Not Directory.Exists(Str) Then
                MessageBox.Show(AppState.DataFieldReader.SetText(57, AppState.DefaultTexts(57), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Paths.RALVORIAServerFolderReceivedResultsPocketLRS = Str


            ' The inspection program folder must contain Insp.exe, and the inspection
            ' configuration folder must contain Insp.ini. Each path goes through ProperPath before
            ' the file name is appended.
            If IsNothing(Paths) OrElse IsNothing(Paths.TaldaToInspectionProgram) OrElse Paths.TaldaToInspectionProgram.Trim = "" Then
                MessageBox.Show(AppState.DataFieldReader.SetText(59, AppState.DefaultTexts(59), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Only the presence of Insp.exe is checked; it is not started here.
            If Not File.Exists(AppState.DataFieldReader.ProperPath(Paths.TaldaToInspectionProgram) + "Insp.exe") Then
                MessageBox.Show(AppState.DataFieldReader.SetText(60, AppState.DefaultTexts(60), AppState.CurrentLanguage) + vbCrLf + vbCrLf + Paths.TaldaToInspectionProgram, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If IsNothing(Paths) OrElse IsNothing(Paths.TaldaToInspectionConfig) OrElse Paths.TaldaToInspectionConfig.Trim = "" Then
                MessageBox.Show(AppState.DataFieldReader.SetText(58, AppState.DefaultTexts(58), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' The dialog shows the full path that was tried, so the user can see how the folder
            ' and file name were joined.
            If Not File.Exists(AppState.DataFieldReader.ProperPath(Paths.TaldaToInspectionConfig) + "Insp.ini") Then
                MessageBox.Show(AppState.DataFieldReader.SetText(61, AppState.DefaultTexts(61), AppState.CurrentLanguage) + vbCrLf + vbCrLf + AppState.DataFieldReader.ProperPath(Paths.TaldaToInspectionConfig) + "Insp.ini", AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Insp.ini supplies two more folders from its Setup section. Each value is normalised
            ' with ProperPath before the emptiness and existence test, and both folders must
            ' exist.
            IniServerConfig = New RALVORIA.General.iniFile(AppState.DataFieldReader.ProperPath(Paths.TaldaToInspectionConfig) + "Insp.ini")
            ' Flawscan_RDBPath fills Paths.TaldaToInspectionData, and RDB_Path below fills
            ' Paths.TaldaToInspectionInspections.
            Str = AppState.DataFieldReader.ProperPath(IniServerConfig.GetString("Setup", "Flawscan_RDBPath", ""))
            If IsNothing(Str) OrElse Str.Trim = "" OrElse Not Directory.Exists(Str) Then
                MessageBox.Show(AppState.DataFieldReader.SetText(62, AppState.DefaultTexts(62), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Paths.TaldaToInspectionData = Str
            Str = AppState.DataFieldReader.ProperPath(IniServerConfig.GetString("Setup", "RDB_Path", ""))
            If IsNothing(Str) OrElse Str.Trim = "" OrElse Not Directory.Exists(Str) Then
                MessageBox.Show(AppState.DataFieldReader.SetText(63, AppState.DefaultTexts(63), AppState.CurrentLanguage), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' The second folder goes through ProperPath a second time before it is stored.
            Paths.TaldaToInspectionInspections = AppState.DataFieldReader.ProperPath(Str)
        End If

        ' First pass over the data connections. Access 2003 and Access 2007 connections need an
        ' existing data source file, and Oracle connections need a data source, a user and a
        ' password. The first connection that fails stops the whole validation.
        If DataConnections.Length > 0 Then
            For IntDataConnections = 0 To DataConnections.Length - 1
                If DataConnections(IntDataConnections).TypeOfConnection = DataConnectionTypeOfConnection.Access2007 Or DataConnections(IntDataConnections).TypeOfConnection = DataConnectionTypeOfConnection.Access2003 Then
                    If DataConnections(IntDataConnections).DataSourceFile = "" OrElse Not File.Exists(DataConnections(IntDataConnections).DataSourceFile) Then
                        MessageBox.Show(AppState.DataFieldReader.SetText(23, AppState.DefaultTexts(23), AppState.CurrentLanguage) + vbCrLf + DataConnections(IntDataConnections).Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
                ' Oracle settings are only checked for presence; no connection is attempted.
                If DataConnections(IntDataConnections).TypeOfConnection = DataConnectionTypeOfConnection.Oracle Then
                    If DataConnections(IntDataConnections).OracleDataSource = "" OrElse DataConnections(IntDataConnections).OracleUser = "" OrElse DataConnections(IntDataConnections).OraclePassword = "" Then
                        MessageBox.Show(AppState.DataFieldReader.SetText(24, AppState.DefaultTexts(24), AppState.CurrentLanguage) + vbCrLf + DataConnections(IntDataConnections).Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

                ' Every connection, of any type, needs a non-empty IDDatabaseConnectionExtraData.
                If IsNothing(DataConnections(IntDataConnections).IDDatabaseConnectionExtraData) OrElse DataConnections(IntDataConnections).IDDatabaseConnectionExtraData = "" Then
                    MessageBox.Show(AppState.DataFieldReader.SetText(43, AppState.DefaultTexts(43), AppState.CurrentLanguage) + vbCrLf + DataConnections(IntDataConnections).Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
        End If

        ' Second pass over the data connections. Each connection needs a column layout with at
        ' least one entry. Entries that are Nothing are skipped, every other entry needs a
        ' database field name, and at least one entry must have VisibleOverview equal to the
        ' TrueText resource.
        If DataConnections.Count > 0 Then
            For i = 0 To DataConnections.Count - 1
                ' A layout that is Nothing or empty fails immediately with its own message, before
                ' any column is examined.
                If IsNothing(DataConnections(i).ColumnLayout) OrElse DataConnections(i).ColumnLayout.Count = 0 Then
                    MessageBox.Show(AppState.DataFieldReader.SetText(34, AppState.DefaultTexts(34), AppState.CurrentLanguage) + vbCrLf + DataConnections(i).Name + vbCrLf, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    Dim HasVisibleOverview As Boolean = False
                    For j = 0 To DataConnections(i).ColumnLayout.Count - 1
                        If Not IsNothing(DataConnections(i).ColumnLayout(j)) Then
                            If IsNothing(DataConnections(i).ColumnLayout(j).FieldnameDatabase) OrElse DataConnections(i).ColumnLayout(j).FieldnameDatabase.Trim = "" Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(36, AppState.DefaultTexts(36), AppState.CurrentLanguage) + vbCrLf + DataConnections(i).Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If
                            ' The field name check runs before the visibility flag is set, so a
                            ' blank field name fails even when a visible column was already found.
                            If DataConnections(i).ColumnLayout(j).VisibleOverview = My.Resources.Literals.TrueText Then HasVisibleOverview = True
                        End If
                    Next
                    ' A layout whose only entries are Nothing also fails here, because no entry
                    ' sets the flag.
                    If Not HasVisibleOverview Then
                        MessageBox.Show(AppState.DataFieldReader.SetText(35, AppState.DefaultTexts(35), AppState.CurrentLanguage) + vbCrLf + DataConnections(i).Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
                ' The linked extra data connection is optional. When present, it gets the same
                ' file and Oracle checks as the main connection and must have at least one
                ' interface setting.
                If Not IsNothing(DataConnections(i).DatabaseConnectionExtraData) Then
                    If DataConnections(i).DatabaseConnectionExtraData.TypeOfConnection = DataConnectionTypeOfConnection.Access2007 Or DataConnections(i).DatabaseConnectionExtraData.TypeOfConnection = DataConnectionTypeOfConnection.Access2003 Then
                        If DataConnections(i).DatabaseConnectionExtraData.DataSourceFile = "" OrElse Not File.Exists(DataConnections(i).DatabaseConnectionExtraData.DataSourceFile) Then
                            MessageBox.Show(AppState.DataFieldReader.SetText(23, AppState.DefaultTexts(23), AppState.CurrentLanguage) + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If
                    If DataConnections(i).DatabaseConnectionExtraData.TypeOfConnection = DataConnectionTypeOfConnection.Oracle Then
                        If DataConnections(i).DatabaseConnectionExtraData.OracleDataSource = "" OrElse DataConnections(i).DatabaseConnectionExtraData.OracleUser = "" OrElse DataConnections(i).DatabaseConnectionExtraData.OraclePassword = "" Then
                            MessageBox.Show(AppState.DataFieldReader.SetText(24, AppState.DefaultTexts(24), AppState.CurrentLanguage) + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If

                    ' When the extra data connection has no interface settings at all, this
                    ' message is shown instead of the per-type report below.
                    If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings.Count = 0 Then
                        MessageBox.Show(AppState.DataFieldReader.SetText(29, AppState.DefaultTexts(29), AppState.CurrentLanguage) + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    Else
                        ' Every one of these ten data types must be covered by some interface
                        ' setting. Each slot starts with the type's name and is cleared when a
                        ' setting of that type is seen. Duplicates just clear the same slot again,
                        ' and types outside the list clear nothing.
                        Dim ConcernsDataTypeDatas(9) As String
                        ConcernsDataTypeDatas(0) = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsToCreate.ToString
                        ConcernsDataTypeDatas(1) = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsCreated.ToString
                        ConcernsDataTypeDatas(2) = DataConnectionsExtraData_ConcernsDataType.PreparationExternalDocuments.ToString
                        ConcernsDataTypeDatas(3) = DataConnectionsExtraData_ConcernsDataType.PreparationNDT.ToString
                        ConcernsDataTypeDatas(4) = DataConnectionsExtraData_ConcernsDataType.PreparationEventProgress.ToString

                        ConcernsDataTypeDatas(5) = DataConnectionsExtraData_ConcernsDataType.OverviewDocumentsToCreate.ToString
                        ConcernsDataTypeDatas(6) = DataConnectionsExtraData_ConcernsDataType.OverviewDocumentsCreated.ToString
                        ConcernsDataTypeDatas(7) = DataConnectionsExtraData_ConcernsDataType.OverviewExternalDocuments.ToString
                        ConcernsDataTypeDatas(8) = DataConnectionsExtraData_ConcernsDataType.OverviewEventProgress.ToString
                        ConcernsDataTypeDatas(9) = DataConnectionsExtraData_ConcernsDataType.OverviewNDT.ToString

                        For k = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings.Count - 1
                            Select Case DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType
                                Case DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsToCreate : ConcernsDataTypeDatas(0) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsCreated : ConcernsDataTypeDatas(1) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.PreparationExternalDocuments : ConcernsDataTypeDatas(2) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.PreparationNDT : ConcernsDataTypeDatas(3) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.PreparationEventProgress : ConcernsDataTypeDatas(4) = ""

                                Case DataConnectionsExtraData_ConcernsDataType.OverviewDocumentsToCreate : ConcernsDataTypeDatas(5) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.OverviewDocumentsCreated : ConcernsDataTypeDatas(6) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.OverviewExternalDocuments : ConcernsDataTypeDatas(7) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.OverviewEventProgress : ConcernsDataTypeDatas(8) = ""
                                Case DataConnectionsExtraData_ConcernsDataType.OverviewNDT : ConcernsDataTypeDatas(9) = ""

                            End Select
                        Next
                        ' Any slot left non-empty names a type that no setting covers. For
                        ' example, if the settings cover every type except OverviewNDT, slot 9
                        ' still holds "OverviewNDT" and that name is shown. Only the first
                        ' uncovered type in slot order is reported.
                        For j = 0 To ConcernsDataTypeDatas.Count - 1
                            If Not ConcernsDataTypeDatas(j) = "" Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(30, AppState.DefaultTexts(30), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + ConcernsDataTypeDatas(j), AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If
                        Next

                        ' Each interface setting is then checked on its own, and the first failure
                        ' for any setting stops the function.
                        For k = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings.Count - 1
                            If IsNothing(DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout) OrElse DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout.Count = 0 Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(31, AppState.DefaultTexts(31), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If


                            ' A status column is one whose StatusColumn matches this class's
                            ' StatusColumn value. It is required only for the three Preparation
                            ' types named here; every other type passes this check.
                            Dim FoundStatusColumn As Boolean = False
                            If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsToCreate _
                                    Or DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsCreated _
                                    Or DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType = DataConnectionsExtraData_ConcernsDataType.PreparationNDT Then
                                For l = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout.Count - 1
                                    If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).StatusColumn = Me.StatusColumn Then
                                        FoundStatusColumn = True
                                        Exit For
                                    End If
                                Next
                            Else
                                FoundStatusColumn = True
                            End If
                            If Not FoundStatusColumn Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(32, AppState.DefaultTexts(32), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType.ToString, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If

                            ' Only PreparationDocumentsToCreate must have a column whose
                            ' InspectionTypeColumn matches this class's InspectionTypeColumn
                            ' value.
                            Dim FoundInspectionTypeColumn As Boolean = False
                            If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsToCreate Then
                                For l = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout.Count - 1
                                    If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).InspectionTypeColumn = Me.InspectionTypeColumn Then
                                        FoundInspectionTypeColumn = True
                                        Exit For
                                    End If
                                Next
                            Else
                                FoundInspectionTypeColumn = True
                            End If
                            If Not FoundInspectionTypeColumn Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(40, AppState.DefaultTexts(40), AppState.CurrentLanguage) + vbCrLf + vbCrLf + AppState.DataFieldReader.SetText(41, AppState.DefaultTexts(41), AppState.CurrentLanguage) + " " + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType.ToString, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If

                            ' For PreparationDocumentsToCreate, the selections of the status
                            ' column must include one marked SetWhenCreated, one marked
                            ' SetWhenSentToInspector and one marked SetWhenResultsReceived, each
                            ' compared with this class's matching member. The marks may sit on the
                            ' same selection or on different ones. Other types set all three flags
                            ' up front.
                            Dim FoundSetWhenCreated As Boolean = False
                            Dim FoundSetWhenSentToInspector As Boolean = False
                            Dim FoundSetWhenResultsReceived As Boolean = False
                            If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsToCreate Then
                                For l = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout.Count - 1
                                    If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).StatusColumn = Me.StatusColumn Then
                                        ' If this status column has no selections, all three flags
                                        ' stay False. The SetWhenCreated message is then the one
                                        ' shown, because it is checked first.
                                        If Not IsNothing(DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l)) AndAlso DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).Selections.Count > 0 Then
                                            For k1 = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).Selections.Count - 1
                                                If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).Selections(k1).SetWhenCreated = Me.SetWhenCreated Then FoundSetWhenCreated = True

                                                If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType = DataConnectionsExtraData_ConcernsDataType.PreparationDocumentsToCreate Then
                                                    If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).Selections(k1).SetWhenSentToInspector = Me.SetWhenSentToInspector Then FoundSetWhenSentToInspector = True
                                                    If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(l).Selections(k1).SetWhenResultsReceived = Me.SetWhenResultsReceived Then FoundSetWhenResultsReceived = True
                                                Else
                                                    FoundSetWhenSentToInspector = True
                                                    FoundSetWhenResultsReceived = True
                                                End If
                                            Next
                                        End If
                                        ' Only the first matching status column is examined;
                                        ' selections in any later status column are not looked at.
                                        Exit For
                                    End If
                                Next
                            Else
                                FoundSetWhenCreated = True
                                FoundSetWhenSentToInspector = True
                                FoundSetWhenResultsReceived = True
                            End If

                            ' Three separate messages tell which mark is absent. They are checked
                            ' in the order created, sent to inspector, results received.
                            If Not FoundSetWhenCreated Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(33, AppState.DefaultTexts(33), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType.ToString, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If
                            If Not FoundSetWhenSentToInspector Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(38, AppState.DefaultTexts(38), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType.ToString, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If
                            If Not FoundSetWhenResultsReceived Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(39, AppState.DefaultTexts(39), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType.ToString, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If

                            ' At least one column of the setting must have Visible equal to the
                            ' TrueText resource. This check reads the Visible field, while the
                            ' main layout check above reads VisibleOverview.
                            Dim HasVisibleOverview As Boolean = False
                            For j = 0 To DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout.Count - 1
                                If DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ColumnLayout(j).Visible = My.Resources.Literals.TrueText Then
                                    HasVisibleOverview = True
                                    Exit For
                                End If
                            Next
                            If Not HasVisibleOverview Then
                                MessageBox.Show(AppState.DataFieldReader.SetText(37, AppState.DefaultTexts(37), AppState.CurrentLanguage) + vbCrLf + vbCrLf + DataConnections(i).Name + DataConnections(i).DatabaseConnectionExtraData.Name + vbCrLf + vbCrLf + "ConcernsDataType: " + DataConnections(i).DatabaseConnectionExtraData.ExtraDataInterfaceSettings(k).ConcernsDataType.ToString, AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If
                        Next
                    End If
                End If
            Next
        End If


        ' Each inspection definition connection needs a recognised Type. When it is Unknown, the
        ' dialog shows the text read for it, TypeFromXML.
        If InspectionDefinitionConnections.Length > 0 Then
            For i = 0 To InspectionDefinitionConnections.Length - 1
                If InspectionDefinitionConnections(i).Type = InspectionConnection_Type.Unknown Then
                    MessageBox.Show(AppState.DataFieldReader.SetText(49, AppState.DefaultTexts(49), AppState.CurrentLanguage) + vbCrLf + vbCrLf + "Type = " + InspectionDefinitionConnections(i).TypeFromXML + " (not recognized)", AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' The definition file name is resolved here and written back into the array when
                ' it is found.
                Dim DefinitionFile As String = InspectionDefinitionConnections(i).DefinitionFile
                Dim FoundFile As Boolean = False
                ' A blank name cannot be found and goes straight to the not-found message.
                If IsNothing(DefinitionFile) OrElse DefinitionFile.Trim = "" Then
                    FoundFile = False
                Else
                    ' A name without the ".ini" suffix gets it appended, so "Ultrasonic" becomes
                    ' "Ultrasonic.ini". The name is first tried as given, which for a relative
                    ' name resolves against the process's current directory.
                    If Not DefinitionFile.EndsWith(".ini") Then DefinitionFile += ".ini"
                    If File.Exists(DefinitionFile) Then
                        FoundFile = True
                    End If
                    ' The fallback looks inside the inspection definitions folder and uses the
                    ' name that already carries the ".ini" suffix.
                    If Not FoundFile Then
                        If File.Exists(AppState.DataFieldReader.ProperPath(Paths.InspectionDefinitions) + DefinitionFile) Then
                            DefinitionFile = AppState.DataFieldReader.ProperPath(Paths.InspectionDefinitions) + DefinitionFile
                            FoundFile = True
                        End If
                    End If
                End If

                ' The message shows the name after the suffix was added, without the folder prefix
                ' from the second attempt.
                If Not FoundFile Then
                    MessageBox.Show(AppState.DataFieldReader.SetText(50, AppState.DefaultTexts(50), AppState.CurrentLanguage) + vbCrLf + vbCrLf + "Type = " + InspectionDefinitionConnections(i).TypeFromXML + vbCrLf + vbCrLf + "Files = " + DefinitionFile + " (not found)", AppState.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                ' Writing the resolved name back into the array lets callers open the definition
                ' file with the full path that was found.
                InspectionDefinitionConnections(i).DefinitionFile = DefinitionFile
            Next
        End If

        ' Reaching this point means every check passed for the current Mode and all ByRef results
        ' are filled in.
        Return True

    End Function

#End Region

End Class
End Namespace

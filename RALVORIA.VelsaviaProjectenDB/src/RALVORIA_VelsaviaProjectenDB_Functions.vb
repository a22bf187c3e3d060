Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports RALVORIA.General

''' <summary>
''' The projects of cloud mode (-DB) in a MySQL/MariaDB database: the project list of the main
''' window (table inventarisaties), every saved version of a project (table project and the tables
''' of the APRDataStructure types) and the files of the project folder (table projectfiles).
''' The connection settings are read from VelsaviaProjectenDB.ini, section [MYSQL] (server, port,
''' database, userid, password), in the configuration folder that the caller passes.
''' A session runs from StartSQL to stopSQL. Every failure is reported through ErrorEvent.
''' </summary>
Partial Public Class RALVORIA_VelsaviaProjectenDB_Functions

    ''' <summary>
    ''' ProgresssEvent fires only when StartSQL received ShowProgress True. LogEvent and ErrorEvent
    ''' always fire, and every failure raises both of them.
    ''' </summary>
    Public Event ProgresssEvent(ByVal sender As Object, ByVal message As String, ByVal rubriek As String)
    Public Event ErrorEvent(ByVal sender As Object, ByVal source As String, ByVal message As String, ByVal rubriek As String)
    Public Event LogEvent(ByVal sender As Object, ByVal message As String, ByVal rubriek As String)

    ''' <summary>
    ''' RUBRIEK is the rubriek argument of every event this class raises.
    ''' </summary>
    Private Const RUBRIEK As String = "VelsaviaProjectenDB"
    Private Const INIFILENAME As String = "VelsaviaProjectenDB.ini"
    Private Const SCHEMAFILENAME As String = "VelsaviaProjectenDB.sql"

    ''' <summary>
    ''' Only the constructor sets this flag, and StartSQL refuses to connect while it is False.
    ''' </summary>
    Private mbActivated As Boolean = False
    Private msDirConfig As String
    Private mbShowProgress As Boolean
    ''' <summary>
    ''' Nothing means there is no session. StartSQL assigns the connection only after Open succeeds,
    ''' and while it is Nothing every public method returns at once, with 0 or an empty structure
    ''' where a value is due.
    ''' </summary>
    Private moConnection As MySqlConnection

    ''' <summary>
    ''' Compares ActivationCode with one fixed code and reports the result through ResultActivation.
    ''' DirConfig is joined to the ini name without a separator, so it must end with one: C:\Config\
    ''' gives C:\Config\VelsaviaProjectenDB.ini.
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal DirConfig As String)
        mbActivated = (ActivationCode = "ACTIVATION-CODE-PLACEHOLDER")
        ResultActivation = mbActivated
        msDirConfig = DirConfig
    End Sub

#Region "Sessie"

    ''' <summary>
    ''' Opens the connection. CheckDatabase also creates the tables that are missing
    ''' (VelsaviaProjectenDB.sql beside this library). Returns False, after an ErrorEvent, when the
    ''' library is not activated or the server can't be reached; the other calls then do nothing.
    ''' </summary>
    Public Function StartSQL(ByVal ShowProgress As Boolean, ByVal CheckDatabase As Boolean) As Boolean
        mbShowProgress = ShowProgress
        ' Cleared first, so a refused or failed start leaves every other call a no-op.
        moConnection = Nothing
        If mbActivated = False Then
            RaiseError("StartSQL", "Niet geactiveerd")
            Return False
        End If
        Try
            Dim loIni As New iniFile(msDirConfig & INIFILENAME)
            Dim lsServer As String = loIni.GetString("MYSQL", "server", "")
            Progress("StartSQL", "Verbinden met " & lsServer)
            ' Missing ini keys fall back to empty strings, except port, which falls back to 3306.
            ' The values are placed into the connection string exactly as read.
            Dim loConnection As New MySqlConnection("server=" & lsServer & ";" &
                "port=" & loIni.GetString("MYSQL", "port", "3306") & ";" &
                "database=" & loIni.GetString("MYSQL", "database", "") & ";" &
                "userid=" & loIni.GetString("MYSQL", "userid", "") & ";" &
                "password=" & loIni.GetString("MYSQL", "password", "") & ";" &
                "SslMode=none;CharSet=utf8mb4")
            loConnection.Open()
            moConnection = loConnection
            If CheckDatabase Then
                ' CodeBase gives the location of this library, so the schema file is looked up
                ' beside the DLL rather than in the configuration folder. The whole file runs as a
                ' single command.
                Dim lsDir As String = Path.GetDirectoryName(New Uri(Assembly.GetExecutingAssembly.CodeBase).LocalPath)
                Command(File.ReadAllText(Path.Combine(lsDir, SCHEMAFILENAME))).ExecuteNonQuery()
            End If
            RaiseEvent LogEvent("StartSQL", "Verbonden met " & lsServer, RUBRIEK)
            Return True
        Catch ex As Exception
            moConnection = Nothing
            RaiseError("StartSQL", ex.Message)
            Return False
        End Try
    End Function

    Public Sub stopSQL()
        ' Does nothing when no session is open. After closing, every other call returns early
        ' until StartSQL runs again.
        If moConnection Is Nothing Then Exit Sub
        moConnection.Close()
        moConnection = Nothing
        RaiseEvent LogEvent("stopSQL", "Verbinding gesloten", RUBRIEK)
    End Sub

#End Region

#Region "Projectenlijst"

    Private Shared ReadOnly ListColumns() As String = {"ProjectCode", "Type", "Status", "Inspecteur", "Opdrachtgever", "Locatie", "Plaatsnaam", "InvPlan", "InvPlanCode", "Complex", "Pre2017", "Archief", "ArchiefFolder", "AsbFile", "AsbFileLocation", "LAVSZaaknummer", "LAVSProjectcode", "NEN2991"}

    ''' <summary>
    ''' Adds the project to the list, or updates its row when the project code is there already
    ''' (the program calls this after every save).
    ''' </summary>
    Public Sub SaveNewProjecttoCloud(ByVal Project As VelsaviaProjectenDBProjectList)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("SaveNewProjecttoCloud", "Projectenlijst bijwerken: " & Project.ProjectCode)
            With Project
                ' Builds, for example, INSERT INTO inventarisaties (ProjectCode, Type, ...) VALUES
                ' (@p0, @p1, ...) ON DUPLICATE KEY UPDATE Type=VALUES(Type), .... On a duplicate
                ' key, every column except ProjectCode is overwritten, Archief included.
                Command("INSERT INTO inventarisaties (" & String.Join(", ", ListColumns) & ") VALUES (" &
                        String.Join(", ", ListColumns.Select(Function(c, i) "@p" & i)) & ") ON DUPLICATE KEY UPDATE " &
                        String.Join(", ", ListColumns.Skip(1).Select(Function(c) c & "=VALUES(" & c & ")")),
                        .ProjectCode, .Type, .Status, .Inspecteur, .Opdrachtgever, .Locatie, .Plaatsnaam, .InvPlan, .InvPlanCode, .Complex,
                        .Pre2017, .Archief, .ArchiefFolder, .APRFile, .APRFileLocation, .LAVSZaaknummer, .LAVSProjectcode, .NEN2991).ExecuteNonQuery()
            End With
        Catch ex As Exception
            RaiseError("SaveNewProjecttoCloud", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with the projects whose Archief is lsArchief ("0" active, "1" archived), with
    ''' the columns of the local project database, and selects lsLastSelected (else Projnaam).
    ''' </summary>
    Public Sub LoadCloudItems(ByVal lsLastSelected As String, ByVal lsDatagrid As DataGridView, ByVal lsArchief As String, ByVal Projnaam As String, Optional ByVal lsFase As String = "")
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("LoadCloudItems", "Projecten laden")
            Dim loTable As New DataTable
            Using loAdapter As New MySqlDataAdapter(Command("SELECT * FROM inventarisaties WHERE Archief=@p0 ORDER BY ProjectCode", lsArchief))
                loAdapter.Fill(loTable)
            End Using
            lsDatagrid.AllowUserToAddRows = False
            lsDatagrid.AllowUserToDeleteRows = False
            ' Every column of inventarisaties becomes a grid column, so a column added to the
            ' table appears without a change here; only ID is hidden.
            lsDatagrid.DataSource = loTable
            If lsDatagrid.Columns.Contains("ID") Then lsDatagrid.Columns("ID").Visible = False
            ' An empty or Nothing lsLastSelected falls back to Projnaam. When no row has that
            ' code, the current cell is left where the grid put it.
            Dim lsSelect As String = If(String.IsNullOrEmpty(lsLastSelected), Projnaam, lsLastSelected)
            For Each loRow As DataGridViewRow In lsDatagrid.Rows
                If CStr(loRow.Cells("ProjectCode").Value) = lsSelect Then
                    lsDatagrid.CurrentCell = loRow.Cells("ProjectCode")
                    Exit For
                End If
            Next
            RaiseEvent LogEvent("LoadCloudItems", loTable.Rows.Count & " projecten (Archief=" & lsArchief & ")", RUBRIEK)
        Catch ex As Exception
            RaiseError("LoadCloudItems", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only Archief of the list row; the stored versions of the project are untouched. With
    ''' Archive "1", the project leaves the list that LoadCloudItems shows for "0".
    ''' </summary>
    Public Sub ArchiveProject(ByVal ProjectCode As String, ByVal Archive As String)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("ArchiveProject", ProjectCode)
            Command("UPDATE inventarisaties SET Archief=@p0 WHERE ProjectCode=@p1", Archive, ProjectCode).ExecuteNonQuery()
        Catch ex As Exception
            RaiseError("ArchiveProject", ex.Message)
        End Try
    End Sub

#End Region

#Region "Project opslaan"

    ''' <summary>
    ''' Stores a new version of the project with everything outside the complex, the sublocations
    ''' and the sources matrix (those follow with the calls below). Returns the id of the version.
    ''' </summary>
    Public Function saveProjectInfo(ByVal Projectstructure As APRDataStructure_TOTAL) As Integer
        ' Without a session nothing is stored and 0 is returned, the same value that signals a
        ' failure below.
        If moConnection Is Nothing Then Return 0
        Try
            With Projectstructure
                Progress("saveProjectInfo", "Project opslaan: " & .lsProject.ProjectCode)
                ' Version is computed in the same statement as the highest existing number for
                ' this ProjectCode plus one. If versions 1 and 2 exist, the new one is 3; a first
                ' save gives IFNULL(NULL, 0) + 1 = 1. Older versions stay in the table.
                Dim loCommand As MySqlCommand = Command("INSERT INTO project (ProjectCode, Version, SavedOn, ShortDescription) " &
                    "SELECT @p0, IFNULL(MAX(Version), 0) + 1, NOW(), @p1 FROM project WHERE ProjectCode=@p0", .lsProject.ProjectCode, .lsProject.ShortDescription)
                loCommand.ExecuteNonQuery()
                ' LastInsertedId is the new row's ProjectID. Every row below is stored under it,
                ' and the later save calls need it too.
                Dim liProject As Integer = CInt(loCommand.LastInsertedId)

                ' SaveRows returns the row ids in list order, so liIDs(i) is the id of
                ' lstAPRDataInventory(i), and that element's documents are stored under it. A
                ' Nothing list gives no ids and therefore no documents.
                Dim liIDs As List(Of Integer) = SaveRows(.lstAPRDataInventory, liProject, 0, "")
                For i As Integer = 0 To liIDs.Count - 1
                    SaveRows(.lstAPRDataInventory(i).DocumentsInfo, liProject, liIDs(i), "")
                Next
                ' Wrapping a single structure in a one-element array makes SaveRows write exactly
                ' one row, even when all its fields are Nothing.
                SaveRows({ .lsAPRDataDeskresearch}, liProject, 0, "")
                SaveRows(.lsAPRDataDeskResearchSources, liProject, 0, "")
                SaveRows(.lsAPRDataInterviews, liProject, 0, "")
                ' The LAVS row is written on its own first, because its id liIDs(0) is the
                ' ParentID of the messages. A one-element array guarantees that index exists.
                liIDs = SaveRows({ .lsAPRDataLAVS}, liProject, 0, "")
                SaveRows(.lsAPRDataLAVS.LAVSMessages, liProject, liIDs(0), "")
                SaveRows(.lsAPRDataAnswerExtraQuestions, liProject, 0, "")
                SaveRows({ .lsAPRDataOwner}, liProject, 0, "Owner")
                SaveRows({ .lsAPRDataClient}, liProject, 0, "Client")
                SaveRows({ .lsAPRDataLocationUsage}, liProject, 0, "")
                SaveRows({ .lsAPRDataOrder}, liProject, 0, "")
                SaveRows(.lsAPRDataPrevInventarisations, liProject, 0, "")
                SaveRows(.lsAPRDataExclusions, liProject, 0, "Exclusion")
                SaveRows(.lsAPRDataLimitations, liProject, 0, "Limitation")
                SaveRows(.lsAPRDataSuspectedMaterials, liProject, 0, "Suspected")
                SaveRows(.lsAPRDataNotesAndAppointments, liProject, 0, "")
                SaveRows(.lsAPRDataPhotoInfo, liProject, 0, "Photo")
                SaveRows(.lsAPRDataAnalysisOrders, liProject, 0, "")
                SaveRows(.lsMatrix, liProject, 0, "")
                ' Templates go through SaveSources so that their samples are stored as well.
                SaveSources(.SourceTemplates, liProject, 0, "Template")
                Return liProject
            End With
        Catch ex As Exception
            RaiseError("saveProjectInfo", ex.Message)
            ' On a failure, 0 is returned, but any rows inserted before the failure, the project
            ' row included, stay in the tables.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the id of the stored complex, which saveSubComplex takes.
    ''' </summary>
    Public Function saveComplex(ByVal Complex As APRDataStructure_Complex, ByVal ProjectID As Integer) As Integer
        If moConnection Is Nothing Then Return 0
        Try
            Progress("saveComplex", "Complex opslaan")
            ' The complex is a single row, so its id is element 0 of the ids that SaveRows
            ' returns.
            Return SaveRows({Complex}, ProjectID, 0, "")(0)
        Catch ex As Exception
            RaiseError("saveComplex", ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Stores the subcomplexes under the complex, and the addresses of the project.
    ''' </summary>
    Public Sub saveSubComplex(ByVal Projectstructure As APRDataStructure_TOTAL, ByVal ComplexID As Integer, ByVal ProjectID As Integer)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("saveSubComplex", "Subcomplexen en adressen opslaan")
            ' Subcomplexes are stored under ComplexID, the value saveComplex returned. Addresses
            ' are stored under ParentID 0 and linked to a subcomplex only through their
            ' IDSubComplex2 column.
            SaveRows(Projectstructure.lsAPRDataSubComplex, ProjectID, ComplexID, "")
            SaveRows(Projectstructure.lsAPRDataLocation, ProjectID, 0, "")
        Catch ex As Exception
            RaiseError("saveSubComplex", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the sublocations with their sources and the samples of those.
    ''' </summary>
    Public Sub saveSubLocation(ByVal Projectstructure As APRDataStructure_TOTAL, ByVal ProjectID As Integer)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("saveSubLocation", "Ruimten en bronnen opslaan")
            ' The ids come back in array order, so liIDs(i) is the row of lsAPRDataSubLocation(i),
            ' and that sublocation's sources are stored under it with Kind SubLocation.
            Dim liIDs As List(Of Integer) = SaveRows(Projectstructure.lsAPRDataSubLocation, ProjectID, 0, "")
            For i As Integer = 0 To liIDs.Count - 1
                SaveSources(Projectstructure.lsAPRDataSubLocation(i).Sources, ProjectID, liIDs(i), "SubLocation")
            Next
        Catch ex As Exception
            RaiseError("saveSubLocation", ex.Message)
        End Try
    End Sub

    Public Sub SaveSourcesMatrix(ByVal Projectstructure As APRDataStructure_TOTAL, ByVal ProjectID As Integer)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("SaveSourcesMatrix", "Bronnenmatrix opslaan")
            ' Matrix sources are stored with ParentID 0, so only their Kind separates them from
            ' the templates.
            SaveSources(Projectstructure.SourcesMatrix, ProjectID, 0, "Matrix")
        Catch ex As Exception
            RaiseError("SaveSourcesMatrix", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Used for templates, sublocation sources and the matrix alike. It stores the sources with the
    ''' given parent and kind, then stores the samples of each under that source's row id with an
    ''' empty Kind.
    ''' </summary>
    Private Sub SaveSources(ByVal Sources() As APRDataStructure_Source, ByVal ProjectID As Integer, ByVal ParentID As Integer, ByVal Kind As String)
        Dim liIDs As List(Of Integer) = SaveRows(Sources, ProjectID, ParentID, Kind)
        For i As Integer = 0 To liIDs.Count - 1
            SaveRows(Sources(i).Samples, ProjectID, liIDs(i), "")
        Next
    End Sub

#End Region

#Region "Project laden"

    ''' <summary>
    ''' Loads the newest version of the project. A project that was never saved gives an ErrorEvent
    ''' and an empty structure.
    ''' </summary>
    Public Function GetLastVersionProject(ByVal ProjectCode As String) As APRDataStructure_TOTAL
        Dim loProject As New APRDataStructure_TOTAL
        If moConnection Is Nothing Then Return loProject
        Try
            Progress("GetLastVersionProject", "Project laden: " & ProjectCode)
            Dim liProject As Integer = 0
            ' ORDER BY Version DESC LIMIT 1 returns the newest version's row, or no row at all.
            Using loReader As MySqlDataReader = Command("SELECT ProjectID, ShortDescription FROM project WHERE ProjectCode=@p0 ORDER BY Version DESC LIMIT 1", ProjectCode).ExecuteReader()
                If loReader.Read() Then
                    liProject = loReader.GetInt32(0)
                    loProject.lsProject.ProjectCode = ProjectCode
                    If Not loReader.IsDBNull(1) Then loProject.lsProject.ShortDescription = loReader.GetString(1)
                End If
            End Using
            ' liProject stays 0 when no row was read, and that counts as a project that was never
            ' saved. The returned structure then holds only default fields.
            If liProject = 0 Then
                RaiseError("GetLastVersionProject", "Project niet gevonden: " & ProjectCode)
                Return loProject
            End If

            ' Each LoadRows call that receives liIDs refills it, so the ids must be used before
            ' the next such call. Here that sequence is inventory, then LAVS, then complex, then
            ' sublocation.
            Dim liIDs As List(Of Integer) = Nothing
            Dim loInventory() As APRDataStructure_Inventory = LoadRows(Of APRDataStructure_Inventory)(liProject, 0, "", liIDs)
            For i As Integer = 0 To liIDs.Count - 1
                ' Documents are matched by position: liIDs(i) is the row id of loInventory(i),
                ' because LoadRows fills both in the same loop.
                loInventory(i).DocumentsInfo = LoadRows(Of AdditionalFilesInfo)(liProject, liIDs(i), "", Nothing)
            Next
            loProject.lstAPRDataInventory = New List(Of APRDataStructure_Inventory)(loInventory)
            loProject.lsAPRDataDeskresearch = LoadRows(Of APRDataStructure_Deskresearch)(liProject, 0, "", Nothing).FirstOrDefault
            loProject.lsAPRDataDeskResearchSources = LoadRows(Of APRDataStructure_DeskResearchSources)(liProject, 0, "", Nothing)
            loProject.lsAPRDataInterviews = LoadRows(Of APRDataStructure_Interviews)(liProject, 0, "", Nothing)
            loProject.lsAPRDataLAVS = LoadRows(Of APRDataStructure_LAVS)(liProject, 0, "", liIDs).FirstOrDefault
            ' FirstOrDefault gives 0 when there is no LAVS row, and the messages are then looked
            ' up under ParentID 0.
            loProject.lsAPRDataLAVS.LAVSMessages = LoadRows(Of APRDataStructure_LAVSMessages)(liProject, liIDs.FirstOrDefault, "", Nothing)
            loProject.lsAPRDataAnswerExtraQuestions = LoadRows(Of APRDataStructure_AnswerExtraQuestions)(liProject, 0, "", Nothing)
            loProject.lsAPRDataOwner = LoadRows(Of APRDataStructure_CompanyData)(liProject, 0, "Owner", Nothing).FirstOrDefault
            loProject.lsAPRDataClient = LoadRows(Of APRDataStructure_CompanyData)(liProject, 0, "Client", Nothing).FirstOrDefault
            loProject.lsAPRDataLocationUsage = LoadRows(Of APRDataStructure_LocationUsage)(liProject, 0, "", Nothing).FirstOrDefault
            loProject.lsAPRDataOrder = LoadRows(Of APRDataStructure_OrderInformation)(liProject, 0, "", Nothing).FirstOrDefault
            loProject.lsAPRDataPrevInventarisations = LoadRows(Of APRDataStructure_PreviousInventory)(liProject, 0, "", Nothing)
            loProject.lsAPRDataExclusions = LoadRows(Of APRDataStructure_LimitationExclusion)(liProject, 0, "Exclusion", Nothing)
            loProject.lsAPRDataLimitations = LoadRows(Of APRDataStructure_LimitationExclusion)(liProject, 0, "Limitation", Nothing)
            loProject.lsAPRDataSuspectedMaterials = LoadRows(Of APRDataStructure_LimitationExclusion)(liProject, 0, "Suspected", Nothing)
            loProject.lsAPRDataNotesAndAppointments = LoadRows(Of APRDataStructure_NotesAndAppointments)(liProject, 0, "", Nothing)
            loProject.lsAPRDataPhotoInfo = LoadRows(Of AdditionalFilesInfo)(liProject, 0, "Photo", Nothing)
            loProject.lsAPRDataAnalysisOrders = LoadRows(Of APRDataStructure_AnalysisOrders)(liProject, 0, "", Nothing)
            loProject.lsMatrix = LoadRows(Of APRDataStructure_Matrix)(liProject, 0, "", Nothing)
            loProject.SourceTemplates = LoadSources(liProject, 0, "Template")

            loProject.lsAPRDataComplex = LoadRows(Of APRDataStructure_Complex)(liProject, 0, "", liIDs).FirstOrDefault
            ' Subcomplexes are read under the complex row id, matching how saveSubComplex stored
            ' them.
            loProject.lsAPRDataSubComplex = LoadRows(Of APRDataStructure_SubComplex)(liProject, liIDs.FirstOrDefault, "", Nothing)
            loProject.lsAPRDataLocation = LoadRows(Of APRDataStructure_Location)(liProject, 0, "", Nothing)
            loProject.lsAPRDataSubLocation = LoadRows(Of APRDataStructure_SubLocation)(liProject, 0, "", liIDs)
            For i As Integer = 0 To liIDs.Count - 1
                loProject.lsAPRDataSubLocation(i).Sources = LoadSources(liProject, liIDs(i), "SubLocation")
            Next
            loProject.SourcesMatrix = LoadSources(liProject, 0, "Matrix")
        Catch ex As Exception
            ' A failure partway through returns what was loaded so far; fields not yet reached
            ' keep their defaults.
            RaiseError("GetLastVersionProject", ex.Message)
        End Try
        Return loProject
    End Function

    ''' <summary>
    ''' Mirrors SaveSources: loads the sources of one parent and kind, then the samples of each
    ''' source by its row id.
    ''' </summary>
    Private Function LoadSources(ByVal ProjectID As Integer, ByVal ParentID As Integer, ByVal Kind As String) As APRDataStructure_Source()
        Dim liIDs As List(Of Integer) = Nothing
        Dim loSources() As APRDataStructure_Source = LoadRows(Of APRDataStructure_Source)(ProjectID, ParentID, Kind, liIDs)
        For i As Integer = 0 To liIDs.Count - 1
            loSources(i).Samples = LoadRows(Of APRDataStructure_Sample)(ProjectID, liIDs(i), "", Nothing)
        Next
        Return loSources
    End Function

#End Region

#Region "Bestanden"

    ''' <summary>
    ''' Brings the folder and its stored copy (FolderType, e.g. "Project") level, both ways: a file
    ''' that only one side has, or that is newer there, is copied to the other side.
    ''' </summary>
    Public Sub SyncFolder(ByVal ProjectCode As String, ByVal Folder As String, ByVal FolderType As String)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("SyncFolder", "Bestanden synchroniseren: " & Folder)
            ' CreateDirectory does nothing when the folder already exists, and it lets a first
            ' sync download into a new folder.
            Directory.CreateDirectory(Folder)
            ' The names are the local files plus the stored files of this FolderType. SyncFiles
            ' removes duplicates, so a file that exists on both sides is compared only once.
            SyncFiles(ProjectCode, Folder, FolderType, Directory.GetFiles(Folder).Select(Function(f) Path.GetFileName(f)).Concat(StoredFiles(ProjectCode, FolderType).Keys))
        Catch ex As Exception
            RaiseError("SyncFolder", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The same as SyncFolder for the photos of the project only: the file names in field 3 of the
    ''' photo records (1 to NrRecords) and those of the project's photo list.
    ''' </summary>
    Public Sub SyncProjectPhotos(ByVal ProjectCode As String, ByVal Folder As String, ByVal FolderType As String, ByVal Projectstructure As APRDataStructure_TOTAL, ByVal Records() As String, ByVal NrRecords As Integer)
        If moConnection Is Nothing Then Exit Sub
        Try
            Progress("SyncProjectPhotos", "Foto's synchroniseren")
            Dim lsNames As New List(Of String)
            ' Index 0 of Records is skipped, and the upper bound is capped at the last index, so a
            ' NrRecords larger than the array reads no further. A Nothing array gives no names.
            For i As Integer = 1 To Math.Min(NrRecords, If(Records Is Nothing, 0, Records.Length - 1))
                ' Appending an empty string turns a Nothing record into an empty one. Fields are
                ' split on |, so a|b|foto1.jpg gives foto1.jpg as field 3.
                Dim lsFields() As String = Split(Records(i) & "", "|")
                If lsFields.Length > 2 Then lsNames.Add(lsFields(2).Trim)
            Next
            If Projectstructure.lsAPRDataPhotoInfo IsNot Nothing Then lsNames.AddRange(Projectstructure.lsAPRDataPhotoInfo.Select(Function(p) p.Filename))
            Directory.CreateDirectory(Folder)
            ' A name that exists neither locally nor in storage leaves both times at MinValue, so
            ' SyncFiles skips it.
            SyncFiles(ProjectCode, Folder, FolderType, lsNames.Where(Function(n) Not String.IsNullOrEmpty(n)))
        Catch ex As Exception
            RaiseError("SyncProjectPhotos", ex.Message)
        End Try
    End Sub

    Private Sub SyncFiles(ByVal ProjectCode As String, ByVal Folder As String, ByVal FolderType As String, ByVal Names As IEnumerable(Of String))
        ' File paths are built as Folder & name, so a separator is added when it is missing:
        ' C:\Proj and foto1.jpg give C:\Proj\foto1.jpg.
        If Not (Folder.EndsWith("\") OrElse Folder.EndsWith("/")) Then Folder &= Path.DirectorySeparatorChar
        Dim loStored As Dictionary(Of String, DateTime) = StoredFiles(ProjectCode, FolderType)
        ' ToList fixes the list of distinct names before any file is written.
        For Each lsName As String In Names.Distinct.ToList
            Dim lsFile As String = Folder & lsName
            Dim ldLocal As DateTime = DateTime.MinValue
            ' Both times are whole UTC seconds, and a side that lacks the file counts as MinValue.
            ' Example: local 10:15:30 and stored 10:15:20 triggers an upload, while a file with no
            ' local copy is downloaded.
            If File.Exists(lsFile) Then ldLocal = Seconds(File.GetLastWriteTimeUtc(lsFile))
            Dim ldStored As DateTime = DateTime.MinValue
            loStored.TryGetValue(lsName, ldStored)
            ' Equal times copy nothing. That is why uploads store the truncated local time and
            ' downloads set the file's write time to the stored one: the next sync then sees equal
            ' times.
            If ldLocal > ldStored Then
                ' Upserts on the table's key for this file, replacing Modified and Content. The
                ' whole file is read into memory and sent as one parameter.
                Command("INSERT INTO projectfiles (ProjectCode, FolderType, FileName, Modified, Content) VALUES (@p0, @p1, @p2, @p3, @p4) " &
                        "ON DUPLICATE KEY UPDATE Modified=VALUES(Modified), Content=VALUES(Content)",
                        ProjectCode, FolderType, lsName, ldLocal, File.ReadAllBytes(lsFile)).ExecuteNonQuery()
                RaiseEvent LogEvent("SyncFolder", "Opgeslagen: " & lsName, RUBRIEK)
            ElseIf ldStored > ldLocal Then
                File.WriteAllBytes(lsFile, CType(Command("SELECT Content FROM projectfiles WHERE ProjectCode=@p0 AND FolderType=@p1 AND FileName=@p2",
                                                         ProjectCode, FolderType, lsName).ExecuteScalar(), Byte()))
                File.SetLastWriteTimeUtc(lsFile, ldStored)
                RaiseEvent LogEvent("SyncFolder", "Opgehaald: " & lsName, RUBRIEK)
            End If
        Next
    End Sub

    Private Function StoredFiles(ByVal ProjectCode As String, ByVal FolderType As String) As Dictionary(Of String, DateTime)
        Dim loFiles As New Dictionary(Of String, DateTime)
        Using loReader As MySqlDataReader = Command("SELECT FileName, Modified FROM projectfiles WHERE ProjectCode=@p0 AND FolderType=@p1", ProjectCode, FolderType).ExecuteReader()
            While loReader.Read()
                ' The time read from MySQL is marked as UTC to match the UTC write times it is
                ' compared with and written back to. If a name appears twice, the last row read
                ' wins.
                loFiles(loReader.GetString(0)) = DateTime.SpecifyKind(loReader.GetDateTime(1), DateTimeKind.Utc)
            End While
        End Using
        Return loFiles
    End Function

    Private Shared Function Seconds(ByVal Value As DateTime) As DateTime
        ' Drops the ticks below one second and marks the result as UTC, so 10:15:30.7 becomes
        ' 10:15:30.
        Return New DateTime(Value.Ticks - Value.Ticks Mod TimeSpan.TicksPerSecond, DateTimeKind.Utc)
    End Function

#End Region

#Region "Tabellen"

    ''' <summary>
    ''' The table of a structure type: its name without APRDataStructure_, in lower case.
    ''' </summary>
    Private Shared Function TableName(ByVal StructureType As Type) As String
        ' For example, APRDataStructure_LAVSMessages gives lavsmessages, and AdditionalFilesInfo,
        ' which has no prefix, gives additionalfilesinfo. Renaming a structure therefore changes
        ' the table it needs.
        Return StructureType.Name.Replace("APRDataStructure_", "").ToLower
    End Function

    ''' <summary>
    ''' The fields of a structure that are columns of its table (arrays go to tables of their own).
    ''' </summary>
    Private Shared Function ColumnFields(ByVal StructureType As Type) As FieldInfo()
        ' Only public instance fields of type String, Boolean or Integer count; arrays, lists,
        ' Object and nested structures are left out. APRDataStructure_LAVS, for example, yields 10
        ' columns and leaves LAVSMessages to its own table. Field names are used as column names,
        ' so renaming a field requires a matching column.
        Return StructureType.GetFields(BindingFlags.Public Or BindingFlags.Instance).Where(
            Function(f) f.FieldType Is GetType(String) OrElse f.FieldType Is GetType(Boolean) OrElse f.FieldType Is GetType(Integer)).ToArray
    End Function

    ''' <summary>
    ''' Inserts each item as a row, in order, and returns the ids of the rows.
    ''' </summary>
    Private Function SaveRows(Of T)(ByVal Items As IEnumerable(Of T), ByVal ProjectID As Integer, ByVal ParentID As Integer, ByVal Kind As String) As List(Of Integer)
        Dim liIDs As New List(Of Integer)
        If Items Is Nothing Then Return liIDs
        Dim loFields() As FieldInfo = ColumnFields(GetType(T))
        ' For APRDataStructure_OrderInformation this builds INSERT INTO orderinformation
        ' (ProjectID, ParentID, Kind, Position, `OrderDescription`, `OrderNumber`) VALUES (@p0,
        ' @p1, @p2, @p3, @p4, @p5). The field parameters start at @p4, and names and values come
        ' from the same field array, so their order always agrees.
        Dim lsSQL As String = "INSERT INTO " & TableName(GetType(T)) & " (ProjectID, ParentID, Kind, Position" &
            String.Concat(loFields.Select(Function(f) ", `" & f.Name & "`")) & ") VALUES (@p0, @p1, @p2, @p3" &
            String.Concat(loFields.Select(Function(f, i) ", @p" & (i + 4))) & ")"
        For Each loItem As T In Items
            ' Position is the number of rows already written in this call (0, 1, 2, ...), which
            ' LoadRows sorts on. It restarts with every call, so each parent's items keep their
            ' order only when they are saved in one call.
            Dim loValues As New List(Of Object) From {ProjectID, ParentID, Kind, liIDs.Count}
            ' A field holding Nothing is stored as NULL through Command.
            loValues.AddRange(loFields.Select(Function(f) f.GetValue(loItem)))
            Dim loCommand As MySqlCommand = Command(lsSQL, loValues.ToArray)
            loCommand.ExecuteNonQuery()
            ' LastInsertedId is the auto id of the row just inserted, so the returned ids line up
            ' with Items by index.
            liIDs.Add(CInt(loCommand.LastInsertedId))
        Next
        Return liIDs
    End Function

    ''' <summary>
    ''' Reads the rows of one parent and kind, in their stored order; IDs receives their ids.
    ''' </summary>
    Private Function LoadRows(Of T As Structure)(ByVal ProjectID As Integer, ByVal ParentID As Integer, ByVal Kind As String, ByRef IDs As List(Of Integer)) As T()
        Dim loRows As New List(Of T)
        IDs = New List(Of Integer)
        Dim loFields() As FieldInfo = ColumnFields(GetType(T))
        ' Rows are selected by ProjectID, ParentID and Kind together, exactly as they were saved,
        ' so an empty Kind matches only rows saved with an empty Kind.
        Using loReader As MySqlDataReader = Command("SELECT * FROM " & TableName(GetType(T)) & " WHERE ProjectID=@p0 AND ParentID=@p1 AND Kind=@p2 ORDER BY Position", ProjectID, ParentID, Kind).ExecuteReader()
            While loReader.Read()
                ' The new item is boxed as ValueType so that FieldInfo.SetValue changes that
                ' single box. SetValue on an unboxed structure variable would change a temporary
                ' copy, and every field would stay empty. DirectCast then unboxes the filled copy.
                Dim loItem As ValueType = New T
                For Each loField As FieldInfo In loFields
                    ' Each field is read by its name, so the table must have a column for every
                    ' field. A NULL column leaves the default: Nothing, False or 0.
                    Dim loValue As Object = loReader(loField.Name)
                    ' Convert.ChangeType converts the column value to the field type, for example
                    ' a numeric column into Boolean or Integer.
                    If Not IsDBNull(loValue) Then loField.SetValue(loItem, Convert.ChangeType(loValue, loField.FieldType))
                Next
                loRows.Add(DirectCast(loItem, T))
                ' RowID is the row's own id, which serves as the ParentID of its child rows.
                IDs.Add(CInt(loReader("RowID")))
            End While
        End Using
        Return loRows.ToArray
    End Function

    ''' <summary>
    ''' A command on the open connection; Values are its parameters @p0, @p1, ...
    ''' </summary>
    Private Function Command(ByVal SQL As String, ByVal ParamArray Values() As Object) As MySqlCommand
        Dim loCommand As New MySqlCommand(SQL, moConnection)
        For i As Integer = 0 To Values.Length - 1
            ' Nothing becomes DBNull.Value, so NULL is stored. Parameter i is named "@p" & i,
            ' matching the placeholders the callers write.
            loCommand.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
        Next
        Return loCommand
    End Function

    Private Sub Progress(ByVal Source As String, ByVal Message As String)
        If mbShowProgress Then RaiseEvent ProgresssEvent(Source, Message, RUBRIEK)
    End Sub

    Private Sub RaiseError(ByVal Source As String, ByVal Message As String)
        ' The log line puts FOUT: before the message, and ErrorEvent receives Source both as
        ' sender and as source.
        RaiseEvent LogEvent(Source, "FOUT: " & Message, RUBRIEK)
        RaiseEvent ErrorEvent(Source, Source, Message, RUBRIEK)
    End Sub

#End Region

End Class

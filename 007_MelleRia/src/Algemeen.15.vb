Imports RALVORIA.General

Partial Public Class Algemeen

#Region "Laboratorium ini (ConvertLaboratoryINI)"
    ' File names in DirConfig; the *Default names are the same files in DirConfigCentral.
    Public Const DefBestandsnaamProfielLaboratoryini As String = "ProfielLaboratorium.ini"
    Public Const DefBestandsnaamProfielLaboratoryiniDefault As String = "ProfielLaboratorium.ini"
    Public Const DefBestandsnaamLaboratoryini As String = "Laboratorium.ini"
    Public Const DefBestandsnaamLaboratoryiniDefault As String = "Laboratorium.ini"
    Public Const DefBestandsnaamGBTSDIILaboratoryini As String = "GB-TSD II Laboratorium.ini"
    Public Const DefBestandsnaamGBTSDIILaboratoryiniDefault As String = "GB-TSD II Laboratorium.ini"
    ' Sections of the GB-TSD II file; a program number is appended to the numbered ones.
    Public Const DefGBTSDIILaboratoryEXE As String = "EXE"
    Public Const DefGBTSDIILaboatoryPROGRAMMA90 As String = "PROGRAMMA90"
    Public Const DefGBTSDIILaboatoryPROGRAMMA50 As String = "PROGRAMMA50"
    Public Const DefGBTSDIILaboatoryPROGRAMMA56 As String = "PROGRAMMA56"
    Public Const DefGBTSDIILaboatoryPROGRAMMA66 As String = "PROGRAMMA66"
    Public Const DefGBTSDIIAantalProgs As String = "Programma"
    Public Const DefGBTSDIILaboratoryProgramma As String = "Programma"
    ' Section of ProfielLaboratorium.ini; the program number is appended.
    Public Const DefProfielLaboratoryiniProgramma As String = "Programma"
#End Region

#Region "Instellingen die het programma leest en zet"
    ''' <summary>
    ''' One status of a complex address or room/source: the menu text and its colour as "R,G,B".
    ''' </summary>
    Public Class ComplexStatus
        ''' <summary>
        ''' Kept as text; it isn't parsed or checked when read.
        ''' </summary>
        Public Name As String
        Public Color As String
    End Class

    Public CompanyName As String = ""
    Public CompanyGCSID As String = ""
    Public PostcodeNLAPIKey As String = ""
    Public PostcodeNLAPISecret As String = ""
    Public PostcodeNLAPIKeyDecrypted As String = ""
    Public PostcodeNLAPISecretDecrypted As String = ""
    Public DatadumpFile As String = ""
    Public BackColorSelectedPanel As Color = Color.LightSteelBlue
    Public VerplichtOokVeldenBasisBron As String = "0"
    Public LogoKisModus As String = "1"
    ''' <summary>
    ''' Stored in the ini file as "1" or "0"; see ReadIniAlgemeenComputer.
    ''' </summary>
    Public lbKisOpdrCPEmail As Boolean = False
    Public lbKisEignrCPEmail As Boolean = False
    Public lsSelectInspectorSourceOfList As String = "0"
    Public lsDefaultMeetmethodeHoeveelheid As String = ""
    Public ComplexBasisbronToewijzenBijEersteKlik As String = "0"
    Public ComplexBasisbronToewijzenBijEersteKlikOokFoto As String = "0"
    Public ComplexExtraVeldenBronOpAdresPagina As String = "0"
    Public StatusAdresComplexActive As String = "0"
    ''' <summary>
    ''' Filled in place by ReadComplexStatussen, with Clear followed by Add. Code holding this list
    ''' sees the new contents, and the field must never be set to Nothing.
    ''' </summary>
    Public StatusAdresComplex As New List(Of ComplexStatus)
    Public StatusRuimteBronComplexActive As String = "0"
    Public StatusRuimteBronComplex As New List(Of ComplexStatus)

    ' Storage locations (ConfigOpslaglocaties.ini, read by ReadIniOpslaglocaties).
    Public SaveLocationModus As String = "1"
    Public SaveLocationFile As String = ""
    Public SaveLocationMoveProjectFolders As String = "0"
    Public ArchiveerStandaardMap As String = ""
    Public ArchiveerAlternatieveLocatieModus As String = "1"
    ''' <summary>
    ''' Equals the length of each of the four arrays below. Index i of every array belongs to
    ''' section [Sjabloon(i+1)].
    ''' </summary>
    Public SaveLocationSjabloonNumber As Integer = 0
    Public SaveLocationSjabloonDescription() As String = {}
    Public SaveLocationSjabloonPath() As String = {}
    Public SaveLocationSjabloonPathArchive() As String = {}
    Public SaveLocationSjabloonDefault() As String = {}
    ''' <summary>
    ''' The refresh array holds one more element than this count, because of the empty entry at
    ''' index 0.
    ''' </summary>
    Public SaveLocationRefreshPathsNumber As Integer = 0
    Public SaveLocationRefreshPaths() As String = {}

    ''' <summary>
    ''' The family of the inventory font, or of the system font while none is set.
    ''' </summary>
    Public ReadOnly Property DefaultFontFamily As FontFamily
        Get
            If _defaultFont IsNot Nothing Then Return _defaultFont.FontFamily
            Return SystemFonts.DefaultFont.FontFamily
        End Get
    End Property

    Private ReadOnly Property MyComputerName As String
        Get
            ' Names the per-computer ini file: on a machine named PC01 ReadIniAlgemeenComputer
            ' opens IniPathPrefix & "PC01.ini".
            Return Environment.MachineName
        End Get
    End Property

    ''' <summary>
    ''' Reads the settings above from this computer's ini file, [Algemeen], where WriteIniAlgemeen
    ''' saves them. A missing key keeps the current value.
    ''' </summary>
    Private Sub ReadIniAlgemeenComputer()
        ' IniPathPrefix is joined to the name without adding a separator, so it must carry any
        ' trailing backslash itself.
        Dim ini As New iniFile(IniPathPrefix & MyComputerName & ".ini")
        ' Without the file nothing changes, and both status lists keep their entries as well.
        If Not System.IO.File.Exists(ini.FileName) Then Exit Sub
        ' Each read passes the current value as its default, which is how a missing key keeps it.
        CompanyName = ini.GetString("Algemeen", "CompanyName", CompanyName)
        CompanyGCSID = ini.GetString("Algemeen", "CompanyGCSID", CompanyGCSID)
        PostcodeNLAPIKey = ini.GetString("Algemeen", "PostcodeNLAPIKey", PostcodeNLAPIKey)
        PostcodeNLAPISecret = ini.GetString("Algemeen", "PostcodeNLAPISecret", PostcodeNLAPISecret)
        VerplichtOokVeldenBasisBron = ini.GetString("Algemeen", "VerplichtOokVeldenBasisBron", VerplichtOokVeldenBasisBron)
        LogoKisModus = ini.GetString("Algemeen", "LogoKisModus", LogoKisModus)
        ' The current flag becomes "1" or "0" as the default. Only a stored "1" gives True; "true"
        ' or "yes" gives False.
        lbKisOpdrCPEmail = ini.GetString("Algemeen", "lbKisOpdrCPEmail", If(lbKisOpdrCPEmail, "1", "0")) = "1"
        lbKisEignrCPEmail = ini.GetString("Algemeen", "lbKisEignrCPEmail", If(lbKisEignrCPEmail, "1", "0")) = "1"
        lsSelectInspectorSourceOfList = ini.GetString("Algemeen", "lsSelectInspectorSourceOfList", lsSelectInspectorSourceOfList)
        lsDefaultMeetmethodeHoeveelheid = ini.GetString("Algemeen", "lsDefaultMeetmethodeHoeveelheid", lsDefaultMeetmethodeHoeveelheid)
        ComplexBasisbronToewijzenBijEersteKlik = ini.GetString("Algemeen", "ComplexBasisbronToewijzenBijEersteKlik", ComplexBasisbronToewijzenBijEersteKlik)
        ComplexBasisbronToewijzenBijEersteKlikOokFoto = ini.GetString("Algemeen", "ComplexBasisbronToewijzenBijEersteKlikOokFoto", ComplexBasisbronToewijzenBijEersteKlikOokFoto)
        ComplexExtraVeldenBronOpAdresPagina = ini.GetString("Algemeen", "ComplexExtraVeldenBronOpAdresPagina", ComplexExtraVeldenBronOpAdresPagina)
        StatusAdresComplexActive = ini.GetString("Algemeen", "StatusAdresComplexActive", StatusAdresComplexActive)
        StatusRuimteBronComplexActive = ini.GetString("Algemeen", "StatusRuimteBronComplexActive", StatusRuimteBronComplexActive)
        ' Unlike the settings above, these two lists are rebuilt whenever the file exists, and so
        ' they end up empty when no keys are present.
        ReadComplexStatussen(ini, "StatusAdresComplex", StatusAdresComplex)
        ReadComplexStatussen(ini, "StatusRuimteBronComplex", StatusRuimteBronComplex)
    End Sub

    ''' <summary>
    ''' Keys Section1, Section2, ... hold "name;R,G,B"; the first missing key ends the list.
    ''' </summary>
    Private Sub ReadComplexStatussen(ByVal ini As iniFile, ByVal lsSection As String, ByVal loStatussen As List(Of ComplexStatus))
        ' Clearing first leaves only this file's entries; a missing section gives an empty list.
        loStatussen.Clear()
        Dim i As Integer = 1
        ' Key names repeat the section name: section "StatusAdresComplex" holds
        ' StatusAdresComplex1, StatusAdresComplex2 and so on.
        Dim lsValue As String = ini.GetString(lsSection, lsSection & i, "")
        ' The first missing or empty key ends the list. With keys 1 and 3 present but 2 absent,
        ' only entry 1 is read.
        Do While lsValue <> ""
            ' Fields 1 and 2 of the value fill Name and Color, in that order.
            loStatussen.Add(New ComplexStatus With {.Name = GetField(lsValue, 1), .Color = GetField(lsValue, 2)})
            i += 1
            lsValue = ini.GetString(lsSection, lsSection & i, "")
        Loop
    End Sub

    ''' <summary>
    ''' Reads the storage locations from ConfigOpslaglocaties.ini in DirConfigCentraal: [General],
    ''' templates in [Sjabloon1], [Sjabloon2], ... up to the first without a Description, and
    ''' [RefreshPaths] Path1, Path2, ... up to the first missing one.
    ''' </summary>
    Public Sub ReadIniOpslaglocaties()
        Dim ini As New iniFile(IniPathPrefix & "ConfigOpslaglocaties.ini")
        ' Without the file, every storage field keeps its current value, the arrays included.
        If Not System.IO.File.Exists(ini.FileName) Then Exit Sub
        SaveLocationModus = ini.GetString("General", "SaveLocationModus", SaveLocationModus)
        SaveLocationFile = ini.GetString("General", "SaveLocationFile", SaveLocationFile)
        SaveLocationMoveProjectFolders = ini.GetString("General", "SaveLocationMoveProjectFolders", SaveLocationMoveProjectFolders)
        ArchiveerStandaardMap = ini.GetString("General", "ArchiveerStandaardMap", ArchiveerStandaardMap)
        ArchiveerAlternatieveLocatieModus = ini.GetString("General", "ArchiveerAlternatieveLocatieModus", ArchiveerAlternatieveLocatieModus)

        ' Four parallel lists grow together, so one index always refers to one template across all
        ' of them.
        Dim lsDescription As New List(Of String), lsPath As New List(Of String), lsPathArchive As New List(Of String), lsDefault As New List(Of String)
        Do
            ' The section number follows the count: after n templates, [Sjabloon(n+1)] is tried
            ' next. With [Sjabloon1], [Sjabloon2] and [Sjabloon4], only two templates are read.
            Dim lsSection As String = "Sjabloon" & (lsDescription.Count + 1).ToString
            Dim lsValue As String = ini.GetString(lsSection, "Description", "")
            If lsValue = "" Then Exit Do
            lsDescription.Add(lsValue)
            ' Path and PathArchive default to "" and Default to "0", so a template with only a
            ' Description is still taken.
            lsPath.Add(ini.GetString(lsSection, "Path", ""))
            lsPathArchive.Add(ini.GetString(lsSection, "PathArchive", ""))
            lsDefault.Add(ini.GetString(lsSection, "Default", "0"))
        Loop
        ' The count and all four arrays are replaced together. A file without templates gives 0
        ' and empty arrays.
        SaveLocationSjabloonNumber = lsDescription.Count
        SaveLocationSjabloonDescription = lsDescription.ToArray
        SaveLocationSjabloonPath = lsPath.ToArray
        SaveLocationSjabloonPathArchive = lsPathArchive.ToArray
        SaveLocationSjabloonDefault = lsDefault.ToArray

        Dim lsRefresh As New List(Of String)
        Do
            ' Same numbering rule as the templates: the first missing or empty PathN ends the
            ' list.
            Dim lsValue As String = ini.GetString("RefreshPaths", "Path" & (lsRefresh.Count + 1).ToString, "")
            If lsValue = "" Then Exit Do
            lsRefresh.Add(lsValue)
        Loop
        ' Counted before the empty entry is inserted. Path1 and Path2 give a count of 2 and the
        ' array {"", Path1, Path2}.
        SaveLocationRefreshPathsNumber = lsRefresh.Count
        ' Hoofdmenu reads Path1..PathN at 1..N (its index 0 is the project folder).
        lsRefresh.Insert(0, "")
        SaveLocationRefreshPaths = lsRefresh.ToArray
    End Sub
#End Region

    ''' <summary>
    ''' The start and event log of the program: sent as LogToWebsiteDatabase sends it, unless the
    ''' log permission is other than "OK".
    ''' </summary>
    Public Sub LogToDBdirect(ByVal lsProduct As String, ByVal lsVersion As String, ByVal lsSerialNumber As String,
                             ByVal lsCompany As String, ByVal lsRALVORIABedrijfID As String, ByVal lsTitel As String,
                             ByVal lsRemarks As String, ByVal liLogType As Integer, ByVal liLogSeverity As Integer,
                             ByVal lsLogPermission As String)
        ' Exact, case-sensitive check: "ok", "" and Nothing all skip sending.
        If lsLogPermission <> "OK" Then Exit Sub
        LogToWebsiteDatabase(lsProduct, lsVersion, lsSerialNumber, lsCompany, lsRALVORIABedrijfID, lsTitel, lsRemarks, liLogType, liLogSeverity)
    End Sub

    Private Function IsIngevuld(ByVal lsWaarde As String) As Boolean
        ' Nothing, "" and text of only whitespace all give False.
        Return Not IsNothing(lsWaarde) AndAlso lsWaarde.Trim <> ""
    End Function

    ''' <summary>
    ''' Checks the database that ReplaceDatabaseFile has just filled: True when it opens.
    ''' </summary>
    Private Function DatabaseFileOpens(ByVal strDatabaseFullFilePad As String) As Boolean
        ' Opening the connection is the whole check; Using disposes it right away. Any error, from
        ' the provider to a damaged file, gives False, and the error itself is dropped.
        Try
            Using loConnection As New OleDb.OleDbConnection(DB_Connection_String & strDatabaseFullFilePad)
                loConnection.Open()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

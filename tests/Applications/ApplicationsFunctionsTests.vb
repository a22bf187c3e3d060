Imports System.IO
Imports Activation
Imports RALVORIA.Applications
Imports Xunit

Namespace Applications

    ''' <summary>
    ''' Each test gets a fresh instance from xUnit and Dispose runs after it, so every test works in
    ''' its own scratch folder and starts without files left by another test.
    ''' </summary>
    Public Class ApplicationsFunctionsTests
        Implements IDisposable

        ''' <summary>
        ''' The GUID in "N" format is 32 hex digits without hyphens, so repeated or parallel runs
        ''' never share a folder; this path carries no trailing separator, so callers add one or use
        ''' Path.Combine.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "applications_" & Guid.NewGuid.ToString("N"))

        ''' <summary>
        ''' The folder must exist before any test writes INI, XML or database files into it.
        ''' </summary>
        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        ''' <summary>
        ''' AppState is shared by every instance in the process, so the log path is emptied before
        ''' the folder it may point into is deleted; otherwise the next test's log lines would
        ''' target a removed folder.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            AppState.LogFilePath = ""
            ' The recursive delete removes everything the test wrote, including the generated
            ' Pm.xml and the database file.
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the activation codes: this library's and, for its data field reader,
        ' the general library's.
        Private Function Activated() As RALVORIA_Applications_Functions
            ' The constructor reports activation through this ByRef flag, so it needs no initial
            ' value here.
            Dim lbOK As Boolean
            ' The third argument is the folder handed to the library as its working folder;
            ' passing the scratch folder keeps its files out of shared locations.
            Dim lFunctions As New RALVORIA_Applications_Functions("LogicNPSFGV4d5ft6yu78io05454dfghrad", lbOK, msTemp)
            Assert.True(lbOK)
            ' The data field reader in AppState is activated separately and reports through the
            ' same flag, so lbOK is checked again after this call.
            AppState.DataFieldReader.SetActivationCode("ACTIVATION-CODE-PLACEHOLDER", lbOK)
            Assert.True(lbOK)
            Return lFunctions
        End Function

        ''' <summary>
        ''' Each call into a library built with the unaccepted key must refuse before it touches its
        ''' other arguments.
        ''' </summary>
        <Fact>
        Public Sub ProgramKeyLeavesLibraryNotActivated()
            ' The flag starts True, so the False that follows proves the constructor cleared it
            ' rather than leaving a default.
            Dim lbOK As Boolean = True
            Dim lFunctions As New RALVORIA_Applications_Functions("YOUR-APPLICATIONS-ACCESS-KEY", lbOK, msTemp)
            Assert.False(lbOK)
            ' Showing the splash screen is refused and returns False without needing a parent
            ' form.
            Assert.False(lFunctions.SplashScreenShow(msTemp, "Groep", "Naam", "", "", Nothing))
            ' The dataset, adapter and connection are all Nothing, which works only because the
            ' activation check returns NOTACTIVATED before any of them is used.
            Assert.Equal(RALVORIA_Applications_Functions.ConnectDatabase_ResultCode.NOTACTIVATED, lFunctions.ConnectDatabase("SELECT 1", Nothing, Nothing, Nothing, ""))
            ' An inactive library gives an empty string even though, when active, a missing INI
            ' file yields "OK" (see LogPermissionComesFromTheIniFile).
            Assert.Equal("", lFunctions.LogPermissionRead(Path.Combine(msTemp, "ConfigAlgemeen.ini")))
        End Sub

        ''' <summary>
        ''' Activation of this library does not make the licence valid; the licence helper must
        ''' still refuse.
        ''' </summary>
        <Fact>
        Public Sub LicenceCheckRefusesThroughLicenseHelper()
            Activated()
            ' A 200-character blank record gives ValidateLockedLicense room to write its status
            ' characters at fixed positions; position 2 is read below.
            Dim lsRecord As String = New String(" "c, 200)
            ' LoggingEnabled is shared, so it is switched on only around the call and switched off
            ' in Finally even when the validation throws.
            LicenseValidation.LicenseHelper.LoggingEnabled = True
            Try
                LicenseValidation.LicenseHelper.ValidateLockedLicense(lsRecord, msTemp, Nothing, "", "key", msTemp, "trialkey")
            Finally
                LicenseValidation.LicenseHelper.LoggingEnabled = False
            End Try
            ' Position 2 holds Chr(255) only for a valid licence; the stand-in's refusal marks it
            ' for deletion instead.
            Assert.NotEqual(Chr(255), Mid(lsRecord, 2, 1))
            ' The expected marker is the first character of string 14556 in the string table, so
            ' the test follows the table instead of a hard-coded character.
            Assert.Equal(Left(ConfigStrings.StringTable.GetString(14556), 1), Mid(lsRecord, 2, 1))
            ' The licence instance's own control status must also differ from LS_Valid, not only
            ' the record.
            Assert.NotEqual(LogicNPLicensing.LicenseStatus.LS_Valid, LicenseValidation.LicenseHelper.LicenseInstance.GetLicenseControl().Status)
        End Sub

        <Fact>
        Public Sub LogFileStartsTheLogAndTakesLines()
            Dim lFunctions = Activated()
            Dim lsLog As String = Path.Combine(msTemp, "app.log")
            ' A path whose folder does not exist is refused: the getter then returns an empty
            ' string.
            lFunctions.LogFile = Path.Combine(msTemp, "nofolder", "app.log")
            Assert.Equal("", lFunctions.LogFile)
            ' A path in an existing folder is kept and returned unchanged by the getter.
            lFunctions.LogFile = lsLog
            Assert.Equal(lsLog, lFunctions.LogFile)
            ' The line is written through AppState's data field reader, not through lFunctions,
            ' yet lands in the same file, so the log path set here is shared.
            AppState.DataFieldReader.ToLog("regel")
            Dim lsLines() As String = File.ReadAllLines(lsLog)
            ' Setting the path starts the file with a line ending in ";Log Started"; logged text
            ' is appended after a semicolon-separated prefix.
            Assert.EndsWith(";Log Started", lsLines(0))
            Assert.EndsWith("regel", lsLines(lsLines.Length - 1))
        End Sub

        <Fact>
        Public Sub SplashScreenShowsItsTextsAndCloses()
            Dim lFunctions = Activated()
            ' The description is passed as an empty string and the version as non-empty text,
            ' which decides which labels show.
            Assert.True(lFunctions.SplashScreenShow(msTemp, "Groep", "Naam", "", "Versie 1", Nothing, 0))
            Dim lForm = AppState.CurrentSplashForm
            ' The form is reached through AppState.CurrentSplashForm, where the show call stores
            ' it.
            Assert.True(lForm.Visible)
            Assert.Equal("Naam", lForm.GetProductNameLabel().Text)
            Assert.True(lForm.GetProgramVersionLabel().Visible)
            ' An empty description leaves its label hidden, while the non-empty version makes the
            ' version label visible.
            Assert.False(lForm.GetDescriptionLabel().Visible)
            lFunctions.SplashScreenSetProgress("Laden")
            Assert.Equal("Laden", lForm.GetProgressLabel().Text)
            ' SplashScreenHide is given a moment five seconds in the past; after the call the form
            ' is hidden and AppState no longer holds it.
            lFunctions.SplashScreenHide(Now.AddSeconds(-5))
            Assert.False(lForm.Visible)
            Assert.Null(AppState.CurrentSplashForm)
            ' The test still holds the form after AppState lets go of it, so it disposes the form
            ' itself.
            lForm.Dispose()
        End Sub

        <Fact>
        Public Sub BadgeSplashShowsProgressAndCloses()
            Dim lFunctions = Activated()
            ' The badge splash takes no texts, so its product name label stays hidden.
            Assert.True(lFunctions.SplashScreenBadgeShow())
            Dim lForm = AppState.CurrentBadgeSplash
            Assert.True(lForm.Visible)
            Assert.False(lForm.ProductNameLabel.Visible)
            lFunctions.SplashScreenBadgeSetProgress("Bezig")
            Assert.Equal("Bezig", lForm.ProgressLabel.Text)
            ' Setting a progress text both fills the progress label and makes it visible.
            Assert.True(lForm.ProgressLabel.Visible)
            lFunctions.SplashScreenBadgeHide(Now.AddSeconds(-5))
            Assert.False(lForm.Visible)
            ' Hiding clears AppState.CurrentBadgeSplash just as the plain splash clears its own
            ' reference.
            Assert.Null(AppState.CurrentBadgeSplash)
            lForm.Dispose()
        End Sub

        <Fact>
        Public Sub ReadConfigurationFillsSettingsLevelsAndUsers()
            Dim lFunctions = Activated()
            ' This class's scratch path has no trailing separator, so one is added before file
            ' names are appended.
            Dim lsConfig As String = msTemp & Path.DirectorySeparatorChar
            ' The ".org" files are the sources read here; Pm.xml is produced from Pm.xml.org
            ' during the read (checked at the end).
            File.WriteAllText(lsConfig & "Visual.xml.org", "<Visual />")
            ' Config.ini gives the company name and the SMTP host but no SSL key, so the SSL
            ' setting falls back to its default.
            File.WriteAllText(lsConfig & "Config.ini", "[Visual]" & vbCrLf & "CompanyName=Asbestbureau" & vbCrLf & "[EmailSettings]" & vbCrLf & "SMTP=localhost" & vbCrLf)
            ' Two function levels (only the first with a scoping), two users (the second pointing
            ' at level 9, which does not exist) and one inspection connection.
            File.WriteAllText(lsConfig & "Pm.xml.org", "<Pm>" &
                "<FunctionLevels><Name>Beheer</Name><ID>1</ID><Scoping>FB</Scoping></FunctionLevels>" &
                "<FunctionLevels><Name>Inspectie</Name><ID>2</ID></FunctionLevels>" &
                "<Users><Name>Jan</Name><Login>jan</Login><FunctionLevel_ID>1</FunctionLevel_ID></Users>" &
                "<Users><Name>Piet</Name><Login>piet</Login><FunctionLevel_ID>9</FunctionLevel_ID></Users>" &
                "<InspectionDefinitionConnections><Type>PreparationCSForm</Type><DefinitionFile>Weld</DefinitionFile></InspectionDefinitionConnections>" &
                "</Pm>")
            ' The configuration structures are filled through ByRef; the arrays start as Nothing
            ' and are allocated by the method.
            Dim lGeneral As RALVORIA_Applications_Functions.RALVORIA_General_Config
            Dim lPaths As RALVORIA_Applications_Functions.RALVORIA_Paths_Config
            Dim lLevels() As RALVORIA_Applications_Functions.RALVORIA_FunctionLevels_Data = Nothing
            Dim lUsers() As RALVORIA_Applications_Functions.RALVORIA_User_Data = Nothing
            Dim lConnections() As RALVORIA_Applications_Functions.RALVORIA_DataConnections_Data = Nothing
            Dim lEmail As RALVORIA_Applications_Functions.EmailSettings
            Dim lInspections() As RALVORIA_Applications_Functions.InspectionConnection = Nothing

            ' The last argument is empty here; with "PM" and no source files the same call reports
            ' an encryption error (ReadConfigurationWithoutOrgFileReportsIt).
            Dim lResult = lFunctions.ReadConfigConfigurationManager(msTemp, lGeneral, lPaths, lLevels, lUsers, lConnections, lEmail, lInspections, "")

            Assert.Equal(RALVORIA_Applications_Functions.ReadConfigConfigurationManager_ResultCode.OK, lResult.Result)
            Assert.Equal("Asbestbureau", lGeneral.CompanyName)
            Assert.Equal("localhost", lEmail.SMTP)
            ' The missing UseSSL key in Config.ini reads as "No".
            Assert.Equal("No", lEmail.UseSSL)
            Assert.Equal(2, lLevels.Length)
            Assert.Equal("FB", lLevels(0).Scoping)
            ' A level without a Scoping element gets "R".
            Assert.Equal("R", lLevels(1).Scoping)
            ' A user whose function level is unknown is left out.
            Assert.Single(lUsers)
            ' The remaining user takes the scoping of its level: level 1 carries "FB", so the user
            ' does too.
            Assert.Equal("FB", lUsers(0).Scoping)
            ' With no DataConnections elements the result is an empty array, not Nothing;
            ' Assert.Empty would throw on Nothing.
            Assert.Empty(lConnections)
            ' The Type element's text is mapped onto the InspectionConnection_Type member of the
            ' same name.
            Assert.Equal(RALVORIA_Applications_Functions.InspectionConnection_Type.PreparationCSForm, lInspections(0).Type)
            ' The decoded configuration is written next to its source as Pm.xml.
            Assert.True(File.Exists(lsConfig & "Pm.xml"))
        End Sub

        <Fact>
        Public Sub ReadConfigurationGivesUsersTheConnectionsListedForTheirLogin()
            Dim lFunctions = Activated()
            Dim lsConfig As String = msTemp & Path.DirectorySeparatorChar
            File.WriteAllText(lsConfig & "Visual.xml.org", "<Visual />")
            ' The user logs in as "Anna" while the production-order row names "anna", so logins
            ' are matched without regard to case.
            File.WriteAllText(lsConfig & "Pm.xml.org", "<Pm>" &
                "<FunctionLevels><Name>Beheer</Name><ID>1</ID></FunctionLevels>" &
                "<DataConnections><Name>Projecten</Name><IDDatabaseConnection>DB1</IDDatabaseConnection><TypeOfConnection>Access2007</TypeOfConnection><Query>SELECT * FROM Projecten</Query><UniqueIdColumn>Code</UniqueIdColumn></DataConnections>" &
                "<Users><Name>Anna</Name><Login>Anna</Login><FunctionLevel_ID>1</FunctionLevel_ID><IDDatabaseConnection>DB1</IDDatabaseConnection></Users>" &
                "<UsersProductionOrder><UserLogin>anna</UserLogin><IDDatabaseConnection>DB1</IDDatabaseConnection></UsersProductionOrder>" &
                "</Pm>")
            Dim lGeneral As RALVORIA_Applications_Functions.RALVORIA_General_Config
            Dim lPaths As RALVORIA_Applications_Functions.RALVORIA_Paths_Config
            Dim lLevels() As RALVORIA_Applications_Functions.RALVORIA_FunctionLevels_Data = Nothing
            Dim lUsers() As RALVORIA_Applications_Functions.RALVORIA_User_Data = Nothing
            Dim lConnections() As RALVORIA_Applications_Functions.RALVORIA_DataConnections_Data = Nothing
            Dim lEmail As RALVORIA_Applications_Functions.EmailSettings
            Dim lInspections() As RALVORIA_Applications_Functions.InspectionConnection = Nothing

            Dim lResult = lFunctions.ReadConfigConfigurationManager(msTemp, lGeneral, lPaths, lLevels, lUsers, lConnections, lEmail, lInspections, "")

            Assert.Equal(RALVORIA_Applications_Functions.ReadConfigConfigurationManager_ResultCode.OK, lResult.Result)
            Assert.Single(lConnections)
            Assert.Single(lUsers)
            ' DB1 appears both in the user element and in the login row, yet the array holds
            ' exactly one entry.
            Assert.Equal({"DB1"}, lUsers(0).IDDatabaseConnection)
        End Sub

        <Fact>
        Public Sub ReadConfigurationWithoutOrgFileReportsIt()
            Dim lFunctions = Activated()
            Dim lGeneral As RALVORIA_Applications_Functions.RALVORIA_General_Config
            Dim lPaths As RALVORIA_Applications_Functions.RALVORIA_Paths_Config
            Dim lEmail As RALVORIA_Applications_Functions.EmailSettings
            ' No source files exist in the folder, so the read stops with DeEnCryptionError; the
            ' array outputs are Nothing literals, which VB passes as temporaries, since only the
            ' result code is checked.
            Dim lResult = lFunctions.ReadConfigConfigurationManager(msTemp, lGeneral, lPaths, Nothing, Nothing, Nothing, lEmail, Nothing, "PM")
            Assert.Equal(RALVORIA_Applications_Functions.ReadConfigConfigurationManager_ResultCode.DeEnCryptionError, lResult.Result)
        End Sub

        <Fact>
        Public Sub ConnectDatabaseFillsTheQueryThroughTheOleDbStandIn()
            Dim lFunctions = Activated()
            Dim lsDatabase As String = Path.Combine(msTemp, "Projecten.accdb")
            ' The sqlite3 command-line tool must be on the PATH; it creates the database file with
            ' two rows before the library opens it.
            Dim lSqlite As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & lsDatabase & """ ""CREATE TABLE Projecten (Code TEXT, Naam TEXT); INSERT INTO Projecten VALUES ('P1', 'Dorpsweg'), ('P2', 'Kerkstraat');""") With {.UseShellExecute = False})
            ' The file must be complete before the connection opens it, so the test waits for
            ' sqlite3 to exit.
            lSqlite.WaitForExit()
            ' The connection is this library's OleDb class, the stand-in compiled into it.
            Dim lConnection As Object = Activator.CreateInstance(GetType(RALVORIA_Applications_Functions).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
            ' DbSetConnection prepares the connection object for the Access2007 type from the file
            ' path, with empty user, password and extra settings.
            lFunctions.DbSetConnection(RALVORIA_Applications_Functions.DataConnectionTypeOfConnection.Access2007, lsDatabase, "", "", "", lConnection)
            Dim lDataSet As DataSet = Nothing
            Dim lAdapter As Object = Nothing
            ' The dataset and adapter come back through ByRef; lConnection is typed Object, so its
            ' State is read by late binding below.
            Dim lResult = lFunctions.ConnectDatabase("SELECT Code, Naam FROM Projecten ORDER BY Code", lDataSet, lAdapter, lConnection, "")
            Assert.Equal(RALVORIA_Applications_Functions.ConnectDatabase_ResultCode.OK, lResult)
            Assert.Equal(2, lDataSet.Tables(0).Rows.Count)
            ' Rows(1) is the second row, which is P2 because the query orders by Code.
            Assert.Equal("Kerkstraat", lDataSet.Tables(0).Rows(1)("Naam"))
            ' The connection is closed again after the fill, so ConnectDatabase does not leave it
            ' open for the caller.
            Assert.Equal(ConnectionState.Closed, lConnection.State)
        End Sub

        <Fact>
        Public Sub CameraCheckFindsTheCamera()
            ' The result depends on what the machine reports, so this test passes only where a
            ' camera is present.
            Assert.True(Activated().IsCameraAvailable())
        End Sub

        <Fact>
        Public Sub LogPermissionComesFromTheIniFile()
            Dim lFunctions = Activated()
            Dim lsIni As String = Path.Combine(msTemp, "ConfigAlgemeen.ini")
            ' A missing INI file reads as "OK".
            Assert.Equal("OK", lFunctions.LogPermissionRead(lsIni))
            File.WriteAllText(lsIni, "[Logging]" & vbCrLf & "LogPermission=NO" & vbCrLf)
            ' Once the Logging section sets LogPermission, its value is returned as written.
            Assert.Equal("NO", lFunctions.LogPermissionRead(lsIni))
        End Sub

    End Class

End Namespace

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.VelsaviaProjectenDB.RALVORIA_VelsaviaProjectenDB_Functions
Imports Xunit

Namespace ProjectenDB

    ''' <summary>
    ''' Against the MariaDB server on localhost that .ci/mariadb.sh starts, with its database and user.
    ''' The calls follow 012 mod_VelsaviaProjectenDB.
    ''' </summary>
    Public Class ProjectenDBTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "projectendb_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        ''' <summary>
        ''' "T" plus ten hex characters of a new GUID makes an 11-character code unique to the test,
        ''' so rows left on the shared server by other tests or runs do not mix in.
        ''' </summary>
        Private ReadOnly msCode As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10)
        ''' <summary>
        ''' Every ErrorEvent is recorded as "source: message", and most tests end by asserting this
        ''' list is empty.
        ''' </summary>
        Private ReadOnly mErrors As New List(Of String)

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            ' The ini is copied so a test can edit its settings, as the unreachable-server test
            ' does with the port.
            File.Copy(Asbestos.AsbestosFunctionsTests.SampleConfig("VelsaviaProjectenDB.ini"), msTemp & "VelsaviaProjectenDB.ini")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation code.
        Private Function Started(ByVal CheckDatabase As Boolean) As RALVORIA_VelsaviaProjectenDB_Functions
            Dim lbOK As Boolean
            ' The constructor reports through lbOK whether activation succeeded, and takes msTemp
            ' as the folder holding its ini.
            Dim lDB As New RALVORIA_VelsaviaProjectenDB_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK, msTemp)
            Assert.True(lbOK)
            AddHandler lDB.ErrorEvent, Sub(sender, source, message, rubriek) mErrors.Add(source & ": " & message)
            ' The first argument is True in every call here. The second is True for saves and the
            ' list tests, and False when only reading back.
            lDB.StartSQL(True, CheckDatabase)
            Return lDB
        End Function

        ''' <summary>
        ''' Builds one project-list row. The ASB file name and location are derived from the code,
        ''' and Archief "0" keeps the row in the active list.
        ''' </summary>
        Private Function ListEntry(ByVal Code As String, ByVal Opdrachtgever As String) As VelsaviaProjectenDBProjectList
            Dim lpDef As New VelsaviaProjectenDBProjectList
            lpDef.ProjectCode = Code
            lpDef.Type = "A, Globaal"
            lpDef.Opdrachtgever = Opdrachtgever
            lpDef.APRFile = Code & ".ASB"
            lpDef.APRFileLocation = "P:\Projecten\" & Code & "\"
            lpDef.Archief = "0"
            Return lpDef
        End Function

        Private Function ProjectCodes(ByVal Grid As DataGridView) As List(Of String)
            ' Returns one string per grid row, in row order.
            Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProjectCode").Value)).ToList
        End Function

        ''' <summary>
        ''' Fills every part the load test checks, with one element in most collections, so a part
        ''' lost in the round trip shows up as a failed assertion.
        ''' </summary>
        Private Function Project(ByVal Description As String) As APRDataStructure_TOTAL
            Dim lp As New APRDataStructure_TOTAL
            lp.lsProject.ProjectCode = msCode
            lp.lsProject.ShortDescription = Description
            Dim lInventory As New APRDataStructure_Inventory
            lInventory.ReportStatus = "Definitief"
            lInventory.AdviceTypeBInventory = True
            lInventory.SMARTBijlageMode = 2
            lInventory.DocumentsInfo = {New AdditionalFilesInfo With {.Concerns = "SITUATION", .Filename = "situatie.pdf", .ShowInReport = True}}
            lp.lstAPRDataInventory = New List(Of APRDataStructure_Inventory) From {lInventory}
            lp.lsAPRDataClient.Name = "Gemeente Zwolle"
            lp.lsAPRDataOwner.Name = "Woonstichting"
            lp.lsAPRDataLAVS.CaseNumber = "Z-12"
            lp.lsAPRDataLAVS.LAVSMessages = {New APRDataStructure_LAVSMessages With {.Action = "Melding", .Status = "OK"}}
            lp.lsAPRDataExclusions = {New APRDataStructure_LimitationExclusion With {.Title = "Kruipruimte"}}
            lp.lsAPRDataLimitations = {New APRDataStructure_LimitationExclusion With {.Title = "Dak"}}
            lp.lsAPRDataPhotoInfo = {New AdditionalFilesInfo With {.OrgRecordNr = "10", .Filename = "foto1.jpg"}}
            lp.lsAPRDataComplex.IsComplex = "1"
            lp.lsAPRDataComplex.ComplexName = "De Hof"
            lp.lsAPRDataSubComplex = {New APRDataStructure_SubComplex With {.ID = "1", .Name = "Blok A", .Index = "1"}}
            ' Two locations are set, the first left at its defaults. The load test checks that
            ' both come back in this order, with the second still linked to subcomplex 1.
            lp.lsAPRDataLocation = {New APRDataStructure_Location, New APRDataStructure_Location With {.IDSubComplex2 = 1, .LocationAddress = "Hofstraat", .LocationTown = "Zwolle"}}
            Dim lSample As New APRDataStructure_Sample With {.SampleCode = "M1", .Type = "1", .ActiveMetering = True}
            Dim lSource As New APRDataStructure_Source With {.Name = "B1", .RiskClass = "4", .ContainingAsbestos = True, .Samples = {lSample}}
            ' The sublocation refers to template id 7 and holds one source, which holds one
            ' sample.
            lp.lsAPRDataSubLocation = {New APRDataStructure_SubLocation With {.Name = "Keuken", .SublocationTemplateID = 7, .Sources = {lSource}}}
            lp.SourcesMatrix = {New APRDataStructure_Source With {.Name = "B1", .LocationID = "L1"}}
            Return lp
        End Function

        ' As SaveASBToDB: the project, its complex, subcomplexes, sublocations and sources matrix.
        Private Sub Save(ByVal lp As APRDataStructure_TOTAL)
            Dim lDB = Started(True)
            ' saveProjectInfo returns the project id that every later call is keyed on.
            Dim iproject As Integer = lDB.saveProjectInfo(lp)
            ' The returned complex id is needed by saveSubComplex.
            Dim icomplex As Integer = lDB.saveComplex(lp.lsAPRDataComplex, iproject)
            lDB.saveSubComplex(lp, icomplex, iproject)
            lDB.saveSubLocation(lp, iproject)
            lDB.SaveSourcesMatrix(lp, iproject)
            ' Each Save opens and closes its own session, so two saves in a row use two separate
            ' connections.
            lDB.stopSQL()
        End Sub

        <Fact>
        Public Sub ProjectSavedIsLoadedBackWithItsFieldsNewestVersionFirst()
            ' Two saves under the same code, so GetLastVersionProject must return the second.
            Save(Project("eerste versie"))
            Save(Project("tweede versie"))

            Dim lDB = Started(False)
            Dim lp As APRDataStructure_TOTAL = lDB.GetLastVersionProject(msCode)
            lDB.stopSQL()

            Assert.Empty(mErrors)
            Assert.Equal("tweede versie", lp.lsProject.ShortDescription)
            Dim lInventory = Assert.Single(lp.lstAPRDataInventory)
            Assert.Equal("Definitief", lInventory.ReportStatus)
            Assert.True(lInventory.AdviceTypeBInventory)
            ' Never set in Project, so the default False comes back.
            Assert.False(lInventory.DestructiveWorkDone)
            Assert.Equal(2, lInventory.SMARTBijlageMode)
            Assert.Equal("situatie.pdf", Assert.Single(lInventory.DocumentsInfo).Filename)
            Assert.Equal("Gemeente Zwolle", lp.lsAPRDataClient.Name)
            Assert.Equal("Woonstichting", lp.lsAPRDataOwner.Name)
            Assert.Equal("Z-12", lp.lsAPRDataLAVS.CaseNumber)
            Assert.Equal("Melding", Assert.Single(lp.lsAPRDataLAVS.LAVSMessages).Action)
            Assert.Equal("Kruipruimte", Assert.Single(lp.lsAPRDataExclusions).Title)
            Assert.Equal("Dak", Assert.Single(lp.lsAPRDataLimitations).Title)
            ' A part never filled comes back as an empty collection, not Nothing.
            Assert.Empty(lp.lsAPRDataSuspectedMaterials)
            Assert.Equal("foto1.jpg", Assert.Single(lp.lsAPRDataPhotoInfo).Filename)
            Assert.Equal("De Hof", lp.lsAPRDataComplex.ComplexName)
            Assert.Equal("Blok A", Assert.Single(lp.lsAPRDataSubComplex).Name)
            Assert.Equal(2, lp.lsAPRDataLocation.Length)
            Assert.Equal(1, lp.lsAPRDataLocation(1).IDSubComplex2)
            Assert.Equal("Hofstraat", lp.lsAPRDataLocation(1).LocationAddress)
            Dim lSubLocation = Assert.Single(lp.lsAPRDataSubLocation)
            Assert.Equal(7, lSubLocation.SublocationTemplateID)
            Dim lSource = Assert.Single(lSubLocation.Sources)
            Assert.Equal("4", lSource.RiskClass)
            Assert.True(lSource.ContainingAsbestos)
            Assert.Equal("M1", Assert.Single(lSource.Samples).SampleCode)
            Assert.Equal("L1", Assert.Single(lp.SourcesMatrix).LocationID)
            Assert.Empty(lp.SourceTemplates)
        End Sub

        ' As SaveASBToDB builds the project and LoadASBFromDB fills the globals again; only the
        ' library's activation code is the test's.
        Private Function SavedAndLoaded() As APRDataStructure_TOTAL
            ' FillASBstructures builds the project from the TelneVio globals, so callers set those
            ' globals first.
            TelneVio.gsProjnaam = msCode
            TelneVio.gbComplex = False
            Dim liNr As Integer
            Dim lsRecords(0) As String
            Save(TelneVio.FillASBstructures(Nothing, liNr, lsRecords, "", "", Nothing))
            Dim lDB = Started(False)
            Dim lp As APRDataStructure_TOTAL = lDB.GetLastVersionProject(msCode)
            lDB.stopSQL()
            Assert.Empty(mErrors)
            Return lp
        End Function

        <Fact>
        Public Sub SampleKeepsItsPackingBarcodeAndPackingMaterial()
            Dim lbOK As Boolean
            TelneVio.gsRALVORIAGeneral = New RALVORIA.General.RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK)
            TelneVio.NFLDS = 2
            ' KEYFLD and FLDS are indexed from 1, with slot 0 unused: record 1 is the sublocation
            ' and record 2 the source.
            TelneVio.KEYFLD = {"", "1", "2"}
            ' Fields are counted from 1. B1 is field 1, the 35 empty fields fill 2 to 36, and 7
            ' sits in field 37, as it does in the later source test.
            TelneVio.FLDS = {"", "Keuken|", "B1|" & New String("|"c, 35) & "7|"}
            TelneVio.giNr14Records = 1
            ' "14|7|1|M1|" fills fields 1 to 4 and ten empty fields fill 5 to 14, so V-0042 is
            ' field 15 and Zak is field 16.
            TelneVio.gs14Records = {"", "14|7|1|M1|" & New String("|"c, 10) & "V-0042|Zak|0|"}
            TelneVio.giNr5Records = 0
            Dim lp As APRDataStructure_TOTAL = SavedAndLoaded()

            ' Reset to zero so that FillSubLocationsVariables rebuilds gs14Records from the loaded
            ' project, and the asserts read what the database gave back.
            TelneVio.giNr14Records = 0
            TelneVio.FillSubLocationsVariables(lp)
            Assert.Equal("V-0042", TelneVio.GetField(TelneVio.gs14Records(1), 15))
            Assert.Equal("Zak", TelneVio.GetField(TelneVio.gs14Records(1), 16))
        End Sub

        <Fact>
        Public Sub MatrixSourceKeepsItsShortCodeAndAreaToDemarcate()
            ' This time there is only a sources-matrix record: no sublocations and no samples.
            TelneVio.NFLDS = 0
            TelneVio.giNr14Records = 0
            TelneVio.giNr5Records = 1
            ' "5|A1|3|" fills fields 1 to 3 and 66 empty fields fill 4 to 69, putting K1 in field
            ' 70 and Noordgevel in field 71.
            TelneVio.gs5Records = {"", "5|A1|3|" & New String("|"c, 66) & "K1|Noordgevel|2|"}
            Dim lp As APRDataStructure_TOTAL = SavedAndLoaded()

            Assert.Equal("K1", Assert.Single(lp.SourcesMatrix).ShortCode)
            TelneVio.FillSourcesMatrixVariables(lp)
            Assert.Equal("K1", TelneVio.GetField(TelneVio.gs5Records(1), 70))
            Assert.Equal("Noordgevel", TelneVio.GetField(TelneVio.gs5Records(1), 71))
        End Sub

        ' Fixing 13, count 27, year 49, floor 58 and barcode 62, where FillBrongegevens reads them.
        <Fact>
        Public Sub SourceKeepsItsFixingCountYearFloorAndBarcode()
            TelneVio.NFLDS = 2
            TelneVio.KEYFLD = {"", "1", "2"}
            ' With B1 as field 1, ten empty fields put Goed at 12 and Geschroefd at 13. Ten more
            ' put 1, 12, m2 and 3 at 24 to 27, nine put 7 at 37, eleven put 1968 at 49, seven put
            ' Zolder at 58, and three put BR-0815 at 62.
            TelneVio.FLDS = {"", "Keuken|", "B1|" & New String("|"c, 10) & "Goed|Geschroefd|" & New String("|"c, 10) & "1|12|m2|3|" & New String("|"c, 9) & "7|" & New String("|"c, 11) & "1968|1|" & New String("|"c, 7) & "Zolder|" & New String("|"c, 3) & "BR-0815|1|"}
            TelneVio.giNr14Records = 0
            TelneVio.giNr5Records = 0
            Dim lp As APRDataStructure_TOTAL = SavedAndLoaded()

            TelneVio.FillSubLocationsVariables(lp)
            ' FLDS(2) has been rebuilt from the loaded project, not from the values set above.
            Dim lsBron As String = TelneVio.FLDS(2)
            Assert.Equal("Geschroefd", TelneVio.GetField(lsBron, 13))
            Assert.Equal("3", TelneVio.GetField(lsBron, 27))
            Assert.Equal("1968", TelneVio.GetField(lsBron, 49))
            Assert.Equal("Zolder", TelneVio.GetField(lsBron, 58))
            Assert.Equal("BR-0815", TelneVio.GetField(lsBron, 62))
        End Sub

        <Fact>
        Public Sub ProjectListIsLoadedForTheMainWindowOneRowPerProject()
            Dim lDB = Started(True)
            lDB.SaveNewProjecttoCloud(ListEntry(msCode, "Eerst"))
            lDB.SaveNewProjecttoCloud(ListEntry(msCode, "Daarna"))
            lDB.SaveNewProjecttoCloud(ListEntry(msCode & "B", "Ander"))
            Using lForm As New Form, lGrid As New DataGridView
                lForm.Controls.Add(lGrid)
                ' The code passed as the fourth argument decides which row becomes the current
                ' row.
                lDB.LoadCloudItems(msCode, lGrid, "0", msCode, "")
                lDB.stopSQL()

                Assert.Empty(mErrors)
                Dim lsCodes = ProjectCodes(lGrid)
                ' Two saves with the same code give a single row, and that row shows the later
                ' client.
                Assert.Equal(1, lsCodes.Where(Function(c) c = msCode).Count)
                Assert.Contains(msCode & "B", lsCodes)
                Dim lRow As DataGridViewRow = lGrid.CurrentRow
                Assert.Equal(msCode, lRow.Cells("ProjectCode").Value)
                Assert.Equal("Daarna", lRow.Cells("Opdrachtgever").Value)
                Assert.Equal(msCode & ".ASB", lRow.Cells("AsbFile").Value)
                Assert.Equal("P:\Projecten\" & msCode & "\", lRow.Cells("AsbFileLocation").Value)
                ' The ID column is loaded into the grid but kept hidden.
                Assert.False(lGrid.Columns("ID").Visible)
            End Using
        End Sub

        <Fact>
        Public Sub ArchivedProjectMovesToTheArchiveList()
            Dim lDB = Started(True)
            lDB.SaveNewProjecttoCloud(ListEntry(msCode, "Klant"))
            ' "1" marks the project as archived.
            lDB.ArchiveProject(msCode, "1")
            Using lForm As New Form, lActive As New DataGridView, lArchive As New DataGridView
                lForm.Controls.Add(lActive)
                lForm.Controls.Add(lArchive)
                ' 0 lists the active projects and 1 the archived ones.
                lDB.LoadCloudItems("", lActive, 0, "", "")
                lDB.LoadCloudItems("", lArchive, 1, "", "")
                lDB.stopSQL()

                Assert.Empty(mErrors)
                Assert.DoesNotContain(msCode, ProjectCodes(lActive))
                Assert.Contains(msCode, ProjectCodes(lArchive))
            End Using
        End Sub

        <Fact>
        Public Sub ProjectFolderIsStoredAndComesBackOnAnotherMachine()
            Dim lsFolder As String = msTemp & "werk" & Path.DirectorySeparatorChar
            Directory.CreateDirectory(lsFolder)
            File.WriteAllText(lsFolder & msCode & ".ASB", "1|Project")
            File.WriteAllBytes(lsFolder & "foto1.jpg", {1, 2, 3})
            Dim lDB = Started(True)
            ' Stores the folder's files on the server under the project code.
            lDB.SyncFolder(msCode, lsFolder, "Project")

            Dim lsOther As String = msTemp & "ander" & Path.DirectorySeparatorChar
            ' Fetches photos only, driven by the photo record in slot 1 (slot 0 unused) and the
            ' count 1. The ASB file is not fetched by this call, as the next asserts show.
            lDB.SyncProjectPhotos(msCode, lsOther, "Project", New APRDataStructure_TOTAL, {"", "10|1|foto1.jpg"}, 1)
            Assert.Equal({1, 2, 3}, File.ReadAllBytes(lsOther & "foto1.jpg"))
            Assert.False(File.Exists(lsOther & msCode & ".ASB"))
            ' SyncFolder on the second folder brings the ASB file back with its stored text.
            lDB.SyncFolder(msCode, lsOther, "Project")
            lDB.stopSQL()

            Assert.Empty(mErrors)
            Assert.Equal("1|Project", File.ReadAllText(lsOther & msCode & ".ASB"))
        End Sub

        <Fact>
        Public Sub UnreachableServerIsReportedAndTheCallsDoNothing()
            ' Port 0 lets the system pick a free port, and stopping the listener at once leaves
            ' that port with nothing listening.
            Dim lListener As New TcpListener(IPAddress.Loopback, 0)
            lListener.Start()
            Dim liPort As Integer = CType(lListener.LocalEndpoint, IPEndPoint).Port
            lListener.Stop()
            ' The sample ini holds "port=3306", which is replaced with the free port.
            File.WriteAllText(msTemp & "VelsaviaProjectenDB.ini", File.ReadAllText(msTemp & "VelsaviaProjectenDB.ini").Replace("port=3306", "port=" & liPort))

            Dim lbOK As Boolean
            Dim lDB As New RALVORIA_VelsaviaProjectenDB_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK, msTemp)
            AddHandler lDB.ErrorEvent, Sub(sender, source, message, rubriek) mErrors.Add(source & ": " & message)
            ' StartSQL returns False when it cannot connect.
            Assert.False(lDB.StartSQL(True, True))
            Using lGrid As New DataGridView
                ' Without a connection the call leaves the grid empty and raises no error of its
                ' own.
                lDB.LoadCloudItems("", lGrid, "0", "", "")
                Assert.Equal(0, lGrid.Rows.Count)
            End Using
            lDB.stopSQL()
            ' Exactly one error is recorded, and it comes from StartSQL.
            Assert.StartsWith("StartSQL: ", Assert.Single(mErrors))
        End Sub

        <Fact>
        Public Sub ProgramsOwnKeyDoesNotActivate()
            ' Starts as True, so False after the constructor shows that the constructor set it.
            Dim lbOK As Boolean = True
            Dim lDB As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", lbOK, msTemp)
            AddHandler lDB.ErrorEvent, Sub(sender, source, message, rubriek) mErrors.Add(source & ": " & message)
            Assert.False(lbOK)
            Assert.False(lDB.StartSQL(True, True))
            ' Without activation saveProjectInfo returns 0, and across all three calls only one
            ' error is raised.
            Assert.Equal(0, lDB.saveProjectInfo(Project("x")))
            Assert.Single(mErrors)
        End Sub

    End Class

End Namespace

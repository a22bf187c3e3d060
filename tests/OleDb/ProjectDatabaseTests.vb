Imports System.IO
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports RALVORIA.Asbestos
Imports RALVORIA.General
Imports TelneVio
Imports Xunit

Namespace OleDbTests

    ' The project index (VelsaviaProjecten.mdb) through the program's Database module, on the OleDb
    ' stand-in and the template database the build makes. Forms: run under xvfb-run.
    <Collection("TelneVio")>
    Public Class ProjectDatabaseTests
        Implements IDisposable

        ''' <summary>
        ''' The trailing slash lets subfolder names be appended directly, and the GUID gives each
        ''' test instance a fresh tree.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "oledb_" & Guid.NewGuid.ToString("N")) & "/"

        Public Sub New()
            ' These folders become gsDirConfig, gsDirDatabase and gsDirProject in Opstarten.
            For Each lsMap As String In {"config/", "database/", "projecten/"}
                Directory.CreateDirectory(msTemp & lsMap)
            Next
            ' The template comes from the test output folder. Tests that start with no project
            ' index rely on the first list building one from it.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VelsaviaProjectenSjabloon.mdb"), msTemp & "config/VelsaviaProjectenSjabloon.mdb")
            ' Two investigation plans are defined. Plan 1's Overview, "NEN 2991", appears as
            ' InvPlan for new projects. Plan 2 carries Pre2017=1 and is the plan an old type A
            ' project is mapped to after the upgrade.
            File.WriteAllText(msTemp & "config/OnderzoeksOpzet.ini", "[General]" & vbCrLf & "NumberOfPlans=2" & vbCrLf &
                              "[Plan1]" & vbCrLf & "UniqueID=NEN2991-2015" & vbCrLf & "Type=NEN2991" & vbCrLf & "Description=Inventarisatie NEN 2991" & vbCrLf & "Overview=NEN 2991" & vbCrLf &
                              "[Plan2]" & vbCrLf & "UniqueID=PRE2017TYPEA" & vbCrLf & "Type=PRE2017TYPEA" & vbCrLf & "Description=Type A" & vbCrLf & "Overview=Type A (voor 2017)" & vbCrLf & "Pre2017=1" & vbCrLf)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ' A failing job shows a message box and dbOpenConnection retries a failed open forever: the
        ' job runs on its own thread, and a job that does not return fails the test.
        Private Shared Sub Binnen(ByVal loJob As Action)
            ' Set on the worker thread and read only after Join has returned, which orders the
            ' write before the read.
            Dim loFout As Exception = Nothing
            Dim loThread As New Thread(Sub()
                                           Try
                                               loJob()
                                           Catch ex As Exception
                                               loFout = ex
                                           End Try
                                       End Sub) With {.IsBackground = True}
            ' STA, because the job creates and shows Windows Forms controls and message boxes,
            ' which need a single-threaded apartment.
            loThread.SetApartmentState(ApartmentState.STA)
            loThread.Start()
            ' Waits at most 60 seconds, then fails with this message.
            Assert.True(loThread.Join(60000), "The database job did not return.")
            ' Rethrows the job's exception on the test thread with its original stack trace, so
            ' assertion failures inside the job fail the test.
            If loFout IsNot Nothing Then ExceptionDispatchInfo.Capture(loFout).Throw()
        End Sub

        ' The globals as start-up sets them (its connection closed, as at a new start): defaults,
        ' folders, the libraries (behind their activation), the investigation plans, the
        ' connection; then the project being saved.
        Private Function Opstarten() As String
            ' oConnection is shared between tests; closing it first puts each test back at a fresh
            ' start.
            oConnection.Close()
            gsFlagEindcontrole = False
            StelDefaultsIn()
            gsDirConfig = msTemp & "config/"
            gsDirConfigCentraal = msTemp & "config/"
            gsDirDatabase = msTemp & "database/"
            gsDirProject = msTemp & "projecten/"
            gsRALVORIAGeneral = New RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", False)
            gsRALVORIAAsbestos = New RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", False, gsDirConfigCentraal, gsDirConfig)
            ' Fills giNrInvestigationPlans and gsInvestigationPlan from OnderzoeksOpzet.ini, and
            ' fails the test if the plans cannot be read.
            Assert.True(gsRALVORIAAsbestos.ReadInvestigationPlans(giNrInvestigationPlans, gsInvestigationPlan))
            dbSetConnection(gsDirDatabase & gsProjectDatabase)

            gsProjnaam = "P2024-031"
            ' TYPESINV "201" is listed as Type "A, Globaal" in the project list.
            TYPESINV = "201"
            gsProjectFase = "Inventarisatie"
            gsOpdrachtgeverNaam = "Woonstichting Oost"
            gbComplex = False
            ' Street, number and letter are joined into Locatie with no space between number and
            ' letter ("12" and "a" give "12a"). The empty addition adds nothing.
            gsLocationStreet = "Kerkstraat" : gsLocationNumber = "12" : gsLocationNumberLetter = "a" : gsLocationNumberAddition = ""
            POSTCODE = "3511 AB" : WOONPLAATS = "Utrecht"
            INSPECTEUR = "J. Jansen"
            ' With plan 1 selected, InvPlan shows plan 1's Overview from the ini.
            giInvestigationPlanSelected = 1
            gsDirProjectAktueel = gsDirProject
            ' The case number is stored in upper case, so "z-77" reads back as "Z-77".
            gsLAVSZaaknummer = "z-77" : gsLAVSProjectcode = "" : gsProjectNEN2991 = "1"
            Return gsDirDatabase & gsProjectDatabase
        End Function

        ' The project list as Hoofdmenu loads it; the row of gsProjnaam is the one selected.
        Private Shared Function Lijst(ByVal lsDb As String, ByVal loForm As Form) As DataGridView
            Dim loGrid As DataGridView = CType(loForm.Controls(0), DataGridView)
            ' LoadDbItems also selects the row whose code is gsProjnaam, which callers read
            ' through SelectedRows(0).
            LoadDbItems(lsDb, gsProjnaam, loGrid, "0", "")
            Return loGrid
        End Function

        Private Shared Function Formulier() As Form
            Dim loForm As New Form
            loForm.Controls.Add(New DataGridView)
            ' The form is shown before any load, so the grid exists on screen when it is filled
            ' and its selection is read.
            loForm.Show()
            Return loForm
        End Function

        <Fact>
        Public Sub ProjectAddedFoundChangedDeleted()
            Binnen(Sub()
                       Dim lsDb As String = Opstarten()
                       Using loForm As Form = Formulier()
                           ' The first list makes the project index from the template.
                           Assert.Equal(0, Lijst(lsDb, loForm).RowCount)

                           ' AddRecordToProjectDatabase returns 0 on success.
                           Assert.Equal(0, AddRecordToProjectDatabase(lsDb))
                           ' In CHECK mode the call returns 1 while the project exists, and 0 once
                           ' it has been deleted.
                           Assert.Equal(1, ChangeRecordOfProjectDatabase(lsDb, "0", "CHECK"))
                           Dim loRij As DataGridViewRow = Lijst(lsDb, loForm).SelectedRows(0)
                           Assert.Equal("P2024-031", loRij.Cells("ProjectCode").Value)
                           Assert.Equal("A, Globaal", loRij.Cells("Type").Value)
                           Assert.Equal("Kerkstraat 12a", loRij.Cells("Locatie").Value)
                           Assert.Equal("NEN 2991", loRij.Cells("InvPlan").Value)
                           Assert.Equal("Z-77", loRij.Cells("LAVSZaaknummer").Value)

                           gsProjectFase = "Afgerond"
                           gsOpdrachtgeverNaam = "Gemeente Zeist"
                           ' With mode "" the changed globals are written to the existing row,
                           ' which the next list shows.
                           Assert.Equal(0, ChangeRecordOfProjectDatabase(lsDb, "0", ""))
                           loRij = Lijst(lsDb, loForm).SelectedRows(0)
                           Assert.Equal("Afgerond", loRij.Cells("Status").Value)
                           Assert.Equal("Gemeente Zeist", loRij.Cells("Opdrachtgever").Value)

                           ' After the delete the project no longer exists, as the CHECK call and
                           ' the empty list below confirm.
                           Assert.Equal(0, DeleteRecordOfProjectDatabase(lsDb, "1"))
                           Assert.Equal(0, ChangeRecordOfProjectDatabase(lsDb, "0", "CHECK"))
                           Assert.Equal(0, Lijst(lsDb, loForm).RowCount)
                       End Using
                   End Sub)
        End Sub

        ' A project index of before the newer columns, with a type A project, is upgraded by
        ' checkDatabase (with a backup) and then takes a new project.
        <Fact>
        Public Sub OldProjectIndexUpgradedThenUsed()
            Binnen(Sub()
                       Dim lsDb As String = Opstarten()
                       ' The template is copied in as the project index and then stripped back to
                       ' an older layout.
                       File.Copy(gsDirConfig & gsProjectDatabaseSjabloon, lsDb)
                       dbOpenConnection(lsDb)
                       ' Dropping these eight columns leaves only the columns an older index had,
                       ' so checkDatabase has something to add.
                       For Each lsKolom As String In {"VerzondenOp", "VerzondenAan", "LAVSZaaknummer", "InvPlan", "InvPlanCode", "Complex", "Pre2017", "ArchiefFolder"}
                           Dim loDrop As Common.DbCommand = oConnection.CreateCommand()
                           loDrop.CommandText = "ALTER TABLE Inventarisaties DROP COLUMN " & lsKolom
                           loDrop.ExecuteNonQuery()
                       Next
                       Dim loOud As Common.DbCommand = oConnection.CreateCommand()
                       ' OleDb parameters are positional: each ? takes the next added parameter,
                       ' so the values must be added in column order.
                       loOud.CommandText = "INSERT INTO Inventarisaties (ProjectCode, Type, Archief) VALUES (?, ?, ?)"
                       For Each lsWaarde As String In {"P2010-007", "A", "0"}
                           Dim loParameter As Common.DbParameter = loOud.CreateParameter()
                           loParameter.Value = lsWaarde
                           loOud.Parameters.Add(loParameter)
                       Next
                       loOud.ExecuteNonQuery()
                       oConnection.Close()

                       ' Field lengths are determined before checkDatabase works on the file.
                       BepaalLengteDatabaseVelden(lsDb)
                       checkDatabase(lsDb)
                       ' The upgrade leaves exactly one backup file beside the database.
                       Assert.Single(Directory.GetFiles(gsDirDatabase, "VelsaviaProjecten_*.mdb"))

                       Using loForm As Form = Formulier()
                           gsProjnaam = "P2010-007"
                           Dim loRij As DataGridViewRow = Lijst(lsDb, loForm).SelectedRows(0)
                           ' The old type A row gets Pre2017 "1" and plan code PRE2017TYPEA, and
                           ' that plan's Overview from the ini shows as InvPlan.
                           Assert.Equal("1", loRij.Cells("Pre2017").Value)
                           Assert.Equal("PRE2017TYPEA", loRij.Cells("InvPlanCode").Value)
                           Assert.Equal("Type A (voor 2017)", loRij.Cells("InvPlan").Value)

                           gsProjnaam = "P2024-031"
                           Assert.Equal(0, AddRecordToProjectDatabase(lsDb))
                           Dim loGrid As DataGridView = Lijst(lsDb, loForm)
                           ' Two rows: the upgraded old project and the one just added.
                           Assert.Equal(2, loGrid.RowCount)
                           Assert.Equal("Z-77", loGrid.SelectedRows(0).Cells("LAVSZaaknummer").Value)
                       End Using
                   End Sub)
        End Sub

        ' A complex written to its file (header field 57 "1") opens again as a complex.
        <Fact>
        Public Sub ComplexProjectFileIsReadBackAsComplex()
            Binnen(Sub()
                       Opstarten()
                       gbComplex = True
                       ' A 4-record holding the complex name and address fields, which must come
                       ' back unchanged.
                       gs4Records = "4|De Hof|Hofweg 1||Utrecht|"
                       gsASBFilenaam = gsDirProject & gsProjnaam & ".ASB"
                       SchrijfASB(gsASBFilenaam, "")
                       ' Unlocked so that the read below can open the file again.
                       LockAsbFile("UNLOCK", gsASBFilenaam)
                       ' Clears the globals, so everything the assertions see must come from the
                       ' file.
                       EmptyGlobalVariables(True)
                       Dim liStatus As Short
                       READASBASC(liStatus, gsASBFilenaam, False)
                       ' Status 0 means the file was read without error.
                       Assert.Equal(0, liStatus)
                       Assert.Equal("4|De Hof|Hofweg 1||Utrecht|", gs4Records)
                       Assert.True(gbComplex)
                   End Sub)
        End Sub

    End Class

End Namespace

' Keeps one shared OLE DB connection to an Access .mdb file and prepares that database before it
' is used. dbSetConnection sets the connection string. BepaalLengteDatabaseVelden reads column
' sizes from the table schema into the public length fields, keeping fixed defaults where a column
' or the file is absent. checkDatabase probes for optional columns and adds the missing ones with
' ALTER TABLE, and it backs up the file and converts old rows before adding the investigation-plan
' columns. Every database step locks oConnection, opens it through dbOpenConnection with the file
' path, and closes it before releasing the lock, while gsFlagEindcontrole decides whether each
' statement targets Inventarisaties or Eindcontroles.
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports System.Security.AccessControl

Partial Module Database

    ''' <summary>
    ''' Shared by every method here, both as the connection and as the SyncLock object, so only one
    ''' step at a time can open, use and close it.
    ''' </summary>
    Public oConnection As New OleDb.OleDbConnection
    ''' <summary>
    ''' Maximum text lengths of table columns, filled by BepaalLengteDatabaseVelden from the schema;
    ''' before that call they are 0, and after it each one holds at least its default.
    ''' </summary>
    Public giDatabaseLengthInspecteur As Integer
    Public giDatabaseLengthProjectCode As Integer
    Public giDatabaseLengthStatus As Integer
    Public giDatabaseLengthOpdrachtgever As Integer
    Public giDatabaseLengthLocatie As Integer
    Public giDatabaseLengthPlaatsnaam As Integer
    Public giDatabaseLengthType As Integer

    Private gsLastDateTimeStampTest As String
    Public giFreefileLockAsb As Integer

    Public giDatabaseLengthInvPlan As Integer

    ''' <summary>
    ''' Only stores the connection string for the Jet 4.0 provider with user Admin and does not open
    ''' the connection; the path is appended as is, so "C:\data\x.mdb" gives "...;User ID=Admin;Data
    ''' Source=C:\data\x.mdb".
    ''' </summary>
    Public Sub dbSetConnection(ByVal lsDBSource As String)
        ' Purpose:  Create the database connection object's SQL statement
        ' Accepts:  lsDBSource   string holding path/filename of .MDB file
        If gbMakeDataDump Then ToDump("dbSetConnection=" & lsDBSource)
        Dim bError As Boolean
        bError = False
        oConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & lsDBSource
    End Sub

    ''' <summary>
    ''' Resets every length to its default (50, except Type at 20 and InvPlan at 255) and then
    ''' overrides each one with the ColumnSize that the table schema reports for the matching
    ''' column.
    ''' </summary>
    Public Sub BepaalLengteDatabaseVelden(ByVal lsDbSource As String)
        If gbMakeDataDump Then ToDump("BepaalLengteDatabaseVelden=" & lsDbSource)
        giDatabaseLengthProjectCode = 50
        giDatabaseLengthStatus = 50
        giDatabaseLengthOpdrachtgever = 50
        giDatabaseLengthLocatie = 50
        giDatabaseLengthPlaatsnaam = 50
        giDatabaseLengthInspecteur = 50
        giDatabaseLengthType = 20
        giDatabaseLengthInvPlan = 255

        ' When the file is missing the defaults set above stay in place and no message is shown.
        If Not File.Exists(lsDbSource) Then Exit Sub

        Dim lsSqlString As String = "SELECT * FROM Inventarisaties"
        If gsFlagEindcontrole Then
            lsSqlString = "SELECT * FROM Eindcontroles"
        End If

        Dim oSchemaTable As DataTable
        Dim oDataReader As OleDbDataReader
        Dim oDataRow As DataRow

        Dim oCommand As New OleDbCommand(lsSqlString)

        ' Holding the lock for the whole open-read-close sequence keeps other callers from
        ' reopening or closing the shared connection in the middle of it.
        SyncLock oConnection

            dbOpenConnection(lsDbSource)

            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            Try
                ' The reader is used only for its schema table, and no rows are read. If the query
                ' cannot run, a message is shown and End stops the application, so callers never
                ' continue with the defaults after a failed query.
                oDataReader = oCommand.ExecuteReader(CommandBehavior.KeyInfo)
            Catch ex As Exception
                MsgBox(TEKST(20) & " (ERR100)", MsgBoxStyle.Information, gsSoftwareNaam)    ' Kan het databasebestand Velsavia.mdb niet vinden. Installatie opnieuw uitvoeren.
                End
            End Try
            oSchemaTable = oDataReader.GetSchemaTable()

            ' Column names are compared in lower case, so "InvPlan" and "INVPLAN" both match; a
            ' column the table lacks leaves its default, and a Jet TEXT(50) column reports a
            ' ColumnSize of 50.
            For Each oDataRow In oSchemaTable.Rows
                If oDataRow("ColumnName").ToString.ToLower = "inspecteur" Then
                    giDatabaseLengthInspecteur = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "projectcode" Then
                    giDatabaseLengthProjectCode = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "status" Then
                    giDatabaseLengthStatus = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "opdrachtgever" Then
                    giDatabaseLengthOpdrachtgever = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "locatie" Then
                    giDatabaseLengthLocatie = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "plaatsnaam" Then
                    giDatabaseLengthPlaatsnaam = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "type" Then
                    giDatabaseLengthType = CInt(oDataRow("ColumnSize").ToString)
                End If
                If oDataRow("ColumnName").ToString.ToLower = "invplan" Then
                    giDatabaseLengthInvPlan = CInt(oDataRow("ColumnSize").ToString)
                End If
            Next

            ' Closing inside the lock leaves the connection closed for the next step, which
            ' reopens it with its own path.
            oConnection.Close()
            oCommand.Dispose()
            oDataReader.Close()

        End SyncLock

        ' Restores the normal cursor and lets pending window messages run so the interface
        ' repaints.
        Cursor.Current = Cursors.Default
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs four independent probe-and-upgrade blocks in a fixed order: VerzondenOp/VerzondenAan,
    ''' LAVSZaaknummer, the investigation-plan group and ArchiefFolder. Each block selects its
    ''' columns, and an exception from that select is taken as the sign that they must be added.
    ''' Each block takes the lock and opens and closes the connection separately.
    ''' </summary>
    Public Sub checkDatabase(ByVal lsDbSource As String)
        ' Om te kijken of een veld bestaat in de database.
        ' Deze kan weer gebruikt worden om een veld toe te voegen aan de database.
        ' Deze optionele velden leiden namelijk allemaal naar problemen bij het overzetten van een verouderde database.
        ' Seq:  Er wordt altijd gekeken of dit veld is toegevoegd aan de database.
        ' Zie het voorbeeld code hierna die het veld LavsZaaknummer toevoegt aan de database.
        ' Probeer eerst het veld te openen in de database.
        ' Indien het veld niet bestaat via de Catch in de error reporting bij toevoegveld aanroepen veld toevoeg functie.
        ' Zie hierna dat opnieuw een sql statement wordt geschreven en een update probeert te maken door een aanroep van Fill.
        Opstarten.ToDump("checkDatabase lsDBSource=" & lsDbSource)

        ' Without the file nothing is probed or upgraded, and the cursor is left unchanged.
        If Not File.Exists(lsDbSource) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' The probe names only the columns being checked, so Fill throws when any one of them is
        ' absent from the table.
        Dim lsSqlString As String = "SELECT VerzondenOp,VerzondenAan FROM Inventarisaties"
        If gsFlagEindcontrole Then
            lsSqlString = "SELECT VerzondenOp,VerzondenAan FROM Eindcontroles"
        End If

        Dim liResult As Short
        Dim oCommand As New OleDbCommand(lsSqlString)

        Dim oDBDataSet As New DataSet()
        Dim oDataAdapter As New OleDbDataAdapter()
        Dim oCommandBuilder As OleDbCommandBuilder

        SyncLock oConnection

            dbOpenConnection(lsDbSource)

            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            oDataAdapter.SelectCommand = oCommand
            oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

            liResult = 0
            Try
                ' Any exception sets liResult, not only a missing column, and any such exception
                ' leads to the ALTER below.
                oDataAdapter.Fill(oDBDataSet)
            Catch ex As Exception
                liResult = 1
            End Try

            If liResult = 1 Then
                ' Both columns are added in one statement. If the ALTER fails, the empty Catch
                ' below leaves the table as it was and shows no message.
                lsSqlString = "ALTER TABLE Inventarisaties ADD VerzondenOp TEXT(20),VerzondenAan TEXT(255)"
                If gsFlagEindcontrole Then
                    lsSqlString = "ALTER TABLE Eindcontroles ADD VerzondenOp TEXT(20),VerzondenAan TEXT(255)"
                End If
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)
                Try
                    ' Fill is used here to execute a statement that returns no rows, so the
                    ' DataSet stays empty.
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                End Try
            End If
            'Dispose of object references.
            oDBDataSet.Dispose()
            oConnection.Close()
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End SyncLock

        ' Same pattern as the block above, this time for the single column LAVSZaaknummer as
        ' TEXT(50).
        lsSqlString = "SELECT LAVSZaaknummer FROM Inventarisaties"
        If gsFlagEindcontrole Then
            lsSqlString = "SELECT LAVSZaaknummer FROM Eindcontroles"
        End If

        oCommand = New OleDbCommand(lsSqlString)

        oDBDataSet = New DataSet()
        oDataAdapter = New OleDbDataAdapter()

        SyncLock oConnection

            dbOpenConnection(lsDbSource)

            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            oDataAdapter.SelectCommand = oCommand
            oCommandBuilder = New OleDbCommandBuilder(oDataAdapter)

            liResult = 0
            Try
                oDataAdapter.Fill(oDBDataSet)
            Catch ex As Exception
                liResult = 1
            End Try

            If liResult = 1 Then
                lsSqlString = "ALTER TABLE Inventarisaties ADD LAVSZaaknummer TEXT(50)"
                If gsFlagEindcontrole Then
                    lsSqlString = "ALTER TABLE Eindcontroles ADD LAVSZaaknummer TEXT(50)"
                End If
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)
                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                End Try
            End If
            'Dispose of object references.
            oDBDataSet.Dispose()
            oConnection.Close()
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End SyncLock

        ' Alle layouts moeten zo worden aangepast dat de velden en de velden toevoegen/updaten met de extra velden InvPlanCode, Complex, Pre2017.
        ' Echter in de case Then gedeelte moet eerst een dump worden gemaakt van de database.
        ' Huidige string opbouwen ivm upgraden eindcontrole danwel inventarisatie.
        lsSqlString = "SELECT InvPlan,Complex,Pre2017 FROM Inventarisaties"
        ' Only the Eindcontroles probe also names InvPlanCode, so on Inventarisaties a table that
        ' already has InvPlan, Complex and Pre2017 is not upgraded by this block.
        If gsFlagEindcontrole Then
            lsSqlString = "SELECT InvPlan,InvPlanCode,Complex,Pre2017 FROM Eindcontroles"
        End If

        oCommand = New OleDbCommand(lsSqlString)
        oDBDataSet = New DataSet()
        oDataAdapter = New OleDbDataAdapter()

        SyncLock oConnection

            dbOpenConnection(lsDbSource)

            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            oDataAdapter.SelectCommand = oCommand
            oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

            liResult = 0
            Try
                oDataAdapter.Fill(oDBDataSet)
            Catch ex As Exception
                liResult = 1
            End Try

            If liResult = 1 Then
                ' Eerst een reserve kopie van de database maken.
                Dim lsNewPath As String = lsDbSource.Substring(0, lsDbSource.Length - 4) & "_" & Format(Now, "yyyyMMddHHmmss").ToString & ".mdb"
                ' The backup name drops the last four characters of the source path and adds a
                ' timestamp, so Velsavia.mdb becomes Velsavia_yyyyMMddHHmmss.mdb in the same folder;
                ' an existing file of that name is overwritten.
                Try
                    ' The overwrite flag lets a second copy within the same second replace the
                    ' first. Copy errors are swallowed, and the existence check that follows
                    ' decides what happens next.
                    File.Copy(lsDbSource, lsNewPath, True)
                Catch ex As Exception

                End Try
                ' Without a backup on disk the splash screens are closed, a message is shown,
                ' ReleaseLicense is called and End stops the application before any ALTER runs, so
                ' the table is only changed once a copy exists.
                If File.Exists(lsNewPath) Then
                Else
                    CloseSplashScreens()
                    MsgBox(TEKST(3871), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Dim oLicense As New CryptoLicensingClass()
                    oLicense.ReleaseLicense()
                    End
                End If
                ' Legacy saves
                lsSqlString = "ALTER TABLE Inventarisaties ADD InvPlan TEXT(255),InvPlanCode TEXT(255),Complex TEXT(10),Pre2017 Text(1)"
                ' InvPlanCode is TEXT(255) in Inventarisaties but TEXT(100) in Eindcontroles,
                ' while the other three columns are the same in both.
                If gsFlagEindcontrole Then
                    lsSqlString = "ALTER TABLE Eindcontroles ADD InvPlan TEXT(255),InvPlanCode TEXT(100),Complex TEXT(10),Pre2017 Text(1)"
                End If

                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

                Try
                    ' Unlike the other blocks, a failure to add these columns stops the
                    ' application after the message and the license release.
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                    CloseSplashScreens()
                    MsgBox(TEKSTEN(3877), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Dim oLicense As New CryptoLicensingClass()
                    oLicense.ReleaseLicense()
                    End
                End Try

                ' The UPDATE has no WHERE clause, so every row present at upgrade time is marked
                ' Pre2017='1'; rows added later are not touched by this code.
                lsSqlString = "Update "
                If gsFlagEindcontrole Then
                    lsSqlString &= "Eindcontroles "
                Else
                    lsSqlString &= "Inventarisaties "
                End If
                lsSqlString &= "SET Pre2017='1'"
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                    ' Those analytic data's are legacy saved.
                End Try

                Dim sInvestigationPlanOverview As String
                ' Takes the first plan, from index 1 to giNrInvestigationPlans, whose Type equals
                ' PRE2017TYPEA in any case. If none matches, the variable stays Nothing, and the
                ' If(...) in the parameter below turns that into an empty string.
                For i As Integer = 1 To giNrInvestigationPlans
                    If gsInvestigationPlan(i).Type.ToLower = "PRE2017TYPEA".ToLower Then
                        sInvestigationPlanOverview = gsInvestigationPlan(i).Overview
                        Exit For
                    End If
                Next
                lsSqlString = "Update "
                If gsFlagEindcontrole Then
                    lsSqlString &= "Eindcontroles "
                Else
                    lsSqlString &= "Inventarisaties "
                End If
                ' Only the exact Type values 'A', 'A, 0' and 'A, Globaal' are tagged, so a row
                ' with any other spelling keeps an empty InvPlanCode.
                lsSqlString &= "SET InvPlanCode='PRE2017TYPEA' Where Type='A' or Type='A, 0' or Type='A, Globaal'"
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                    ' Those analytic data's are legacy saved.
                End Try

                lsSqlString = "Update "
                If gsFlagEindcontrole Then
                    lsSqlString &= "Eindcontroles "
                Else
                    lsSqlString &= "Inventarisaties "
                End If
                ' This must run after the code update above, because it selects rows by the
                ' InvPlanCode just written. OLE DB binds ? placeholders by position, so the name
                ' "@InvPlan" has no effect on which value is used.
                lsSqlString &= "SET InvPlan=? Where InvPlanCode='PRE2017TYPEA'"
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.Parameters.AddWithValue("@InvPlan", If(sInvestigationPlanOverview, ""))
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                    ' Those analytic data's are legacy saved.
                End Try

                ' Clearing the variable here keeps the TYPEA overview from being written to TYPEB
                ' rows when no PRE2017TYPEB plan exists.
                sInvestigationPlanOverview = ""
                For i As Integer = 1 To giNrInvestigationPlans
                    If gsInvestigationPlan(i).Type.ToLower = "PRE2017TYPEB".ToLower Then
                        sInvestigationPlanOverview = gsInvestigationPlan(i).Overview
                        Exit For
                    End If
                Next
                lsSqlString = "Update "
                If gsFlagEindcontrole Then
                    lsSqlString &= "Eindcontroles "
                Else
                    lsSqlString &= "Inventarisaties "
                End If
                ' Tags the B rows the same way as the A rows, using the exact values 'B', 'B, 0'
                ' and 'B, Globaal'.
                lsSqlString &= "SET InvPlanCode='PRE2017TYPEB' Where Type='B' or Type='B, 0' or Type='B, Globaal'"
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                    ' Those analytic data's are legacy saved.
                End Try

                lsSqlString = "Update "
                If gsFlagEindcontrole Then
                    lsSqlString &= "Eindcontroles "
                Else
                    lsSqlString &= "Inventarisaties "
                End If
                ' Fills InvPlan for the rows just tagged PRE2017TYPEB, and it depends on that
                ' update having run first.
                lsSqlString &= "SET InvPlan=? Where InvPlanCode='PRE2017TYPEB'"
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.Parameters.AddWithValue("@InvPlan", If(sInvestigationPlanOverview, ""))
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                    ' Those analytic data's are legacy saved.
                End Try

            End If
            'Dispose of object references.
            oDBDataSet.Dispose()
            oConnection.Close()
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End SyncLock

        ' The last block adds ArchiefFolder as MEMO, a type that holds text beyond the
        ' 255-character limit of a Jet TEXT column.
        lsSqlString = "SELECT ArchiefFolder FROM Inventarisaties"
        If gsFlagEindcontrole Then
            lsSqlString = "SELECT ArchiefFolder FROM Eindcontroles"
        End If

        oCommand = New OleDbCommand(lsSqlString)

        oDBDataSet = New DataSet()
        oDataAdapter = New OleDbDataAdapter()

        SyncLock oConnection

            dbOpenConnection(lsDbSource)

            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            oDataAdapter.SelectCommand = oCommand
            oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

            liResult = 0
            Try
                oDataAdapter.Fill(oDBDataSet)
            Catch ex As Exception
                liResult = 1
            End Try

            If liResult = 1 Then
                lsSqlString = "ALTER TABLE Inventarisaties ADD ArchiefFolder MEMO"
                If gsFlagEindcontrole Then
                    lsSqlString = "ALTER TABLE Eindcontroles ADD ArchiefFolder MEMO"
                End If
                oCommand = New OleDbCommand(lsSqlString)
                oCommand.CommandType = CommandType.Text
                oCommand.Connection = oConnection
                oDataAdapter.SelectCommand = oCommand
                oCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)
                Try
                    oDataAdapter.Fill(oDBDataSet)
                Catch ex As Exception
                End Try
            End If
            'Dispose of object references.
            oDBDataSet.Dispose()
            oConnection.Close()
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End SyncLock

        ' Restores the normal cursor that was set to the wait cursor at the start of this method.
        Cursor.Current = Cursors.Default
        Application.DoEvents()

    End Sub

End Module

' Fills a DataGridView with the project list (inventories, or end checks when gsFlagEindcontrole
' is set) from an OLE DB database file, and builds that file from the project files on disk when
' it is missing. LoadDbItems is the entry point: unless reports come from the cloud, it calls
' CreateProjectDatabase for a missing file, then queries rows by archive value, sizes and hides
' columns from the screen width and export settings, restores the previous sort and reselects the
' current project. CreateProjectDatabase copies a template file, loads its empty table through a
' data adapter, adds one row per readable project file found under the project folder and inserts
' them with a single Update, returning 0 or a distinct error code. Both methods share the
' module-level oConnection, hold it under SyncLock, open it with dbOpenConnection and close it
' before releasing the lock.
Imports System.Data.OleDb
Imports RALVORIA.Asbestos

Partial Module Database
#Region "databases openen en sluiten"
    ''' <summary>
    ''' lsArchief is matched against the Archief column, and Nothing is sent as an empty string.
    ''' lsLastSelected only acts as a switch: when it is non-empty, the row whose ProjectCode equals
    ''' gsProjnaam is reselected. lsFase "STARTUP" reserves more screen margin. If the database
    ''' cannot be created or read, the whole program ends after a message.
    ''' </summary>
    Public Sub LoadDbItems(lsDbSource As String, lsLastSelected As String, lsDatagrid As DataGridView, lsArchief As String, Optional lsFase As String = "")
        'invullen datagrid details project
        If gbrapportagesFromCloud = True Then 'Xamarin rapportages staan op cloud
            ' The cloud loader gets the same grid and filters plus gsProjnaam, and the local
            ' database file is not touched or created.
            mod_VelsaviaProjectenDB.LoadListFromCLoud(lsLastSelected, lsDatagrid, lsArchief, gsProjnaam, lsFase)
            Exit Sub
        End If

        ToDump("LoadDBItems lsDBSource=" & lsDbSource)

        'bestaat de database? Zo niet: deze aanmaken
        If IO.File.Exists(lsDbSource) = False Then
            'Nee: maak database aan
            Dim liSucc As Int16 = CreateProjectDatabase(lsDbSource)
            ' Any non-zero code from CreateProjectDatabase (1 to 6) is fatal: End stops the
            ' application at once.
            If liSucc > 0 Then
                HideSplash()
                MsgBox(TEKST(21) & " (ERR011)", vbInformation, gsSoftwareNaam)
                End
            End If
            'controleren of de database de juiste structuur bed (veldnamen en lengtes daarvan)
            checkDatabase(gsDirDatabase & gsProjectDatabase)
        End If

        Cursor.Current = Cursors.WaitCursor
        ' Sort column and direction are saved before rebinding because assigning a new DataSource
        ' drops the grid's sort; -1 means the grid was not sorted.
        Dim li_sort As Integer = -1
        If Not lsDatagrid.SortedColumn Is Nothing Then
            li_sort = lsDatagrid.SortedColumn.Index
        End If
        Dim lsSortOrder As SortOrder = lsDatagrid.SortOrder

        ' The grid stays hidden during rebinding and the many column changes below so it is not
        ' redrawn at each step; DoEvents lets the hide take effect first.
        lsDatagrid.Visible = False
        Application.DoEvents()

        'default datagrid font aanpassing
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            ' The alternative font is used only outside preparation mode, and the row height is
            ' derived from that font so rows fit the text.
            lsDatagrid.Font = gfFontInventarisatieGrid
            lsDatagrid.RowTemplate.Height = gsRALVORIAAlgemeen.GetHeightDatagridRowFontSize(gfFontInventarisatieGrid)
        Else
            ' Default look: Arial 12 with a fixed row height of 23 pixels.
            lsDatagrid.Font = New Drawing.Font("Arial", 12, FontStyle.Regular)
            lsDatagrid.RowTemplate.Height = 23
        End If
        ' Listing ID, ProjectCode, InvPlan, Status and Complex before * makes them the first grid
        ' columns, so column 1 is ProjectCode and column 2 is InvPlan (used when reselecting
        ' below). The columns that * repeats are given suffixed names by Fill.
        Dim lsSQLSelect As String = "SELECT ID,ProjectCode,InvPlan,Status,Complex,*"
        If gsFlagEindcontrole = True Then
            lsSQLSelect = lsSQLSelect & " FROM Eindcontroles"
        Else
            lsSQLSelect = lsSQLSelect & " FROM Inventarisaties"
        End If
        ' OLE DB parameters are positional, so this single ? is bound by order to the parameter
        ' added below, not by its name.
        lsSQLSelect = lsSQLSelect & " WHERE " & "Archief=?"

        ToDump("LoadDBItems voer Query uit=" & lsSQLSelect)
        Dim oCommand As OleDbCommand = New OleDbCommand(lsSQLSelect)
        oCommand.Parameters.AddWithValue("Archief", If(lsArchief, ""))
        Dim oDataSet As DataSet = New DataSet
        Dim oDataAdapter As OleDbDataAdapter = New OleDbDataAdapter

        ToDump("LoadDBItems Open de database met liftinformatie")
        ' The lock keeps this method, CreateProjectDatabase and any other user of the shared
        ' connection from opening or closing it at the same time; it is closed again before the
        ' lock ends.
        SyncLock oConnection
            'databank openen
            dbOpenConnection(lsDbSource)
            ToDump("LoadDBItems geopend, instellen")
            'query
            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            'instellen datasource + row update
            oDataAdapter.SelectCommand = oCommand
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(oDataAdapter)
            Try
                ' Fill creates the first table of the data set, which is then bound by its own
                ' name. Any failure here shows ERR012 and ends the program.
                oDataAdapter.Fill(oDataSet)
                lsDatagrid.DataSource = oDataSet.Tables(oDataSet.Tables(0).TableName)
            Catch ex As Exception
                HideSplash()
                MsgBox(TEKST(21) & " (ERR012)", vbInformation, gsSoftwareNaam)
                End
            End Try

            ToDump("LoadDBItems Gelukt! Vervolgen")
            'controle: als bijvoorbeeld de componentnamen database niet geladen kan worden, kan dit een probleem geven bij opslaan
            If oDataSet.Tables.Count = 0 Then
                ToDump("LoadDBItems Afbreken: aantal kolommen is 0")
            Else
                'alle elementen toevoegen
                lsDatagrid.AllowUserToAddRows = False
                ' Rows come only from the database, so the grid offers no new-row or delete
                ' editing.
                lsDatagrid.AllowUserToDeleteRows = False
                'pas velden aan
                lsDatagrid.Columns("ID").Visible = False
                '1920 x 1200: grid kan breder worden: gehele dataset meer zichtbaar
                '1600 x 900 : vraag of gebruiker scherm breder wil maken.
                Dim liScreenNumber As Integer = gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmHoofdmenu)
                ' Widths are based on the monitor that shows the main menu, minus a 65-pixel
                ' margin, or minus 400 pixels during startup.
                Dim rect As Rectangle = Screen.AllScreens(liScreenNumber).Bounds
                Dim liScreenWidth As Integer = rect.Width - 65
                If lsFase = "STARTUP" Then liScreenWidth = rect.Width - 400

                'actielijst
                Dim liProj1 As Integer = liScreenWidth * 0.15  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                ' In the default layout the seven fractions add up to 1.0 of the usable width. For
                ' a 1920-pixel screen, 1855 × 0.15 = 278.25 gives 278 and 1855 × 0.19 = 352.45
                ' gives 352, because assigning a Double to Integer rounds.
                Dim liProj1b As Integer = liScreenWidth * 0.08  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj2 As Integer = liScreenWidth * 0.1  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam

                Dim liProj3 As Integer = liScreenWidth * 0.1  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj4 As Integer = liScreenWidth * 0.19  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj5 As Integer = liScreenWidth * 0.19  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj6 As Integer = liScreenWidth * 0.19  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj7 As Integer = 0  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj8 As Integer = 0  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam
                Dim liProj9 As Integer = 0  'InvPlan,Opdrachtgever,Locatie,Plaatsnaam

                ' Three of the four combinations of server folder (set or empty) and export flag
                ' ("1" or not) overwrite the defaults. With no server folder and a flag other than
                ' "1", the default widths above stay in force and the sent columns get width 0.
                If gsDirRALVORIAServerInspectors <> "" And gsLAVSExportFlag = "1" Then
                    liProj1 = liScreenWidth * 0.17  'InvPlan,Opzet,Plaatsnaam
                    liProj1b = liScreenWidth * 0.08  'InvPlan,Opzet,Plaatsnaam
                    liProj2 = liScreenWidth * 0.15  'InvPlan,Opzet
                    liProj3 = liScreenWidth * 0.08

                    liProj4 = liScreenWidth * 0.15  'Opdrachtgever,Locatie,Plaatsnaam
                    liProj5 = liScreenWidth * 0.15  'Opdrachtgever,Locatie,Plaatsnaam
                    liProj6 = liScreenWidth * 0.15  'Opdrachtgever,Locatie,Plaatsnaam

                    liProj7 = liScreenWidth * 0.08  'VerzondenOp
                    liProj8 = liScreenWidth * 0.09   'VerzondenAan
                End If
                ' Without a server folder but with export on, most of the width goes to client,
                ' location and place, and the sent columns get no width.
                If gsDirRALVORIAServerInspectors = "" And gsLAVSExportFlag = "1" Then
                    liProj1 = liScreenWidth * 0.05  'InvPlan,Opzet
                    liProj1b = liScreenWidth * 0.05  'InvPlan,Opzet
                    liProj2 = liScreenWidth * 0.15  'InvPlan,Opzet
                    liProj3 = liScreenWidth * 0.08

                    liProj4 = liScreenWidth * 0.24  'Opdrachtgever,Locatie,Plaatsnaam
                    liProj5 = liScreenWidth * 0.24  'Opdrachtgever,Locatie,Plaatsnaam
                    liProj6 = liScreenWidth * 0.24  'Opdrachtgever,Locatie,Plaatsnaam

                    liProj7 = 0  'VerzondenOp
                    liProj8 = 0   'VerzondenAan
                End If
                ' With a server folder and export off, the sent-on and sent-to columns get space
                ' and LAVSZaaknummer gets none.
                If gsDirRALVORIAServerInspectors <> "" And gsLAVSExportFlag <> "1" Then
                    liProj1 = liScreenWidth * 0.05  'InvPlan,Opzet
                    liProj1b = liScreenWidth * 0.05  'InvPlan,Opzet
                    liProj2 = liScreenWidth * 0.15  'InvPlan,Opzet
                    liProj3 = liScreenWidth * 0.08

                    liProj4 = liScreenWidth * 0.18  'Opdrachtgever,Locatie,Plaatsnaam
                    liProj5 = liScreenWidth * 0.18  'Opdrachtgever,Locatie,Plaatsnaam
                    liProj6 = liScreenWidth * 0.18  'Opdrachtgever,Locatie,Plaatsnaam

                    liProj7 = liScreenWidth * 0.09  'VerzondenOp
                    liProj8 = liScreenWidth * 0.09   'VerzondenAan
                    liProj9 = 0                      'LAVSZaaknummer
                End If

                With lsDatagrid.Columns("Type")
                    .Width = 50
                    ' The narrowest a column can be (a width of 0 is refused under Mono).
                    .Width = .MinimumWidth
                    ' Most headers come from the TEKST lookup by number; the InvPlan and Complex
                    ' headers are fixed strings.
                    .HeaderText = TEKST(114)
                    .Visible = False
                End With

                With lsDatagrid.Columns("InvPlan")
                    .Width = 100
                    .Width = liProj1
                    .HeaderText = "Opzet"
                End With

                With lsDatagrid.Columns("Complex")
                    .Width = 100
                    .Width = liProj1b
                    .HeaderText = "Complex"
                    ' Complex holds only an "X" or nothing (see CreateProjectDatabase), so it is
                    ' centred.
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                End With

                With lsDatagrid.Columns("ProjectCode")
                    .Width = 100
                    .Width = liProj2
                    .HeaderText = TEKST(115)
                End With

                With lsDatagrid.Columns("Status")
                    .Width = 100
                    .Width = liProj3
                    .HeaderText = TEKST(116)
                End With

                With lsDatagrid.Columns("Opdrachtgever")
                    .Width = 140
                    .Width = liProj4
                    .HeaderText = TEKST(117)
                End With

                With lsDatagrid.Columns("Locatie")
                    .Width = 140
                    .Width = liProj5
                    .HeaderText = TEKST(118)
                End With

                With lsDatagrid.Columns("Plaatsnaam")
                    .Width = 130
                    .Width = liProj6
                    .HeaderText = TEKST(119)
                End With

                ' Inspecteur gets a width and header here but is hidden further down.
                With lsDatagrid.Columns("Inspecteur")
                    .Width = 90
                    .HeaderText = TEKST(120)
                End With

                ' A database without these columns makes Columns(name) return Nothing. The empty
                ' Catch then skips the rest of the block, and loading goes on. Date as ValueType
                ' sorts these cells by date instead of text.
                Try
                    With lsDatagrid.Columns("VerzondenOp")
                        .Width = liProj7
                        .HeaderText = TEKST(2200)
                        .ValueType = GetType(Date)
                    End With

                    With lsDatagrid.Columns("VerzondenAan")
                        .Width = liProj8
                        .HeaderText = TEKST(2201)
                    End With
                Catch ex As Exception
                End Try
                'als gsDirRALVORIAServerInspectors = "" dan verberg deze kolommen
                If gsDirRALVORIAServerInspectors = "" Then
                    ' Contains guards these lines so a missing column does not throw here.
                    If lsDatagrid.Columns.Contains("VerzondenOp") Then lsDatagrid.Columns("VerzondenOp").Visible = False
                    If lsDatagrid.Columns.Contains("VerzondenAan") Then lsDatagrid.Columns("VerzondenAan").Visible = False
                End If

                Try
                    ' The column is hidden whatever width it gets; the Try lets databases without
                    ' it load.
                    lsDatagrid.Columns("LAVSZaaknummer").Visible = False
                    With lsDatagrid.Columns("LAVSZaaknummer")
                        .Width = liProj9
                        .HeaderText = TEKST(3056) 'LAVS Zaaknummer
                    End With
                Catch ex As Exception
                End Try

                ' These bookkeeping columns are written by CreateProjectDatabase: the project file
                ' name, its folder, and the archive flag used by the query filter.
                lsDatagrid.Columns("AsbFile").Visible = False
                lsDatagrid.Columns("AsbFileLocation").Visible = False
                lsDatagrid.Columns("ArchiefFolder").Visible = False
                lsDatagrid.Columns("Archief").Visible = False
                lsDatagrid.Columns("Inspecteur").Visible = False

                Try
                    ' Optional columns: if InvPlanCode is missing, the exception also skips hiding
                    ' Pre2017.
                    lsDatagrid.Columns("InvPlanCode").Visible = False
                    lsDatagrid.Columns("Pre2017").Visible = False
                Catch ex As Exception
                End Try

                ' End-check lists never show Type, and ProjectCode keeps the width computed above.
                If gsFlagEindcontrole = True Then
                    lsDatagrid.Columns("Type").Visible = False
                    lsDatagrid.Columns("ProjectCode").Width = liProj2
                End If
                ' The saved sort is reapplied to the freshly bound data in the same direction.
                If li_sort > -1 Then
                    If lsSortOrder = SortOrder.Descending Then
                        lsDatagrid.Sort(lsDatagrid.Columns(li_sort),
                                                             System.ComponentModel.ListSortDirection.Descending)
                    Else
                        lsDatagrid.Sort(lsDatagrid.Columns(li_sort),
                                                             System.ComponentModel.ListSortDirection.Ascending)
                    End If
                End If
                If lsLastSelected <> "" Then
                    'selecteer het laatst geselecteerde project binnen de grid
                    'use of this routine to switch the project:

                    If lsDatagrid.RowCount > 0 Then
                        Dim liRowIndex As Integer = 0
                        Try
                            ' liRowIndex runs alongside the loop so each row is reached by index.
                            ' Rows with an empty ProjectCode are skipped, and only the first match
                            ' is selected.
                            For Each odgvr As DataGridViewRow In lsDatagrid.Rows
                                If Not IsNothing(lsDatagrid.Rows(liRowIndex).Cells("ProjectCode").Value) Then
                                    If lsDatagrid.Rows(liRowIndex).Cells("ProjectCode").Value.ToString() = gsProjnaam Then
                                        lsDatagrid.Rows(liRowIndex).Selected = True
                                        ' CurrentCell must be a visible cell, and column 0 is the
                                        ' hidden ID. Setting it also scrolls the row into view.
                                        ' Any exception here only leaves the selection unchanged.
                                        If gsFlagEindcontrole = True Then lsDatagrid.CurrentCell = lsDatagrid.Rows(liRowIndex).Cells(2) Else lsDatagrid.CurrentCell = lsDatagrid.Rows(liRowIndex).Cells(1)
                                        Exit For
                                    End If
                                End If
                                liRowIndex = liRowIndex + 1
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If

            'opruimen
            'sluiten oledbconnection
            oDataSet.Dispose()
            ' The connection is closed inside the lock so the next holder always finds it closed
            ' and opens it for its own file.
            oConnection.Close()
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End SyncLock
        ToDump("LoadDBItems Eind")

        ' After everything is done the grid is shown again, focused and the wait cursor removed.
        lsDatagrid.Visible = True
        lsDatagrid.Focus()
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds the project database at lsDbSource from the template and returns 0 on success. 1
    ''' means the template copy failed, 2 the template table could not be read, 3 it had no table, 4
    ''' a project file could not be turned into a row, 5 the insert failed and 6 the file is missing
    ''' at the end.
    ''' </summary>
    Public Function CreateProjectDatabase(lsDbSource As String) As Int16
        'bestand op de schijf aanmaken

        Dim niPos As Integer
        ' Read after being passed to GetInvestigationPlanSelected, which decides whether the
        ' project counts as complex.
        Dim flagIsComplex As Boolean
        Dim lsAsbRow As String
        Dim lsASBString As String

        Dim lsTypeDatabase As String = ""
        ' The function name serves as the result variable; later steps check it for 0 to decide
        ' whether to go on.
        CreateProjectDatabase = 0

        ' lsAsbString and lsASBString are the same variable because Visual Basic names ignore
        ' case; it holds the template path resolved by CheckCfgMap.
        lsAsbString = CheckCfgMap(gsProjectDatabaseSjabloon)

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents() 'meer reactief bij tergen op flink schrijfwerk (wachten tijdens SQL Update, Add, Fill)

        If IO.File.Exists(lsDbSource) Then
            ' File.Copy without the overwrite flag fails when the target exists, so any old
            ' database is deleted first.
            IO.File.Delete(lsDbSource)
        End If

        Try
            IO.File.Copy(lsAsbString, lsDbSource)
        Catch ex As Exception
            HideSplash()
            MsgBox(TEKST(23) & " (ERR021)", vbInformation, gsSoftwareNaam)
            Return 1
        End Try
        'bepaal lengte database velden
        BepaalLengteDatabaseVelden(lsDbSource)
        'een controle of de database dezelfde key values heeft (lengtevelden)
        checkDatabase(lsDbSource)


        'vanaf nu: gebruik adapter om locatiegegevens weg te schrijven
        'openen database
        Dim lsSQLSelect As String = "SELECT * FROM Inventarisaties"
        ' The table chosen must match the one LoadDbItems queries, both following
        ' gsFlagEindcontrole.
        If gsFlagEindcontrole = True Then
            lsSQLSelect = "SELECT * FROM Eindcontroles"
        End If

        Dim oCommand As OleDbCommand = New OleDbCommand(lsSQLSelect)
        Dim oDataSet As DataSet = New DataSet
        Dim oDataAdapter As OleDbDataAdapter = New OleDbDataAdapter

        SyncLock oConnection
            'databank openen
            dbOpenConnection(lsDbSource)

            'query
            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection

            'instellen datasource + row update
            oDataAdapter.SelectCommand = oCommand
            ' The command builder derives the INSERT command that Update needs later from this
            ' SELECT, since the adapter only has a SelectCommand.
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(oDataAdapter)
            Dim lbFilled As Boolean = True
            Try
                ' Filling from the copied template gives the table schema (column names and types)
                ' that new rows are built on.
                oDataAdapter.Fill(oDataSet)
            Catch ex As Exception
                HideSplash()
                MsgBox(TEKST(23) & " (ERR022)", vbInformation, gsSoftwareNaam)
                CreateProjectDatabase = 2
                lbFilled = False
            End Try

            If lbFilled Then
                'controle: als bijvoorbeeld de componentnamen database niet geladen kan worden, kan dit een probleem geven bij opslaan
                If oDataSet.Tables.Count = 0 Then
                    HideSplash()
                    MsgBox(TEKST(23) & " (ERR023)", vbInformation, gsSoftwareNaam)
                    CreateProjectDatabase = 3
                Else
                    Dim fi As IO.FileInfo
                    Dim lsFileName As String
                    ' GetDirectoryName trims the last path part: "C:\Proj\" gives "C:\Proj"
                    ' itself, but "C:\Proj\X" gives its parent "C:\Proj".
                    Dim lsFolderDir As String = IO.Path.GetDirectoryName(gsDirProject)
                    Dim di As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(lsFolderDir)
                    ' The search includes all subfolders. A three-letter extension pattern can
                    ' also match longer extensions, which is why each ending is checked again
                    ' below.
                    Dim files() As System.IO.FileInfo = di.GetFiles("*." & gsASBExtension, IO.SearchOption.AllDirectories)
                    Dim lsEr As String = ""
                    For Each fi In files
                        lsFileName = fi.FullName
                        Dim lbIsASB As Boolean = True
                        If lbIsASB Then
                            ' Names must really end with the extension, and names starting with
                            ' "~$" are skipped.
                            If Not lsFileName.ToLower.EndsWith("." & gsASBExtension.ToLower) Then lbIsASB = False
                            If fi.Name.ToLower.StartsWith("~$") Then lbIsASB = False
                        End If
                        If lbIsASB Then
                            ' FreeFile supplies an unused Visual Basic file number for the
                            ' FileOpen and FileClose calls that follow.
                            niPos = FreeFile()
                            Dim lbVolgende As Boolean = True
                            Try
                                ' A file that cannot be opened is skipped and its name added to
                                ' lsEr, one indented line per file.
                                FileOpen(niPos, fi.FullName, OpenMode.Input, OpenAccess.Default)
                            Catch ex As Exception
                                'Toevoegen aan lijst te negeren bestanden
                                If lsEr <> "" Then lsEr = lsEr & vbCrLf
                                lsEr = lsEr & "    >  " & fi.Name
                                lbVolgende = False
                            End Try
                            If lbVolgende Then
                                'lees globale gegevens
                                lsAsbRow = ReadAsbRow(niPos)
                                Dim lsTitle2 As String = ""
                                ' Field 57 being "1" marks a complex. Rows are then read until one
                                ' starts with "4|" or the file ends, and if none is found lsTitle2
                                ' is left empty for the address lookup.
                                If GetField(lsAsbRow, 57) = "1" Then
                                    'Dit is een complex
                                    Do
                                        If EOF(niPos) Then Exit Do
                                        lsTitle2 = ReadAsbRow(niPos)
                                        If lsTitle2.StartsWith("4|") Then Exit Do
                                    Loop
                                    If lsTitle2.StartsWith("4|") = False Then lsTitle2 = ""
                                End If
                                'lees startgegevens
                                Try
                                    ' NewRow gives a row with the table's schema; it joins the
                                    ' table only at Rows.Add below.
                                    Dim oDataRow As DataRow = oDataSet.Tables(0).NewRow()

                                    lsTypeDatabase = GetField(lsAsbRow, 3)
                                    ' The first three characters are read as digits: "211" becomes
                                    ' "A, 0, Globaal", "300" becomes "B" and "012" becomes "0". A
                                    ' non-digit stops the parse and leaves the later digits at 0,
                                    ' so "2x1" becomes "A". A field shorter than three characters
                                    ' is stored unchanged.
                                    If Len(lsTypeDatabase) >= 3 Then
                                        Dim liV1 As Int16 = 0
                                        Dim liV2 As Int16 = 0
                                        Dim liV3 As Int16 = 0
                                        Try
                                            liV1 = CInt(Mid(lsTypeDatabase, 1, 1))
                                            liV2 = CInt(Mid(lsTypeDatabase, 2, 1))
                                            liV3 = CInt(Mid(lsTypeDatabase, 3, 1))
                                        Catch ex As Exception
                                        End Try
                                        lsTypeDatabase = ""
                                        If liV1 = 2 Then lsTypeDatabase = lsTypeDatabase & "A" Else If liV1 = 3 Then lsTypeDatabase = lsTypeDatabase & "B" Else If liV1 = 4 Then lsTypeDatabase = lsTypeDatabase & "G"
                                        If liV2 = 1 Then
                                            If lsTypeDatabase <> "" Then lsTypeDatabase = lsTypeDatabase & ", "
                                            lsTypeDatabase = lsTypeDatabase & "0"
                                        End If
                                        If liV3 = 1 Then
                                            If lsTypeDatabase <> "" Then lsTypeDatabase = lsTypeDatabase & ", "
                                            lsTypeDatabase = lsTypeDatabase & "Globaal"
                                        End If
                                    End If

                                    ' Every text value is cut to its column length with Left and
                                    ' then trimmed, so inserts cannot overflow the database
                                    ' fields.
                                    oDataRow("Type") = Trim(Left(lsTypeDatabase, giDatabaseLengthType))

                                    ' The project code is the file name minus its last four
                                    ' characters, a dot plus a three-letter extension.
                                    lsTypeDatabase = fi.Name.Substring(0, fi.Name.Length - 4)

                                    'lees projectcode
                                    oDataRow("ProjectCode") = Trim(Left(lsTypeDatabase, giDatabaseLengthProjectCode))

                                    'lees status
                                    oDataRow("Status") = Trim(Left(GetField(lsAsbRow, 18), giDatabaseLengthStatus))

                                    'lees opdrachtgever
                                    oDataRow("Opdrachtgever") = Trim(Left(GetField(lsAsbRow, 9), giDatabaseLengthOpdrachtgever))

                                    'lees Inspecteur
                                    oDataRow("Inspecteur") = Trim(Left(GetField(lsAsbRow, 7), giDatabaseLengthInspecteur))

                                    'invplan:  triggerveld('id'), (Skip:'5'), Inspectieplanledenveldinhoud
                                    Dim liFieldInvPlan As Integer = gsRALVORIAAsbestos.GetInvestigationPlanSelected(GetField(lsAsbRow, 56), GetField(lsAsbRow, 57),
                                                                                             flagIsComplex, giNrInvestigationPlans, gsInvestigationPlan, TYPESINV)

                                    ' The selected plan's overview text and its unique ID are both
                                    ' cut to the InvPlan length.
                                    oDataRow("InvPlan") = Trim(Left(gsInvestigationPlan(liFieldInvPlan).Overview,
                                                                    giDatabaseLengthInvPlan))
                                    oDataRow("InvPlanCode") = Trim(Left(gsInvestigationPlan(liFieldInvPlan).UniqueID,
                                                                    giDatabaseLengthInvPlan))
                                    ' Plans marked Pre2017 never get a Complex mark; newer ones
                                    ' get "X" only when the plan lookup flagged a complex.
                                    If gsInvestigationPlan(liFieldInvPlan).Pre2017 = "1" Then
                                        'zelfde vneld vullen: Pre 2017
                                        oDataRow("Pre2017") = "1"
                                        oDataRow("Complex") = ""
                                    Else
                                        oDataRow("Pre2017") = "0"
                                        'instellen veld: nieuwe inventarisatie, werk dit ook voor de oude inventarisatieprojecten
                                        If flagIsComplex = True Then oDataRow("Complex") = Trim(Left("X", 10)) Else oDataRow("Complex") = Trim(Left("", 10))
                                    End If

                                    'lees locatie
                                    oDataRow("Locatie") = Trim(Left(gsRALVORIAAsbestos.GetLocationAddress(flagIsComplex, lsTitle2,
                                                                                         GetField(lsAsbRow, 4),
                                                                                         GetField(lsAsbRow, 58),
                                                                                         GetField(lsAsbRow, 59),
                                                                                         GetField(lsAsbRow, 60),
                                                                                         GetField(lsAsbRow, 5),
                                                                                         GetField(lsAsbRow, 6),
                                                                                         CType(0, RALVORIA_Asbestos_Functions.GetLocationAddress_Return)), giDatabaseLengthLocatie))
                                    'lees plaatsnaam
                                    oDataRow("Plaatsnaam") = Trim(Left(gsRALVORIAAsbestos.GetLocationAddress(flagIsComplex, lsTitle2,
                                                                                         GetField(lsAsbRow, 4),
                                                                                         GetField(lsAsbRow, 58),
                                                                                         GetField(lsAsbRow, 59),
                                                                                         GetField(lsAsbRow, 60),
                                                                                         GetField(lsAsbRow, 5),
                                                                                         GetField(lsAsbRow, 6),
                                                                                         CType(4, RALVORIA_Asbestos_Functions.GetLocationAddress_Return)), giDatabaseLengthPlaatsnaam))
                                    ' File name and folder let a row be traced back to its project
                                    ' file. Archief "0" makes new rows match LoadDbItems when it
                                    ' is called with the archive value "0".
                                    oDataRow("AsbFile") = fi.Name
                                    oDataRow("AsbFileLocation") = ProperPath(fi.DirectoryName)
                                    oDataRow("Archief") = "0"
                                    ' The first assignment throws if the LAVSZaaknummer column is
                                    ' absent, and the empty Catch skips it; otherwise field 44 is
                                    ' stored, cut to 50 characters.
                                    Try
                                        oDataRow("LAVSZaaknummer") = ""
                                        oDataRow("LAVSZaaknummer") = Trim(Left(GetField(lsAsbRow, 44), 50))
                                    Catch ex As Exception
                                    End Try

                                    ' Rows added this way are marked as new, so the single Update
                                    ' below inserts each of them.
                                    oDataSet.Tables(0).Rows.Add(oDataRow)
                                Catch ex As Exception
                                    ' Any error while building a row stops the scan with code 4,
                                    ' and nothing is written because Update runs only for code 0.
                                    HideSplash()
                                    MsgBox(TEKST(23) & " (ERR024: " & ex.Message & ").", vbInformation, gsSoftwareNaam)
                                    FileClose(niPos)
                                    CreateProjectDatabase = 4
                                    Exit For
                                Finally
                                    FileClose(niPos)
                                End Try

                            End If

                        End If

                    Next

                    ' Only when every file has been processed are all collected rows inserted in
                    ' one Update.
                    If CreateProjectDatabase = 0 Then
                        Try
                            oDataAdapter.Update(oDataSet)
                        Catch ex As Exception
                            HideSplash()
                            MsgBox(TEKST(23) & " (ERR025: " & ex.Message & ")", vbInformation, gsSoftwareNaam)
                            FileClose(niPos)
                            CreateProjectDatabase = 5
                        End Try
                    End If
                End If
            End If

            'sluiten oledbconnection
            oDataSet.Dispose()
            ' The connection is closed before the lock is released, matching LoadDbItems.
            oConnection.Close()
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End SyncLock


        ' A missing file at the end overrides any earlier result with code 6.
        If Not IO.File.Exists(lsDbSource) Then
            CreateProjectDatabase = 6
        End If

        ' The wait cursor set at the start is removed, and DoEvents lets the change show.
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Function

#End Region

End Module

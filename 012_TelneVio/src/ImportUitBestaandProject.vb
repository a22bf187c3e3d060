' Lists projects from a Jet database so the user can pick one and close the dialog with OK, or
' leave with Cancel. LoadDbItemsImport queries either the Eindcontroles or the Inventarisaties
' table, keeps the rows in the form-level oDataset and binds them to the grid it is given.
' Filteren later builds a DataView over that dataset's first table, using the archive checkbox,
' the search text and the grid's current sort from BepaalSortColumn. LoadDbItemsImport must
' therefore run first. The grid event handlers enable btnSelecteer only while the selection is a
' single row that is also the current row.
Imports IxdeRa
Imports RALVORIA

Public Class ImportUitBestaandProject

    ''' <summary>
    ''' Filled by LoadDbItemsImport and read by Filteren through Tables(0). Until a load has filled
    ''' it, Filteren lands in its Catch and shows a message instead of changing the grid.
    ''' </summary>
    Dim oDataset As New DataSet

    Private Sub btnSelecteer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelecteer.Click
        DialogResult = Windows.Forms.DialogResult.OK 'om inspectie form NIET terug te laten gaan
        Me.Close()
    End Sub

    Private Sub ImportUitBestaandProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnNieuw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close() 'om inspectie form NIET terug te laten gaan
    End Sub

    ''' <summary>
    ''' Disables selecting when several rows are selected, or when the one selected row is not the
    ''' current row. Errors while reading the selection, such as a missing CurrentRow, are
    ''' suppressed.
    ''' </summary>
    Private Sub grdvInventarisaties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdvProjects.Click
        On Error Resume Next
        If grdvProjects.SelectedRows.Count > 1 Or (grdvProjects.SelectedRows.Count = 1 AndAlso grdvProjects.SelectedRows(0).Index <> grdvProjects.CurrentRow.Index) Then
            btnSelecteer.Enabled = False
        Else
            btnSelecteer.Enabled = True
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' A double-click selects the project the same way the button does.
    ''' </summary>
    Private Sub grdvInventarisaties_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdvProjects.DoubleClick
        btnSelecteer_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Same rule as the Click handler, but without error suppression, so this one relies on
    ''' CurrentRow being set whenever exactly one row is selected.
    ''' </summary>
    Private Sub grdvInventarisaties_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdvProjects.SelectionChanged
        If grdvProjects.SelectedRows.Count > 1 Or (grdvProjects.SelectedRows.Count = 1 AndAlso grdvProjects.SelectedRows(0).Index <> grdvProjects.CurrentRow.Index) Then
            btnSelecteer.Enabled = False
        Else
            btnSelecteer.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Runs on the filter button and whenever the archive checkbox changes. The result replaces the
    ''' grid's DataSource with a new view, so the filter is rebuilt on each run rather than added
    ''' to.
    ''' </summary>
    Public Sub Filteren(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilteren.Click, chkFilterenArchief.CheckedChanged
        Dim lsFilter, lsSortBy As String
        'Eenheden in DB = Archief  INTEGER(2)                 '0=Niet  1=Gearchiveerd
        'AsbFileLocation is een VELD   in DB = AsbFileLocation   TEXT(255)      'AbsolutePath met bestandnaam
        'Eenheden in DB = ArchiefFolder  TEXT(255)            'folder waar bestand staat [ieder project een eigen folder]

        grdvProjects.EndEdit()

        lsFilter = ""
        lsSortBy = ""

        ' Checked shows every row with an Archief value. Unchecked hides rows whose Archief is 1.
        If chkFilterenArchief.Checked Then
            lsFilter = lsFilter & "Archief IS NOT NULL"
        Else
            lsFilter = lsFilter & "Archief<>'1'"
        End If

        ' Example: unchecked box and text O'Brien give "Archief<>'1' AND (ProjectCode LIKE
        ' '%O''Brien%' OR ... Plaatsnaam LIKE '%O''Brien%')". The quote is doubled so the DataView
        ' expression stays valid.
        If txtFilteren.Text.Trim <> "" Then
            lsFilter = lsFilter & " AND ("
            lsFilter = lsFilter & "ProjectCode LIKE " & "'%" & txtFilteren.Text.Trim.Replace("'", "''") & "%'"
            lsFilter = lsFilter & " OR "
            lsFilter = lsFilter & "Opdrachtgever LIKE " & "'%" & txtFilteren.Text.Trim.Replace("'", "''") & "%'"
            lsFilter = lsFilter & " OR "
            lsFilter = lsFilter & "Locatie LIKE " & "'%" & txtFilteren.Text.Trim.Replace("'", "''") & "%'"
            lsFilter = lsFilter & " OR "
            lsFilter = lsFilter & "Plaatsnaam LIKE " & "'%" & txtFilteren.Text.Trim.Replace("'", "''") & "%'"
            lsFilter = lsFilter & ")"
        End If

        ' Keeps the user's column-header sort; an empty string leaves the view unsorted.
        lsSortBy = BepaalSortColumn() 'eerst kijken welke column past, zie functie

        Try
            ' An invalid filter expression, or an empty dataset, throws here and is reported in
            ' the message box.
            Dim lsDatagrid As New DataView(oDataset.Tables(0), lsFilter, lsSortBy, DataViewRowState.CurrentRows)
            grdvProjects.DataSource = lsDatagrid
        Catch Exd As Exception
            MsgBox(Opstarten.TEKST(4515) + " " + Exd.Message.ToString, MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
        End Try

    End Sub


    ''' <summary>
    ''' Returns "OK", "ErrorOpenDatabase", "ErrorNoTablesInDatabase" or "Error#" followed by the
    ''' exception text. The grid is hidden while loading and shown again on every return path.
    ''' </summary>
    Public Function LoadDbItemsImport(ByVal lsDbSourcePath As String, ByVal lsDbSourceFile As String, ByRef lsDatagrid As System.Windows.Forms.DataGridView, ByVal lsProjectActive As String, ByVal SortOrder As String) As String
        Dim lsSql As String = "OK"
        ToDump("LoadDbItemsImport lsDBSource=" & lsDbSourcePath & lsDbSourceFile)

        lsDatagrid.Visible = False
        ' Lets the hidden grid repaint before the database work starts.
        Application.DoEvents()

        '2015-03-19: Grid fontsize
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            lsDatagrid.Font = gfFontInventarisatieGrid
            lsDatagrid.RowTemplate.Height = gsRALVORIAAlgemeen.GetHeightDatagridRowFontSize(gfFontInventarisatieGrid)
        Else
            lsDatagrid.Font = New Font("Arial", 12, FontStyle.Regular)
            lsDatagrid.RowTemplate.Height = 23
        End If

        Dim sql As String = "SELECT ID,ProjectCode,InvPlan,Status,Complex,Opdrachtgever,Locatie,Plaatsnaam,AsbFile,AsbFileLocation,ArchiefFolder,Archief"
        If gsFlagEindcontrole Then sql = sql & " FROM Eindcontroles" Else sql = sql & " FROM Inventarisaties"
        ' Leaves out the project passed as lsProjectActive. Rows with a NULL ProjectCode also drop
        ' out, because the comparison is not true for NULL.
        sql = sql & " WHERE ProjectCode<>?"
        ' A SortOrder without a direction gets ASC, so "Locatie" becomes "ORDER BY Locatie ASC",
        ' while "Locatie DESC" is used unchanged.
        If SortOrder <> "" Then
            If SortOrder.ToUpper.EndsWith("ASC") Or SortOrder.ToUpper.EndsWith("DESC") Then
                sql = sql & " ORDER BY " & SortOrder
            Else
                sql = sql & " ORDER BY " & SortOrder & " ASC"
            End If
        End If

        Dim oConn As New OleDb.OleDbConnection
        oConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & lsDbSourcePath & lsDbSourceFile

        Dim odbComm As New OleDb.OleDbCommand(sql)
        ' OleDb binds the ? placeholder by position, not by this name. Nothing is turned into "".
        odbComm.Parameters.AddWithValue("@ProjectCode", If(lsProjectActive, ""))
        oDataset = New DataSet   'DataSet
        Dim oDAdapter As New OleDb.OleDbDataAdapter  'DataAdapter

        SyncLock oConn
            Dim lsConnected As Boolean = False
            Dim lsFirstTime As Boolean = False
            Dim lsStartConnectionTime As DateTime = Date.Now
            ' Retries the open until it succeeds. After more than 5 seconds by the Seconds
            ' component of the elapsed time, it gives up with ErrorOpenDatabase.
            Do Until lsConnected
                If lsFirstTime = False And Date.Now.Subtract(lsStartConnectionTime).Seconds > 5 Then
                    lsDatagrid.Visible = True
                    Return "ErrorOpenDatabase"
                End If
                Try
                    oConn.Open()
                    lsConnected = True
                Catch exd As Exception
                    ToDump("dbOpenConnection FOUT=" & exd.Message)
                End Try
                'WAIT TILL CONNECTION WORKS
                If lsFirstTime Then
                    For c = 1 To 10
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                    Next
                End If
            Loop

            odbComm.CommandType = CommandType.Text
            odbComm.Connection = oConn
            oDAdapter.SelectCommand = odbComm
            Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oDAdapter)

            Try
                ' On a fill failure the GoTo skips the column setup but still reaches the
                ' connection cleanup below.
                oDAdapter.Fill(oDataset)
                lsDatagrid.DataSource = oDataset.Tables(oDataset.Tables(0).TableName)
            Catch exd As Exception
                lsSql = "Error#" & exd.Message
                GoTo Afsluiten
            End Try

            ToDump("LoadDbItemsImport Gelukt! Vervolgen")

            If oDataset.Tables.Count = 0 Then
                lsSql = "ErrorNoTablesInDatabase"
            Else
                lsDatagrid.AllowUserToAddRows = False
                lsDatagrid.AllowUserToDeleteRows = False

                'column ID wegmoffelen
                lsDatagrid.Columns("ID").Visible = False

                ' Column widths come from the width of the screen the inspection form opens on.
                ' Example: width 1365 gives 1300, so ProjectCode gets 195, InvPlan 130, Status and
                ' Complex 78 each, and Plaatsnaam 260.
                Dim iStartUpPosition As Integer = gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmInspectie)
                Dim lsScreenBoundsRectangle As Rectangle = Windows.Forms.Screen.AllScreens(iStartUpPosition).Bounds
                Dim lsGridWidth As Integer = lsScreenBoundsRectangle.Width - 65
                Dim colWidth1 As Integer = CType(lsGridWidth * 0.15, Integer)
                Dim colWidth2 As Integer = CType(lsGridWidth * 0.1, Integer)
                Dim colWidth3 As Integer = CType(lsGridWidth * 0.06, Integer)
                Dim colWidth4 As Integer = CType(lsGridWidth * 0.06, Integer)
                Dim colWidth5 As Integer = CType(lsGridWidth * 0.15, Integer)
                Dim colWidth6 As Integer = CType(lsGridWidth * 0.15, Integer)
                Dim colWidth7 As Integer = CType(lsGridWidth * 0.2, Integer)

                ' A missing column name throws here; the error text is returned, but the grid
                ' stays bound.
                Try
                    With lsDatagrid.Columns("ProjectCode")
                        .Width = 100
                        .Width = colWidth1
                        .HeaderText = Opstarten.TEKST(4516)
                    End With
                    With lsDatagrid.Columns("InvPlan")
                        .Width = 100
                        .Width = colWidth2
                        .HeaderText = Opstarten.TEKST(4517)
                    End With
                    With lsDatagrid.Columns("Status")
                        .Width = 100
                        .Width = colWidth4
                        .HeaderText = Opstarten.TEKST(4518)
                    End With
                    With lsDatagrid.Columns("Complex")
                        .Width = 100
                        .Width = colWidth3
                        .HeaderText = Opstarten.TEKST(4519)
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                    End With
                    With lsDatagrid.Columns("Opdrachtgever")
                        .Width = 140
                        .Width = colWidth5
                        .HeaderText = Opstarten.TEKST(4520)
                    End With
                    With lsDatagrid.Columns("Locatie")
                        .Width = 140
                        .Width = colWidth6
                        .HeaderText = Opstarten.TEKST(4521)
                    End With
                    With lsDatagrid.Columns("Plaatsnaam")
                        .Width = 130
                        .Width = colWidth7
                        .HeaderText = Opstarten.TEKST(4522)
                    End With

                    ' These columns stay in the data, hidden, so callers can still read them from
                    ' the grid, for instance with GetDataFieldGrid.
                    lsDatagrid.Columns("AsbFile").Visible = False
                    lsDatagrid.Columns("AsbFileLocation").Visible = False
                    lsDatagrid.Columns("ArchiefFolder").Visible = False
                    lsDatagrid.Columns("Archief").Visible = False

                Catch exd As Exception
                    lsSql = "Error#" & exd.Message
                End Try

            End If

' Reached both normally and from the fill failure, so the connection, command and adapter are
' closed and disposed in both cases.
Afsluiten:
            oConn.Close()
            odbComm.Dispose()
            oDAdapter.Dispose()

        End SyncLock

        ToDump("LoadDbItemsImport Eind")
        lsDatagrid.Visible = True
        lsDatagrid.Focus()

        Cursor.Current = Cursors.Default

        Application.DoEvents()

        Return lsSql
    End Function

    ''' <summary>
    ''' Editing the search text only re-enables the filter button. Filtering waits for the click.
    ''' </summary>
    Private Sub txtFilteren_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFilteren.TextChanged
        btnFilteren.Enabled = True
    End Sub

    ''' <summary>
    ''' Turns the grid's header sort into a DataView sort string, such as "ProjectCode DESC".
    ''' Returns "" when no column is sorted, when the name cannot be read, or when the sort order is
    ''' None.
    ''' </summary>
    Public Function BepaalSortColumn() As String
        Dim lsColumn As String = ""

        'SortOrder: Left Column: 0 1 2 3 4 5 6
        'ColumnIndex: -1 0 1 2 3 4 5 6
        Dim lsCol As Integer = -1
        Dim lsSortOrder As String = ""
        If Not IsNothing(grdvProjects.SortedColumn) Then   '2013-04-25
            '2013-04-30
            If Not IsNothing(grdvProjects.SortedColumn.Name) Then
                Try
                    lsColumn = grdvProjects.SortedColumn.Name.ToString
                Catch exd As Exception
                End Try
                If lsColumn <> "" Then
                    If grdvProjects.SortOrder = Windows.Forms.SortOrder.Ascending Then
                        lsSortOrder = lsColumn & " ASC"
                    ElseIf grdvProjects.SortOrder = Windows.Forms.SortOrder.Descending Then
                        lsSortOrder = lsColumn & " DESC"
                    End If
                End If
            End If
        End If

        Return lsSortOrder
    End Function

    ''' <summary>
    ''' Reads a cell by column name and row index and strips every "|", so "A|B" becomes "AB". A
    ''' Nothing value or a bad name or index throws inside the Try and yields "".
    ''' </summary>
    Public Function GetDataFieldGrid(ByVal lsDatagrid As DataGridView, ByVal Field As String, ByVal Row As Integer) As String
        GetDataFieldGrid = ""
        Try
            GetDataFieldGrid = lsDatagrid.Item(Field, Row).Value.ToString
            If IsNothing(GetDataFieldGrid) Then GetDataFieldGrid = ""

            GetDataFieldGrid = GetDataFieldGrid.Replace("|", "")

        Catch exd As Exception
        End Try
        If IsNothing(GetDataFieldGrid) Then GetDataFieldGrid = ""
        Return GetDataFieldGrid
    End Function


End Class

' Adds and updates project records in an OLE DB project database, using the Inventarisaties table
' or, when gsFlagEindcontrole is set, the Eindcontroles table. Each record function builds a
' SELECT, locks the shared oConnection, opens it through dbOpenConnection and fills a DataSet
' through an adapter. An OleDbCommandBuilder on that adapter generates the write commands, so
' after rows are added or edited from module-level project globals, Adapter.Update writes them
' back. Inside the lock every path reaches the FoutRecordAdd label, which disposes the objects and
' closes the connection before the lock is released. dbOpenConnection keeps retrying until the
' connection opens and reports the wait on whichever splash screen is in use.
Partial Module Database

#Region ":: DECLARATIONS :: --> DECLARATIONS <-- :: DECLARATIONS ::"

    '=====================

#End Region

#Region ":: PROJECTDATABASE :: --> PROJECTDATABASE <-- :: PROJECTDATABASE ::"

    ''' <summary>
    ''' Adds one new project row and returns 0 on success, 2 when Fill fails, 3 when no table came
    ''' back, 4 when building the row fails and 5 when Update fails. In cloud mode the local
    ''' database is not touched and the result of SaveNewProjecttoCloud is returned instead.
    ''' </summary>
    Public Function AddRecordToProjectDatabase(ByVal lsDbSource As String) As Short
        Dim lFile As Integer

        Dim OleCommand As System.Data.OleDb.OleDbCommand
        Dim DataSet As System.Data.DataSet
        Dim Adapter As System.Data.OleDb.OleDbDataAdapter
        Dim lsSql As String

        Dim lsInvType As String
        Dim lsDatum As String
        ' The cloud branch exits before the lock is taken, so no connection is opened in that
        ' mode.
        If Opstarten.gbrapportagesFromCloud Then
            AddRecordToProjectDatabase = mod_VelsaviaProjectenDB.SaveNewProjecttoCloud()
            Exit Function
        End If
        AddRecordToProjectDatabase = 0
        '==================================

        lsSql = "SELECT * FROM Inventarisaties"
        ' Both tables receive the same column names below, so this flag is the only thing that
        ' decides the target table.
        If gsFlagEindcontrole Then lsSql = "SELECT * FROM Eindcontroles"
        ' The unfiltered SELECT * gives Fill the table schema needed by NewRow, and it gives the
        ' command builder the source for its INSERT command. Fill also loads every existing row.
        OleCommand = New System.Data.OleDb.OleDbCommand(lsSql)

        '------------------------------------------    
        ' definieer objecten
        DataSet = New System.Data.DataSet
        Adapter = New System.Data.OleDb.OleDbDataAdapter

        ' Open, fill, update and close all run under this lock, so two callers sharing oConnection
        ' cannot open or close it underneath each other.
        SyncLock (oConnection)

            dbOpenConnection(lsDbSource)

            'definieer object om te updaten
            OleCommand.CommandType = System.Data.CommandType.Text
            OleCommand.Connection = oConnection

            Adapter.SelectCommand = OleCommand

            ' The builder attaches itself to the adapter and derives INSERT/UPDATE commands from
            ' the SELECT. It must exist before Adapter.Update is called.
            Dim oBuilder As New System.Data.OleDb.OleDbCommandBuilder(Adapter)

            Try
                Adapter.Fill(DataSet)
            Catch ex As Exception
                MsgBox(Opstarten.TEKST(24) & " " & "(ERR026: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                AddRecordToProjectDatabase = 2
                GoTo FoutRecordAdd
            End Try

            ' A Fill that returns no table leaves nothing to call NewRow on, so the function stops
            ' here with code 3.
            If DataSet.Tables.Count = 0 Then
                MsgBox(Opstarten.TEKST(24) & " " & "(ERR027)", MsgBoxStyle.Information, gsSoftwareNaam)
                AddRecordToProjectDatabase = 3
                '------------------------------------------    
                GoTo FoutRecordAdd
            End If

            Try
                Dim orow As System.Data.DataRow = DataSet.Tables.Item(0).NewRow()
                ' TYPESINV is read as three digit positions. The first gives the kind (2 → "A", 3
                ' → "B", 4 → "G"), a second digit of 1 adds "0" and a third digit of 1 adds
                ' "Globaal", with parts joined by ", ". For example, "311" becomes "B, 0, Globaal"
                ' and "011" becomes "0, Globaal". A value shorter than three characters is stored
                ' unchanged.
                lsInvType = TYPESINV
                'eerst type zetten
                If Len(lsInvType) >= 3 Then
                    Dim liSoort As Short = 0
                    Dim liNul As Short = 0
                    Dim liGlobaal As Short = 0
                    ' CInt throws on a non-digit, and the empty Catch keeps any digits already
                    ' parsed while later positions stay 0. For example, "2x1" gives liSoort 2 and
                    ' leaves liGlobaal at 0, so the result is "A".
                    Try
                        liSoort = CInt(Mid(lsInvType, 1, 1))
                        liNul = CInt(Mid(lsInvType, 2, 1))
                        liGlobaal = CInt(Mid(lsInvType, 3, 1))
                    Catch ex As Exception
                    End Try
                    lsInvType = ""
                    If liSoort = 2 Then
                        lsInvType = lsInvType & "A"
                    ElseIf liSoort = 3 Then
                        lsInvType = lsInvType & "B"
                    ElseIf liSoort = 4 Then
                        lsInvType = lsInvType & "G"
                    End If
                    If liNul = 1 Then
                        If lsInvType <> "" Then
                            lsInvType = lsInvType & ", "
                        End If
                        lsInvType = lsInvType & "0"
                    End If
                    If liGlobaal = 1 Then
                        If lsInvType <> "" Then
                            lsInvType = lsInvType & ", "
                        End If
                        lsInvType = lsInvType & "Globaal"
                    End If
                End If

                ' Each text column is cut to its configured width with Left and then trimmed, so
                ' over-long values are shortened silently instead of failing the insert.
                orow("Type") = Trim(Microsoft.VisualBasic.Left(lsInvType, giDatabaseLengthType))
                orow("ProjectCode") = Trim(Microsoft.VisualBasic.Left(gsProjnaam, giDatabaseLengthProjectCode))
                orow("Status") = Trim(Microsoft.VisualBasic.Left(gsProjectFase, giDatabaseLengthStatus))
                orow("Opdrachtgever") = Trim(Microsoft.VisualBasic.Left(gsOpdrachtgeverNaam, giDatabaseLengthOpdrachtgever))
                ' GetLocationAddress is called twice with identical arguments that differ only in
                ' the selector, Street for Locatie and Place for Plaatsnaam.
                orow("Locatie") = Trim(Microsoft.VisualBasic.Left(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS, RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Street), giDatabaseLengthLocatie))
                orow("Plaatsnaam") = Trim(Microsoft.VisualBasic.Left(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS, RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Place), giDatabaseLengthPlaatsnaam))
                orow("InvPlan") = Trim(Microsoft.VisualBasic.Left(gsInvestigationPlan(giInvestigationPlanSelected).Overview, giDatabaseLengthInvPlan))
                ' InvPlanCode is cut to the same width as InvPlan, giDatabaseLengthInvPlan.
                orow("InvPlanCode") = Trim(Microsoft.VisualBasic.Left(gsInvestigationPlan(giInvestigationPlanSelected).UniqueID, giDatabaseLengthInvPlan))
                ' Plans flagged Pre2017 store an empty Complex whatever gbComplex says. Other
                ' plans store "X" for a complex project and an empty value otherwise.
                If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
                    'INV-plan HSG 2017 : new registration new file location
                    orow("Pre2017") = "1"
                    orow("Complex") = ""
                Else
                    orow("Pre2017") = "0"
                    If gbComplex Then
                        orow("Complex") = Trim(Microsoft.VisualBasic.Left("X", 10))
                    Else
                        orow("Complex") = Trim(Microsoft.VisualBasic.Left("", 10))
                    End If
                End If
                orow("Inspecteur") = Trim(Microsoft.VisualBasic.Left(INSPECTEUR, giDatabaseLengthInspecteur))
                ' AsbFile is built from the project name and extension without truncation. The two
                ' folder columns take the current directories as they are, and a new record starts
                ' unarchived with "0".
                orow("AsbFile") = gsProjnaam & "." & gsASBExtension
                orow("AsbFileLocation") = gsDirProjectAktueel
                orow("ArchiefFolder") = gsDirArchiefLocatieAktueel
                orow("Archief") = "0"

                'nen2991
                Try : orow("LAVSZaaknummer") = ""
                    ' Each of these three columns is set inside its own Try with an empty Catch.
                    ' When the table lacks the column, the first assignment fails and the column
                    ' is skipped without losing the row. When only the second assignment fails,
                    ' for example on a Nothing value, the column keeps the "" set just before.
                    orow("LAVSZaaknummer") = Trim(Microsoft.VisualBasic.Left(gsLAVSZaaknummer.Trim, 50)).ToUpper.Trim
                Catch ex As Exception
                End Try
                Try : orow("LAVSProjectcode") = ""
                    orow("LAVSProjectcode") = Trim(Microsoft.VisualBasic.Left(gsLAVSProjectcode.Trim, 50)).ToUpper.Trim
                Catch ex As Exception
                End Try
                Try : orow("NEN2991") = ""
                    orow("NEN2991") = gsProjectNEN2991
                Catch ex As Exception
                End Try

                ' The row joins the table only after every column is filled. Any exception above
                ' jumps to the ERR028 path, and nothing is inserted.
                DataSet.Tables.Item(0).Rows.Add(orow)
            Catch ex As Exception
                MsgBox(Opstarten.TEKST(24) & " " & "(ERR028: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                FileClose(lFile)
                AddRecordToProjectDatabase = 4
                GoTo FoutRecordAdd
            End Try

            Try
                ' Update sends the added row through the builder's INSERT command, and a
                ' database-side failure returns 5.
                Adapter.Update(DataSet)
            Catch ex As Exception
                MsgBox(Opstarten.TEKST(24) & " " & "(ERR029: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                FileClose(lFile)
                AddRecordToProjectDatabase = 5
                GoTo FoutRecordAdd
            End Try

' Success and every failure land here, so disposal and Close run while the lock is still held.
FoutRecordAdd:

            DataSet.Dispose()
            oConnection.Close()
            OleCommand.Dispose()
            Adapter.Dispose()

        End SyncLock

        ' The cursor reset and message pumping happen after the lock is released, so other waiting
        ' callers are not held up by the UI.
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        '------------------------------------------    
    End Function

    ''' <summary>
    ''' lsCheck selects the mode. "CHECK" only counts rows for the current project code. "ARCHIVE"
    ''' and "DEARCHIVE" set just Archief to lsArchive. Any other value rewrites the descriptive
    ''' columns together with Archief. Error codes are 22 (Fill), 33 (no table), 4 (editing) and 5
    ''' (Update), and 0 means done.
    ''' </summary>
    Public Function ChangeRecordOfProjectDatabase(ByVal lsDbSource As String, ByVal lsArchive As String, ByVal lsCheck As String) As Short
        Dim lFile As Integer

        Dim OleCommand As System.Data.OleDb.OleDbCommand
        Dim DataSet As System.Data.DataSet
        Dim Adapter As System.Data.OleDb.OleDbDataAdapter
        Dim lsSql As String
        Dim lsInvType As String

        Dim lsDatum As String

        ChangeRecordOfProjectDatabase = 0

        lsSql = "SELECT * FROM Inventarisaties Where ProjectCode=?"
        If gsFlagEindcontrole Then lsSql = "SELECT * FROM Eindcontroles Where ProjectCode=?"
        OleCommand = New System.Data.OleDb.OleDbCommand(lsSql)
        ' OLE DB binds parameters by position to the ? marker. A Nothing project name is sent as
        ' an empty string.
        OleCommand.Parameters.AddWithValue("ProjectCode", If(gsProjnaam, ""))

        '------------------------------------------    
        ' definieer objecten
        DataSet = New System.Data.DataSet
        Adapter = New System.Data.OleDb.OleDbDataAdapter

        SyncLock (oConnection)

            dbOpenConnection(lsDbSource)

            'definieer object om te updaten
            OleCommand.CommandType = System.Data.CommandType.Text
            OleCommand.Connection = oConnection

            Adapter.SelectCommand = OleCommand

            Dim oBuilder As New System.Data.OleDb.OleDbCommandBuilder(Adapter)

            Try
                Adapter.Fill(DataSet)
            Catch ex As Exception
                MsgBox(Opstarten.TEKST(25) & " " & "(ERR030: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                ChangeRecordOfProjectDatabase = 22
                GoTo FoutRecordAdd
            End Try

            If DataSet.Tables.Count = 0 Then
                MsgBox(Opstarten.TEKST(25) & " " & "(ERR031)", MsgBoxStyle.Information, gsSoftwareNaam)
                ChangeRecordOfProjectDatabase = 33
                '------------------------------------------    
                GoTo FoutRecordAdd
            End If

            '-----------
            If lsCheck = "CHECK" Then
                ' In CHECK mode the row count is the result, for example 1 when the project is
                ' registered and 0 when it is not, and nothing is written.
                ChangeRecordOfProjectDatabase = DataSet.Tables.Item(0).Rows.Count
                GoTo FoutRecordAdd
            End If
            '-------------------

            Try
                ' Every row carrying the project code is updated identically. With no matching row
                ' nothing changes, Update has nothing to send, and the function returns 0.
                If DataSet.Tables.Item(0).Rows.Count > 0 Then
                    For i As Integer = 0 To DataSet.Tables.Item(0).Rows.Count - 1
                        Dim orow As System.Data.DataRow = DataSet.Tables.Item(0).Rows(i)
                        ' The archive modes change only Archief, leaving every other column as
                        ' stored.
                        If lsCheck = "ARCHIVE" Or lsCheck = "DEARCHIVE" Then
                            orow("Archief") = lsArchive
                        Else
                            ' Same TYPESINV decoding as in AddRecordToProjectDatabase, for example
                            ' "201" → "A, Globaal".
                            lsInvType = TYPESINV
                            'eerst type zetten
                            If Len(lsInvType) >= 3 Then
                                Dim liSoort As Short = 0
                                Dim liNul As Short = 0
                                Dim liGlobaal As Short = 0
                                Try
                                    liSoort = CInt(Mid(lsInvType, 1, 1))
                                    liNul = CInt(Mid(lsInvType, 2, 1))
                                    liGlobaal = CInt(Mid(lsInvType, 3, 1))
                                Catch ex As Exception
                                End Try
                                lsInvType = ""
                                If liSoort = 2 Then
                                    lsInvType = lsInvType & "A"
                                ElseIf liSoort = 3 Then
                                    lsInvType = lsInvType & "B"
                                ElseIf liSoort = 4 Then
                                    lsInvType = lsInvType & "G"
                                End If
                                If liNul = 1 Then
                                    If lsInvType <> "" Then
                                        lsInvType = lsInvType & ", "
                                    End If
                                    lsInvType = lsInvType & "0"
                                End If
                                If liGlobaal = 1 Then
                                    If lsInvType <> "" Then
                                        lsInvType = lsInvType & ", "
                                    End If
                                    lsInvType = lsInvType & "Globaal"
                                End If
                            End If
                            ' ProjectCode, AsbFile and ArchiefFolder are left as stored, while
                            ' AsbFileLocation is refreshed to the current project folder.
                            orow("Type") = Trim(Microsoft.VisualBasic.Left(lsInvType, giDatabaseLengthType))
                            orow("Status") = Trim(Microsoft.VisualBasic.Left(gsProjectFase, giDatabaseLengthStatus))
                            orow("Opdrachtgever") = Trim(Microsoft.VisualBasic.Left(gsOpdrachtgeverNaam, giDatabaseLengthOpdrachtgever))
                            orow("Locatie") = Trim(Microsoft.VisualBasic.Left(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS, RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Street), giDatabaseLengthLocatie))
                            orow("Plaatsnaam") = Trim(Microsoft.VisualBasic.Left(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS, RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Place), giDatabaseLengthPlaatsnaam))
                            orow("InvPlan") = Trim(Microsoft.VisualBasic.Left(gsInvestigationPlan(giInvestigationPlanSelected).Overview, giDatabaseLengthInvPlan))
                            orow("InvPlanCode") = Trim(Microsoft.VisualBasic.Left(gsInvestigationPlan(giInvestigationPlanSelected).UniqueID, giDatabaseLengthInvPlan))
                            If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
                                'INV-plan HSG 2017 : new registration new file location
                                orow("Pre2017") = "1"
                                orow("Complex") = ""
                            Else
                                orow("Pre2017") = "0"
                                If gbComplex Then
                                    orow("Complex") = Trim(Microsoft.VisualBasic.Left("X", 10))
                                Else
                                    orow("Complex") = Trim(Microsoft.VisualBasic.Left("", 10))
                                End If
                            End If
                            orow("Inspecteur") = Trim(Microsoft.VisualBasic.Left(INSPECTEUR, giDatabaseLengthInspecteur))
                            orow("AsbFileLocation") = gsDirProjectAktueel
                            ' In this branch Archief also takes lsArchive, so the caller decides
                            ' the archive state on every full update.
                            orow("Archief") = lsArchive
                            'nen2991
                            Try : orow("LAVSZaaknummer") = gsLAVSZaaknummer.ToUpper.Trim
                            Catch ex As Exception
                            End Try
                            ' These LAVS and NEN2991 values are written without the 50-character
                            ' cut used when adding. When an assignment throws, the previously
                            ' stored value stays.
                            Try : orow("LAVSProjectcode") = gsLAVSProjectcode.ToUpper.Trim
                            Catch ex As Exception
                            End Try
                            Try : orow("NEN2991") = gsProjectNEN2991
                            Catch ex As Exception
                            End Try
                        End If
                    Next i
                End If
            Catch ex As Exception
                ' In Taldato modes 1 and 2 the message is suppressed, but the function still
                ' returns 4.
                If gsyriLinrMode = "1" Or gsyriLinrMode = "2" Then
                Else
                    MsgBox(Opstarten.TEKST(25) & " " & "(ERR032: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                End If
                FileClose(lFile)
                ChangeRecordOfProjectDatabase = 4
                GoTo FoutRecordAdd
            End Try

            Try
                ' Modified rows are written back through the builder's UPDATE command, matched on
                ' the rows loaded by the filtered SELECT.
                Adapter.Update(DataSet)
            Catch ex As Exception
                MsgBox(Opstarten.TEKST(25) & " " & "(ERR033: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                FileClose(lFile)
                ChangeRecordOfProjectDatabase = 5
                GoTo FoutRecordAdd
            End Try

FoutRecordAdd:

            DataSet.Dispose()
            oConnection.Close()
            OleCommand.Dispose()
            Adapter.Dispose()

        End SyncLock

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        '------------------------------------------    
    End Function

    ''' <summary>
    ''' Stamps VerzondenOp and VerzondenAan on the first row for the current project code. It
    ''' returns 22 or 33 when loading fails and 0 otherwise, including when no row matched or the
    ''' write threw, because both later steps swallow their errors.
    ''' </summary>
    Public Function ChangeRecordOfProjectDatabaseKlaarzetten(ByVal lsDbSource As String, ByVal lsVerzondenOp As String, ByVal lsVerzondenAan As String) As Short
        Dim OleCommand As System.Data.OleDb.OleDbCommand
        Dim DataSet As System.Data.DataSet
        Dim Adapter As System.Data.OleDb.OleDbDataAdapter
        Dim lsSql As String
        ChangeRecordOfProjectDatabaseKlaarzetten = 0

        lsSql = "SELECT * FROM Inventarisaties Where ProjectCode=?"
        If gsFlagEindcontrole Then lsSql = "SELECT * FROM Eindcontroles Where ProjectCode=?"

        '------------------------------------------    
        ' definieer objecten
        OleCommand = New System.Data.OleDb.OleDbCommand(lsSql)
        OleCommand.Parameters.AddWithValue("ProjectCode", If(gsProjnaam, ""))
        DataSet = New System.Data.DataSet
        Adapter = New System.Data.OleDb.OleDbDataAdapter
        SyncLock (oConnection)
            dbOpenConnection(lsDbSource)
            OleCommand.CommandType = System.Data.CommandType.Text
            OleCommand.Connection = oConnection
            Adapter.SelectCommand = OleCommand
            Dim oBuilder As New System.Data.OleDb.OleDbCommandBuilder(Adapter)
            Try
                Adapter.Fill(DataSet)
            Catch ex As Exception
                MsgBox(Opstarten.TEKST(25) & " " & "(ERR040: " & ex.Message & ")", MsgBoxStyle.Information, gsSoftwareNaam)
                ChangeRecordOfProjectDatabaseKlaarzetten = 22
                GoTo FoutRecordAdd
            End Try
            If DataSet.Tables.Count = 0 Then
                MsgBox(Opstarten.TEKST(25) & " " & "(ERR041)", MsgBoxStyle.Information, gsSoftwareNaam)
                ChangeRecordOfProjectDatabaseKlaarzetten = 33
                GoTo FoutRecordAdd
            End If
            Try
                ' Rows(0) throws when no row matches the project code. The empty Catch then skips
                ' the edit, and the following Update has no changes to send.
                Dim orow As System.Data.DataRow = DataSet.Tables.Item(0).Rows(0)
                orow("VerzondenOp") = lsVerzondenOp
                orow("VerzondenAan") = lsVerzondenAan
            Catch ex As Exception
            End Try
            Try
                Adapter.Update(DataSet)
            Catch ex As Exception
            End Try
FoutRecordAdd:

            DataSet.Dispose()
            oConnection.Close()
            OleCommand.Dispose()
            Adapter.Dispose()

        End SyncLock

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        '------------------------------------------    
    End Function
#End Region

#Region ":: ALGEMEEN :: --> ALGEMEEN <-- :: ALGEMEEN ::"

    ''' <summary>
    ''' Loops until oConnection.Open succeeds and logs each failure through ToDump. Callers run it
    ''' inside SyncLock on oConnection, so the lock stays held for the whole wait.
    ''' </summary>
    Public Sub dbOpenConnection(ByVal lsSource As String)
        Dim lBool As Boolean = False
        Dim lOpenMeldingWeergegeven As Boolean = False
        Dim loStartdatetime As Date
        loStartdatetime = Date.Now
        While lBool = False
            ' The status text is shown only once per call, the first time the Seconds value of the
            ' elapsed TimeSpan exceeds 5. Until then, failed opens are retried immediately.
            If lOpenMeldingWeergegeven = False And Date.Now.Subtract(loStartdatetime).Seconds > 5 Then
                lOpenMeldingWeergegeven = True
                ' A non-empty gsTypeOfSplash routes the text to the RALVORIA splash, using the
                ' badge variant for "NEWBATCH". An empty value updates each of the six local
                ' splash forms that is visible, so several can be updated at once.
                If gsTypeOfSplash <> "" Then
                    If gsTypeOfSplash = "NEWBATCH" Then
                        gsRALVORIAApplications.SplashScreenBadgeSetProgress(TEKST(37) & " " & lsSource)
                    Else
                        gsRALVORIAApplications.SplashScreenSetProgress(TEKST(37) & " " & lsSource)
                    End If
                Else
                    If Opstarten.frmSplash.Visible Then frmSplash.StatusText(TEKST(37) & " " & lsSource)
                    If Opstarten.frmSplashVoorbereiding.Visible Then frmSplashVoorbereiding.StatusText(TEKST(37) & " " & lsSource)
                    If Opstarten.frmSplashCloudVoorbereiding.Visible Then frmSplashCloudVoorbereiding.StatusText(TEKST(37) & " " & lsSource)
                    If Opstarten.frmSplashCloudInventarisatie.Visible Then frmSplashCloudInventarisatie.StatusText(TEKST(37) & " " & lsSource)
                    If Opstarten.frmSplashEindcontrole.Visible Then frmSplashEindcontrole.StatusText(TEKST(37) & " " & lsSource)
                    If Opstarten.frmSplashEindcontroleWerkvoorbereiding.Visible Then frmSplashEindcontroleWerkvoorbereiding.StatusText(TEKST(37) & " " & lsSource)
                End If
            End If
            Try ' DATABASE OPENEN
                ' A successful open ends the loop. Closing the connection is left to the caller's
                ' FoutRecordAdd block.
                oConnection.Open()
                lBool = True
            Catch ex As Exception
                ToDump("dbOpenConnection FOUT=" & ex.Message)
            End Try
            If lOpenMeldingWeergegeven Then
                ' Once the message has been shown, each pass waits ten times 500 ms, about five
                ' seconds, pumping messages between sleeps so the UI keeps repainting. The wait
                ' also runs on the pass where the open succeeds.
                For i As Integer = 1 To 10
                    System.Threading.Thread.Sleep(500)
                    System.Windows.Forms.Application.DoEvents()
                Next i
            End If

        End While ' Voor vergrendeling bij gelijktijdog updates

    End Sub

#End Region

End Module

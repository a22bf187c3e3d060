' Loads asbestos inventory projects from a project database into the program's global variables
' and pipe-separated record arrays, and writes them back. Loading runs LoadASBFromDB, then
' GetLastVersionProject, then FillGlobalVariables, whose Fill helpers turn each part of the
' returned structure into numbered records (built with SetField, counted from index 1) or plain
' globals. Saving runs SaveASBToDB, then FillASBstructures, which reads the same records with
' GetField and rebuilds the structure, so the field numbers on both sides must stay in step. Every
' database call builds a fresh RALVORIA_VelsaviaProjectenDB_Functions object, attaches the
' progress, error and log handlers, and works between StartSQL and stopSQL. The handlers share the
' progress form in lvVoortgang and the optional DBlog.txt file, and the report settings live in
' AprInfo.
Imports IxdeRa
Imports RALVORIA.VelsaviaProjectenDB

Module mod_VelsaviaProjectenDB
    Public Const MaxRuimtenrptg As Integer = 500
    ''' <summary>
    ''' List of image entries, created on first use by StoreImages; each entry carries only the file
    ''' name that StoreImages was given.
    ''' </summary>
    Public lstImages As List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_ImageInfo)

    ''' <summary>
    ''' Progress form shared by all database calls. ProgressEventHandler creates it on the first
    ''' progress event, LoadASBFromDB only hides it, and SaveASBToDB hides it and clears the
    ''' reference, so the next save starts with a new form.
    ''' </summary>
    Private lvVoortgang As RALVORIA.General.Voortgang

    ''' <summary>
    ''' Conclusion slots counted from 1; in this module only CONCLOC(1) is read and written, as the
    ''' additional conclusion of the inventory. The elements are Object, so FillASBstructures
    ''' appends an empty string before CStr to turn Nothing into text.
    ''' </summary>
    Public CONCLOC(500) As Object

    ''' <summary>
    ''' Report-level settings of the open project, held in the global AprInfo. LoadASBFromDB
    ''' replaces AprInfo with a new instance before filling, FillInventoryVariables and
    ''' FillDocumentsInfoVariables copy values in from the database structure, and FillASBstructures
    ''' reads most of them back out when the project is saved.
    ''' </summary>
    Public Structure RapportageVariables

        Public gsXCoordAlg As String
        Public gsYCoordAlg As String
        Public gsRecenteSanering As String
        Public gsRecenteSaneringText As String
        Public gsEindrapport As String
        Public gsInventarisatieVolledig As String
        Public gsRisicoBeoordeling As String
        Public gsOmvangOnderzoekKort As String
        Public gsDoelVanHetOnderzoek As String
        Public gsRapportReferentieNummer As String
        Public gsRapportStatus As String
        Public gsRapportVersienummer As String
        Public gsVervalDatumRapport As String
        Public gsRepdate As String
        Public STARTDATE As String
        Public gsTweedeLezer As String
        Public gsConclusionSummary As String
        Public DefaultConclusion As String
        Public gsBOnderzoekAdvies As String
        Public gsToelBOnderzoek As String
        Public gsAanvullendOnderzoekOptie As String
        Public gsAanvullendOnderzoek As String
        Public gsAanvullendLuchtonderzoekOptie As String
        Public gsAanvullendLuchtonderzoek As String
        Public gsGevaarlijkeSituatiesOptie As String
        Public gsGevaarlijkeSituaties As String
        Public gsAdviesKorteTermijn As String
        Public gsAdviesLangereTermijn As String
        Public gsProjectOmschrijving As String
        Public gsAutorisatie As String
        ''' <summary>
        ''' Mode and empty-page count of the analysis results appendix; the page count is a string
        ''' here, and both are copied unchanged to and from the inventory record.
        ''' </summary>
        Public giAnalyseresultatenBijlageMode As Integer
        Public gsAnalyseresultatenBijlageNrEmptyPages As String
        Public giSMARTBijlageMode As Integer
        ''' <summary>
        ''' Declared Integer despite the gs prefix; FillASBstructures appends an empty string and
        ''' passes the result through Val, so the inventory field receives a number.
        ''' </summary>
        Public gsSMARTBijlageNrEmptyPages As Integer

        Public gsKlantAfdeling As String

        Public gsDerdePartijDirectieVoerder As String
        Public gsDerdePartijProjectbegeleiding As String
        Public gsDerdePartijAsbestverwijderingsbedrijf As String
        Public gsDerdePartijLaboVrijgave As String
        Public gsDerdePartijVelsaviaInventarisatieBedrijf As String
        Public gsDerdePartijVelsaviaInventarisatieBedrijfAscert As String
        '--------------------SmartBijlage---------->     
        Public giNrAnalyseMonsters As Integer
        Public giNrAnalyseResultaten As Integer
        Public gsAnalyseMonsters() As IxdeRa.AnalyseResultaten.DefAnalysemonsters
        Public gsAnalyseResultaten() As IxdeRa.AnalyseResultaten.DefAnalyseResultaten
        Public gsAnalyseProjecten() As IxdeRa.AnalyseResultaten.DefAnalyseprojecten
        '--------------------SmartBijlage----------<  
        '----------------------factuur------------->
        Public gsFactuurBedNaam As String
        Public gsFactuurAdres As String
        Public gsFactuurPostcode As String
        Public gsFactuurContTitle As String
        Public gsFactuurContFore As String
        Public gsFactuurContLast As String
        Public gsFactuurNummer As String
        Public gsFactuurDebNummer As String
        Public gsFactuurPrijsExBTWTotaal As String
        Public gsFactuurPrijsInBTW As String
        Public gsFactuurBTW As String
        Public gsFactuurVervaldatum As String
        Public gsfactuurReferentie As String
        '----------------------factuur-------------<

        '------------------Inventarisatietechnieken bijlage--------------
        Public giNr32Records As Integer
        Public gs32Records() As String

        '------------------Digitale informatiedragers & validatiemetingen---------
        Public giNrDigitaleInformatiedragers As Integer
        Public gsDigitaleInformatiedragers() As String

        Public giNrValidatiemetingen As Integer
        Public gsValidatiemetingen() As String
        '----------------Additional Docs Info---------
        Public AdditinalDocInfo As RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo()
        '--------Rapport script Template------'
        Public ReportScriptType As String
    End Structure

    ''' <summary>
    ''' Writes the start line only when DBlog.txt already exists in the configuration folder.
    ''' FileMode.Create then empties the file, so each call starts the log afresh, and without the
    ''' file no logging happens at all. LogEventHandler applies the same existence test and appends.
    ''' Write errors are swallowed.
    ''' </summary>
    Public Sub startDBlog()
        Dim txt As String

        txt = Now.ToString + ": DB MODE gestart"
        If IO.File.Exists(gsDirConfig + "DBlog.txt") = True Then
            Try
                Dim fsLog = New System.IO.FileStream(gsDirConfig + "DBlog.txt", IO.FileMode.Create)
                Dim swLog = New IO.StreamWriter(fsLog, System.Text.Encoding.Default)
                swLog.WriteLine(txt)
                swLog.Close()
            Catch ex As Exception
            End Try
        End If

    End Sub

    '------------ Progress, Error & Log Eventhandler ----------------------------------------------------------------'

    ''' <summary>
    ''' Events om de voortgang van de functies in het rapport weer te tonen (RALVORIA_VelsaviaProjectenDB_Functions)
    ''' In dit event wordt het Voortgangform geladen en getoond. Er wordt een referentie naar gelegd in de variable "lvVoortgang"
    ''' </summary>
    Private Sub ProgressEventHandler(sender As Object, message As String, rubriek As String)
        ' Created on first use; because SaveASBToDB clears the reference after a save, a later
        ' save builds a new form here.
        If IsNothing(lvVoortgang) Then
            lvVoortgang = New RALVORIA.General.Voortgang
        End If
        lvVoortgang.ProgressFormShow(rubriek, message)
        ' Processes pending window messages so the progress form can repaint between database
        ' steps.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Events op de foutmeldingen in de functies in het rapport weer te geven (RALVORIA_VelsaviaProjectenDB_Functions)
    ''' </summary>
    Private Sub ErrorEventHandler(sender As Object, source As String, message As String, rubriek As String)
        ' Every error event of a database call lands here: the source and message are shown in one
        ' dialog, and then Application.Exit is called, so any database error that is reported this
        ' way closes the program.
        Dim lsMsg As String = ""
        lsMsg &= "Er is een fout opgetreden in: MySQL (" & source & ")" + vbNewLine
        lsMsg &= "[" & message & "]"
        MessageBox.Show(lsMsg, "TaldaTo Velsavia", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Application.Exit()
    End Sub

    'Logfile

    Private Sub LogEventHandler(sender As Object, message As String, rubriek As String)
        ' Appends one timestamped line in the form "time: sender [message]" to DBlog.txt, but only
        ' when the file already exists, the same switch that startDBlog uses. The rubriek argument
        ' is not written. Errors while writing are swallowed, so a logging failure never reaches
        ' the database code.
        Dim txt As String
        If IO.File.Exists(gsDirConfig + "DBlog.txt") = True Then
            txt = Now.ToString & ": " + sender + " [" + message + "]"
            Try
                Dim fsLog = New System.IO.FileStream(gsDirConfig + "DBlog.txt", IO.FileMode.Append)
                Dim swLog = New IO.StreamWriter(fsLog, System.Text.Encoding.Default)
                swLog.WriteLine(txt)
                swLog.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub

    Public Sub StartDBmode()
        ' Each database operation in this module follows the same pattern: a new functions object,
        ' the three module handlers attached, and the work bracketed between StartSQL and stopSQL.
        Dim lsDBInfo As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", False, gsDirConfigCentraal)
        AddHandler lsDBInfo.ProgresssEvent, AddressOf ProgressEventHandler
        AddHandler lsDBInfo.ErrorEvent, AddressOf ErrorEventHandler
        AddHandler lsDBInfo.LogEvent, AddressOf LogEventHandler

        ' Opens and at once closes the connection; nothing is read or written in between.
        lsDBInfo.StartSQL(True, True)
        lsDBInfo.stopSQL()


    End Sub

    ''' <summary>
    ''' Appends each named source template to the flat FLDS list as a source entry (KEYFLD "2")
    ''' without resetting NFLDS, so the templates land after the entries already there. Inspector
    ''' and inspection date come from the globals INSPECTEUR and DATUMINS, not from the template,
    ''' and the template's samples are appended to gs14Records. The field numbers match
    ''' FillSourcesVariables except that fields 40, 49, 58 and 62 are not written.
    ''' </summary>
    Public Sub FillSourcesTemplateVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim Cnt As Integer = 1

        For Each r As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source In Projectstructure.SourceTemplates
            If Not String.IsNullOrEmpty(r.Name) Then
                NFLDS += 1

                ' FLDS, KEYFLD and gsFldsTreeviewIndex grow together to the new count, so the
                ' three arrays keep the same upper bound.
                ReDim Preserve FLDS(NFLDS)
                ReDim Preserve KEYFLD(NFLDS)
                ReDim Preserve gsFldsTreeviewIndex(NFLDS)
                ' gsFldsTreeviewIndex maps each entry to itself: entry n gets index n.
                gsFldsTreeviewIndex(NFLDS) = NFLDS
                KEYFLD(NFLDS) = "2"  'Bron
                SetField(FLDS(NFLDS), 1, r.Name)
                SetField(FLDS(NFLDS), 2, r.Description)
                SetField(FLDS(NFLDS), 3, r.MainGroup)
                SetField(FLDS(NFLDS), 4, r.Aspect)
                SetField(FLDS(NFLDS), 5, INSPECTEUR)
                SetField(FLDS(NFLDS), 6, DATUMINS)

                SetField(FLDS(NFLDS), 13, r.TypeOfAttaching)

                SetField(FLDS(NFLDS), 15, r.TypeOfAsbestos)
                SetField(FLDS(NFLDS), 16, r.KindOfAsbestos)
                SetField(FLDS(NFLDS), 17, r.SurfaceStructure)
                SetField(FLDS(NFLDS), 18, r.SurfaceCondition)

                SetField(FLDS(NFLDS), 19, r.TypeOfRemediation)

                ' Quantity number goes to field 27, value to 25 and dimension to 26;
                ' FillASBstructures reads them back from these positions.
                SetField(FLDS(NFLDS), 27, r.QuantityNumber)
                SetField(FLDS(NFLDS), 25, r.QuantityValue)
                SetField(FLDS(NFLDS), 26, r.QuantityDimension)

                SetField(FLDS(NFLDS), 28, r.RiskClass)
                SetField(FLDS(NFLDS), 37, r.IDOrg)

                FillSamplesVariables(r.Samples)

                Cnt = Cnt + 1
            End If
        Next
    End Sub

    Public Sub FillSourcesTemplateVariables_1(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)

    End Sub

    ''' <summary>
    ''' Fills the given grid with the project list from the database; the last selected code,
    ''' archive flag, project name and phase are passed unchanged to LoadCloudItems.
    ''' </summary>
    Public Sub LoadListFromCLoud(lsLastSelected As String, lsDatagrid As DataGridView, lsArchief As String, Projnaam As String, Optional lsFase As String = "")
        Dim lsDBInfo As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", False, gsDirConfigCentraal)
        AddHandler lsDBInfo.ProgresssEvent, AddressOf ProgressEventHandler
        AddHandler lsDBInfo.ErrorEvent, AddressOf ErrorEventHandler
        AddHandler lsDBInfo.LogEvent, AddressOf LogEventHandler

        lsDBInfo.StartSQL(True, False)
        lsDBInfo.LoadCloudItems(lsLastSelected, lsDatagrid, lsArchief, Projnaam, lsFase)
        lsDBInfo.stopSQL()
    End Sub

    ''' <summary>
    ''' Builds a project-list entry from the current globals and writes it as a new project. Type,
    ''' location, place, plan and inspector are cut to the database column lengths with Left$ and
    ''' then trimmed; LoadASBFromDB later fills the grid row of a reopened project with the same
    ''' values and the same limits.
    ''' </summary>
    Public Function SaveNewProjecttoCloud() As Short

        Dim Result As Short

        Dim lpDef As RALVORIA_VelsaviaProjectenDB_Functions.VelsaviaProjectenDBProjectList
        lpDef = New RALVORIA_VelsaviaProjectenDB_Functions.VelsaviaProjectenDBProjectList

        ' TYPESINV holds three digit characters: the first selects the inventory type (2 gives A,
        ' 3 gives B, 4 gives G), a second digit 1 adds "0" and a third digit 1 adds "Globaal",
        ' joined by ", ". For "311" the result is "B, 0, Globaal", for "200" it is "A". A value
        ' shorter than three characters is stored unchanged.
        Dim lsType As String = TYPESINV
        If Len(lsType) >= 3 Then
            Dim Invtype As Short = 0
            Dim Inv0 As Short = 0
            Dim InvGlob As Short = 0
            ' When a character is not a digit, CInt throws and the digits after it stay 0, yet the
            ' text is still rebuilt from what was parsed so far: "2x1" gives "A".
            Try
                Invtype = CInt(Mid$(lsType, 1, 1))
                Inv0 = CInt(Mid$(lsType, 2, 1))
                InvGlob = CInt(Mid$(lsType, 3, 1))
            Catch ex As Exception
            End Try
            lsType = ""
            If Invtype = 2 Then
                lsType &= "A"
            ElseIf Invtype = 3 Then
                lsType &= "B"
            ElseIf Invtype = 4 Then
                lsType &= "G"
            End If
            If Inv0 = 1 Then
                If lsType <> "" Then lsType &= ", "
                lsType &= "0"
            End If
            If InvGlob = 1 Then
                If lsType <> "" Then lsType &= ", "
                lsType &= "Globaal"
            End If
        End If
        lpDef.Type = lsType

        lpDef.ProjectCode = gsProjnaam
        lpDef.Status = gsProjectFase
        lpDef.Opdrachtgever = gsOpdrachtgeverNaam
        ' GetLocationAddress is called twice with the same inputs, once for the full location and
        ' once asking for the place only.
        lpDef.Locatie = Trim$(Left$(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS), Database.giDatabaseLengthLocatie))
        lpDef.Plaatsnaam = Trim$(Left$(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS, RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Place), Database.giDatabaseLengthPlaatsnaam))
        lpDef.InvPlan = Trim$(Left$(gsInvestigationPlan(giInvestigationPlanSelected).Overview, Database.giDatabaseLengthInvPlan))
        lpDef.InvPlanCode = Trim$(Left$(gsInvestigationPlan(giInvestigationPlanSelected).UniqueID, Database.giDatabaseLengthInvPlan))
        ' For a plan marked as pre-2017 the complex column stays empty; otherwise it holds "X" for
        ' a complex project and stays empty for a single address.
        If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
            lpDef.Pre2017 = "1"
            lpDef.Complex = ""
        Else
            lpDef.Pre2017 = "0"
            If gbComplex = True Then
                lpDef.Complex = Trim$(Left$("X", 10))
            Else
                lpDef.Complex = Trim$(Left$("", 10))
            End If
        End If
        lpDef.Inspecteur = Trim$(Left$(INSPECTEUR, Database.giDatabaseLengthInspecteur))
        ' The file entry is the project code plus the project extension, stored with the current
        ' project folder and archive folder; a new project starts outside the archive ("0").
        lpDef.APRFile = gsProjnaam & "." & gsASBExtension
        lpDef.APRFileLocation = gsDirProjectAktueel
        lpDef.ArchiefFolder = gsDirArchiefLocatieAktueel
        lpDef.Archief = "0"

        ' Each LAVS field is first set to an empty string so that, when the global is Nothing and
        ' .Trim throws, the catch leaves it empty; otherwise it is cut to 50 characters, trimmed
        ' and upper-cased.
        Try
            lpDef.LAVSZaaknummer = ""
            lpDef.LAVSZaaknummer = Trim$(Left$(gsLAVSZaaknummer.Trim, 50)).ToUpper.Trim
        Catch ex As Exception
        End Try
        Try
            lpDef.LAVSProjectcode = ""
            lpDef.LAVSProjectcode = Trim$(Left$(gsLAVSProjectcode.Trim, 50)).ToUpper.Trim
        Catch ex As Exception
        End Try
        Try
            lpDef.NEN2991 = ""
            lpDef.NEN2991 = gsProjectNEN2991
        Catch ex As Exception
        End Try
        Dim lsDBInfo As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", False, gsDirConfigCentraal)
        AddHandler lsDBInfo.ProgresssEvent, AddressOf ProgressEventHandler
        AddHandler lsDBInfo.ErrorEvent, AddressOf ErrorEventHandler
        AddHandler lsDBInfo.LogEvent, AddressOf LogEventHandler

        lsDBInfo.StartSQL(True, True)
        lsDBInfo.SaveNewProjecttoCloud(lpDef)

        lsDBInfo.stopSQL()


        Return Result

    End Function

    ''' <summary>
    ''' Saves the open project. FillASBstructures turns the globals into one structure; then the
    ''' project, complex, subcomplexes, sublocations and sources matrix are written in that order,
    ''' because the later calls need IDs returned by earlier ones. After that the project file lock
    ''' is released, the project folder is synchronised and the progress form is dropped.
    ''' </summary>
    Public Sub SaveASBToDB(sender As Inspectie)
        ' Any exception ends the save with the message of a failed project write.
        Try
            ' Both arrays are created with one empty slot and count 0 when missing, so the code
            ' that builds and saves the structure finds arrays rather than Nothing.
            If IsNothing(gs3Records) = True Then
                giNr3Records = 0
                ReDim gs3Records(giNr3Records)
            End If
            If IsNothing(gs17Records) = True Then
                giNr17Records = 0
                ReDim gs17Records(giNr17Records)
            End If
            Dim Projectstructure As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL
            Dim iRecordnr As Integer = 0
            ' sRecords receives the 3 and 5 record lines from FillASBstructures; only the returned
            ' structure is saved here.
            Dim sRecords(iRecordnr) As String

            Projectstructure = FillASBstructures(sender, iRecordnr, sRecords, "", "", Nothing)

            Dim lsDBInfo As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", False, gsDirConfigCentraal)
            AddHandler lsDBInfo.ProgresssEvent, AddressOf ProgressEventHandler
            AddHandler lsDBInfo.ErrorEvent, AddressOf ErrorEventHandler
            AddHandler lsDBInfo.LogEvent, AddressOf LogEventHandler

            lsDBInfo.StartSQL(True, True)
            ' saveProjectInfo returns the project ID that every following save call is keyed to,
            ' and saveComplex returns the complex ID that saveSubComplex needs.
            Dim iproject As Integer = lsDBInfo.saveProjectInfo(Projectstructure)
            Dim icomplex As Integer = lsDBInfo.saveComplex(Projectstructure.lsAPRDataComplex, iproject)
            lsDBInfo.saveSubComplex(Projectstructure, icomplex, iproject)
            lsDBInfo.saveSubLocation(Projectstructure, iproject)
            lsDBInfo.SaveSourcesMatrix(Projectstructure, iproject)
            ' giFreefileLockAsb is an open file number, -1 when none. It is closed and set to -1
            ' whether or not FileClose succeeds, so a later save does not try to close it again.
            If giFreefileLockAsb > -1 Then
                Try
                    FileClose(giFreefileLockAsb)
                Catch ex As Exception
                    giFreefileLockAsb = -1
                End Try
                giFreefileLockAsb = -1
            End If

            ' The folder is synchronised under the project code taken from the saved structure,
            ' after the lock has been released.
            lsDBInfo.SyncFolder(Projectstructure.lsProject.ProjectCode, gsDirProjectAktueel, "Project")

            lsDBInfo.stopSQL()

            ' Hiding the form and dropping the reference makes ProgressEventHandler create a new
            ' form on the next progress event.
            If IsNothing(lvVoortgang) = False Then
                lvVoortgang.Hide()
            End If
            lvVoortgang = Nothing


        Catch ex As Exception
            ' Only exceptions reach this catch; database errors reported through ErrorEvent go to
            ' ErrorEventHandler instead.
            MsgBox(TEKST(247) & " (" & ex.Message & ")", MsgBoxStyle.Critical, gsSoftwareNaam)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the project either from a file path passed in (gsyriLinrMode "1" or "2") or from the
    ''' row selected in the project grid. It then loads the latest database version into the
    ''' globals, syncs photos and files, and refreshes the grid.
    ''' </summary>
    Public Sub LoadASBFromDB(sender As Inspectie)
        Dim meldingCLOUD As String = ""
        ' The splash screen is hidden and the main menu disabled while the globals are replaced;
        ' the menu is enabled again after the form fill and once more at the end.
        HideSplash()
        frmHoofdmenu.Enabled = False
        Application.DoEvents()
        Dim gaZbEmpty As Boolean
        gaZbEmpty = False
        ' A new RapportageVariables drops every report setting of the previously opened project
        ' before the fill.
        AprInfo = New RapportageVariables
        Call EmptyGlobalVariables(gaZbEmpty)
        ' Foundrec is the zero-based grid row whose folder and file match the file being opened,
        ' -1 when none; lsyriLinrProjectCode stays empty unless a file path was given and matched.
        Dim Foundrec As Integer = -1
        Dim lsyriLinrProjectCode As String = ""
        Dim lscmppath As String
        Dim lscmpfile As String
        If gsyriLinrMode = "1" Or gsyriLinrMode = "2" Then
            ' gsyriLinrAsbName must contain a backslash. Otherwise LastIndexOf returns -1 and
            ' Substring throws. The part before the last backslash is the folder and the part
            ' after it is the file name.
            lscmppath = ProperPath(gsyriLinrAsbName.Substring(0, gsyriLinrAsbName.LastIndexOf("\")))
            lscmpfile = gsyriLinrAsbName.Substring(gsyriLinrAsbName.LastIndexOf("\") + 1)

            ' Index runs from 1 to RowCount, so Index - 1 is the zero-based row. Folder and file
            ' name are compared case-insensitively, and the first matching row supplies the
            ' project code and row.
            If frmHoofdmenu.grdvProjects.RowCount > 0 Then
                Dim iRow As Integer
                iRow = frmHoofdmenu.grdvProjects.RowCount
                Dim lsfldfile, lsfldpath As String
                For Index As Integer = 1 To iRow
                    lsfldfile = frmHoofdmenu.grdvProjects("AsbFile", Index - 1).Value
                    lsfldpath = frmHoofdmenu.grdvProjects("AsbFileLocation", Index - 1).Value
                    If lscmppath.ToLower = lsfldpath.ToLower And lscmpfile.ToLower = lsfldfile.ToLower Then
                        Foundrec = (Index - 1)
                        lsyriLinrProjectCode = frmHoofdmenu.grdvProjects("ProjectCode", Index - 1).Value
                        Exit For
                    End If
                Next
            End If
            ' Without a matching row, the project code is the file name minus its last four
            ' characters, a dot and a three-letter extension: "P123.abc" gives "P123".
            If lsyriLinrProjectCode = "" Then
                lsyriLinrProjectCode = lscmpfile.Substring(0, lscmpfile.Length - 4)
            End If
            gsProjnaam = lsyriLinrProjectCode
            gsDirProjectAktueel = lscmppath
        Else
            ' Grid mode needs a current row; when CurrentRow is Nothing this line throws.
            Dim iRowindexToSelect = frmHoofdmenu.grdvProjects.CurrentRow.Index
            gsProjnaam = frmHoofdmenu.grdvProjects("Projectcode", iRowindexToSelect).Value
            ' In grid mode the project folder and file name are derived from the project code, the
            ' folder under gsDirProject.
            gsDirProjectAktueel = ProperPath(gsDirProject) & gsProjnaam & "\"
            lscmppath = gsDirProjectAktueel
            lscmpfile = gsProjnaam & "." & gsASBExtension
        End If

        ' meldingCLOUD is never changed, so the archive location is cleared here and again after
        ' the database steps.
        gsDirArchiefLocatieAktueel = meldingCLOUD

        Dim lsDBInfo As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", False, gsDirConfigCentraal)
        AddHandler lsDBInfo.ProgresssEvent, AddressOf ProgressEventHandler
        AddHandler lsDBInfo.ErrorEvent, AddressOf ErrorEventHandler
        AddHandler lsDBInfo.LogEvent, AddressOf LogEventHandler

        lsDBInfo.StartSQL(True, False)

        Dim Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL
        ' The latest stored version is filled into the globals before the photos are synchronised,
        ' because SyncProjectPhotos receives gs10Records and giNr10Records, which
        ' FillPhotoVariables builds during the fill.
        Projectstructure = lsDBInfo.GetLastVersionProject(gsProjnaam)
        FillGlobalVariables(Projectstructure)

        Dim lsDirProject As String
        lsDirProject = gsDirProject
        lsDBInfo.SyncProjectPhotos(gsProjnaam, gsDirProjectAktueel, "Project", Projectstructure, gs10Records, giNr10Records)

        lsDBInfo.SyncFolder(gsProjnaam, gsDirProjectAktueel, "Project")

        lsDBInfo.stopSQL()

        ' Only hidden here; the reference stays, so later progress events reuse the same form.
        If IsNothing(lvVoortgang) = False Then
            lvVoortgang.Hide()
        End If

        Call frmHoofdmenu.SearchWindowCheckAndClose()

        ' The project folder is set again from the path chosen at the start, and the project file
        ' name is built from it, before the form is filled.
        gsDirProjectAktueel = lscmppath
        gsDirArchiefLocatieAktueel = meldingCLOUD

        gsASBFilenaam = (lscmppath & lscmpfile)
        gsLAVSDirectAccepteren = "0"

        Dim bGoedGegaanMetInvullenScherm As Boolean
        gbMileStoneOpenFirstTime = True
        ' gbMileStoneOpenFirstTime is set just before FillInspectieForm; the grid row is only
        ' updated when the form fill reports success.
        bGoedGegaanMetInvullenScherm = frmHoofdmenu.FillInspectieForm
        If bGoedGegaanMetInvullenScherm = True Then
            frmHoofdmenu.Enabled = True
            Application.DoEvents()

            ' lsyriLinrProjectCode is only set in the file-path branch, so this update never runs
            ' when opening from the grid.
            If lsyriLinrProjectCode <> "" Then
                ChangeRecordOfProjectDatabase(gsDirDatabase & gsProjectDatabase, "0", "")
            End If

            ' Foundrec is only set in the file-path branch. In mode "1" the matched row is
            ' updated; in mode "2" the grid's current row is used instead, and a missing current
            ' row leaves RowIndex at -1, so nothing is updated.
            If Foundrec > -1 Then
                Dim RowIndex As Integer = -1
                If gsyriLinrMode = "1" Then
                    RowIndex = Foundrec
                Else
                    Foundrec = RowIndex
                    Try
                        RowIndex = frmHoofdmenu.grdvProjects.CurrentRow.Index
                    Catch ex As Exception
                    End Try
                End If
                If RowIndex > -1 Then
                    ' Same TYPESINV decoding as in SaveNewProjecttoCloud, here cut to the type
                    ' column length before it is shown.
                    Dim lsType As String = TYPESINV
                    If Len(lsType) >= 3 Then
                        Dim Invtype As Short = 0
                        Dim Inv0 As Short = 0
                        Dim InvGlob As Short = 0
                        Try
                            Invtype = CInt(Mid$(lsType, 1, 1))
                            Inv0 = CInt(Mid$(lsType, 2, 1))
                            InvGlob = CInt(Mid$(lsType, 3, 1))
                        Catch ex As Exception

                        End Try
                        lsType = ""
                        If Invtype = 2 Then
                            lsType &= "A"
                        ElseIf Invtype = 3 Then
                            lsType &= "B"
                        ElseIf Invtype = 4 Then
                            lsType &= "G"
                        End If
                        If Inv0 = 1 Then
                            If lsType <> "" Then lsType &= ", "
                            lsType &= "0"
                        End If
                        If InvGlob = 1 Then
                            If lsType <> "" Then lsType &= ", "
                            lsType &= "Globaal"
                        End If
                    End If
                    ' The row gets the same values, with the same column limits, that
                    ' SaveNewProjecttoCloud stores for a new project.
                    frmHoofdmenu.grdvProjects.Item("Type", RowIndex).Value = Trim$(Left$(lsType, Database.giDatabaseLengthType))
                    frmHoofdmenu.grdvProjects.Item("Status", RowIndex).Value = Trim$(Left$(gsProjectFase, Database.giDatabaseLengthStatus))
                    frmHoofdmenu.grdvProjects.Item("Opdrachtgever", RowIndex).Value = Trim$(Left$(gsOpdrachtgeverNaam, Database.giDatabaseLengthOpdrachtgever))
                    frmHoofdmenu.grdvProjects.Item("Locatie", RowIndex).Value = Trim$(Left$(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS), Database.giDatabaseLengthLocatie))
                    frmHoofdmenu.grdvProjects.Item("Plaatsnaam", RowIndex).Value = Trim$(Left$(gsRALVORIAAsbestos.GetLocationAddress(gbComplex, gs4Records, gsLocationStreet, gsLocationNumber, gsLocationNumberLetter, gsLocationNumberAddition, POSTCODE, WOONPLAATS, RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Place), Database.giDatabaseLengthPlaatsnaam))
                    frmHoofdmenu.grdvProjects.Item("InvPlan", RowIndex).Value = Trim$(Left$(gsInvestigationPlan(giInvestigationPlanSelected).Overview, Database.giDatabaseLengthInvPlan))
                    frmHoofdmenu.grdvProjects.Item("InvPlanCode", RowIndex).Value = Trim$(Left$(gsInvestigationPlan(giInvestigationPlanSelected).UniqueID, Database.giDatabaseLengthInvPlan))
                    If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
                        frmHoofdmenu.grdvProjects("Pre2017", RowIndex).Value = "1"
                        frmHoofdmenu.grdvProjects("Complex", RowIndex).Value = ""
                    Else
                        frmHoofdmenu.grdvProjects("Pre2017", RowIndex).Value = "0"
                        If gbComplex = True Then
                            frmHoofdmenu.grdvProjects("Complex", RowIndex).Value = "X"
                        Else
                            frmHoofdmenu.grdvProjects("Complex", RowIndex).Value = ""
                        End If
                    End If
                    frmHoofdmenu.grdvProjects("Inspecteur", RowIndex).Value = Trim$(Left$(INSPECTEUR, Database.giDatabaseLengthInspecteur))
                    frmHoofdmenu.grdvProjects("Archief", RowIndex).Value = "0"
                    Try
                        ' Trim on a Nothing case number throws; the catch then leaves the cell as
                        ' it was.
                        frmHoofdmenu.grdvProjects("LAVSZaaknummer", RowIndex).Value = Trim$(Left$(gsLAVSZaaknummer.Trim, 50))
                    Catch ex As Exception
                    End Try

                Else
                End If
            End If
        End If

        ' The project grid is reloaded from the project database file in gsDirDatabase after the
        ' row update.
        Call LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")

        frmHoofdmenu.Enabled = True
        Application.DoEvents()

        Call frmHoofdmenu.SetButtonMenuNogNietVerzondenOpdrachten()

        ' In file-path modes the End statement terminates the process at once after the load.
        If gsyriLinrMode = "1" Or gsyriLinrMode = "2" Then
            End
        End If

    End Sub
    ''' <summary>
    ''' Copies the LAVS case data into the gsLAVS globals and rebuilds gs41Records from index 1, one
    ''' "41|" record per message with an action. The count is only written when a message is kept,
    ''' so with none kept giNr41Records keeps its earlier value. Any exception ends the copy quietly
    ''' and leaves the remaining globals as they were.
    ''' </summary>
    Private Sub FillLAVSVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim r As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LAVS = Projectstructure.lsAPRDataLAVS

        Try
            gsLAVSZaaknummer = r.CaseNumber
            gsLAVSDatumAcceptatie = r.DateOfAcceptance
            gsLAVSDatumMelding = r.DateOfNotificationCI
            gsLAVSDatumExport = r.DateOfExport
            gsLAVSDatumoplevering = r.DateOfEndDelivery
            gsLAVSStatusExport = r.Status
            gsLAVSEindrapport = r.Report
            gsLAVSProjectcode = r.ProjectCode
            gsLAVSActiveringscode = r.ActivationCode
            gsLAVSOpnemenInComplex = r.ExportToComplexModule

            ' NrLAVSMessages is the next free index, so after the loop it is one more than
            ' giNr41Records.
            Dim NrLAVSMessages As Integer = 1
            For Each lavsms As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LAVSMessages In r.LAVSMessages
                If Not String.IsNullOrEmpty(lavsms.Action) Then
                    ReDim Preserve gs41Records(NrLAVSMessages)
                    giNr41Records = NrLAVSMessages
                    gs41Records(NrLAVSMessages) = "41|"
                    SetField(gs41Records(NrLAVSMessages), 2, lavsms.Action)
                    SetField(gs41Records(NrLAVSMessages), 3, lavsms.Result)
                    SetField(gs41Records(NrLAVSMessages), 4, lavsms.ResultOfMessage)
                    SetField(gs41Records(NrLAVSMessages), 5, lavsms.Status)
                    SetField(gs41Records(NrLAVSMessages), 6, lavsms.IDOfMessage)
                    SetField(gs41Records(NrLAVSMessages), 7, lavsms.DateSent)
                    SetField(gs41Records(NrLAVSMessages), 8, lavsms.IDOfNotification)
                    SetField(gs41Records(NrLAVSMessages), 9, lavsms.ActionDescription)

                    NrLAVSMessages = NrLAVSMessages + 1
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    Private AantalTotNu As Integer = 0
    ''' <summary>
    ''' Spreads a loaded project structure over the globals. The order matters:
    ''' FillInventoryVariables sets INSPECTEUR and DATUMINS, which FillSubLocationsVariables copies
    ''' into every source entry, and gbComplex must be decided from the complex data before
    ''' FillLocationVariables runs in the subcomplex loop at the end.
    ''' </summary>
    Private Sub FillGlobalVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        AantalTotNu = 0
        With Projectstructure.lsProject
            gsProjnaam = .ProjectCode
            PROJOMSCH = .ShortDescription
        End With
        FillInventoryVariables(Projectstructure.lstAPRDataInventory)
        FillDeskresearchVariables(Projectstructure)
        FillLAVSVariables(Projectstructure)
        FillAnswersExtraQuestionsVariables(Projectstructure)
        FillOwnerClientVariables(Projectstructure)
        FillLocationUsageVariables(Projectstructure)
        FillOrderVariables(Projectstructure)
        FillPreviousInventoryVariables(Projectstructure)
        FillExclusionLimitationVariables(Projectstructure)
        FillNotesAndAppointmentsVariables(Projectstructure)
        FillPhotoVariables(Projectstructure)
        FillAnalysisOrdersVariables(Projectstructure)
        FillAnalyseVariables(Projectstructure)
        FillSubLocationsVariables(Projectstructure)
        FillSourcesMatrixVariables(Projectstructure)

        ' gs4Records always restarts as "4|"; the complex fields 2 to 7 are added only when
        ' IsComplex is "1", so a single-address project keeps the bare prefix and
        ' FillASBstructures then reads empty complex fields from it.
        gs4Records = "4|"

        With Projectstructure.lsAPRDataComplex
            If .IsComplex = "1" Then
                gbComplex = True

                gsRALVORIAGeneral.SetField(gs4Records, 2, .ComplexName)
                gsRALVORIAGeneral.SetField(gs4Records, 3, .ComplexAddress)
                gsRALVORIAGeneral.SetField(gs4Records, 4, .ComplexDescription)
                gsRALVORIAGeneral.SetField(gs4Records, 5, .ComplexPlace)
                gsRALVORIAGeneral.SetField(gs4Records, 6, .ComplexZipcode)
                gsRALVORIAGeneral.SetField(gs4Records, 7, .ComplexCode)
            Else
                gbComplex = False
            End If
        End With

        ' gs6Records is rebuilt from index 1, with field 2 the subcomplex index and field 3 its
        ' name; subcomplexes without an ID are skipped. FillASBstructures always hands on at least
        ' one subcomplex with ID "1", so for a project saved by it FillLocationVariables runs at
        ' least once.
        giNr6Records = 0
        ReDim gs6Records(giNr6Records)
        For Each lst6 As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubComplex In Projectstructure.lsAPRDataSubComplex
            If Not String.IsNullOrEmpty(lst6.ID) Then
                giNr6Records = giNr6Records + 1
                ReDim Preserve gs6Records(giNr6Records)
                gs6Records(giNr6Records) = "6|"
                gsRALVORIAGeneral.SetField(gs6Records(giNr6Records), 3, lst6.Name)
                gsRALVORIAGeneral.SetField(gs6Records(giNr6Records), 2, lst6.Index)
                FillLocationVariables(Projectstructure, lst6)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Restores the addresses. For a complex, every call rebuilds gs3Records from the full location
    ''' list; element 0 is not used, and only locations with IDSubComplex2 above 0 are written,
    ''' numbered from 1. For a single address, element 1 goes into the address globals. In both
    ''' cases element 1 also supplies the address of the object's users, so the list needs at least
    ''' two elements, which FillASBstructures guarantees.
    ''' </summary>
    Public Sub FillLocationVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL, ls6record As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubComplex)

        If gbComplex = True Then

            Dim target As Integer = 0
            Dim index As Integer = 0
            ' Example: a list of four elements, the unused element 0 plus three addresses, gives
            ' giNr3Records 3 and slots 1 to 3.
            giNr3Records = Projectstructure.lsAPRDataLocation.Count - 1

            ReDim gs3Records(giNr3Records)
            For Each t As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Location In Projectstructure.lsAPRDataLocation
                If t.IDSubComplex2 > 0 Then
                    index = index + 1
                    SetField(gs3Records(index), 3, t.LocationAddress)
                    SetField(gs3Records(index), 4, t.LocationNumber)
                    SetField(gs3Records(index), 5, t.LocationNumberLetter)
                    SetField(gs3Records(index), 6, t.LocationNumberAddition)
                    SetField(gs3Records(index), 7, t.LocationZIPCode)
                    SetField(gs3Records(index), 8, t.LocationTown)
                    SetField(gs3Records(index), 9, t.DescriptionComplexPart)
                    SetField(gs3Records(index), 10, t.LocationExplanation)
                    SetField(gs3Records(index), 11, t.LocationCodeShort)



                    ' Field 12 keeps the subcomplex number and field 13 the location ID;
                    ' FillASBstructures reads field 12 back with Val, so an empty field becomes 0
                    ' and that address is skipped on the next load.
                    SetField(gs3Records(index), 12, t.IDSubComplex2)
                    SetField(gs3Records(index), 13, t.LocationID)

                End If
            Next
        Else


            With Projectstructure.lsAPRDataLocation(1)
                gsLocationStreet = .LocationAddress
                gsLocationNumber = .LocationNumber
                gsLocationNumberLetter = .LocationNumberLetter
                gsLocationNumberAddition = .LocationNumberAddition
                POSTCODE = .LocationZIPCode
                WOONPLAATS = .LocationTown

            End With
        End If
        With Projectstructure.lsAPRDataLocation(1)
            gsGebruikersVanOnderzochteObjectAdres = .LocationUserAddress
            gsGebruikersVanOnderzochteObjectPostcode = .LocationUserAddressZipcode
            gsGebruikersVanOnderzochteObjectPlaats = .LocationUserAdressPlace
        End With
    End Sub

    ''' <summary>
    ''' Turns every entry of the sources matrix into a "5|" record, with no filter on empty entries.
    ''' ReDim gives the array the upper bound giNr5Records, so slot 0 stays empty and the records
    ''' fill 1 to giNr5Records. BronUitMatrixRecord reads the same field numbers back.
    ''' </summary>
    Public Sub FillSourcesMatrixVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim sl() = Projectstructure.SourcesMatrix
        giNr5Records = sl.Count
        ReDim gs5Records(giNr5Records)

        Dim cnt As Short = 1
        For Each s As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source In sl
            gs5Records(cnt) = "5|"

            SetField(gs5Records(cnt), 2, s.LocationID)
            SetField(gs5Records(cnt), 3, s.IDOrg)

            SetField(gs5Records(cnt), 6, s.NameInspector)
            ' Field 70 is written here from ShortCode and again below from RUBR70, and field 75
            ' from WaardeGebruiktVoorBRLRisicobeoordeling and then from RUBR75; the later write is
            ' what the record keeps, and BronUitMatrixRecord fills both properties from the one
            ' field.
            SetField(gs5Records(cnt), 70, s.ShortCode)
            SetField(gs5Records(cnt), 48, s.FunctionOfSource)
            SetField(gs5Records(cnt), 49, Boolean2String(s.ConcernsTechnicalInstallation))
            SetField(gs5Records(cnt), 50, s.YearOfConstruction)
            SetField(gs5Records(cnt), 59, s.Floor)

            SetField(gs5Records(cnt), 7, s.InspectionDate)

            SetField(gs5Records(cnt), 28, s.QuantityNumber)
            SetField(gs5Records(cnt), 26, s.QuantityValue)
            SetField(gs5Records(cnt), 27, s.QuantityDimension)

            SetField(gs5Records(cnt), 72, s.QuantityMethodOfDetermining)
            SetField(gs5Records(cnt), 13, s.Reachability)
            SetField(gs5Records(cnt), 14, s.TypeOfAttaching)
            SetField(gs5Records(cnt), 18, s.SurfaceStructure)
            SetField(gs5Records(cnt), 19, s.SurfaceCondition)
            ' Risk class "4" is stored as "2A" in the record, and BronUitMatrixRecord turns "2A"
            ' back into "4"; every other class is stored as given.
            If s.RiskClass = "4" Then
                SetField(gs5Records(cnt), 29, "2A")
            Else
                SetField(gs5Records(cnt), 29, s.RiskClass)
            End If

            SetField(gs5Records(cnt), 30, Boolean2String(s.RiskClassFooterText))
            ' Inside becomes "1" and Outside "2"; any other value leaves field 54 unset, and
            ' BronUitMatrixRecord then leaves InsideOutsideRemediation at its default.
            Select Case s.InsideOutsideRemediation
                Case "Inside"
                    SetField(gs5Records(cnt), 54, "1")
                Case "Outside"
                    SetField(gs5Records(cnt), 54, "2")
            End Select
            SetField(gs5Records(cnt), 55, Boolean2String(s.Intechnium))
            SetField(gs5Records(cnt), 74, s.RiskClassRemark)
            SetField(gs5Records(cnt), 73, s.StatusInComplex)
            SetField(gs5Records(cnt), 75, s.WaardeGebruiktVoorBRLRisicobeoordeling)

            SetField(gs5Records(cnt), 4, s.MainGroup)
            SetField(gs5Records(cnt), 5, s.Aspect)
            SetField(gs5Records(cnt), 63, s.Barcode)

            SetField(gs5Records(cnt), 9, s.Inspectable)
            SetField(gs5Records(cnt), 10, s.ReasonNotInspectable)
            SetField(gs5Records(cnt), 45, Boolean2String(s.WorkedDestructive))
            SetField(gs5Records(cnt), 46, s.WorkedDestructiveRemarks)
            SetField(gs5Records(cnt), 36, Boolean2String(s.AdditionalInventoryTypeA))
            SetField(gs5Records(cnt), 35, Boolean2String(s.AdditionalInventoryTypeB))

            SetField(gs5Records(cnt), 16, s.TypeOfAsbestos)
            SetField(gs5Records(cnt), 17, s.KindOfAsbestos)
            SetField(gs5Records(cnt), 25, s.DegreeOfAdherence)
            ' Field 12 is "2" for a source marked as not containing asbestos and empty otherwise;
            ' when reading back only "2" means not containing.
            If s.ContainingAsbestos = False Then
                SetField(gs5Records(cnt), 12, "2")
            Else
                SetField(gs5Records(cnt), 12, "")
            End If
            SetField(gs5Records(cnt), 71, s.ProposalDemarcationArea)


            SetField(gs5Records(cnt), 20, s.TypeOfRemediation)
            SetField(gs5Records(cnt), 47, s.ContinuationApproach)
            SetField(gs5Records(cnt), 32, s.RemediationUrgency)
            SetField(gs5Records(cnt), 33, s.RemediationUrgencyRemark)
            SetField(gs5Records(cnt), 57, Boolean2String(s.RiskAssessment))
            SetField(gs5Records(cnt), 58, s.ProposalApproach)
            SetField(gs5Records(cnt), 56, s.ReasonNoSampling)

            SetField(gs5Records(cnt), 38, s.RUBR38)
            SetField(gs5Records(cnt), 41, s.RUBR41)
            SetField(gs5Records(cnt), 51, s.RUBR51)
            SetField(gs5Records(cnt), 52, s.RUBR52)
            SetField(gs5Records(cnt), 53, s.RUBR53)
            SetField(gs5Records(cnt), 64, s.RUBR64)
            SetField(gs5Records(cnt), 65, s.RUBR65)
            SetField(gs5Records(cnt), 66, s.RUBR66)
            SetField(gs5Records(cnt), 68, s.RUBR68)
            SetField(gs5Records(cnt), 69, s.RUBR69)
            SetField(gs5Records(cnt), 70, s.RUBR70)

            SetField(gs5Records(cnt), 75, s.RUBR75)
            SetField(gs5Records(cnt), 76, s.RUBR76)
            cnt += 1
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds FLDS as a flat list: each named room (KEYFLD "1") is followed directly by its named
    ''' sources (KEYFLD "2"), which FillSourcesVariables appends. FillASBstructures depends on that
    ''' order to give each source back to the room before it. Example: room A with two sources and
    ''' room B with one give entry 1 A, entries 2 and 3 its sources, entry 4 B, entry 5 its source.
    ''' </summary>
    Public Sub FillSubLocationsVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim sl() = Projectstructure.lsAPRDataSubLocation
        ' NFLDS restarts at 0, so the entries of an earlier project are overwritten from entry 1
        ' rather than appended to.
        NFLDS = 0
        Dim cnt As Integer = 1
        For Each sr As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubLocation In sl
            If Not String.IsNullOrEmpty(sr.Name) Then
                NFLDS = NFLDS + 1
                ReDim Preserve FLDS(NFLDS)
                ReDim Preserve KEYFLD(NFLDS)
                ReDim Preserve gsFldsTreeviewIndex(NFLDS)
                gsFldsTreeviewIndex(NFLDS) = NFLDS
                KEYFLD(NFLDS) = "1"
                SetField(FLDS(NFLDS), 1, sr.Name)
                SetField(FLDS(NFLDS), 2, sr.Description)
                SetField(FLDS(NFLDS), 5, sr.IDOrg)
                SetField(FLDS(NFLDS), 6, sr.SurfaceArea)

                SetField(FLDS(NFLDS), 9, sr.NumberOfRooms)
                SetField(FLDS(NFLDS), 22, sr.Remarks)
                SetField(FLDS(NFLDS), 24, sr.Floor)

                SetField(FLDS(NFLDS), 28, sr.Barcode)
                SetField(FLDS(NFLDS), 29, sr.ShortCode)


                FillSourcesVariables(sr.Sources, sr.SublocationTemplateID, Projectstructure)

                cnt = cnt + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends each named source of one room to FLDS right after that room. Inspector and
    ''' inspection date are the project-wide INSPECTEUR and DATUMINS set earlier by
    ''' FillInventoryVariables, and FillASBstructures does not read fields 5 and 6 back. Each
    ''' source's samples are appended to gs14Records.
    ''' </summary>
    Public Sub FillSourcesVariables(sources() As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source, sublocID As Integer, Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim Cnt As Integer = 1

        For Each r As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source In sources
            If Not String.IsNullOrEmpty(r.Name) Then
                NFLDS = NFLDS + 1
                ReDim Preserve FLDS(NFLDS)
                ReDim Preserve KEYFLD(NFLDS)
                ReDim Preserve gsFldsTreeviewIndex(NFLDS)
                gsFldsTreeviewIndex(NFLDS) = NFLDS
                KEYFLD(NFLDS) = "2"  'Bron
                SetField(FLDS(NFLDS), 1, r.Name)
                SetField(FLDS(NFLDS), 2, r.Description)
                SetField(FLDS(NFLDS), 3, r.MainGroup)
                SetField(FLDS(NFLDS), 4, r.Aspect)
                SetField(FLDS(NFLDS), 5, INSPECTEUR)
                SetField(FLDS(NFLDS), 6, DATUMINS)

                SetField(FLDS(NFLDS), 13, r.TypeOfAttaching)

                SetField(FLDS(NFLDS), 15, r.TypeOfAsbestos)
                SetField(FLDS(NFLDS), 16, r.KindOfAsbestos)
                SetField(FLDS(NFLDS), 17, r.SurfaceStructure)
                SetField(FLDS(NFLDS), 18, r.SurfaceCondition)

                SetField(FLDS(NFLDS), 19, r.TypeOfRemediation)

                SetField(FLDS(NFLDS), 27, r.QuantityNumber)
                SetField(FLDS(NFLDS), 25, r.QuantityValue)
                SetField(FLDS(NFLDS), 26, r.QuantityDimension)

                SetField(FLDS(NFLDS), 28, r.RiskClass)
                SetField(FLDS(NFLDS), 37, r.IDOrg)

                ' Fields 40, 49, 58 and 62 are the ones that template entries do not get.
                SetField(FLDS(NFLDS), 40, r.SourceNumber)
                SetField(FLDS(NFLDS), 49, r.YearOfConstruction)
                SetField(FLDS(NFLDS), 58, r.Floor)
                SetField(FLDS(NFLDS), 62, r.Barcode)

                FillSamplesVariables(r.Samples)

                Cnt = Cnt + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends a "14|" record to gs14Records for each sample with a code, continuing from
    ''' giNr14Records without resetting it. The first character of Type decides the layout: types 1
    ''' to 4 keep type and code as given; type 5 stores "5" in field 3, the type text after its
    ''' first two characters in field 10, and the code up to its first space in field 4. Other first
    ''' characters leave fields 3 and 4 unset.
    ''' </summary>
    Public Sub FillSamplesVariables(Samples() As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Sample)
        For Each s As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Sample In Samples
            If Not String.IsNullOrEmpty(s.SampleCode) Then
                giNr14Records = giNr14Records + 1
                ReDim Preserve gs14Records(giNr14Records)
                gs14Records(giNr14Records) = "14|"
                ' An empty Type throws here, and a type-5 code without a space throws at the
                ' Substring below, since IndexOf then returns -1.
                Select Case s.Type.Substring(0, 1)
                    Case "1", "2", "3", "4"
                        gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 3, s.Type)
                        gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 4, s.SampleCode)
                    Case "5"
                        ' Example: Type "5 abc" with code "M1 x" gives field 3 "5", field 10 "abc"
                        ' and field 4 "M1"; SampleUitRecord turns these back into "5 abc" and "M1
                        ' ", so the code text after the space does not return.
                        gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 3, s.Type.Substring(0, 1))
                        gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 10, s.Type.Substring(2))
                        Dim sti As Integer = s.SampleCode.IndexOf(" ")

                        gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 4, s.SampleCode.Substring(0, sti))

                End Select

                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 7, s.DescriptionMaterial)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 8, s.Remarks)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 9, s.DegreeOfAdherence)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 13, s.DateSample)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 14, s.Time)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 15, s.BarcodePacking)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 16, s.PackingMaterial)

                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 17, Boolean2String(s.ActiveMetering))
                ' Field 2 holds Code2; FillASBstructures attaches the sample to every source whose
                ' IDOrg equals this field.
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 2, s.Code2)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 19, s.Code19)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 20, s.Code20)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 21, s.Code21)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 23, s.DateTimeStampEnd)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 29, s.FlowStart)
                gsRALVORIAGeneral.SetField(gs14Records(giNr14Records), 30, s.FlowEnd)

            End If
        Next
    End Sub

    Public Sub FillAnalyseVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim m1 = Projectstructure.lsAnalyseProjecten
        Dim m2 = Projectstructure.lsAnalyseMonsters
        Dim m3 = Projectstructure.lsAnalyseResultaten

    End Sub

    ''' <summary>
    ''' Copies the inventory record into globals and AprInfo. Every list entry writes the same
    ''' variables, so with more than one entry the last wins. Booleans become "1" or "0" through
    ''' Boolean2String, which is what FillASBstructures compares against. An exception anywhere
    ''' stops the copy silently, leaving the remaining globals and the document lists as they were.
    ''' </summary>
    Public Sub FillInventoryVariables(Inventorylst As List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Inventory))

        Try
            For Each l As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Inventory In Inventorylst
                gsProjectGUID = l.GUID

                AprInfo.gsEindrapport = l.Report
                gsLAVSEindrapport = l.Report


                ' The first plan whose UniqueID matches is selected; without a match
                ' giInvestigationPlanSelected keeps its previous value.
                Dim i As Short
                For i = 0 To gsInvestigationPlan.Length - 1
                    If gsInvestigationPlan(i).UniqueID = l.TypeOfInventoryUniqueID Then
                        giInvestigationPlanSelected = i
                        Exit For
                    End If
                Next i
                gsExtraVeldenPerAdres = l.ExtraFieldsComplexAddresses
                gsTechnischVerantwoordelijke = l.TechnicalResponsible

                gsConformWerkplan = Boolean2String(l.WorkPlanInAccordance)
                gsConformWerkplanToelichting = l.WorkPlanInAccordanceDescription
                gsArbeidsmiddelenVoldoet = Boolean2String(l.PersonalSafetyEquipmentAvailable)
                gsArbeidsmiddelenVoldoetToelichting = l.PersonalSafetyEquipmentAvailableDescription

                AprInfo.gsInventarisatieVolledig = l.CompleteIncomplete
                AprInfo.gsRisicoBeoordeling = l.RiskAssessment


                gsReikwijdteOmvangInspectie = l.ResearchScale

                AprInfo.gsOmvangOnderzoekKort = l.ResearchScaleSummary
                gsReikwijdteOnderzoekToelichting = l.ResearchScaleDescription
                gsReikwijdteOnderzoekNamelijk = l.ResearchScaleNamely
                ' The subject text maps to codes 1 to 4; an empty text clears both code and free
                ' text; anything else becomes code 9 with the free text, minus the 11-character
                ' "Anders nl: " prefix when present. Example: "Anders nl: shed" gives code 9 and
                ' "shed". FillASBstructures puts the prefix back for code 9.
                Select Case l.SubjectOfInventory
                    Case "Object"
                        gsOnderwerpInspectie = "1"
                    Case "Bouwwerk"
                        gsOnderwerpInspectie = "2"
                    Case "Bouwkundige eenheid"
                        gsOnderwerpInspectie = "3"
                    Case "Deel van een bouwkundige eenheid"
                        gsOnderwerpInspectie = "4"
                    Case ""
                        gsOnderwerpInspectieAnders = ""
                        gsOnderwerpInspectie = ""
                    Case Else
                        gsOnderwerpInspectie = "9"
                        If l.SubjectOfInventory.Contains("Anders nl: ") Then
                            gsOnderwerpInspectieAnders = l.SubjectOfInventory.Substring(11)
                        Else
                            gsOnderwerpInspectieAnders = l.SubjectOfInventory
                        End If

                End Select

                gsOnderwerpInspectieOpmerking = l.RemarksSubjectOfInventory

                gsDoelRapport = l.PurposeOfReport
                gsGeschiktheidOnderzoekToelichting = l.PurposeOfReportDescription
                gsAanleidingInventarisatie = l.ReasonForInventory
                gsProjectFase = l.ProjectPhase

                AprInfo.ReportScriptType = l.reportScriptType

                AprInfo.gsRapportReferentieNummer = l.ReportReference
                AprInfo.gsRapportStatus = l.ReportStatus
                AprInfo.gsRapportVersienummer = l.ReportVersionNumber
                AprInfo.gsVervalDatumRapport = l.ReportExpirationDate
                AprInfo.gsRepdate = l.ReportDate

                AprInfo.STARTDATE = l.StartDateProject
                INSPECTEUR = l.InspectorsGeneral
                DATUMINS = l.InspectionDateGeneral
                gsInspectieTijdstip = l.InspectionTimeGeneral
                AprInfo.gsTweedeLezer = l.SecondReader


                gsProjectSpecifiekeBeperkingen = l.ProjectSpecificRestrictions
                gsAfwijkingen = l.DiscrepanciesAndIrregularities
                gsOnvolledigOnderzoek = l.MotivationIncompleteInventory
                AprInfo.gsConclusionSummary = l.ConclusionSummary
                CONCLOC(1) = l.AdditionalConclusion

                AprInfo.gsBOnderzoekAdvies = Boolean2String(l.AdviceTypeBInventory)
                AprInfo.gsToelBOnderzoek = l.ExplanationAdviceTypeBInventory

                gs0OnderzoekAdvies = Boolean2String(l.AdviceType0Inventory)
                gs0Onderzoek = l.ExplanationAdviceType0Inventory


                gsDestructiefWerkUitgevoerd = Boolean2String(l.DestructiveWorkDone)
                gsDestructiefWerkUitgevoerdToelichting = l.DestructiveWorkRemarks
                AprInfo.gsAanvullendOnderzoekOptie = Boolean2String(l.AdditionalResearchOption)
                AprInfo.gsAanvullendOnderzoek = l.AdditionalResearch
                AprInfo.gsAanvullendLuchtonderzoekOptie = Boolean2String(l.AdditionalAirResearchOption)
                AprInfo.gsAanvullendLuchtonderzoek = l.AdditionalAirResearch
                AprInfo.gsGevaarlijkeSituatiesOptie = Boolean2String(l.DangerousSituationsOption)
                AprInfo.gsGevaarlijkeSituaties = l.DangerousSituations
                AprInfo.gsAdviesKorteTermijn = l.AdviceShortTerms
                AprInfo.gsAdviesLangereTermijn = l.AdviceLongTerms
                ' GeneralRemarks fills both the project description in AprInfo and OPMPROJ; only
                ' OPMPROJ is written back on save.
                AprInfo.gsProjectOmschrijving = l.GeneralRemarks
                AprInfo.gsAutorisatie = l.AuthorisationDate
                ' Startdocument
                gsLocatieObject = l.NotificationCIObject

                gsLocatieOverig = l.NotificationCIOther

                gsLocatieToegangsvoorwaarden = l.NotificationCIConditionsOfAccess

                gsLocatieCalamiteiten = l.NotificationCICalamities

                gsPlanningStart = l.PlanningStartDate
                gsPlanningStartTijd = l.PlanningStartTime
                gsPlanningEindeVerwacht = l.PlanningEndDate
                gsPlanningEindeVerwachtTijd = l.PlanningEndTime
                gsPlanningUitvoerenDoor = l.PlanningInspectors
                gsPlanningCalamiteit = l.PlanningCalamiteit

                OPMPROJ = l.GeneralRemarks
                gsOpdrachtDestructiefWerkenToegestaan = Boolean2String(l.DestructiveWorkAllowed)
                gsToplaagInspectie = Boolean2String(l.ToplaagInspectie)
                gsSafetyPrecautions = Boolean2String(l.SafetyPrecautions)
                gsSafetyPrecautionsRemarks = l.SafetyPrecautionsRemarks
                gsRemediationConclusionEnd = Boolean2String(l.RemediationConclusionEnd)
                gsRemediationConclusionEndRemarks = l.RemediationConclusionEndRemarks

                AprInfo.giSMARTBijlageMode = l.SMARTBijlageMode
                AprInfo.gsSMARTBijlageNrEmptyPages = l.SMARTBijlageNrEmptyPages
                AprInfo.gsAnalyseresultatenBijlageNrEmptyPages = l.AnalyseresultatenBijlageNrEmptyPages

                AprInfo.giAnalyseresultatenBijlageMode = l.AnalyseresultatenBijlageMode
                ' Runs once per inventory entry, and each call restarts the document lists, so
                ' only the last entry's documents remain.
                FillDocumentsInfoVariables(l.DocumentsInfo)
            Next l
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Splits the document list by Concerns: situation, cadaster, SMART and analysis certificate
    ''' files go into AprInfo.AdditinalDocInfo, project drawings into gsTekeningenProject fields 2
    ''' to 5, and every other kind, as well as every entry without a file name, is dropped.
    ''' </summary>
    Private Sub FillDocumentsInfoVariables(DocInfos() As RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo)

        Try
            giNrTekeningenProject = 0
            ' The array starts with one empty element at index 0, so stored documents begin at
            ' index 1.
            AprInfo.AdditinalDocInfo = New RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo(0) {}

            For Each l As RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo In DocInfos
                If Not String.IsNullOrEmpty(l.Filename) Then
                    Select Case l.Concerns

                        Case "SITUATION", "CADASTER", "SMART", "ANALYSESCERTIFICATES"
                            ' ReDim Preserve to the current length adds one element: from length 1
                            ' the array grows to length 2, and the new document goes to index 1,
                            ' the last element.
                            ReDim Preserve AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length)
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).Concerns = l.Concerns
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).Filename = l.Filename
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).Description = l.Description
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).DescriptionLong = l.DescriptionLong
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).Code = l.Code
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).Type = l.Type
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).ShowInReport = l.ShowInReport
                            AprInfo.AdditinalDocInfo(AprInfo.AdditinalDocInfo.Length - 1).ProjectPhoto = l.ProjectPhoto
                        Case "PROJECTDRAWINGS"
                            ' Drawing records carry no type prefix. ReDim Preserve keeps any
                            ' string already in the slot, and SetField then overwrites fields 2 to
                            ' 5 of it.
                            giNrTekeningenProject = giNrTekeningenProject + 1
                            ReDim Preserve gsTekeningenProject(giNrTekeningenProject)
                            SetField(gsTekeningenProject(giNrTekeningenProject), 2, l.Description)
                            SetField(gsTekeningenProject(giNrTekeningenProject), 3, l.Filename)
                            SetField(gsTekeningenProject(giNrTekeningenProject), 4, l.Code)
                            SetField(gsTekeningenProject(giNrTekeningenProject), 5, l.DescriptionLong)
                    End Select
                End If

            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the desk research summary and writes desk research sources and interviews into one
    ''' "11|" array, sources first, with interviews numbered on after them. Interviews have no
    ''' document (field 5) or data source (field 14). On save FillASBstructures splits them again by
    ''' field 8, so an entry returns as an interview only when its type index is 1 to 5, whichever
    ''' list it came from.
    ''' </summary>
    Private Sub FillDeskresearchVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)

        Dim r As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Deskresearch = Projectstructure.lsAPRDataDeskresearch

        Try

            gsVooronderzoekSamenvatting = r.Summary
            gsVooronderzoekVoldoet = Boolean2String(r.IsComplete)
            gsVooronderzoekVoldoetToelichting = r.IsCompleteDescription

            ' NrDeskresearchSources is the next free slot and giNrDeskresearchRecords is set to
            ' each written slot, so it ends as the number written; with no titled entry it keeps
            ' its earlier value.
            Dim NrDeskresearchSources As Integer = 1
            For Each drs As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_DeskResearchSources In Projectstructure.lsAPRDataDeskResearchSources
                If Not String.IsNullOrEmpty(drs.Title) Then
                    ReDim Preserve gsDeskresearchRecords(NrDeskresearchSources)
                    giNrDeskresearchRecords = NrDeskresearchSources
                    gsDeskresearchRecords(NrDeskresearchSources) = "11|"
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 2, drs.Title)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 3, drs.DateOfRecording)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 4, drs.TypeOfDeskresearch)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 5, drs.Document)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 6, Boolean2String(drs.ShowInReport))
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 7, drs.ConclusionRemarks)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 8, drs.TypeOfDeskresearchIndex)

                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 11, drs.RecordingPlace)

                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 14, drs.SourceOfData)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 17, Boolean2String(drs.Validated))
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 18, drs.Year)

                    NrDeskresearchSources = NrDeskresearchSources + 1
                End If
            Next

            For Each iView As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Interviews In Projectstructure.lsAPRDataInterviews
                If Not String.IsNullOrEmpty(iView.Title) Then
                    ReDim Preserve gsDeskresearchRecords(NrDeskresearchSources)
                    giNrDeskresearchRecords = NrDeskresearchSources
                    gsDeskresearchRecords(NrDeskresearchSources) = "11|"
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 2, iView.Title)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 3, iView.DateOfRecording)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 4, iView.TypeOfDeskresearch)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 6, Boolean2String(iView.ShowInReport))
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 7, iView.ConclusionRemarks)
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 8, iView.TypeOfDeskresearchIndex)

                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 11, iView.RecordingPlace)

                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 17, Boolean2String(iView.Validated))
                    SetField(gsDeskresearchRecords(NrDeskresearchSources), 18, iView.Year)

                    NrDeskresearchSources = NrDeskresearchSources + 1
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes every answer, with no empty check, as a "16|" record from index 1; the count follows
    ''' the last written index and is left alone when the list is empty.
    ''' </summary>
    Private Sub FillAnswersExtraQuestionsVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim i As Short = 1
        For Each r As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_AnswerExtraQuestions In Projectstructure.lsAPRDataAnswerExtraQuestions
            ReDim Preserve gs16Records(i)
            giNr16Records = i
            gs16Records(i) = "16|"
            SetField(gs16Records(i), 2, r.NameOfVariable)
            SetField(gs16Records(i), 3, r.Answer)
            SetField(gs16Records(i), 4, r.AdditionalResearch)

            SetField(gs16Records(i), 5, r.TypeOfQuestion)
            SetField(gs16Records(i), 6, r.Question)
            SetField(gs16Records(i), 7, r.Available)
            SetField(gs16Records(i), 8, r.DescriptionOfLocation)
            i = i + 1
        Next

    End Sub

    ''' <summary>
    ''' Restores gs3Records and gs5Records from stored raw record lines, the lsMatrix list that
    ''' FillASBstructures builds, placing each line under its type "3" or "5" in list order and
    ''' ignoring other types. Both counts restart at 0 and each array grows by one slot per line.
    ''' </summary>
    Private Sub FillMatrixRecordsVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim sl() = Projectstructure.lsMatrix

        giNr3Records = 0        'Locatiematrix
        giNr5Records = 0

        For Each sr As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Matrix In sl
            Select Case sr.Type
                Case "3"
                    giNr3Records += 1
                    ReDim Preserve gs3Records(giNr3Records)
                    gs3Records(giNr3Records) = sr.Line

                Case "5"
                    giNr5Records += 1
                    ReDim Preserve gs5Records(giNr5Records)
                    gs5Records(giNr5Records) = sr.Line
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Copies owner and client company data into globals; only the client has contact person and
    ''' client number fields. FillASBstructures writes the same globals back into the two company
    ''' records.
    ''' </summary>
    Private Sub FillOwnerClientVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim e As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_CompanyData = Projectstructure.lsAPRDataOwner
        Dim cl As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_CompanyData = Projectstructure.lsAPRDataClient

        gsEigenaarNaam = e.Name
        gsEigenaarAdres = e.Address
        gsEigenaarPostcode = e.ZIPCode
        gsEigenaarPlaats = e.Town
        gsEigenaarTelefoon = e.Phone
        gsEigenaarEmail = e.Email

        gsOpdrachtgeverNaam = cl.Name
        gsOpdrachtgeverAdres = cl.Address
        gsOpdrachtgeverPostcode = cl.ZIPCode
        gsOpdrachtgeverPlaats = cl.Town
        gsOpdrachtgeverTelefoon = cl.Phone
        gsOpdrachtgeverEmail = cl.Email
        gsOpdrachtgeverContVoorl = cl.ContactPerson_Initials
        gsOpdrachtgeverContTitel = cl.ContactPerson_SirMadam
        gsOpdrachtgeverContNaam = cl.ContactPerson_Lastname
        gsOpdrachtgeverKlantcode = cl.ClientNumber

    End Sub

    Private Sub FillLocationUsageVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim r As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LocationUsage = Projectstructure.lsAPRDataLocationUsage

        gsGemeente = r.LocationMunicipality
        gsComplexcode = r.Complexcode
        gsOppervlak = r.Surface
        gsOppervlakBebouwd = r.SurfaceBuilt
        gsBouwjaar = r.YearOfConstruction
        gsProjectFunctie = r.FunctionLocation
        gsProjectTechnischeRuimte = r.TechnicalRoom
        gsProjectKelder = r.Cellar
        gsProjectTypeObject = r.TypeOfObject
        gsProjectZolder = r.Ceiling
        gsProjectAantalBouwlagen = r.numberOfFloors
        gsKadastraleGegevens = r.CadastralData
        gsLocatieOmschrijving = r.DescriptionLocation
        gsMogelijkAanwezigeToepassingen = r.PossiblyPresentAsbestosSources
        gsBouwgeschiedenis = r.BuildingHistory
        gsLocatieInGebruik = r.LocationInUse
        gsLocatieTelefoon = r.LocationPhone
        gsLocatieEmail = r.LocationEmail

        ' BuildingType is seven flag characters followed by free text for "overige": "1010000shed"
        ' gives "1010000" and "shed". A value shorter than seven characters makes Substring throw,
        ' and with no catch here the exception reaches the caller of FillGlobalVariables.
        gsBouwwerk = r.BuildingType.Substring(0, 7)
        gsBouwwerkOverige = r.BuildingType.Substring(7)

        gsEerderUitgevoerdOnderzoekSamenvatting = r.PreviousInventorySummary

        gsToekomstigGebruik = r.FutureUse
        gsGebruikersVanOnderzochteObject = r.LocationUser

    End Sub

    Private Sub FillOrderVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim ord As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_OrderInformation = Projectstructure.lsAPRDataOrder
        gsOpdrachtOmschrijving = ord.OrderDescription
        gsOrdernummer = ord.OrderNumber

    End Sub

    ''' <summary>
    ''' Rebuilds gsNotitiesAfspraken from index 1 for titled notes. These records carry no type
    ''' prefix and start at field 1 with the note ID, and FillASBstructures reads them back from the
    ''' same positions.
    ''' </summary>
    Private Sub FillNotesAndAppointmentsVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        giNrNotitiesAfspraken = 0
        For Each not_apps As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_NotesAndAppointments In Projectstructure.lsAPRDataNotesAndAppointments
            If Not String.IsNullOrEmpty(not_apps.Title) Then
                giNrNotitiesAfspraken = giNrNotitiesAfspraken + 1
                ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
                gsNotitiesAfspraken(giNrNotitiesAfspraken) = ""
                SetField(gsNotitiesAfspraken(giNrNotitiesAfspraken), 1, not_apps.ID)
                SetField(gsNotitiesAfspraken(giNrNotitiesAfspraken), 2, not_apps.Title)
                SetField(gsNotitiesAfspraken(giNrNotitiesAfspraken), 3, not_apps.DateAdded)
                SetField(gsNotitiesAfspraken(giNrNotitiesAfspraken), 4, not_apps.Document)
                SetField(gsNotitiesAfspraken(giNrNotitiesAfspraken), 5, not_apps.Remark)
                SetField(gsNotitiesAfspraken(giNrNotitiesAfspraken), 6, not_apps.DateSaved)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes titled earlier inventories as "29|" records from index 1; field 9 holds the title,
    ''' which FillASBstructures uses as its test for keeping a record.
    ''' </summary>
    Private Sub FillPreviousInventoryVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim cntr As Short = 1
        For Each not_apps As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_PreviousInventory In Projectstructure.lsAPRDataPrevInventarisations

            If Not String.IsNullOrEmpty(not_apps.ReportTitle) Then
                giNrEerderUitgevoerdOnderzoek = cntr
                ReDim Preserve gsEerderUitgevoerdOnderzoek(cntr)
                gsEerderUitgevoerdOnderzoek(cntr) = "29|"
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 9, not_apps.ReportTitle)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 6, not_apps.ReportNumber)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 2, not_apps.PerformedBy)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 3, not_apps.SCACode)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 4, not_apps.DIA)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 5, not_apps.DIACode)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 7, not_apps.ReleaseDate)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 8, not_apps.Explanation)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 13, not_apps.Type)
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 10, Boolean2String(not_apps.ShowInReport))
                SetField(gsEerderUitgevoerdOnderzoek(cntr), 11, Boolean2String(not_apps.UpdateOfExistingReport))
                cntr = cntr + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes exclusions, limitations and suspected materials, in that order, into one
    ''' "13|ALGEMEEN|" array with a shared counter; field 3 marks the kind, which is how
    ''' FillASBstructures sorts them back into three lists. Example: two exclusions and one
    ''' suspected material give records 1 and 2 with kind "0" and record 3 with kind "3".
    ''' </summary>
    Private Sub FillExclusionLimitationVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)

        Dim Exclus = Projectstructure.lsAPRDataExclusions
        Dim Limits = Projectstructure.lsAPRDataLimitations
        Dim Suspected = Projectstructure.lsAPRDataSuspectedMaterials

        Dim cntr As Short = 1
        For Each excl As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion In Exclus
            If Not String.IsNullOrEmpty(excl.Title) Then
                giNrUitslBepZBE = cntr
                ReDim Preserve gsUitslBepZBE(cntr)
                gsUitslBepZBE(cntr) = "13|ALGEMEEN|"
                SetField(gsUitslBepZBE(cntr), 3, "0")
                SetField(gsUitslBepZBE(cntr), 4, excl.Title)
                SetField(gsUitslBepZBE(cntr), 6, excl.Material)
                SetField(gsUitslBepZBE(cntr), 5, excl.Description)
                SetField(gsUitslBepZBE(cntr), 7, excl.AdditionalResearch)

                SetField(gsUitslBepZBE(cntr), 9, excl.UniqueIndex)


                cntr = cntr + 1
            End If
        Next
        For Each limt As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion In Limits
            If Not String.IsNullOrEmpty(limt.Title) Then
                giNrUitslBepZBE = cntr
                ReDim Preserve gsUitslBepZBE(cntr)
                gsUitslBepZBE(cntr) = "13|ALGEMEEN|"
                SetField(gsUitslBepZBE(cntr), 3, "1")
                SetField(gsUitslBepZBE(cntr), 4, limt.Title)
                SetField(gsUitslBepZBE(cntr), 6, limt.Material)
                SetField(gsUitslBepZBE(cntr), 5, limt.Description)
                SetField(gsUitslBepZBE(cntr), 7, limt.AdditionalResearch)

                SetField(gsUitslBepZBE(cntr), 9, limt.UniqueIndex)


                cntr = cntr + 1
            End If
        Next
        For Each susp As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion In Suspected
            If Not String.IsNullOrEmpty(susp.Title) Then
                giNrUitslBepZBE = cntr
                ReDim Preserve gsUitslBepZBE(cntr)
                gsUitslBepZBE(cntr) = "13|ALGEMEEN|"
                SetField(gsUitslBepZBE(cntr), 3, "3")
                SetField(gsUitslBepZBE(cntr), 4, susp.Title)
                SetField(gsUitslBepZBE(cntr), 6, susp.Material)
                SetField(gsUitslBepZBE(cntr), 5, susp.Description)
                SetField(gsUitslBepZBE(cntr), 7, susp.AdditionalResearch)

                SetField(gsUitslBepZBE(cntr), 9, susp.UniqueIndex)
                cntr = cntr + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes analysis orders that have an order date as "17|" records from index 1; field 9 is
    ''' neither written here nor read back.
    ''' </summary>
    Private Sub FillAnalysisOrdersVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim cntr As Short = 1
        For Each not_apps As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_AnalysisOrders In Projectstructure.lsAPRDataAnalysisOrders
            If Not String.IsNullOrEmpty(not_apps.DateOrder) Then
                giNr17Records = cntr
                ReDim Preserve gs17Records(cntr)
                gs17Records(cntr) = "17|"
                SetField(gs17Records(cntr), 2, not_apps.DateOrder)
                SetField(gs17Records(cntr), 3, not_apps.Status)
                SetField(gs17Records(cntr), 4, not_apps.IDOrder)
                SetField(gs17Records(cntr), 5, not_apps.ClientCode)
                SetField(gs17Records(cntr), 6, not_apps.SamplesInOrder)
                SetField(gs17Records(cntr), 7, not_apps.IDSamplesInOrder)
                SetField(gs17Records(cntr), 8, not_apps.FileName)
                SetField(gs17Records(cntr), 10, not_apps.Laboratory)
                SetField(gs17Records(cntr), 11, not_apps.Sent)

                SetField(gs17Records(cntr), 12, not_apps.SamplesInOrderRaw)
                cntr = cntr + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits the photo list by OrgRecordNr into gs19Records and gs10Records, each with its own
    ''' counter from 1; entries with any other value are skipped. Both record kinds share one
    ''' layout, and FillASBstructures writes OrgRecordNr back, so the split survives a save and
    ''' reload. Any exception ends the split quietly.
    ''' </summary>
    Private Sub FillPhotoVariables(Projectstructure As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL)
        Dim PhotoInfoCLoud = Projectstructure.lsAPRDataPhotoInfo

        Try
            Dim cntr As Short = 1
            Dim cntr2 As Short = 1

            For Each pic As RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo In PhotoInfoCLoud
                If pic.OrgRecordNr = "19" Then
                    giNr19Records = cntr
                    ReDim Preserve gs19Records(cntr)
                    gs19Records(cntr) = "19|"
                    SetField(gs19Records(cntr), 3, pic.Filename)
                    SetField(gs19Records(cntr), 4, pic.Description)
                    SetField(gs19Records(cntr), 6, Boolean2String(pic.ShowInReport))
                    SetField(gs19Records(cntr), 5, Boolean2String(pic.ProjectPhoto))
                    SetField(gs19Records(cntr), 2, pic.Code)
                    SetField(gs19Records(cntr), 10, pic.RUBR10)
                    cntr = cntr + 1
                End If
                If pic.OrgRecordNr = "10" Then
                    giNr10Records = cntr2
                    ReDim Preserve gs10Records(cntr2)
                    gs10Records(cntr2) = "10|"
                    SetField(gs10Records(cntr2), 3, pic.Filename)
                    SetField(gs10Records(cntr2), 4, pic.Description)
                    SetField(gs10Records(cntr2), 6, Boolean2String(pic.ShowInReport))
                    SetField(gs10Records(cntr2), 5, Boolean2String(pic.ProjectPhoto))
                    SetField(gs10Records(cntr2), 2, pic.Code)
                    SetField(gs10Records(cntr2), 10, pic.RUBR10)
                    cntr2 = cntr2 + 1
                End If

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds an image entry holding the file name to lstImages, creating the list on first use.
    ''' </summary>
    Public Sub StoreImages(filename As String, index As Integer)
        If IsNothing(lstImages) = True Then
            lstImages = New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_ImageInfo)
        End If
        Dim lpImageItem As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_ImageInfo
        lpImageItem.FileName = filename
        lstImages.Add(lpImageItem)
    End Sub

    ''' <summary>
    ''' Returns the text after the last backslash: "C:\p\b.asb" gives "b.asb". A path without a
    ''' backslash is returned whole, since LastIndexOf gives -1 and Substring(0) copies everything.
    ''' </summary>
    Private Function NamePartofPath(path As String) As String
        Dim v As Short = path.LastIndexOf("\")
        Return path.Substring(v + 1)
    End Function


    ''' <summary>
    ''' Sets the archive flag to Archive for the project code of every selected row, then reloads
    ''' the project grid and the archive grid, passing 0 and 1 as the archive argument.
    ''' </summary>
    Public Sub ArchiveProject(lsDatagrid As DataGridView, Archive As String)
        Dim iRowindexToSelect As Integer = -1
        Try
            ' With no current row, CurrentRow is Nothing and .Index throws; the catch leaves -1,
            ' and the user gets the no-project message.
            iRowindexToSelect = lsDatagrid.CurrentRow.Index
        Catch ex As Exception

        End Try

        If iRowindexToSelect < 0 Then
            MsgBox("Geen project geselecteerd!", MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If

        Dim lsDBInfo As New RALVORIA_VelsaviaProjectenDB_Functions("YOUR_DB_ACCESS_KEY", False, gsDirConfigCentraal)
        AddHandler lsDBInfo.ProgresssEvent, AddressOf ProgressEventHandler
        AddHandler lsDBInfo.ErrorEvent, AddressOf ErrorEventHandler
        AddHandler lsDBInfo.LogEvent, AddressOf LogEventHandler

        lsDBInfo.StartSQL(True, False)
        Dim xlsFileName As String = ""
        ' All selected rows are archived, not only the current one; the current row only serves to
        ' check that something is selected.
        For Each row As DataGridViewRow In lsDatagrid.Rows
            If row.Selected = True Then
                xlsFileName = ""
                xlsFileName = row.Cells("Projectcode").Value
                lsDBInfo.ArchiveProject(xlsFileName, Archive)
            End If
        Next
        lsDBInfo.LoadCloudItems("", frmHoofdmenu.grdvProjects, 0, "", "")
        lsDBInfo.LoadCloudItems("", frmHoofdmenu.grdvInventarisatiesArchief, 1, "", "")
    End Sub
    ''' <summary>
    ''' The project as it stands in the globals, as the structure that the project database saves:
    ''' the inverse of FillGlobalVariables. sRecords gets the record lines of the location and
    ''' sources matrix (3 and 5), iRecordnr their number.
    ''' </summary>
    Public Function FillASBstructures(sender As Inspectie, ByRef iRecordnr As Integer, ByRef sRecords() As String, lsModus As String, lsFilenaam As String, lvVoortgangScherm As Object) As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL
        ' Project code and short description come from gsProjnaam and PROJOMSCH, the globals
        ' FillGlobalVariables sets from lsProject.
        Dim p As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_TOTAL
        p.lsProject.ProjectCode = gsProjnaam
        p.lsProject.ShortDescription = PROJOMSCH

        Dim l As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Inventory
        l.GUID = gsProjectGUID
        l.Report = gsLAVSEindrapport
        ' The plan is only looked up when the index falls inside gsInvestigationPlan; otherwise
        ' TypeOfInventoryUniqueID stays unset.
        If giInvestigationPlanSelected >= 0 AndAlso Not IsNothing(gsInvestigationPlan) AndAlso giInvestigationPlanSelected < gsInvestigationPlan.Length Then
            l.TypeOfInventoryUniqueID = gsInvestigationPlan(giInvestigationPlanSelected).UniqueID
        End If
        l.ExtraFieldsComplexAddresses = gsExtraVeldenPerAdres
        l.TechnicalResponsible = gsTechnischVerantwoordelijke
        ' Every boolean is true only for the string "1", the value Boolean2String writes on load;
        ' an empty or any other value saves as false.
        l.WorkPlanInAccordance = gsConformWerkplan = "1"
        l.WorkPlanInAccordanceDescription = gsConformWerkplanToelichting
        l.PersonalSafetyEquipmentAvailable = gsArbeidsmiddelenVoldoet = "1"
        l.PersonalSafetyEquipmentAvailableDescription = gsArbeidsmiddelenVoldoetToelichting
        l.CompleteIncomplete = AprInfo.gsInventarisatieVolledig
        l.RiskAssessment = AprInfo.gsRisicoBeoordeling
        l.ResearchScale = gsReikwijdteOmvangInspectie
        l.ResearchScaleSummary = AprInfo.gsOmvangOnderzoekKort
        l.ResearchScaleDescription = gsReikwijdteOnderzoekToelichting
        l.ResearchScaleNamely = gsReikwijdteOnderzoekNamelijk
        ' Inverse of the mapping in FillInventoryVariables; an unknown code saves as an empty
        ' subject.
        Select Case gsOnderwerpInspectie
            Case "1" : l.SubjectOfInventory = "Object"
            Case "2" : l.SubjectOfInventory = "Bouwwerk"
            Case "3" : l.SubjectOfInventory = "Bouwkundige eenheid"
            Case "4" : l.SubjectOfInventory = "Deel van een bouwkundige eenheid"
            Case "9" : l.SubjectOfInventory = "Anders nl: " & gsOnderwerpInspectieAnders
            Case Else : l.SubjectOfInventory = ""
        End Select
        l.RemarksSubjectOfInventory = gsOnderwerpInspectieOpmerking
        l.PurposeOfReport = gsDoelRapport
        l.PurposeOfReportDescription = gsGeschiktheidOnderzoekToelichting
        l.ReasonForInventory = gsAanleidingInventarisatie
        l.ProjectPhase = gsProjectFase
        l.reportScriptType = AprInfo.ReportScriptType
        l.ReportReference = AprInfo.gsRapportReferentieNummer
        l.ReportStatus = AprInfo.gsRapportStatus
        l.ReportVersionNumber = AprInfo.gsRapportVersienummer
        l.ReportExpirationDate = AprInfo.gsVervalDatumRapport
        l.ReportDate = AprInfo.gsRepdate
        l.StartDateProject = AprInfo.STARTDATE
        l.InspectorsGeneral = INSPECTEUR
        l.InspectionDateGeneral = DATUMINS
        l.InspectionTimeGeneral = gsInspectieTijdstip
        l.SecondReader = AprInfo.gsTweedeLezer
        l.ProjectSpecificRestrictions = gsProjectSpecifiekeBeperkingen
        l.DiscrepanciesAndIrregularities = gsAfwijkingen
        l.MotivationIncompleteInventory = gsOnvolledigOnderzoek
        l.ConclusionSummary = AprInfo.gsConclusionSummary
        l.AdditionalConclusion = CStr(CONCLOC(1) & "")
        l.AdviceTypeBInventory = AprInfo.gsBOnderzoekAdvies = "1"
        l.ExplanationAdviceTypeBInventory = AprInfo.gsToelBOnderzoek
        l.AdviceType0Inventory = gs0OnderzoekAdvies = "1"
        l.ExplanationAdviceType0Inventory = gs0Onderzoek
        l.DestructiveWorkDone = gsDestructiefWerkUitgevoerd = "1"
        l.DestructiveWorkRemarks = gsDestructiefWerkUitgevoerdToelichting
        l.AdditionalResearchOption = AprInfo.gsAanvullendOnderzoekOptie = "1"
        l.AdditionalResearch = AprInfo.gsAanvullendOnderzoek
        l.AdditionalAirResearchOption = AprInfo.gsAanvullendLuchtonderzoekOptie = "1"
        l.AdditionalAirResearch = AprInfo.gsAanvullendLuchtonderzoek
        l.DangerousSituationsOption = AprInfo.gsGevaarlijkeSituatiesOptie = "1"
        l.DangerousSituations = AprInfo.gsGevaarlijkeSituaties
        l.AdviceShortTerms = AprInfo.gsAdviesKorteTermijn
        l.AdviceLongTerms = AprInfo.gsAdviesLangereTermijn
        l.GeneralRemarks = OPMPROJ
        l.AuthorisationDate = AprInfo.gsAutorisatie
        l.NotificationCIObject = gsLocatieObject
        l.NotificationCIOther = gsLocatieOverig
        l.NotificationCIConditionsOfAccess = gsLocatieToegangsvoorwaarden
        l.NotificationCICalamities = gsLocatieCalamiteiten
        l.PlanningStartDate = gsPlanningStart
        l.PlanningStartTime = gsPlanningStartTijd
        l.PlanningEndDate = gsPlanningEindeVerwacht
        l.PlanningEndTime = gsPlanningEindeVerwachtTijd
        l.PlanningInspectors = gsPlanningUitvoerenDoor
        l.PlanningCalamiteit = gsPlanningCalamiteit
        l.DestructiveWorkAllowed = gsOpdrachtDestructiefWerkenToegestaan = "1"
        l.ToplaagInspectie = gsToplaagInspectie = "1"
        l.SafetyPrecautions = gsSafetyPrecautions = "1"
        l.SafetyPrecautionsRemarks = gsSafetyPrecautionsRemarks
        l.RemediationConclusionEnd = gsRemediationConclusionEnd = "1"
        l.RemediationConclusionEndRemarks = gsRemediationConclusionEndRemarks
        l.SMARTBijlageMode = AprInfo.giSMARTBijlageMode
        l.SMARTBijlageNrEmptyPages = Val(AprInfo.gsSMARTBijlageNrEmptyPages & "")
        l.AnalyseresultatenBijlageMode = AprInfo.giAnalyseresultatenBijlageMode
        l.AnalyseresultatenBijlageNrEmptyPages = AprInfo.gsAnalyseresultatenBijlageNrEmptyPages
        ' The document list combines the stored extra documents, skipping the empty placeholder at
        ' index 0, with one PROJECTDRAWINGS entry per drawing record; FillDocumentsInfoVariables
        ' splits them the same way on load.
        Dim lDocs As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo)
        If Not IsNothing(AprInfo.AdditinalDocInfo) Then
            For Each d In AprInfo.AdditinalDocInfo
                If Not String.IsNullOrEmpty(d.Filename) Then lDocs.Add(d)
            Next
        End If
        For i As Integer = 1 To giNrTekeningenProject
            Dim d As New RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo
            d.Concerns = "PROJECTDRAWINGS"
            d.Description = GetField(gsTekeningenProject(i), 2)
            d.Filename = GetField(gsTekeningenProject(i), 3)
            d.Code = GetField(gsTekeningenProject(i), 4)
            d.DescriptionLong = GetField(gsTekeningenProject(i), 5)
            lDocs.Add(d)
        Next
        l.DocumentsInfo = lDocs.ToArray
        ' The project carries a single inventory entry, so on the next load the last-entry-wins
        ' rule of FillInventoryVariables has only this one to apply.
        p.lstAPRDataInventory = New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Inventory) From {l}

        p.lsAPRDataDeskresearch.Summary = gsVooronderzoekSamenvatting
        p.lsAPRDataDeskresearch.IsComplete = gsVooronderzoekVoldoet = "1"
        p.lsAPRDataDeskresearch.IsCompleteDescription = gsVooronderzoekVoldoetToelichting
        ' Interviews are the desk research types 1 to 5.
        Dim lSources As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_DeskResearchSources)
        Dim lInterviews As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Interviews)
        For i As Integer = 1 To giNrDeskresearchRecords
            Dim r As String = gsDeskresearchRecords(i)
            ' Desk research records without a title are skipped.
            If GetField(r, 2) = "" Then Continue For
            Select Case GetField(r, 8)
                Case "1", "2", "3", "4", "5"
                    Dim iv As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Interviews
                    iv.Title = GetField(r, 2) : iv.DateOfRecording = GetField(r, 3) : iv.TypeOfDeskresearch = GetField(r, 4)
                    iv.ShowInReport = GetField(r, 6) = "1" : iv.ConclusionRemarks = GetField(r, 7) : iv.TypeOfDeskresearchIndex = GetField(r, 8)
                    iv.RecordingPlace = GetField(r, 11) : iv.Validated = GetField(r, 17) = "1" : iv.Year = GetField(r, 18)
                    lInterviews.Add(iv)
                Case Else
                    Dim ds As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_DeskResearchSources
                    ds.Title = GetField(r, 2) : ds.DateOfRecording = GetField(r, 3) : ds.TypeOfDeskresearch = GetField(r, 4)
                    ds.Document = GetField(r, 5) : ds.ShowInReport = GetField(r, 6) = "1" : ds.ConclusionRemarks = GetField(r, 7)
                    ds.TypeOfDeskresearchIndex = GetField(r, 8) : ds.RecordingPlace = GetField(r, 11) : ds.SourceOfData = GetField(r, 14)
                    ds.Validated = GetField(r, 17) = "1" : ds.Year = GetField(r, 18)
                    lSources.Add(ds)
            End Select
        Next
        p.lsAPRDataDeskResearchSources = lSources.ToArray
        p.lsAPRDataInterviews = lInterviews.ToArray

        With p.lsAPRDataLAVS
            .CaseNumber = gsLAVSZaaknummer : .DateOfAcceptance = gsLAVSDatumAcceptatie : .DateOfNotificationCI = gsLAVSDatumMelding
            .DateOfExport = gsLAVSDatumExport : .DateOfEndDelivery = gsLAVSDatumoplevering : .Status = gsLAVSStatusExport
            .Report = gsLAVSEindrapport : .ProjectCode = gsLAVSProjectcode : .ActivationCode = gsLAVSActiveringscode
            .ExportToComplexModule = gsLAVSOpnemenInComplex
            Dim lMessages As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LAVSMessages)
            ' Messages without an action are dropped, the same test FillLAVSVariables applies when
            ' loading.
            For i As Integer = 1 To giNr41Records
                Dim m As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LAVSMessages
                m.Action = GetField(gs41Records(i), 2) : m.Result = GetField(gs41Records(i), 3) : m.ResultOfMessage = GetField(gs41Records(i), 4)
                m.Status = GetField(gs41Records(i), 5) : m.IDOfMessage = GetField(gs41Records(i), 6) : m.DateSent = GetField(gs41Records(i), 7)
                m.IDOfNotification = GetField(gs41Records(i), 8) : m.ActionDescription = GetField(gs41Records(i), 9)
                If m.Action <> "" Then lMessages.Add(m)
            Next
            .LAVSMessages = lMessages.ToArray
        End With

        ' All answers are saved, with no empty check, matching how they are loaded.
        Dim lAnswers As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_AnswerExtraQuestions)
        For i As Integer = 1 To giNr16Records
            Dim a As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_AnswerExtraQuestions
            a.NameOfVariable = GetField(gs16Records(i), 2) : a.Answer = GetField(gs16Records(i), 3) : a.AdditionalResearch = GetField(gs16Records(i), 4)
            a.TypeOfQuestion = GetField(gs16Records(i), 5) : a.Question = GetField(gs16Records(i), 6) : a.Available = GetField(gs16Records(i), 7)
            a.DescriptionOfLocation = GetField(gs16Records(i), 8)
            lAnswers.Add(a)
        Next
        p.lsAPRDataAnswerExtraQuestions = lAnswers.ToArray

        With p.lsAPRDataOwner
            .Name = gsEigenaarNaam : .Address = gsEigenaarAdres : .ZIPCode = gsEigenaarPostcode
            .Town = gsEigenaarPlaats : .Phone = gsEigenaarTelefoon : .Email = gsEigenaarEmail
        End With
        With p.lsAPRDataClient
            .Name = gsOpdrachtgeverNaam : .Address = gsOpdrachtgeverAdres : .ZIPCode = gsOpdrachtgeverPostcode
            .Town = gsOpdrachtgeverPlaats : .Phone = gsOpdrachtgeverTelefoon : .Email = gsOpdrachtgeverEmail
            .ContactPerson_Initials = gsOpdrachtgeverContVoorl : .ContactPerson_SirMadam = gsOpdrachtgeverContTitel
            .ContactPerson_Lastname = gsOpdrachtgeverContNaam : .ClientNumber = gsOpdrachtgeverKlantcode
        End With
        With p.lsAPRDataLocationUsage
            .LocationMunicipality = gsGemeente : .Complexcode = gsComplexcode : .Surface = gsOppervlak
            .SurfaceBuilt = gsOppervlakBebouwd : .YearOfConstruction = gsBouwjaar : .FunctionLocation = gsProjectFunctie
            .TechnicalRoom = gsProjectTechnischeRuimte : .Cellar = gsProjectKelder : .TypeOfObject = gsProjectTypeObject
            .Ceiling = gsProjectZolder : .numberOfFloors = gsProjectAantalBouwlagen : .CadastralData = gsKadastraleGegevens
            .DescriptionLocation = gsLocatieOmschrijving : .PossiblyPresentAsbestosSources = gsMogelijkAanwezigeToepassingen
            .BuildingHistory = gsBouwgeschiedenis : .LocationInUse = gsLocatieInGebruik : .LocationPhone = gsLocatieTelefoon
            .LocationEmail = gsLocatieEmail
            ' Seven flags of the kind of building, then the text of "overige".
            .BuildingType = (gsBouwwerk & "").PadRight(7, "0"c).Substring(0, 7) & gsBouwwerkOverige
            .PreviousInventorySummary = gsEerderUitgevoerdOnderzoekSamenvatting
            .FutureUse = gsToekomstigGebruik : .LocationUser = gsGebruikersVanOnderzochteObject
        End With
        p.lsAPRDataOrder.OrderDescription = gsOpdrachtOmschrijving
        p.lsAPRDataOrder.OrderNumber = gsOrdernummer

        Dim lPrevious As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_PreviousInventory)
        For i As Integer = 1 To giNrEerderUitgevoerdOnderzoek
            Dim r As String = gsEerderUitgevoerdOnderzoek(i)
            Dim e As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_PreviousInventory
            e.ReportTitle = GetField(r, 9) : e.ReportNumber = GetField(r, 6) : e.PerformedBy = GetField(r, 2) : e.SCACode = GetField(r, 3)
            e.DIA = GetField(r, 4) : e.DIACode = GetField(r, 5) : e.ReleaseDate = GetField(r, 7) : e.Explanation = GetField(r, 8)
            e.Type = GetField(r, 13) : e.ShowInReport = GetField(r, 10) = "1" : e.UpdateOfExistingReport = GetField(r, 11) = "1"
            If e.ReportTitle <> "" Then lPrevious.Add(e)
        Next
        p.lsAPRDataPrevInventarisations = lPrevious.ToArray

        ' Field 3 of a general 13 record: 0 exclusion, 1 limitation, 3 suspected material.
        Dim lExcl As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion)
        Dim lLimit As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion)
        Dim lSusp As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion)
        For i As Integer = 1 To giNrUitslBepZBE
            Dim r As String = gsUitslBepZBE(i)
            ' Only general records with a title are kept; a kind other than 0, 1 or 3 falls
            ' through the Select and is not saved.
            If GetField(r, 2) <> "ALGEMEEN" OrElse GetField(r, 4) = "" Then Continue For
            Dim u As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_LimitationExclusion
            u.Title = GetField(r, 4) : u.Description = GetField(r, 5) : u.Material = GetField(r, 6)
            u.AdditionalResearch = GetField(r, 7) : u.UniqueIndex = GetField(r, 9)
            Select Case GetField(r, 3)
                Case "0" : lExcl.Add(u)
                Case "1" : lLimit.Add(u)
                Case "3" : lSusp.Add(u)
            End Select
        Next
        p.lsAPRDataExclusions = lExcl.ToArray
        p.lsAPRDataLimitations = lLimit.ToArray
        p.lsAPRDataSuspectedMaterials = lSusp.ToArray

        Dim lNotes As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_NotesAndAppointments)
        For i As Integer = 1 To giNrNotitiesAfspraken
            Dim r As String = gsNotitiesAfspraken(i)
            Dim n As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_NotesAndAppointments
            n.ID = GetField(r, 1) : n.Title = GetField(r, 2) : n.DateAdded = GetField(r, 3)
            n.Document = GetField(r, 4) : n.Remark = GetField(r, 5) : n.DateSaved = GetField(r, 6)
            If n.Title <> "" Then lNotes.Add(n)
        Next
        p.lsAPRDataNotesAndAppointments = lNotes.ToArray

        Dim lPhotos As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo)
        ' Photos from both arrays go into one list; OrgRecordNr keeps their origin so
        ' FillPhotoVariables can split them again. No entry is skipped, not even one without a
        ' file name.
        For Each lsRecordNr As String In {"19", "10"}
            Dim lsRecords() As String = If(lsRecordNr = "19", gs19Records, gs10Records)
            Dim liNr As Integer = If(lsRecordNr = "19", giNr19Records, giNr10Records)
            For i As Integer = 1 To liNr
                Dim f As New RALVORIA_VelsaviaProjectenDB_Functions.AdditionalFilesInfo
                f.OrgRecordNr = lsRecordNr
                f.Code = GetField(lsRecords(i), 2) : f.Filename = GetField(lsRecords(i), 3) : f.Description = GetField(lsRecords(i), 4)
                f.ProjectPhoto = GetField(lsRecords(i), 5) = "1" : f.ShowInReport = GetField(lsRecords(i), 6) = "1"
                f.RUBR10 = GetField(lsRecords(i), 10)
                lPhotos.Add(f)
            Next
        Next
        p.lsAPRDataPhotoInfo = lPhotos.ToArray

        Dim lOrders As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_AnalysisOrders)
        For i As Integer = 1 To giNr17Records
            Dim r As String = gs17Records(i)
            Dim o As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_AnalysisOrders
            o.DateOrder = GetField(r, 2) : o.Status = GetField(r, 3) : o.IDOrder = GetField(r, 4) : o.ClientCode = GetField(r, 5)
            o.SamplesInOrder = GetField(r, 6) : o.IDSamplesInOrder = GetField(r, 7) : o.FileName = GetField(r, 8)
            o.Laboratory = GetField(r, 10) : o.Sent = GetField(r, 11) : o.SamplesInOrderRaw = GetField(r, 12)
            ' Orders without a date are dropped, as on load.
            If o.DateOrder <> "" Then lOrders.Add(o)
        Next
        p.lsAPRDataAnalysisOrders = lOrders.ToArray

        With p.lsAPRDataComplex
            ' After a load of a single-address project gs4Records is just "4|", so the complex
            ' fields come out empty.
            .IsComplex = If(gbComplex, "1", "0")
            .ComplexName = GetField(gs4Records, 2) : .ComplexAddress = GetField(gs4Records, 3) : .ComplexDescription = GetField(gs4Records, 4)
            .ComplexPlace = GetField(gs4Records, 5) : .ComplexZipcode = GetField(gs4Records, 6) : .ComplexCode = GetField(gs4Records, 7)
        End With
        Dim lSubComplex As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubComplex)
        For i As Integer = 1 To giNr6Records
            Dim c As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubComplex
            ' Subcomplex IDs are the positions 1, 2, 3 and so on as text, not stored IDs.
            c.ID = i.ToString : c.Index = GetField(gs6Records(i), 2) : c.Name = GetField(gs6Records(i), 3)
            lSubComplex.Add(c)
        Next
        ' The load reads the addresses once per subcomplex, so a project without one hands on one.
        If lSubComplex.Count = 0 Then lSubComplex.Add(New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubComplex With {.ID = "1"})
        p.lsAPRDataSubComplex = lSubComplex.ToArray

        ' Element 0 is not read back; a complex has one element per address, a single project one.
        Dim lLocations As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Location) From {New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Location}
        If gbComplex Then
            For i As Integer = 1 To giNr3Records
                Dim r As String = gs3Records(i)
                Dim t As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Location
                t.LocationAddress = GetField(r, 3) : t.LocationNumber = GetField(r, 4) : t.LocationNumberLetter = GetField(r, 5)
                t.LocationNumberAddition = GetField(r, 6) : t.LocationZIPCode = GetField(r, 7) : t.LocationTown = GetField(r, 8)
                t.DescriptionComplexPart = GetField(r, 9) : t.LocationExplanation = GetField(r, 10) : t.LocationCodeShort = GetField(r, 11)
                ' Val turns an empty or non-numeric field into 0, and FillLocationVariables skips
                ' addresses whose IDSubComplex2 is not above 0.
                t.IDSubComplex2 = CInt(Val(GetField(r, 12))) : t.LocationID = GetField(r, 13)
                lLocations.Add(t)
            Next
        End If
        ' A single-address project, or a complex without address records, gets its address from
        ' the single-address globals as element 1, so the list always reaches the two elements
        ' that FillLocationVariables reads.
        If lLocations.Count < 2 Then
            Dim t As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Location
            t.LocationAddress = gsLocationStreet : t.LocationNumber = gsLocationNumber : t.LocationNumberLetter = gsLocationNumberLetter
            t.LocationNumberAddition = gsLocationNumberAddition : t.LocationZIPCode = POSTCODE : t.LocationTown = WOONPLAATS
            lLocations.Add(t)
        End If
        ' The element is copied out, changed and stored back, so the change reaches the list also
        ' when the element type is a structure.
        Dim t1 As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Location = lLocations(1)
        t1.LocationUserAddress = gsGebruikersVanOnderzochteObjectAdres
        t1.LocationUserAddressZipcode = gsGebruikersVanOnderzochteObjectPostcode
        t1.LocationUserAdressPlace = gsGebruikersVanOnderzochteObjectPlaats
        lLocations(1) = t1
        p.lsAPRDataLocation = lLocations.ToArray

        ' The rooms (KEYFLD 1) with the sources (KEYFLD 2) that follow each, and their samples
        ' (14 records whose field 2 is the source's object index).
        Dim lRooms As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubLocation)
        Dim lRoomSources As List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source) = Nothing
        For i As Integer = 1 To NFLDS
            Dim r As String = FLDS(i)
            ' A room entry first closes the previous room by storing the sources gathered for it,
            ' then starts a new, empty source list.
            If KEYFLD(i) = "1" Then
                If Not IsNothing(lRoomSources) Then
                    Dim last = lRooms(lRooms.Count - 1) : last.Sources = lRoomSources.ToArray : lRooms(lRooms.Count - 1) = last
                End If
                Dim sr As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_SubLocation
                sr.Name = GetField(r, 1) : sr.Description = GetField(r, 2) : sr.IDOrg = GetField(r, 5) : sr.SurfaceArea = GetField(r, 6)
                sr.NumberOfRooms = GetField(r, 9) : sr.Remarks = GetField(r, 22) : sr.Floor = GetField(r, 24)
                sr.Barcode = GetField(r, 28) : sr.ShortCode = GetField(r, 29)
                lRooms.Add(sr)
                lRoomSources = New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source)
            ElseIf KEYFLD(i) = "2" AndAlso Not IsNothing(lRoomSources) Then
                Dim s As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source
                s.Name = GetField(r, 1) : s.Description = GetField(r, 2) : s.MainGroup = GetField(r, 3) : s.Aspect = GetField(r, 4)
                s.TypeOfAttaching = GetField(r, 13) : s.TypeOfAsbestos = GetField(r, 15) : s.KindOfAsbestos = GetField(r, 16)
                s.SurfaceStructure = GetField(r, 17) : s.SurfaceCondition = GetField(r, 18) : s.TypeOfRemediation = GetField(r, 19)
                s.QuantityNumber = GetField(r, 27) : s.QuantityValue = GetField(r, 25) : s.QuantityDimension = GetField(r, 26)
                s.RiskClass = GetField(r, 28) : s.IDOrg = GetField(r, 37) : s.SourceNumber = GetField(r, 40)
                s.YearOfConstruction = GetField(r, 49) : s.Floor = GetField(r, 58) : s.Barcode = GetField(r, 62)
                Dim lSamples As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Sample)
                ' Samples are matched by field 2 against the source's IDOrg; a source without
                ' IDOrg gets none, and a sample can be attached to several sources sharing an
                ' IDOrg.
                For j As Integer = 1 To giNr14Records
                    If s.IDOrg <> "" AndAlso GetField(gs14Records(j), 2) = s.IDOrg Then lSamples.Add(SampleUitRecord(gs14Records(j)))
                Next
                s.Samples = lSamples.ToArray
                lRoomSources.Add(s)
            End If
        Next
        ' Closes the last room, which no following room entry does.
        If Not IsNothing(lRoomSources) Then
            Dim last = lRooms(lRooms.Count - 1) : last.Sources = lRoomSources.ToArray : lRooms(lRooms.Count - 1) = last
        End If
        p.lsAPRDataSubLocation = lRooms.ToArray
        ' Source templates are not saved from here; the list is empty.
        p.SourceTemplates = New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source() {}

        Dim lMatrixSources As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source)
        ' Matrix sources are rebuilt one per 5 record, each without samples.
        For i As Integer = 1 To giNr5Records
            lMatrixSources.Add(BronUitMatrixRecord(gs5Records(i)))
        Next
        p.SourcesMatrix = lMatrixSources.ToArray

        Dim lMatrix As New List(Of RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Matrix)
        ' Location lines come first, then source lines, each also copied into sRecords from index
        ' 1. Example: two 3 records and three 5 records give iRecordnr 5, with sRecords 1 and 2
        ' the location lines and 3 to 5 the source lines.
        iRecordnr = 0
        For Each lsType As String In {"3", "5"}
            Dim lsRecords() As String = If(lsType = "3", gs3Records, gs5Records)
            Dim liNr As Integer = If(lsType = "3", giNr3Records, giNr5Records)
            For i As Integer = 1 To liNr
                Dim m As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Matrix
                m.Type = lsType : m.Line = lsRecords(i)
                lMatrix.Add(m)
                iRecordnr += 1
                ReDim Preserve sRecords(iRecordnr)
                sRecords(iRecordnr) = lsRecords(i)
            Next
        Next
        p.lsMatrix = lMatrix.ToArray
        Return p
    End Function

    ''' <summary>
    ''' A sample from its 14 record, the inverse of FillSamplesVariables.
    ''' </summary>
    Private Function SampleUitRecord(r As String) As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Sample
        Dim s As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Sample
        s.Type = GetField(r, 3)
        s.SampleCode = GetField(r, 4)
        ' A type 5 sample keeps its type text in field 10 and its code up to the first space.
        If s.Type = "5" Then
            ' Example: field 3 "5", field 10 "abc" and field 4 "M1" give Type "5 abc" and code "M1
            ' "; the trailing space lets the next FillSamplesVariables find a space and cut "M1"
            ' again instead of throwing.
            s.Type = "5 " & GetField(r, 10)
            s.SampleCode = GetField(r, 4) & " "
        End If
        s.Code2 = GetField(r, 2) : s.DescriptionMaterial = GetField(r, 7) : s.Remarks = GetField(r, 8) : s.DegreeOfAdherence = GetField(r, 9)
        s.DateSample = GetField(r, 13) : s.Time = GetField(r, 14) : s.PackingMaterial = GetField(r, 16) : s.BarcodePacking = GetField(r, 15)
        s.ActiveMetering = GetField(r, 17) = "1" : s.Code19 = GetField(r, 19) : s.Code20 = GetField(r, 20) : s.Code21 = GetField(r, 21)
        s.DateTimeStampEnd = GetField(r, 23) : s.FlowStart = GetField(r, 29) : s.FlowEnd = GetField(r, 30)
        Return s
    End Function

    ''' <summary>
    ''' A source of the sources matrix from its 5 record, the inverse of FillSourcesMatrixVariables.
    ''' </summary>
    Private Function BronUitMatrixRecord(r As String) As RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source
        Dim s As New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Source
        s.LocationID = GetField(r, 2) : s.IDOrg = GetField(r, 3) : s.MainGroup = GetField(r, 4) : s.Aspect = GetField(r, 5)
        s.NameInspector = GetField(r, 6) : s.InspectionDate = GetField(r, 7) : s.Inspectable = GetField(r, 9) : s.ReasonNotInspectable = GetField(r, 10)
        ' ContainingAsbestos is true unless field 12 holds "2", so an empty or unknown field
        ' counts as containing.
        s.ContainingAsbestos = GetField(r, 12) <> "2" : s.Reachability = GetField(r, 13) : s.TypeOfAttaching = GetField(r, 14)
        s.TypeOfAsbestos = GetField(r, 16) : s.KindOfAsbestos = GetField(r, 17) : s.SurfaceStructure = GetField(r, 18) : s.SurfaceCondition = GetField(r, 19)
        s.TypeOfRemediation = GetField(r, 20) : s.DegreeOfAdherence = GetField(r, 25) : s.QuantityValue = GetField(r, 26)
        s.QuantityDimension = GetField(r, 27) : s.QuantityNumber = GetField(r, 28)
        ' Reverses the storage of risk class "4" as "2A".
        s.RiskClass = If(GetField(r, 29) = "2A", "4", GetField(r, 29))
        s.RiskClassFooterText = GetField(r, 30) = "1" : s.RemediationUrgency = GetField(r, 32) : s.RemediationUrgencyRemark = GetField(r, 33)
        s.AdditionalInventoryTypeB = GetField(r, 35) = "1" : s.AdditionalInventoryTypeA = GetField(r, 36) = "1"
        s.RUBR38 = GetField(r, 38) : s.RUBR41 = GetField(r, 41) : s.WorkedDestructive = GetField(r, 45) = "1" : s.WorkedDestructiveRemarks = GetField(r, 46)
        s.ContinuationApproach = GetField(r, 47) : s.FunctionOfSource = GetField(r, 48) : s.ConcernsTechnicalInstallation = GetField(r, 49) = "1"
        s.YearOfConstruction = GetField(r, 50) : s.RUBR51 = GetField(r, 51) : s.RUBR52 = GetField(r, 52) : s.RUBR53 = GetField(r, 53)
        ' A field 54 other than "1" or "2" leaves InsideOutsideRemediation unset.
        Select Case GetField(r, 54)
            Case "1" : s.InsideOutsideRemediation = "Inside"
            Case "2" : s.InsideOutsideRemediation = "Outside"
        End Select
        s.Intechnium = GetField(r, 55) = "1" : s.ReasonNoSampling = GetField(r, 56) : s.RiskAssessment = GetField(r, 57) = "1"
        s.ProposalApproach = GetField(r, 58) : s.Floor = GetField(r, 59) : s.Barcode = GetField(r, 63)
        s.RUBR64 = GetField(r, 64) : s.RUBR65 = GetField(r, 65) : s.RUBR66 = GetField(r, 66) : s.RUBR68 = GetField(r, 68)
        s.RUBR69 = GetField(r, 69) : s.RUBR70 = GetField(r, 70)
        ' ShortCode and RUBR70 both come from field 70, and field 75 likewise feeds two
        ' properties, matching how FillSourcesMatrixVariables overwrites those fields.
        s.ShortCode = GetField(r, 70) : s.ProposalDemarcationArea = GetField(r, 71)
        s.QuantityMethodOfDetermining = GetField(r, 72) : s.StatusInComplex = GetField(r, 73) : s.RiskClassRemark = GetField(r, 74)
        s.WaardeGebruiktVoorBRLRisicobeoordeling = GetField(r, 75) : s.RUBR75 = GetField(r, 75) : s.RUBR76 = GetField(r, 76)
        ' Matrix sources carry no samples; samples are saved only with the rooms' sources.
        s.Samples = New RALVORIA_VelsaviaProjectenDB_Functions.APRDataStructure_Sample() {}
        Return s
    End Function

    ''' <summary>
    ''' Returns "1" for True and "0" for False, the encoding that every reader in this module tests
    ''' with = "1".
    ''' </summary>
    Private Function Boolean2String(input As Boolean) As String
        If input = True Then
            Return "1"
        Else
            Return "0"

        End If
    End Function

End Module

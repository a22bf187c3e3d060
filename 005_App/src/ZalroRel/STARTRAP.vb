' Checks and prepares the data needed before a report document is generated. VALIDEERSCRCOMS
' checks the required fields for one screen or section code. AANMAAKRAPPORT is the entry point for
' report creation: for certain language settings it renumbers photos, then it calls
' STARTVALIDATIE, optionally runs a synchronisation step, and finally hands over to WWGO.
' STARTVALIDATIE resolves the template path for the selected entry and confirms that the file can
' be opened. All three methods read and write shared state in StaticTables and ReportHelpers, and
' each reports failure through a ByRef flag (IERR, RUBR or IFout), where a nonzero or 1 value
' tells the caller to stop.
Imports App.Configuration
Imports App.Dialogs
Imports App.Folders
Imports App.IniFile
Imports App.ReportFiles
Imports AsbestosReportTools
Imports LookupTables
Imports ReportDiagnostics

Namespace ZalroRel
Partial Module STARTRAP
    Public giTelOleVoortgang As Integer
    Public giTelOleVoortgangTotaal As Integer
    Public gsMsgGenereer As String
    ''' <summary>
    ''' Running photo counter that AANMAAKRAPPORT resets to 0 at the start of every report run.
    ''' </summary>
    Public giTellerFotoNummer As Short
    Public gbTestOLENieuweTechniek As Boolean
    Public gsGenereerFotoNietTePlaatsten As String

    ''' <summary>
    ''' Validates the fields that belong to the section selected by ICODE2. IERR starts at 0. When a
    ''' required value is blank, the method shows one message, jumps to MEF and sets IERR to 1, so
    ''' the caller sees at most one error per call. Codes that match no branch pass with IERR still
    ''' 0. RUBRIEK is read at indexes 2, 3 and 6, so the caller must pass an array that large.
    ''' </summary>
    Public Sub VALIDEERSCRCOMS(ByRef ICODE2 As Object, ByRef RECCODE() As String, ByRef RECCODEUK() As String, ByRef REQRUB() As Short, ByRef RUBRIEK() As String, ByRef IERR As Object)

        Dim I As Object
        Dim sMsgText As String
        Dim INR As Object
        sMsgText = "'[VariabeleNaam]' is niet ingevuld"
        IERR = 0

        ' Code 1 needs no checks and returns with IERR left at 0.
        If ICODE2 = 1 Then '**** Overmaken docbuffer
            Exit Sub
        End If

        If ICODE2 = 11 Then '**** Adres/telefoonnummer/fax/email eigenaar
            ' HasChanged decides where the owner's phone number is read from: field 3 of the
            ' configuration default-folder record, or the ReportHelpers value. Either way, a blank
            ' value gives message 83.
            If ConfigFileReader.HasChanged Then
                'Met telnr. eigenaar
                If Trim(ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 3)) = "" Then
                    MessageBuilder.ShowValidationMessage(83, "", "", "")
                    ' Every GoTo MEF ends the check with IERR = 1 and resets the wait cursor. No
                    ' other branch is tried after that.
                    GoTo MEF
                End If
            Else
                'Met telnr. eigenaar
                If Trim(ReportHelpers.OwnerPhone) = "" Then
                    MessageBuilder.ShowValidationMessage(83, "", "", "")
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 12 Then '**** Adres/telefoonnummer/fax/email opdrachtgever/aannemer
            ' Same two-source rule as code 11, but it uses field 5 for the contractor's phone
            ' number and shows message 84.
            If ConfigFileReader.HasChanged Then
                'Met telnr. aannemer
                If Trim(ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 5)) = "" Then
                    MessageBuilder.ShowValidationMessage(84, "", "", "")
                    GoTo MEF
                End If
            Else
                'Met telnr. aannemer
                If Trim(ReportHelpers.ContractorPhone) = "" Then
                    MessageBuilder.ShowValidationMessage(84, "", "", "")
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 16 Then '**** REF/Getekend/GetekendVerwijder-Registratiecertificaat wegname-inpak-vervoeropdrachtgever
            ' The checks run in a fixed order (reference, signer, client), and only the first
            ' blank field is reported. If both the reference and the signer are blank, only
            ' message 86 appears.
            If Trim(ReportHelpers.RemoverReference) = "" Then
                MessageBuilder.ShowValidationMessage(86, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverSignedBy) = "" Then
                MessageBuilder.ShowValidationMessage(87, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverClient) = "" Then
                MessageBuilder.ShowValidationMessage(88, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 17 Then '**** REF wegnemer/wegverwijderaar-inpak-vervoeropdrchtgever
            ' Code 17 shows message 11 rather than one of the 86 to 90 messages used for the other
            ' remover fields.
            If Trim(ReportHelpers.RemoverCustomerName) = "" Then
                MessageBuilder.ShowValidationMessage(11, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 18 Then '**** REF wegnemer/wegverwijderaar-inpak-plaats
            If Trim(ReportHelpers.RemoverPlace) = "" Then
                MessageBuilder.ShowValidationMessage(90, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 20 Then '**** REF getekend absentieverlof
            If Trim(ReportHelpers.LeaveReference) = "" Then
                MessageBuilder.ShowValidationMessage(109, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverReference) = "" Then
                MessageBuilder.ShowValidationMessage(86, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverSignedBy) = "" Then
                MessageBuilder.ShowValidationMessage(87, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverClient) = "" Then
                MessageBuilder.ShowValidationMessage(88, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverCertificateNumber) = "" Then
                MessageBuilder.ShowValidationMessage(89, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverPlace) = "" Then
                MessageBuilder.ShowValidationMessage(90, "", "", "")
                GoTo MEF
            ElseIf RUBRIEK(6) = ralvoriaASB.Substances And Trim(StaticTables.TextValueHL) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.Substances, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 21 Then '**** REF getekend absentieverlof
            If Trim(ReportHelpers.LeaveReference) = "" Then
                MessageBuilder.ShowValidationMessage(109, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 23 Then '**** DTVAN DTTOT signaleringsruimte
            ' Code 23 is accepted with no field checks.
            Exit Sub
        ElseIf ICODE2 = 24 Then '**** PERCENTAGE maskerband
            ' Same two-source rule as codes 11 and 12, using field 6 for the masking-tape
            ' percentage. Both sources report message 370 with the MaskingTape label.
            If ConfigFileReader.HasChanged Then
                'Met percentage maskerband
                If Trim(ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 6)) = "" Then
                    MessageBuilder.ShowValidationMessage(370, ralvoriaASB.MaskingTape, "", "")
                    GoTo MEF
                End If
            Else
                'Met percentage maskerband
                If Trim(ReportHelpers.MaskingTapePercentage) = "" Then
                    MessageBuilder.ShowValidationMessage(370, ralvoriaASB.MaskingTape, "", "")
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 27 Then '**** Personalia
            ' Codes 27 and 32 both require TextValueAZ and share message 114.
            If Trim(StaticTables.TextValueAZ) = "" Then
                MessageBuilder.ShowValidationMessage(114, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 28 Then '**** GEBRUIK LETTERS INPAKMACHINE
            If Trim(StaticTables.TextValueAW) = "" Then
                MessageBuilder.ShowValidationMessage(85, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 29 Then '**** METING PM10-LUCHTMONSTER
            If Trim(StaticTables.TextValueGZ) = "" Then
                ' Here the label is a literal text, whereas the other 370 messages take their
                ' label from ralvoriaASB.
                MessageBuilder.ShowValidationMessage(370, "Afzuigdebiet", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 32 Then '**** GEBRUIK POEDER
            If Trim(StaticTables.TextValueAZ) = "" Then
                MessageBuilder.ShowValidationMessage(114, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 34 Then '**** TEKSTVELDEN BRON
            ' Codes 34 and 91 both require TextValueAY and share message 94.
            If Trim(StaticTables.TextValueAY) = "" Then
                MessageBuilder.ShowValidationMessage(94, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 35 Then '**** REF
            If Trim(ReportHelpers.RemoverReference) = "" Then
                MessageBuilder.ShowValidationMessage(86, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 36 Then '**** GETEKEND
            If Trim(ReportHelpers.RemoverSignedBy) = "" Then
                MessageBuilder.ShowValidationMessage(87, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 37 Then '**** OPDRACHTGEVER
            If Trim(ReportHelpers.RemoverClient) = "" Then
                MessageBuilder.ShowValidationMessage(88, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 38 Then '**** RECERTNUMMER
            If Trim(ReportHelpers.RemoverCertificateNumber) = "" Then
                MessageBuilder.ShowValidationMessage(89, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 39 Then '**** WemaBeheerder/LeidingGevend deskundige
            ' Codes 39 to 49 are accepted without any check, and IERR stays 0.
            Exit Sub
        ElseIf ICODE2 = 40 Then '**** verklaring voorbereidinx+niet toegankelijk
            Exit Sub
        ElseIf ICODE2 = 41 Then
            Exit Sub
        ElseIf ICODE2 = 42 Then
            Exit Sub
        ElseIf ICODE2 = 43 Then '**** INFOBIJLAGE algemeen
            Exit Sub
        ElseIf ICODE2 = 44 Then
            Exit Sub
        ElseIf ICODE2 = 45 Then
            Exit Sub
        ElseIf ICODE2 = 46 Then
            Exit Sub
        ElseIf ICODE2 = 47 Then
            Exit Sub
        ElseIf ICODE2 = 48 Then
            Exit Sub
        ElseIf ICODE2 = 49 Then
            Exit Sub
        ElseIf ICODE2 = 50 Then '**** BUITENLUCHTMONSTERS
            ' Outdoor air samples need TextValueFR only when section 2 is not a lab analysis. With
            ' a lab analysis, a blank value is accepted.
            If RUBRIEK(2) <> ralvoriaASB.LabAnalysis Then
                If Trim(StaticTables.TextValueFR) = "" Then
                    MessageBuilder.ShowValidationMessage(369, "", "", "")
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 52 Then '**** luchtmonstercombinaties
            Exit Sub
        ElseIf ICODE2 = 58 Then '**** GEBRUIKTELLERTJES
            If Trim(StaticTables.TextValueGD) = "" Then
                MessageBuilder.ShowValidationMessage(375, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 70 Then '**** BEMONSTERINGEN
            ' The first character of RUBRIEK(3) selects the sampling type. Slot 1 counts as
            ' missing only when its text is blank and its BU value is negative, so a blank text
            ' with a BU of 0 or more passes.
            If Left(RUBRIEK(3), 1) <> ralvoriaASB.VISUALINSP Then
                If Trim(StaticTables.TextSlotsBT(1)) = "" And StaticTables.TextSlotsBU(1) < 0 Then
                    MessageBuilder.ShowValidationMessage(355, "", "", "")
                    GoTo MEF
                End If
            End If
            If Not (Left(RUBRIEK(3), 1) = ralvoriaASB.VISUALINSP) And Not (Left(RUBRIEK(3), 1) = ralvoriaASB.IntactVelsaviaCont) Then
                For I = 1 To ReportHelpers.GroupCount Step 1
                    If Trim(StaticTables.TextSlotsBT(I + 1)) = "" And StaticTables.TextSlotsBU(I + 1) < 0 Then
                        ' This message is built directly from display text 277 and the item label,
                        ' not through ShowValidationMessage, so the failing item can be named.
                        ReportTexts.ReportBuilder.ShowMessage(MessageBuilder.GetDisplayName(277) & " bij item " & ReportHelpers.Labels(I) & ".", MsgBoxStyle.Information, ReportHelpers.SoftwareName)
                        ' Processes pending window messages before the jump to MEF, so the screen
                        ' updates after the message box closes.
                        Application.DoEvents()
                        GoTo MEF
                    End If
                Next
            End If
        ElseIf ICODE2 = 74 Or ICODE2 = 105 Then '**** Monstername buitenlucht
            ' ShortSlotJ selects the outdoor-sample mode. Mode 1 needs ShortSlotK to be at least
            ' 1. Mode 3 needs a nonzero SecondLineCount. Any other mode needs TextValueDI to name
            ' a file that can be opened for reading.
            If StaticTables.ShortSlotJ = 1 Then
                If StaticTables.ShortSlotK < 1 Then
                    MessageBuilder.ShowValidationMessage(136, "", "", "")
                    GoTo MEF
                End If
            Else
                If StaticTables.ShortSlotJ = 3 Then
                    If StaticTables.SecondLineCount = 0 Then
                        MessageBuilder.ShowValidationMessage(137, ralvoriaASB.MonsterAlgGev, "", "")
                        GoTo MEF
                    End If
                Else
                    If Trim(StaticTables.TextValueDI) = "" Then
                        MessageBuilder.ShowValidationMessage(137, ralvoriaASB.MonsterAlgGev, "", "")
                        GoTo MEF
                    Else
                        IERR = 0
                        ' If FileOpen raises an error, LAP sets IERR to 1 and Resume Next
                        ' continues with On Error GoTo 0. IERR then shows whether the file could
                        ' be opened.
                        On Error GoTo LAP
                        ' FreeFile supplies an unused file number, so this probe does not clash
                        ' with other open files.
                        INR = FreeFile()
                        FileOpen(INR, StaticTables.TextValueDI, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
                        On Error GoTo 0
                        If IERR = 0 Then
                            ' The file was opened only to prove that it exists and is readable, so
                            ' it is closed straight away.
                            FileClose(INR)
                        Else
                            MessageBuilder.ShowValidationMessage(138, ralvoriaASB.MonsterAlgGev, "", "")
                            GoTo MEF
                        End If
                    End If
                End If
            End If
        ElseIf ICODE2 = 86 Then '**** REF WEGNEMER/verwijderaar
            ' Code 86 checks the client, the certificate number and the place, in that order, and
            ' reports only the first blank one.
            If Trim(ReportHelpers.RemoverClient) = "" Then
                MessageBuilder.ShowValidationMessage(88, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverCertificateNumber) = "" Then
                MessageBuilder.ShowValidationMessage(89, "", "", "")
                GoTo MEF
            ElseIf Trim(ReportHelpers.RemoverPlace) = "" Then
                MessageBuilder.ShowValidationMessage(90, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 89 Then '**** GETEKEND ABSENTIE
            If Trim(ReportHelpers.RemoverClient) = "" Then
                MessageBuilder.ShowValidationMessage(88, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 90 Then '**** WEGVERWIJDERAAR
            ' Code 90 is accepted without checks.
            Exit Sub
        ElseIf ICODE2 = 91 Then '**** SPROEIMETHODE
            If Trim(StaticTables.TextValueAY) = "" Then
                MessageBuilder.ShowValidationMessage(94, "", "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 106 Then '**** ONTRUIMING KLACHTCOMMISSIE
            ' Codes 106 to 111 each require one ReportHelpers text field and report message 370
            ' with the matching label.
            If Trim(ReportHelpers.ComplaintDescription) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.ComplaintText, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 107 Then '**** ONTRUIMING NIEUWE VERV. KLACHTCOMM.
            If Trim(ReportHelpers.InvestigationDescription) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.InvestigationText, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 108 Then '**** ONTRUIMING NIEUWE BEROEPSBEVOEGDIGDE
            If Trim(ReportHelpers.EvacuationDate) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.EvacuationDate, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 109 Then '**** Getekend absentieverlof
            If Trim(ReportHelpers.CleaningMethod) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.CleaningMethod, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 110 Then '**** PERSONALIA
            If Trim(ReportHelpers.PersonName) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.PersonName, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 111 Then '**** STOFFEN VAN VOLGENDE SOORT
            If Trim(ReportHelpers.SubstanceDescription) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.SubstanceText, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 148 Then '**** MONSTER BUITEN
            ' Codes 148 to 151 are accepted without checks.
            Exit Sub
        ElseIf ICODE2 = 149 Then
            Exit Sub
        ElseIf ICODE2 = 150 Then
            Exit Sub
        ElseIf ICODE2 = 151 Then
            Exit Sub
        ElseIf ICODE2 = 156 Then '**** visuele schouw
            ' The visual-inspection text is required only when section 2 is not a lab analysis.
            If Not (RUBRIEK(2) = ralvoriaASB.LabAnalysis) And Trim(StaticTables.TextValueHL) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.VisualInspectionText, "", "")
                GoTo MEF
            End If
        ElseIf ICODE2 = 180 Or ICODE2 = 181 Then '**** METING LUCHTSNELHEID
            ' Codes 180 and 181 share the air-velocity check.
            If Trim(StaticTables.TextValueHP) = "" Then
                MessageBuilder.ShowValidationMessage(370, ralvoriaASB.AirVelocity, "", "")
                GoTo MEF
            End If
        ElseIf StaticTables.TextValueHH = ralvoriaASB.Flowrate Then
            Exit Sub
        ElseIf ICODE2 = 215 Or ICODE2 = 216 Then '**** Bewaren wijze van de technieken
            If Trim(StaticTables.TextValueBN) = "" Then
                ' For the save codes, a blank field leads to a Yes/No question. Yes counts as an
                ' error (IERR = 1). No lets the save go ahead with IERR at 0.
                If ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.Nosave, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ReportHelpers.SoftwareName) = MsgBoxResult.Yes Then
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 217 Or ICODE2 = 218 Then '**** Bewaren e-bemonsteringslijst
            ' Codes 217 and 218 use the Mustnosave text. The other save codes use Nosave.
            If Trim(StaticTables.TextValueBS) = "" Then
                If ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.Mustnosave, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ReportHelpers.SoftwareName) = MsgBoxResult.Yes Then
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 219 Then '**** Bewaren inspcodeerbare rubriek
            If Trim(StaticTables.TextValueBR) = "" Then
                If ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.Nosave, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ReportHelpers.SoftwareName) = MsgBoxResult.Yes Then
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 220 Then '**** Bewaren foto
            If Trim(StaticTables.TextValueBU) = "" Then
                If ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.Nosave, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ReportHelpers.SoftwareName) = MsgBoxResult.Yes Then
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 221 Or ICODE2 = 222 Or ICODE2 = 337 Then '**** Bewaren teksten
            If Trim(StaticTables.TextValueBO) = "" Then
                If ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.Nosave, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ReportHelpers.SoftwareName) = MsgBoxResult.Yes Then
                    GoTo MEF
                End If
            End If
        ElseIf ICODE2 = 223 Then '**** Bewaren voorbereiding
            If Trim(StaticTables.TextValueBV) = "" Then
                If ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.Nosave, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ReportHelpers.SoftwareName) = MsgBoxResult.Yes Then
                    GoTo MEF
                End If
            End If
        End If
        ' Leaves before the labels below, so a successful check keeps IERR at 0 and the cursor
        ' unchanged.
        Exit Sub
' Reached only from the FileOpen probe for codes 74 and 105. Resume Next returns to the statement
' after the failing open.
LAP:
        IERR = 1
        Resume Next
' Common failure exit: it marks the error, restores the normal cursor and lets the UI refresh
' before returning.
MEF:
        IERR = 1
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' IFout is passed through to WWGO. A value of 1 from WWGO makes this method return at once.
    ''' Every other stop path returns without changing IFout.
    ''' </summary>
    Public Sub AANMAAKRAPPORT(ByRef IFout As Integer)
        'Deze routine bevat alle controles tot aan het moment dat Word opstart (ingave voor word)
        Dim ROW As Object
        Dim COL As Object
        Dim RUNCOUNTER As Short
        Dim TELLER As Object
        Dim AANT As Short
        Dim MBEMNR As Short
        Dim NUND As Object
        Dim RUBR As Object
        Dim I As Object
        Dim ITAAL As Object
        Dim OLD_LANGUAGE4 As Object
        Dim RECCODE As String
        Dim RECCODEUK As String
        Dim XT As Object
        Dim XTSTRING As Object
        Dim CH As Object
        Dim ITELS As Object
        Dim TELS As Object
        Dim GEVRAAGD As Object
        Dim AER As Object
        Dim JJ As Object
        Dim iFotoNr As Short
        Dim sGehad As String
        Dim tmpString As String


        ' STARTVALIDATIE logs TextValueL and compares it against its report-kind constants to
        ' choose the template column, so the value set here flows into that choice.
        StaticTables.TextValueL = "Controles testen"
        If ReportHelpers.IsProcessing Then
            tmpString = "OLE nieuwe techniek"
            DiagnosticLog.WriteLogEntry(tmpString)
        End If
        ' PhotoOutsideAir is set before being passed to HandleExistingFile in STARTVALIDATIE and
        ' to WWGO here.
        StaticTables.PhotoOutsideAir = True
        ' Both photo counters start from zero for each run.
        StaticTables.ShortSlotY = 0
        giTellerFotoNummer = 0
        ' The settings file path must be set before ReadValueChecked, because that call reads from
        ' this path.
        IniFileAccess.SetFilePath(General.ProperPath(FolderPaths.ConfigDir) & FolderPaths.SettingsFileName)

        OLD_LANGUAGE4 = IniFileAccess.ReadValueChecked(ralvoriaASB.Language4, ralvoriaASB.LanguageFile, "")
        If ReportHelpers.IsProcessing Then
            DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: " & OLD_LANGUAGE4)
        End If
        If ReportHelpers.IsProcessing Then
            DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: " & General.ProperPath(FolderPaths.ConfigDir) & FolderPaths.SettingsFileName)
        End If

        RECCODE = ""
        ' Photo renumbering runs only for the six listed language codes, and only when at least
        ' one group exists and there are items or DY substance slots. For any other language,
        ' control goes straight to validation.
        If (OLD_LANGUAGE4 = ralvoriaASB.English _
            Or OLD_LANGUAGE4 = ralvoriaASB.Portuguese _
            Or OLD_LANGUAGE4 = ralvoriaASB.Spanish _
            Or OLD_LANGUAGE4 = ralvoriaASB.French _
            Or OLD_LANGUAGE4 = ralvoriaASB.German _
            Or OLD_LANGUAGE4 = ralvoriaASB.Finnish) _
            And ReportHelpers.GroupCount > 0 And (ReportHelpers.ItemCount > 0 Or StaticTables.ShortSlotAR > 0) Then
            If ReportHelpers.IsProcessing Then
                DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: " & OLD_LANGUAGE4)
            End If
            ' iFotoNr is shared by every pass below and is not reset between them, so numbers keep
            ' rising across passes.
            iFotoNr = 0
            ' Clears field 5 of every substance slot. The passes below fill field 5 only while it
            ' is blank, so clearing it makes each slot get one fresh number.
            If StaticTables.ShortSlotAR > 0 Then
                For I = 1 To StaticTables.ShortSlotAR Step 1
                    ReportFormatter.SetDelimitedField(StaticTables.TextSlotsDY(I), 5, "")
                Next
            End If
            If ReportHelpers.ItemCount > 0 Then
                For I = 1 To ReportHelpers.ItemCount Step 1
                    If ReportHelpers.IsProcessing Then
                        DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: " & ReportHelpers.ItemsCopy(I))
                    End If
                    ' Clears field 8 of each item copy before numbering. When processing is on,
                    ' the item is logged before and after the change.
                    ReportFormatter.SetDelimitedField(ReportHelpers.ItemsCopy(I), 8, "")
                    If ReportHelpers.IsProcessing Then
                        DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: " & ReportHelpers.ItemsCopy(I))
                    End If
                Next
            End If
            ' The entries live at indexes 1 to CodeCount. Index 0 stays Nothing, and because the
            ' default string comparer puts Nothing first, it stays at index 0 after Array.Sort.
            ReDim StaticTables.TextSlotsEA(0)
            StaticTables.CodeCount = 0
            RECCODEUK = OLD_LANGUAGE4
            ' Builds one entry per group/column cell. Its fields are the padded row, the padded
            ' column, the row, the column and the photo number, each followed by SeparationCode.
            ' The passes below read fields 3, 4 and 5.
            For ROW = 1 To ReportHelpers.GroupCount Step 1
                For COL = 1 To ReportHelpers.ColumnCounts(ROW) Step 1
                    XT = ROW
                    ' Pads with leading zeros to 50 characters, so that the string sort orders
                    ' entries by number. For example, row 2 becomes zeros followed by "02" and row
                    ' 10 becomes zeros followed by "10", so row 2 still sorts first.
                    Do While Len(XT) < 50 'Getallen opvullen tot lengte 50
                        XT = "0" & XT
                    Loop
                    XTSTRING = COL
                    Do While Len(XTSTRING) < 50 'Getallen opvullen tot lengte 50
                        XTSTRING = "0" & XTSTRING
                    Loop
                    StaticTables.CodeCount = StaticTables.CodeCount + 1
                    ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)
                    StaticTables.TextSlotsEA(StaticTables.CodeCount) = XT & ralvoriaASB.SeparationCode & XTSTRING & ralvoriaASB.SeparationCode & CStr(ROW) & ralvoriaASB.SeparationCode & CStr(COL) & ralvoriaASB.SeparationCode & ReportHelpers.PhotoNumbers(ROW, COL) & ralvoriaASB.SeparationCode
                Next
            Next
            ' A failure while sorting is ignored and the array keeps its unsorted order. On Error
            ' GoTo 0 then turns normal error handling back on.
            On Error Resume Next
            Array.Sort(Of String)(StaticTables.TextSlotsEA)
            On Error GoTo 0

            ' This branch and the final Else rebuild the list keyed on the cell name, padded with
            ' zeros to 50 characters, instead of row and column. Fields 3 to 5 still hold the row,
            ' column and photo number, so the passes below work the same way.
            If RECCODEUK = ralvoriaASB.Italien Then
                RECCODEUK = ralvoriaASB.Italien
                ReDim StaticTables.TextSlotsEA(0)
                StaticTables.CodeCount = 0
                For ROW = 1 To ReportHelpers.GroupCount Step 1
                    For COL = 1 To ReportHelpers.ColumnCounts(ROW) Step 1
                        XT = ReportHelpers.Names(ROW, COL)
                        Do While Len(XT) < 50 'Getallen opvullen tot lengte 50
                            XT = "0" & XT
                        Loop
                        StaticTables.CodeCount = StaticTables.CodeCount + 1
                        ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)
                        StaticTables.TextSlotsEA(StaticTables.CodeCount) = XT & ralvoriaASB.SeparationCode & ReportHelpers.Names(ROW, COL) & ralvoriaASB.SeparationCode & CStr(ROW) & ralvoriaASB.SeparationCode & CStr(COL) & ralvoriaASB.SeparationCode & ReportHelpers.PhotoNumbers(ROW, COL) & ralvoriaASB.SeparationCode
                    Next
                Next
                On Error Resume Next
                Array.Sort(Of String)(StaticTables.TextSlotsEA)
                On Error GoTo 0
            ElseIf RECCODEUK = ralvoriaASB.Spanish Then
                RECCODEUK = ralvoriaASB.Spanish
            ElseIf RECCODEUK = ralvoriaASB.French Then
                RECCODEUK = ralvoriaASB.French
            ElseIf RECCODEUK = ralvoriaASB.English Then
                RECCODEUK = ralvoriaASB.English
            ElseIf RECCODEUK = ralvoriaASB.German Then
                RECCODEUK = ralvoriaASB.German
            Else
                ' Languages not named in the branches above, such as Portuguese and Finnish here,
                ' get the Dutch code and the name-sorted list.
                RECCODEUK = ralvoriaASB.Dutch
                ReDim StaticTables.TextSlotsEA(0)
                StaticTables.CodeCount = 0
                For ROW = 1 To ReportHelpers.GroupCount Step 1
                    For COL = 1 To ReportHelpers.ColumnCounts(ROW) Step 1
                        XT = ReportHelpers.Names(ROW, COL)
                        Do While Len(XT) < 50 'Getallen opvullen tot lengte 50
                            XT = "0" & XT
                        Loop
                        StaticTables.CodeCount = StaticTables.CodeCount + 1
                        ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)
                        StaticTables.TextSlotsEA(StaticTables.CodeCount) = XT & ralvoriaASB.SeparationCode & ReportHelpers.Names(ROW, COL) & ralvoriaASB.SeparationCode & CStr(ROW) & ralvoriaASB.SeparationCode & CStr(COL) & ralvoriaASB.SeparationCode & ReportHelpers.PhotoNumbers(ROW, COL) & ralvoriaASB.SeparationCode
                    Next
                Next
                On Error Resume Next
                Array.Sort(Of String)(StaticTables.TextSlotsEA)
                On Error GoTo 0
            End If
            ' Each character of RECCODEUK that matches a pass constant runs that pass. The
            ' characters in the string and their order decide which passes run and in which order.
            ' Characters that match no Case do nothing.
            For TELLER = 1 To Len(RECCODEUK) Step 1
                CH = Mid(RECCODEUK, TELLER, 1)
                Select Case CH
                    Case ralvoriaASB.VISUALINSP
                        If StaticTables.CodeCount > 0 Then
                            For JJ = 1 To StaticTables.CodeCount Step 1
                                ' Field 5 is the cell's photo number. Every item whose field 6 is
                                ' FOTORUBRIEK or blank and whose trimmed text starts with
                                ' "Pictures:<number>:" is sent to GetOrAssignPhotoNumber, which is
                                ' called for its numbering effect.
                                NUND = General.GetField(StaticTables.TextSlotsEA(JJ), 5)
                                GEVRAAGD = ralvoriaASB.Pictures & ":" & NUND & ":"
                                AER = ""
                                For RUNCOUNTER = 1 To ReportHelpers.ItemCount Step 1
                                    If General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = ralvoriaASB.FOTORUBRIEK Or General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = "" Then
                                        If Left(Trim(ReportHelpers.ItemsCopy(RUNCOUNTER)), Len(GEVRAAGD)) = GEVRAAGD Then
                                            AER = ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(RUNCOUNTER)
                                        End If
                                    End If
                                Next
                                AANT = CShort(General.GetField(StaticTables.TextSlotsEA(JJ), 3))
                                MBEMNR = CShort(General.GetField(StaticTables.TextSlotsEA(JJ), 4))
                                ' Fields 3 and 4 give the row and column. ResolveCodeEntry returns
                                ' a separated list for that cell, which the loop below reads field
                                ' by field until it meets an empty field.
                                ITELS = AsbestosReport.ReportBuilder.ResolveCodeEntry(AANT, MBEMNR, RECCODE, True, "")
                                If ITELS <> "" Then
                                    TELS = 0
                                    ITELS = Replace(ITELS, ralvoriaASB.SeparationCode, ralvoriaASB.DoubleSeparationCode, 1, -1, CompareMethod.Binary)
                                    Do
                                        TELS = TELS + 1
                                        AER = General.GetField(ITELS, TELS)
                                        If AER = "" Then Exit Do
                                        If StaticTables.ShortSlotC > 0 Then
                                            For ITAAL = 1 To StaticTables.ShortSlotC Step 1
                                                ' Looks up the value in StringSlotB by field 4 and
                                                ' replaces it with that row's field 19.
                                                If General.GetField(StaticTables.StringSlotB(ITAAL), 4) = AER Then
                                                    AER = General.GetField(StaticTables.StringSlotB(ITAAL), 19)
                                                    If StaticTables.ShortSlotAR > 0 Then
                                                        For I = 1 To StaticTables.ShortSlotAR Step 1
                                                            ' Substance slots that begin with RecCodeSubstance +
                                                            ' value + RecCodeSubstance get the next number, but
                                                            ' only while their field 5 is still blank. For
                                                            ' example, with iFotoNr at 2, two blank matches get
                                                            ' 3 and 4, and a slot already numbered is skipped.
                                                            If Left(StaticTables.TextSlotsDY(I), Len(ralvoriaASB.RecCodeSubstance & AER & ralvoriaASB.RecCodeSubstance)) = ralvoriaASB.RecCodeSubstance & AER & ralvoriaASB.RecCodeSubstance Then
                                                                If General.GetField(StaticTables.TextSlotsDY(I), 5) = "" Then
                                                                    iFotoNr = iFotoNr + 1
                                                                    ReportFormatter.SetDelimitedField(StaticTables.TextSlotsDY(I), 5, CStr(iFotoNr))
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Loop
                                End If
                            Next
                        End If
                    ' The picture pass first matches items by the group key of the cell's row,
                    ' then by the cell's photo number, and then numbers the substances the same
                    ' way as the visual-inspection pass.
                    Case ralvoriaASB.PICTURE
                        If StaticTables.CodeCount > 0 Then
                            For JJ = 1 To StaticTables.CodeCount Step 1
                                NUND = General.GetField(StaticTables.TextSlotsEA(JJ), 3)
                                ' Field 3 holds the row, which is converted to Short and used as
                                ' an index into ReportHelpers.Keys. It must therefore be a valid
                                ' group index.
                                NUND = ReportHelpers.Keys(CShort(NUND))
                                GEVRAAGD = ralvoriaASB.Pictures & ":" & NUND & ":"
                                AER = ""
                                For RUNCOUNTER = 1 To ReportHelpers.ItemCount Step 1
                                    If General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = ralvoriaASB.FOTORUBRIEK Or General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = "" Then
                                        If Left(Trim(ReportHelpers.ItemsCopy(RUNCOUNTER)), Len(GEVRAAGD)) = GEVRAAGD Then
                                            AER = ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(RUNCOUNTER)
                                        End If
                                    End If
                                Next
                                NUND = General.GetField(StaticTables.TextSlotsEA(JJ), 5)
                                GEVRAAGD = ralvoriaASB.Pictures & ":" & NUND & ":"
                                AER = ""
                                For RUNCOUNTER = 1 To ReportHelpers.ItemCount Step 1
                                    If General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = ralvoriaASB.FOTORUBRIEK Or General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = "" Then
                                        If Left(Trim(ReportHelpers.ItemsCopy(RUNCOUNTER)), Len(GEVRAAGD)) = GEVRAAGD Then
                                            AER = ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(RUNCOUNTER)
                                        End If
                                    End If
                                Next
                                AANT = CShort(General.GetField(StaticTables.TextSlotsEA(JJ), 3))
                                MBEMNR = CShort(General.GetField(StaticTables.TextSlotsEA(JJ), 4))
                                ITELS = AsbestosReport.ReportBuilder.ResolveCodeEntry(AANT, MBEMNR, RECCODE, True, "")
                                If ITELS <> "" Then
                                    TELS = 0
                                    ITELS = Replace(ITELS, ralvoriaASB.SeparationCode, ralvoriaASB.DoubleSeparationCode, 1, -1, CompareMethod.Binary)
                                    Do
                                        TELS = TELS + 1
                                        AER = General.GetField(ITELS, TELS)
                                        If AER = "" Then Exit Do
                                        If StaticTables.ShortSlotC > 0 Then
                                            For ITAAL = 1 To StaticTables.ShortSlotC Step 1
                                                If General.GetField(StaticTables.StringSlotB(ITAAL), 4) = AER Then
                                                    AER = General.GetField(StaticTables.StringSlotB(ITAAL), 19)
                                                    If StaticTables.ShortSlotAR > 0 Then
                                                        For I = 1 To StaticTables.ShortSlotAR Step 1
                                                            If Left(StaticTables.TextSlotsDY(I), Len(ralvoriaASB.RecCodeSubstance & AER & ralvoriaASB.RecCodeSubstance)) = ralvoriaASB.RecCodeSubstance & AER & ralvoriaASB.RecCodeSubstance Then
                                                                If General.GetField(StaticTables.TextSlotsDY(I), 5) = "" Then
                                                                    iFotoNr = iFotoNr + 1
                                                                    ReportFormatter.SetDelimitedField(StaticTables.TextSlotsDY(I), 5, CStr(iFotoNr))
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Loop
                                End If
                            Next
                        End If
                    ' The fibre pass needs no cell list. It numbers every eligible item that
                    ' starts with AsbFiberCode.
                    Case ralvoriaASB.ASBFIBER
                        GEVRAAGD = ralvoriaASB.AsbFiberCode
                        AER = ""
                        For RUNCOUNTER = 1 To ReportHelpers.ItemCount Step 1
                            If General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = ralvoriaASB.FOTORUBRIEK Or General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = "" Then
                                If Left(Trim(ReportHelpers.ItemsCopy(RUNCOUNTER)), Len(GEVRAAGD)) = GEVRAAGD Then
                                    AER = ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(RUNCOUNTER)
                                End If
                            End If
                        Next
                    ' sGehad starts as a single separator and collects each key once as key +
                    ' separator. This lets InStr test for "separator key separator". For example,
                    ' keys A, B, A in turn leave sGehad as sep A sep B sep.
                    Case ralvoriaASB.DEEL2
                        sGehad = ralvoriaASB.SeparationCode
                        If StaticTables.CodeCount > 0 Then
                            For JJ = 1 To StaticTables.CodeCount Step 1
                                NUND = General.GetField(StaticTables.TextSlotsEA(JJ), 3)
                                NUND = ReportHelpers.Keys(CShort(NUND))
                                If InStr(sGehad, ralvoriaASB.SeparationCode & NUND & ralvoriaASB.SeparationCode) = 0 Then
                                    sGehad = sGehad & NUND & ralvoriaASB.SeparationCode
                                End If
                                GEVRAAGD = ralvoriaASB.Pictures & ":" & NUND & ":"
                                AER = ""
                                ' This item search runs for every entry, even when its key is
                                ' already in sGehad, so a repeated key is searched again.
                                For RUNCOUNTER = 1 To ReportHelpers.ItemCount Step 1
                                    If General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = ralvoriaASB.FOTORUBRIEK Or General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = "" Then
                                        If Left(Trim(ReportHelpers.ItemsCopy(RUNCOUNTER)), Len(GEVRAAGD)) = GEVRAAGD Then
                                            AER = ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(RUNCOUNTER)
                                        End If
                                    End If
                                Next
                            Next
                        End If
                        ' Covers the groups whose key never appeared in the cell list, such as a
                        ' group with no columns, so their items still get photo numbers.
                        For ROW = 1 To ReportHelpers.GroupCount Step 1
                            NUND = ReportHelpers.Keys(ROW)
                            If InStr(sGehad, ralvoriaASB.SeparationCode & NUND & ralvoriaASB.SeparationCode) = 0 Then
                                GEVRAAGD = ralvoriaASB.Pictures & ":" & NUND & ":"
                                AER = ""
                                For RUNCOUNTER = 1 To ReportHelpers.ItemCount Step 1
                                    If General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = ralvoriaASB.FOTORUBRIEK Or General.GetField(ReportHelpers.ItemsCopy(RUNCOUNTER), 6) = "" Then
                                        If Left(Trim(ReportHelpers.ItemsCopy(RUNCOUNTER)), Len(GEVRAAGD)) = GEVRAAGD Then
                                            AER = ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(RUNCOUNTER)
                                        End If
                                    End If
                                Next
                            End If
                        Next
                End Select
            Next
            ' Logs the item copies after renumbering, so they can be compared with the entries
            ' logged before it.
            If ReportHelpers.IsProcessing Then
                If ReportHelpers.ItemCount > 0 Then
                    DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: ")
                    For I = 1 To ReportHelpers.ItemCount Step 1
                        DiagnosticLog.WriteLogEntry("AANMAAKRAPPORT: " & ReportHelpers.ItemsCopy(I))
                    Next
                End If
            End If
        End If
        ' STARTVALIDATIE sets RUBR to 1 on failure. In that case only a log entry is written and
        ' control falls through to LAP1, so no report is started.
        RUBR = 0
        Call STARTVALIDATIE(RUBR)
        If RUBR <> 0 Then
            If ReportHelpers.IsProcessing Then
                DiagnosticLog.WriteLogEntry(ralvoriaASB.ConversionFoto)
            End If
        Else
            If ReportHelpers.IsProcessing Then
                DiagnosticLog.WriteLogEntry(ralvoriaASB.NoConversionFoto & StaticTables.TextValueCW)
            End If
            ' A nonblank TextValueCW triggers UpdateErrorCodeSync. Any nonzero result ends the
            ' method without calling WWGO.
            If StaticTables.TextValueCW <> "" Then
                RUBR = 0
                If ReportHelpers.IsProcessing Then
                    DiagnosticLog.WriteLogEntry("UpdateErrorCodeSync" & RUBR)
                End If
                Call UpdateErrorCodeSync(RUBR)
                If RUBR <> 0 Then
                    ' Code 1 shows the sync error text and code 5 shows a message naming
                    ' TextValueCW. Code 2 and any other nonzero code stop silently. Every one of
                    ' them resets SyncErrorCode to 0.
                    Select Case RUBR
                        Case 1
                            ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.SyncErrorText, MsgBoxStyle.OkOnly, Nothing)
                        Case 2
                        Case 5
                            ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.SyncErrorPrefix & StaticTables.TextValueCW & ralvoriaASB.SyncErrorSuffix, MsgBoxStyle.Exclamation, Nothing)
                            StaticTables.SyncErrorCode = 0
                            ' For code 5, the exit goes through LAP1, which also lets pending UI
                            ' messages run.
                            GoTo LAP1
                    End Select
                    StaticTables.SyncErrorCode = 0
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End If
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Both the plain and the OLE report types are handed to WWGO with the same arguments.
            ' If WWGO returns IFout = 1, the method leaves without passing through LAP1.
            If StaticTables.ReportType = ralvoriaASB.Report Then
                Call WWGO(IFout, StaticTables.PhotoOutsideAir)
                If IFout = 1 Then Exit Sub
            End If
            If StaticTables.ReportType = ralvoriaASB.REPORTOLE Then
                Call WWGO(IFout, StaticTables.PhotoOutsideAir)
                If IFout = 1 Then Exit Sub
            End If
        End If
' Shared exit that restores the normal cursor and refreshes the UI.
LAP1:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.DoEvents()
        Exit Sub
LAP:
        RUBR = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Resolves StaticTables.TemplatePath for the entry named in TextValueBX and checks that the
    ''' file can be opened. It then lets HandleExistingFile handle the file. IERR becomes 1 on
    ''' failure, and some failures also call ExitApplication when TextValueHH equals Report.
    ''' </summary>
    Public Sub STARTVALIDATIE(ByRef IERR As Object)

        Dim RECCODEperiode As String
        Dim sMsgText As String
        Dim IEXIST As Object
        Dim I As Object
        Dim ITEK As String

        RECCODEperiode = ""
        sMsgText = ""

        ' A blank TextValueBX shows message 96, then skips to the tail of the method, which sets
        ' IERR to 1.
        If Trim(StaticTables.TextValueBX) = "" Then
            MessageBuilder.ShowValidationMessage(96, "", "", "")
        Else
            StaticTables.TemplatePath = ""
            IEXIST = 0
            ' The report type selects two suffixes: RECCODEperiode goes after a name taken from a
            ' table column, and sMsgText goes after a default base name. Any other report type
            ' leaves both blank.
            Select Case StaticTables.ReportType
                Case ralvoriaASB.Report, ralvoriaASB.REPORTOLE
                    RECCODEperiode = ralvoriaASB.TextLeav
                    sMsgText = ralvoriaASB.TextEvalu
                Case ralvoriaASB.STAALNAMEREPORT, ralvoriaASB.STAALOLE
                    RECCODEperiode = ralvoriaASB.TextTaek
                    sMsgText = ralvoriaASB.TextSteln
                Case ralvoriaASB.MUREXGOPL
                    RECCODEperiode = ralvoriaASB.TextGroun
                    sMsgText = ralvoriaASB.ContPerio
            End Select

            If ReportHelpers.IsProcessing Then
                ITEK = "STARTVALIDATIE: " & CStr(StaticTables.RowCount)
                DiagnosticLog.WriteLogEntry(ITEK)
            End If
            If ReportHelpers.IsProcessing Then
                ITEK = "STARTVALIDATIE: " & StaticTables.TextValueBX
                DiagnosticLog.WriteLogEntry(ITEK)
            End If
            If ReportHelpers.IsProcessing Then
                ITEK = "STARTVALIDATIE: " & StaticTables.TextValueL
                DiagnosticLog.WriteLogEntry(ITEK)
            End If

            ' Finds the first row whose TextSlotsB matches TextValueBX, ignoring case. TextValueL
            ' then chooses the column (C, F, D or E) that holds the template name for that row.
            For I = 1 To StaticTables.RowCount Step 1
                If LCase(StaticTables.TextValueBX) = LCase(StaticTables.TextSlotsB(I)) Then
                    If StaticTables.TextValueL = ralvoriaASB.Reportallo Then
                        ' A blank column means the default base name plus sMsgText is used.
                        ' Otherwise the column text plus RECCODEperiode is used. Both are resolved
                        ' through ResolveFilePath.
                        If StaticTables.TextSlotsC(I) = "" Then
                            ITEK = ralvoriaASB.TextAnalu & sMsgText
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        Else
                            ITEK = StaticTables.TextSlotsC(I) & RECCODEperiode
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        End If
                    ElseIf StaticTables.TextValueL = ralvoriaASB.STAALALLOG Then
                        If StaticTables.TextSlotsF(I) = "" Then
                            ITEK = ralvoriaASB.TextAnaly & sMsgText
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        Else
                            ITEK = StaticTables.TextSlotsF(I) & RECCODEperiode
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        End If
                    ElseIf StaticTables.TextValueL = ralvoriaASB.Mokatotas Then
                        If StaticTables.TextSlotsD(I) = "" Then
                            ITEK = ralvoriaFra.TxtAnalyse & sMsgText
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        Else
                            ITEK = StaticTables.TextSlotsD(I) & RECCODEperiode
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        End If
                    ElseIf StaticTables.TextValueL = ralvoriaASB.GRSOBS Then
                        If StaticTables.TextSlotsE(I) = "" Then
                            ITEK = ralvoriaASB.TextAnalyi & sMsgText
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        Else
                            ITEK = StaticTables.TextSlotsE(I) & RECCODEperiode
                            StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                        End If
                    End If

                    IERR = 0
                    ' Same probe pattern as in VALIDEERSCRCOMS: an open failure jumps to LAP,
                    ' which sets IERR to 1 and resumes after FileOpen.
                    On Error GoTo LAP
                    ' The probe uses the fixed file number 1. Any error from FileOpen, including
                    ' one for a number already in use, ends up as IERR = 1.
                    FileOpen(1, StaticTables.TemplatePath, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
                    On Error GoTo 0

                    If IERR = 0 Then
                        'Bestand bestaat
                        FileClose(1)
                        'Vraag of men het bestand reeds wil invullen
                        Call ReportFormatter.HandleExistingFile(4, StaticTables.TemplatePath, IERR, StaticTables.PhotoOutsideAir)
                        ' A nonzero IERR from the first HandleExistingFile call stops validation.
                        ' When TextValueHH equals Report, the whole application is exited.
                        If IERR <> 0 Then
                            Cursor.Current = System.Windows.Forms.Cursors.Default
                            If StaticTables.TextValueHH = ralvoriaASB.Report Then
                                Call ReportHelpers.ExitApplication()
                                Exit Sub
                            Else
                                Exit Sub
                            End If
                        Else
                            'JA, bestand opnieuw invullen
                            Call ReportFormatter.HandleExistingFile(3, StaticTables.TemplatePath, IERR, StaticTables.PhotoOutsideAir)
                            ' After the second HandleExistingFile call, only the value 1 stops the
                            ' method. Other values carry on to Exit For.
                            If IERR = 1 Then
                                If StaticTables.TextValueHH = ralvoriaASB.Report Then
                                    Call ReportHelpers.ExitApplication()
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    ElseIf UCase(Right(Trim(StaticTables.TemplatePath), 3)) <> ralvoriaASB.DOT Then
                        If StaticTables.TextValueFI = ralvoriaASB.Letter Or StaticTables.TextValueFI = ralvoriaASB.Offerta Then
                            ReportTexts.ReportBuilder.ShowMessage(ralvoriaASB.TemplateText & StaticTables.TemplatePath & ralvoriaASB.txt1, MsgBoxStyle.Exclamation, ralvoriaASB.AppTitle)
                            Call ReportHelpers.ExitApplication()
                        Else
                            ' Yes clears the path and sets IEXIST to 2, so the default template
                            ' below is tried silently. No fails with IERR = 1.
                            If MessageBuilder.ShowDialog(5, StaticTables.TemplatePath, "", "") = MsgBoxResult.Yes Then
                                StaticTables.TemplatePath = ""
                                IEXIST = 2
                            Else
                                Cursor.Current = System.Windows.Forms.Cursors.Default
                                IERR = 1
                                If StaticTables.TextValueHH = ralvoriaASB.Report Then
                                    Call ReportHelpers.ExitApplication()
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    Else
                        ' A file that cannot be opened but does carry the DOT extension sets
                        ' IEXIST to 1, which leads to message 356 below.
                        StaticTables.TemplatePath = ""
                        IEXIST = 1
                    End If
                    ' Only the first matching row is used.
                    Exit For
                End If
            Next I
            If ReportHelpers.IsProcessing Then
                DiagnosticLog.WriteLogEntry("Te zoeken..." & StaticTables.TemplatePath)
            End If
            ' With no usable path, IEXIST chooses the reaction. 0 means no row matched and the
            ' user is asked with dialog 33, where No fails and Yes continues. 1 fails with message
            ' 356. 2 goes straight on to the default template.
            If Trim(StaticTables.TemplatePath) = "" Then
                If IEXIST = 0 Then
                    If MessageBuilder.ShowDialog(33, "", "", "") = MsgBoxResult.No Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        IERR = 1
                        If StaticTables.TextValueHH = ralvoriaASB.Report Then
                            Call ReportHelpers.ExitApplication()
                        Else
                            Exit Sub
                        End If
                    End If
                ElseIf IEXIST = 1 Then
                    MessageBuilder.ShowValidationMessage(356, "", "", "")
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    IERR = 1
                    If StaticTables.TextValueHH = ralvoriaASB.Report Then
                        Call ReportHelpers.ExitApplication()
                    Else
                        Exit Sub
                    End If
                ElseIf IEXIST = 2 Then
                End If
                ' The default template is the base name for the TextValueL kind plus sMsgText. If
                ' TextValueL matches none of the four kinds, TemplatePath stays blank.
                If StaticTables.TextValueL = ralvoriaASB.Reportallo Then
                    ITEK = ralvoriaASB.TextAnalu & sMsgText
                    StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                ElseIf StaticTables.TextValueL = ralvoriaASB.STAALALLOG Then
                    ITEK = ralvoriaASB.TextAnaly & sMsgText
                    StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                ElseIf StaticTables.TextValueL = ralvoriaASB.Mokatotas Then
                    ITEK = ralvoriaFra.TxtAnalyse & sMsgText
                    StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                ElseIf StaticTables.TextValueL = ralvoriaASB.GRSOBS Then
                    ITEK = ralvoriaASB.TextAnalyi & sMsgText
                    StaticTables.TemplatePath = FolderPaths.ResolveFilePath(ITEK)
                End If
                If ReportHelpers.IsProcessing Then
                    DiagnosticLog.WriteLogEntry("STARTVALIDATIE: " & StaticTables.TemplatePath)
                End If
                IERR = 0
                On Error GoTo LAP
                FileOpen(1, StaticTables.TemplatePath, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
                On Error GoTo 0
                If ReportHelpers.IsProcessing Then
                    DiagnosticLog.WriteLogEntry("STARTVALIDATIE: " & IERR)
                End If
                ' Unlike the row-based path, a nonzero IERR after either HandleExistingFile call
                ' stops the method here.
                If IERR = 0 Then
                    FileClose(1)
                    Call ReportFormatter.HandleExistingFile(4, StaticTables.TemplatePath, IERR, StaticTables.PhotoOutsideAir)
                    If IERR <> 0 Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        If StaticTables.TextValueHH = ralvoriaASB.Report Then
                            Call ReportHelpers.ExitApplication()
                        Else
                            Exit Sub
                        End If
                    End If
                    Call ReportFormatter.HandleExistingFile(3, StaticTables.TemplatePath, IERR, StaticTables.PhotoOutsideAir)
                    If IERR <> 0 Then
                        If StaticTables.TextValueHH = ralvoriaASB.Report Then
                            Call ReportHelpers.ExitApplication()
                        Else
                            Exit Sub
                        End If
                    End If
                Else
                    ' The default template could not be opened either, so message 356 is shown and
                    ' validation fails.
                    MessageBuilder.ShowValidationMessage(356, "", "", "")
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    IERR = 1
                    If StaticTables.TextValueHH = ralvoriaASB.Report Then
                        Call ReportHelpers.ExitApplication()
                    Else
                        Exit Sub
                    End If
                End If
            End If
            ' On the success paths, IERR holds the 0 set before the last probe, unless
            ' HandleExistingFile changed it.
            Exit Sub
        End If
        ' Reached only when TextValueBX is blank.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        IERR = 1
        Application.DoEvents()
        Exit Sub
' Target of the file-open probes. Resume Next returns to On Error GoTo 0, so the IERR test that
' follows sees the failure.
LAP:
        IERR = 1
        Resume Next
    End Sub

End Module
End Namespace

' Provides startup helpers: a write test for a directory, three modal input dialogs, and a builder
' for the pipe-delimited project header record. CheckDir proves a folder is writable by creating
' and then deleting a temporary file. The three dialog functions share the same setup steps:
' restore the default cursor, prepare the input control, show the form modally, and then restore
' the caller's cursor. MaakRecord0 reads many module-level project globals and joins them in a
' fixed field order that starts with "0|".
Imports System.IO
Imports RALVORIA
Imports RALVORIA.VelsaviaProjectenDB.General
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Asbestos
Partial Module Opstarten

    '========================= Comboboxen nog niet  gevuld =================


    '===================Variables to store the Extra infrofields========================

    Public Function CheckDir(ByVal lsDirectory As String) As Boolean
        ' Stays 0 unless the error handler runs, so after the open attempt it records whether
        ' FreeFile or FileOpen failed.
        Dim w As Integer
        Dim fn As Integer

        ' A failure in FreeFile or FileOpen jumps to CheckDir_Error, which sets w and resumes at
        ' the next statement. On Error GoTo 0 then restores normal error handling for the rest of
        ' the function.
        On Error GoTo CheckDir_Error
        fn = FreeFile()
        ' OpenMode.Output creates TEMP.TXT, or truncates an existing one, in the given folder; the
        ' file is deleted again below.
        FileOpen(fn, ProperPath(lsDirectory) & "TEMP.TXT", OpenMode.Output)
        On Error GoTo 0

        If w = 0 Then
            FileClose(fn)
            ' Errors from the delete are ignored, so the folder counts as writable as soon as the
            ' open has succeeded.
            On Error Resume Next
            File.Delete(ProperPath(lsDirectory) & "TEMP.TXT")
            On Error GoTo 0


            CheckDir = True
        Else
            ' The message starts with the text entry TEKST(55) and the quoted directory, and the
            ' function returns False without raising an error.
            MsgBox(TEKST(55) & " '" & lsDirectory & "'!" & vbCrLf & vbCrLf & "Dit is nodig voor een correcte werking van het programma. Kies een andere map of controleer uw rechten voor de gekozen map en probeer opnieuw.", vbInformation, gsSoftwareNaam)
            CheckDir = False
        End If

        Exit Function

CheckDir_Error:

        w = 1
        ' Resume Next continues with the statement after the one that failed, so control reaches
        ' the w test with w = 1.
        Resume Next

    End Function

    ''' <summary>
    ''' Shows the reusable frmInputbox instance modally and returns whatever the dialog left in
    ''' gsRetourInputBox, not the text box contents, so the caller gets the value the form stored
    ''' there before closing.
    ''' </summary>
    Public Function RALVORIAInputbox(ByVal lsTitle As String, ByVal lsQuestion As String, _
ByVal lsDefault As String, Optional ByVal lsModusToegestandeInvoer As String = "", Optional ByVal liMaxLength As Integer = -1) As String


        Dim myCursor As Cursor
        Dim myInputbox As Inputb
        myCursor = Cursor.Current
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        ' The shared form instance is hidden, not disposed, after use, so every setting below is
        ' reapplied on each call so that no earlier state carries over.
        myInputbox = frmInputbox

        With myInputbox
            .lblAlleenGetallen.Text = ""

            ' A mode of "1" is passed to the form as the text of lblAlleenGetallen; any other
            ' value clears that label.
            If lsModusToegestandeInvoer = "1" Then
                .lblAlleenGetallen.Text = "1"
            End If

            ' The length is reset on every call because the form is reused. For example,
            ' liMaxLength -1 or 0 keeps 32767, while 50 limits input to 50 characters.
            .txtAnswer.MaxLength = 32767
            If liMaxLength > 0 Then
                .txtAnswer.MaxLength = liMaxLength
            End If

            'Alternatief lettertype voor de inventarisatie
            If gbModusVoorbereiding = False And ShowHide.gbSetAlternativeFontInventarisatie = True Then
                .txtAnswer.Font = ShowHide.gfFontInventarisatie
            End If


            .Label1.Visible = False
            .Text = Trim(lsTitle)
            .lblQuestion.Text = Trim(lsQuestion)
            .txtAnswer.Text = Trim(lsDefault)
            .TopMost = True

            ' ShowDialog blocks until the form closes, and Hide then keeps the instance available
            ' for the next call.
            .ShowDialog()

            .Hide()
        End With

        myInputbox = Nothing
        Cursor.Current = myCursor
        System.Windows.Forms.Application.DoEvents()
        ' Reads the shared return value, so the result does not depend on the DialogResult.
        Return gsRetourInputBox

    End Function

    ''' <summary>
    ''' Works like RALVORIAInputbox but with a multiline form that is created fresh on each call and
    ''' disposed afterwards; the answer still comes from gsRetourInputBox.
    ''' </summary>
    Public Function RALVORIAInputboxMultiline(ByVal lsTitle As String, ByVal lsQuestion As String, _
ByVal lsDefault As String, Optional ByVal lsModusToegestandeInvoer As String = "", Optional ByVal liMaxLength As Integer = -1) As String


        Dim myCursor As Cursor
        Dim myInputbox As InputbMultiline
        myCursor = Cursor.Current
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        myInputbox = New InputbMultiline

        With myInputbox
            .lblAlleenGetallen.Text = ""
            If lsModusToegestandeInvoer = "1" Then
                .lblAlleenGetallen.Text = "1"
            End If

            .txtAnswer.MaxLength = 32767
            If liMaxLength > 0 Then
                .txtAnswer.MaxLength = liMaxLength
            End If

            'Alternatief lettertype voor de inventarisatie
            If gbModusVoorbereiding = False And ShowHide.gbSetAlternativeFontInventarisatie = True Then
                .txtAnswer.Font = ShowHide.gfFontInventarisatie
            End If

            .Label1.Visible = False
            .Text = Trim(lsTitle)
            .lblQuestion.Text = Trim(lsQuestion)
            .txtAnswer.Text = Trim(lsDefault)
            .TopMost = True

            .ShowDialog()

            .Hide()
        End With

        myInputbox.Dispose()
        Cursor.Current = myCursor
        System.Windows.Forms.Application.DoEvents()
        Return gsRetourInputBox

    End Function

    ''' <summary>
    ''' Shows a combo-box dialog filled from lsKeuzelijst and returns the chosen or typed text only
    ''' when the dialog closes with OK; otherwise it returns an empty string.
    ''' </summary>
    Public Function RALVORIAInputboxKeuzelijst(ByVal lsTitle As String, ByVal lsQuestion As String, _
ByVal lsDefault As String, ByVal lsKeuzelijst As String, Optional ByVal lsModusToegestandeInvoer As String = "", Optional ByVal liMaxLength As Integer = -1) As String

        Dim myCursor As Cursor
        Dim myInputbox As InputbKeuzelijst

        myCursor = Cursor.Current
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        RALVORIAInputboxKeuzelijst = ""
        myInputbox = New InputbKeuzelijst
        With myInputbox
            .lblAlleenGetallen.Text = ""
            If lsModusToegestandeInvoer = "1" Then
                .lblAlleenGetallen.Text = "1"
            End If

            ' The default limit here is 255 characters, lower than the 32767 used by the text
            ' dialogs, and a positive liMaxLength overrides it.
            .cmbAnswer.MaxLength = 255
            If liMaxLength > 0 Then
                .cmbAnswer.MaxLength = liMaxLength
            End If

            ' The list is filled before the default is set, so the default text can also be a
            ' value that is not in the list.
            frmHoofdmenu.FillComboLijst(.cmbAnswer, lsKeuzelijst, -1)

            'Alternatief lettertype voor de inventarisatie
            If gbModusVoorbereiding = False And ShowHide.gbSetAlternativeFontInventarisatie = True Then
                .cmbAnswer.Font = ShowHide.gfFontInventarisatie
            End If

            .Label1.Visible = False
            .Text = Trim(lsTitle)
            .lblQuestion.Text = Trim(lsQuestion)
            .cmbAnswer.Text = Trim(lsDefault)
            .TopMost = True

            ' Cancel or any other result leaves the empty string assigned at the start of the
            ' function.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                RALVORIAInputboxKeuzelijst = .cmbAnswer.Text
            End If
        End With

        ' Any exception during disposal is swallowed, so cleanup never stops the function from
        ' returning.
        Try
            myInputbox.Dispose()
            myInputbox = Nothing
        Catch ex As Exception
        End Try

        Cursor.Current = myCursor
        System.Windows.Forms.Application.DoEvents()

    End Function

    'Vervanger voor GetMyString
    Public Function MaakRecord0() As String
        'Verving plan van invoervelden op utbl_prj_projects0
        Dim lsPROJOMSCH As String
        Dim lsRubriekWaarde As String

        lsPROJOMSCH = PROJOMSCH
        lsRubriekWaarde = ""
        ' Only rubrics with both a non-blank name and a non-blank value are added, as name#value
        ' pairs joined by "#". For example, with PROJOMSCH "Pand A", rubric 1 "Kleur"/"rood",
        ' rubric 2 ""/"x" (skipped) and rubric 3 "Laag"/"2", the first field becomes "Pand
        ' A#Kleur#rood#Laag#2".
        If giAanvullenderubrieken > 0 Then
            For l As Integer = 1 To giAanvullenderubrieken
                If gsAanvullendeRubriek(l).Trim <> "" And gsAanvullendeRubriekWaarde(l).Trim <> "" Then
                    If lsRubriekWaarde <> "" Then
                        lsRubriekWaarde = lsRubriekWaarde & "#"
                    End If
                    lsRubriekWaarde = lsRubriekWaarde & gsAanvullendeRubriek(l).Trim & "#" & gsAanvullendeRubriekWaarde(l).Trim
                End If
            Next l
        End If
        If lsRubriekWaarde <> "" Then
            lsPROJOMSCH = lsPROJOMSCH & "#" & lsRubriekWaarde
        End If

        ' Positions are fixed, so the blank field after the client name, the empty field and the
        ' constant "3" must stay in place to keep every later field at its index.
        MaakRecord0 = "0|" & Trim(lsPROJOMSCH) & "|" & TYPESINV & "|" & _
              gsLocationStreet & "|" & POSTCODE & "|" & _
              WOONPLAATS & "|" & INSPECTEUR & "|" & _
                             DATUMINS & "|" & gsOpdrachtgeverNaam & "|" & _
                             "|" & _
                             OPMPROJ & "|" & _
                             PuntentellingVersie & "|" & _
                             gsOnderwerpInspectie & "|" & _
                             Trim(gsOnderwerpInspectieAnders) & "|" & _
                             Trim(gsOnderwerpInspectieOpmerking) & "|" & _
                             "" & "|" & _
                             "3" & "|" & _
                             gsProjectFase & "|" & _
                             giRuimteObjectIndex.ToString & "|"

        ' Writes the default "0" back into the global itself, so the change remains after the
        ' call.
        If gsBeperkteDoelruimteJaNee = "" Then
            gsBeperkteDoelruimteJaNee = "0"
        End If

        MaakRecord0 = MaakRecord0 & gsBeperkteDoelruimteJaNee & "|"

        MaakRecord0 = MaakRecord0 & gsBeperkteDoelruimte & "|"
        MaakRecord0 = MaakRecord0 & gsDoelRapport & "|"
        MaakRecord0 = MaakRecord0 & gsBouwjaar & "|"
        MaakRecord0 = MaakRecord0 & gsProjectFunctie & "|"
        MaakRecord0 = MaakRecord0 & gsProjectTechnischeRuimte & "|"
        MaakRecord0 = MaakRecord0 & gsProjectKelder & "|"
        MaakRecord0 = MaakRecord0 & gsProjectTypeObject & "|"
        MaakRecord0 = MaakRecord0 & gsEnriaFlag & "|"
        MaakRecord0 = MaakRecord0 & gsAanleidingInventarisatie & "|"
        MaakRecord0 = MaakRecord0 & gsOpdrachtOmschrijving & "|"
        MaakRecord0 = MaakRecord0 & gsProjectZolder & "|"
        MaakRecord0 = MaakRecord0 & gsProjectAantalBouwlagen & "|"
        MaakRecord0 = MaakRecord0 & gsKadastraleGegevens & "|"
        MaakRecord0 = MaakRecord0 & gsOppervlak & "|"
        MaakRecord0 = MaakRecord0 & gsOppervlakBebouwd & "|"
        MaakRecord0 = MaakRecord0 & gsGebruikersVanOnderzochteObject & "|"
        MaakRecord0 = MaakRecord0 & giMonsterIndex.ToString & "|"
        MaakRecord0 = MaakRecord0 & gsComplexcode & "|"
        MaakRecord0 = MaakRecord0 & gsProjectMonsterTellerStart & "|"
        MaakRecord0 = MaakRecord0 & gsProjectBronnummerTellerStart & "|"
        MaakRecord0 = MaakRecord0 & gsGemeente & "|"
        MaakRecord0 = MaakRecord0 & gsMeldingsformulierAangemaakt & "|"
        MaakRecord0 = MaakRecord0 & gsBronHoeveelheidInvoertechniekGebruikt & "|"
        MaakRecord0 = MaakRecord0 & gsLAVSZaaknummer.ToUpper.Trim & "|"
        MaakRecord0 = MaakRecord0 & gsOpdrachtDestructiefWerkenToegestaan & "|"
        MaakRecord0 = MaakRecord0 & gsToplaagInspectie & "|"
        ' These empty fields only hold positions; a new value must go after the last field, not
        ' into one of these gaps.
        MaakRecord0 = MaakRecord0 & "" & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & "|"
        ' giInvestigationPlanSelected must point to a valid entry in gsInvestigationPlan, because
        ' its UniqueID is always written.
        MaakRecord0 = MaakRecord0 & gsInvestigationPlan(giInvestigationPlanSelected).UniqueID & "|"
        ' For pre-2017 plans the complex field stays empty; otherwise gbComplex is written as "1"
        ' or "0".
        If gsInvestigationPlan(giInvestigationPlanSelected).Pre2017 = "1" Then
            MaakRecord0 = MaakRecord0 & "|"
        Else
            If gbComplex Then
                MaakRecord0 = MaakRecord0 & "1|"
            Else
                MaakRecord0 = MaakRecord0 & "0|"
            End If
        End If

        ' The house number, letter and addition are written as three separate fields, apart from
        ' the street in the earlier address field.
        MaakRecord0 = MaakRecord0 & gsLocationNumber & "|"
        MaakRecord0 = MaakRecord0 & gsLocationNumberLetter & "|"
        MaakRecord0 = MaakRecord0 & gsLocationNumberAddition & "|"

        MaakRecord0 = MaakRecord0 & "|"
        MaakRecord0 = MaakRecord0 & gsProjectNEN2991 & "|"

        MaakRecord0 = MaakRecord0 & gsGebruikersVanOnderzochteObjectAdres & "|"
        MaakRecord0 = MaakRecord0 & gsGebruikersVanOnderzochteObjectPostcode & "|"
        MaakRecord0 = MaakRecord0 & gsGebruikersVanOnderzochteObjectPlaats & "|"
        MaakRecord0 = MaakRecord0 & gsEerderUitgevoerdOnderzoekSamenvatting & "|"
        MaakRecord0 = MaakRecord0 & gsInspectieTijdstip & "|"
        MaakRecord0 = MaakRecord0 & gsOrdernummer & "|"
        MaakRecord0 = MaakRecord0 & gsProjectGUID & "|"
        MaakRecord0 = MaakRecord0 & gsExtraVeldenPerAdres & "|"

        MaakRecord0 = MaakRecord0 & gsAlleRuimtesBezocht & "|"
        MaakRecord0 = MaakRecord0 & gsOpdrnrOpdrachtgever & "|"
        MaakRecord0 = MaakRecord0 & gsOGEnummer & "|"

        '----GEVAAR--> ALS VELD ERBIJ GEKOMEN IS, ALTIJD ALS LAATSTE VELD TOEVOEGEN!!!!!!

    End Function

End Module

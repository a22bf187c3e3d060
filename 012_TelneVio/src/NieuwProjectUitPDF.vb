Imports System.IO
Imports System.Data.OleDb


Module NieuwProjectUitPDF
    ''' <summary>
    ''' Connection string returned by GetMYSQLConnectionstring. Once it is non-empty, later calls
    ''' reuse it without reading the ini again. Every MySQL call in this module gets its connection
    ''' string through that function.
    ''' </summary>
    Private gsMysqlConnectstring = ""

    ''' <summary>
    ''' Builds a new project from the order loaded in frmNP. It fills the project, client and owner
    ''' records from the form and lets the user confirm the code and folders in InputbNewProject. It
    ''' then writes the project file as pipe-separated lines, reads that file back with READASBASC,
    ''' adds it to the project database and sets the order's status to 1. GotoProject chooses
    ''' between opening the new project and refreshing the order list in frmNP. Cancel and every
    ''' failure jump to Einde.
    ''' </summary>
    Public Sub CreateProjectfromPDF(frmNP As frmNieuwProjectFromPDF, GotoProject As Boolean)
        Dim lotAdres_nieuw As System.Data.OleDb.OleDbConnection
        Dim lsSoort As String
        Dim liErr As Integer
        Dim lsTemp As String
        Dim giDefault As Boolean
        Dim liRegel As Integer
        Dim lsInspectie As String
        Dim giFileNr As FileStream
        Dim lbInventarisatieplanKeuze As Boolean
        Dim lsInventarisatieplanAdress As String
        Dim lsInventarisatieplanComplex As String
        Dim lsInventarisatieplanOpmerkingen As String
        Dim lsLAVSDatafolder As String
        Dim lbLAVSDirectAccepteren As String
        Dim giNrRecord As Integer
        Dim lsZaaknummer As String
        Dim lsLAVSProjectnummer As String

        Dim lsOnderzoekOpzet As String
        Dim lsString As String

        lotAdres_nieuw = New OleDbConnection

        gbNietReageren = False

        Dim lsProjectCode As String
        Dim lsProjectDir As String
        Dim lsProjectdirArchive As String

        ' Indexes 1 to 70 each become one pipe-closed field of the project line, so larProject(n)
        ' is field n. Index 0 is never written. Likewise larOpdrachtgever gives 11 fields and
        ' larEigenaar gives 10, each starting with its record type.
        Dim larProject(70) As String
        Dim larOpdrachtgever(11) As String
        Dim larEigenaar(10) As String
        ' Template for the 40 line. Positions 2, 3 and 11 are filled after the dialog, and the
        ' line is written just before the client line.
        Dim ls78record As String = "40|||||||||"

        lsProjectCode = ""


        larProject(1) = "0"
        larProject(2) = ""
        larProject(3) = ""
        ' The location is split over field 4 and fields 58 to 60. The complex records below join
        ' these fields together again.
        larProject(4) = frmNP.txtLocatieAdres.Text
        larProject(58) = frmNP.txtLocatieHuisnummer.Text
        larProject(59) = frmNP.txtLocatieLetter.Text
        larProject(60) = frmNP.txtLocatieToevoeging.Text
        larProject(5) = frmNP.txtLocatiePostcode.Text
        larProject(6) = frmNP.txtLocatiePlaats.Text
        larProject(7) = ""
        larProject(8) = ""
        larProject(9) = frmNP.txtOpdrachtgever.Text
        larProject(10) = ""
        larProject(11) = frmNP.txtOpmerkingAlgemeen.Text
        larProject(12) = ""
        larProject(13) = "" 'OnderwerpOnderzoek
        ' Replaces the empty value just set with the configured default subject.
        larProject(13) = SetDefaultValueOnderwerp("Onderwerp", "", True)
        larProject(14) = lsInspectie

        larProject(15) = ""
        larProject(16) = ""
        larProject(17) = "3"
        larProject(18) = "Aangemaakt uit Email"

        ' Fields 19 to 32 start empty, so unset fields are empty rather than missing. Fields 23,
        ' 29 and 30 are then filled only when a value exists.
        For giNrRecord = 19 To 32
            larProject(giNrRecord) = ""
        Next
        If Not String.IsNullOrEmpty(frmNP.gsBouwjaar) Then larProject(23) = frmNP.gsBouwjaar

        lsString = SetDefaultValue("Aanleiding", "", True)
        If Not String.IsNullOrEmpty(lsString) Then larProject(29) = lsString


        ' Field 30 joins the resident contact text and the order remarks with "##". When both are
        ' empty it is exactly "##", and only then does the configured default description replace
        ' it.
        larProject(30) = frmNP.gsContactBewoners + "##" + frmNP.gsOpdrachtOpmerkingen
        lsString = SetDefaultValue("OpdrachtOmschrijving", "", True)
        If Not String.IsNullOrEmpty(lsString) Then
            ' komt niet terug in uitwerking, vandaar onderstaande controle
            If larProject(30) = "##" Then larProject(30) = lsString
        End If


        larOpdrachtgever(1) = "51"
        larOpdrachtgever(2) = frmNP.txtOpdrachtgever.Text
        larOpdrachtgever(3) = frmNP.txtOpdrAdres.Text
        larOpdrachtgever(4) = frmNP.txtOpdrPostcode.Text
        larOpdrachtgever(5) = frmNP.txtOpdrPlaats.Text
        larOpdrachtgever(6) = frmNP.txtOpdrContactpersoonGeslacht.Text
        larOpdrachtgever(7) = frmNP.txtOpdrContactpersoonInitialen.Text
        larOpdrachtgever(8) = frmNP.txtOpdrContactpersoon.Text
        larOpdrachtgever(9) = frmNP.txtOpdrTelefoon.Text
        larOpdrachtgever(10) = frmNP.txtOpdrEmail.Text
        larOpdrachtgever(11) = frmNP.txtOpdrKlantcode.Text

        larEigenaar(1) = "52"
        larEigenaar(2) = frmNP.txtEigenaar.Text
        larEigenaar(3) = frmNP.txtEigAdres.Text
        larEigenaar(4) = frmNP.txtEigPostcode.Text
        larEigenaar(5) = frmNP.txtEigPlaats.Text
        larEigenaar(6) = ""
        larEigenaar(7) = ""
        larEigenaar(8) = ""
        larEigenaar(9) = frmNP.txtEigTelefoon.Text
        larEigenaar(10) = frmNP.txtEigEmail.Text

        ' Fixed project code. It names the folder under gsDirProject and the project file. It is
        ' trimmed and checked again after the dialog.
        lsProjectCode = "5555"

        If lsProjectCode = "" Then
            MsgBox(TEKST(2250), MsgBoxStyle.Information, gsSoftwareNaam)
        Else
            Do
                ' Each Replace pass halves runs of spaces, so the loop repeats while IndexOf still
                ' finds a double space at index 1 or later. For example, "A    B" (four spaces)
                ' becomes "A  B" and then "A B". The same collapse is applied to the folder and
                ' archive paths below.
                If lsProjectCode.IndexOf("  ") < 1 Then
                    Exit Do
                End If
                lsProjectCode = lsProjectCode.Replace("  ", " ")
            Loop

            ' The folder is gsDirProject plus the code and a backslash. gsDirProject must
            ' therefore end with a separator for this to be a subfolder.
            gsDirProjectAktueel = gsDirProject + lsProjectCode & "\"
            Do
                If gsDirProjectAktueel.IndexOf("  ") < 1 Then
                    Exit Do
                End If
                gsDirProjectAktueel = gsDirProjectAktueel.Replace("  ", " ")
            Loop

            ' The folder must exist before CheckNewProjectName, because that function creates and
            ' deletes a test file in it.
            If Not Directory.Exists(gsDirProjectAktueel) Then
                Directory.CreateDirectory(gsDirProjectAktueel)
            End If

            giDefault = True
            ' With ShowMessage True, an existing project file, a forbidden character or an
            ' unwritable folder shows its own message first. TEKST(2251) follows, and nothing is
            ' created.
            If CheckNewProjectName(lsProjectCode, gsDirProjectAktueel, True) = False Then
                MsgBox(TEKST(2251), MsgBoxStyle.Information, gsSoftwareNaam)
            Else
                lbInventarisatieplanKeuze = False
                lsInventarisatieplanAdress = ""
                lsInventarisatieplanComplex = ""
                lsInventarisatieplanOpmerkingen = ""

                Dim inpAanvragenNewProject As New InputbNewProject

                lsLAVSProjectnummer = ""
                lsLAVSDatafolder = ""

                With inpAanvragenNewProject
                    .Text = TEKST(111) '111 = Nieuw project aanmaken.
                    .txtNaamproject.Text = lsProjectCode
                    .txtLocatieOpslag.Text = gsDirProjectAktueel
                    .txtNaamproject.Enabled = False
                    .lblOpslaglocatiePad.Text = ProperPath(gsDirProject)
                    .lblOpslaglocatiePadAchtervoegsel.Text = ""

                    ' The archive location defaults to the project folder. If the configured
                    ' standard archive folder exists on disk, it is used instead. That folder has
                    ' the project code filled in by ReplaceSpecialCodesInFolderNames.
                    .txtArchieflocatie.Text = gsDirProjectAktueel
                    .lblArchieflocatiePad.Text = ProperPath(gsDirProject)
                    .lblArchieflocatiePadAchtervoegsel.Text = ""

                    Dim Pad As String
                    Pad = gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames(gsRALVORIAAlgemeen.ArchiveerStandaardMap, .txtNaamproject.Text)

                    If Not IsNothing(Pad) Then
                        If Not Pad = "" Then
                            If Directory.Exists(Pad) Then
                                .txtArchieflocatie.Text = Pad
                                .lblArchieflocatiePad.Text = Pad
                                .lblArchieflocatiePadAchtervoegsel.Text = ""
                            End If
                        End If
                    End If

                    .txtLAVSProjectcode.Text = "LAVS-VELSAVIA-"
                    .lblLAVSDatafolderHidden.Text = ""
                    .txtLAVSZaaknummer.Text = "INVENTARISATIE-"
                    .chkLAVSDirectAccepteren.Checked = False
                    .optTypeInventoryAdress.Checked = True

                    ' The dialog is shown again until Cancel, or until the code and folder pass
                    ' CheckDir and CheckNewProjectName. An empty name simply redisplays it.
                    Do
                        .ShowDialog()
                        gbNietReageren = False

                        If .DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                            GoTo Einde
                        End If

                        If .txtNaamproject.Text.Trim = "" Then
                            ' DO niets 
                        Else
                            lsProjectCode = .txtNaamproject.Text
                            lsProjectCode = lsProjectCode.Trim
                            lsProjectDir = .txtLocatieOpslag.Text
                            Do
                                If lsProjectDir.IndexOf("  ") < 1 Then
                                    Exit Do
                                End If
                                lsProjectDir = lsProjectDir.Replace("  ", " ")
                            Loop

                            lsProjectdirArchive = ""
                            ' The archive location is taken from the dialog only in preparation
                            ' mode with alternative archive mode "2". Otherwise it stays empty,
                            ' and gsDirArchiefLocatieAktueel is reset to empty further down.
                            If gbModusVoorbereiding = True AndAlso gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus = "2" Then
                                lsProjectdirArchive = .txtArchieflocatie.Text
                                Do
                                    If lsProjectdirArchive.IndexOf("  ") < 1 Then
                                        Exit Do
                                    End If
                                    lsProjectdirArchive = lsProjectdirArchive.Replace("  ", " ")
                                Loop
                            End If

                            lsZaaknummer = .txtLAVSZaaknummer.Text.Trim.ToUpper
                            ' Direct acceptance is "1" only when the box is checked and
                            ' gsLAVSExportFlag is "1". It is kept as a string and compared with
                            ' "1" after the project is loaded.
                            lbLAVSDirectAccepteren = "1"
                            If .chkLAVSDirectAccepteren.Checked = False Then lbLAVSDirectAccepteren = "0"
                            If gsLAVSExportFlag <> "1" Then lbLAVSDirectAccepteren = "0"

                            lsLAVSProjectnummer = .txtLAVSProjectcode.Text.Trim.ToUpper 'Projectcode van LAVS
                            lsLAVSDatafolder = .lblLAVSDatafolderHidden.Text 'Folder met bestanden uit LAVS 
                            lsOnderzoekOpzet = .cmbOnderzoekOpzet.Text

                            lbInventarisatieplanKeuze = False
                            ' The complex option adds three extra lines to the file and marks the
                            ' project as a part project in field 57.
                            If .optTypeInventoryComplex.Checked Then lbInventarisatieplanKeuze = True

                            If Not Directory.Exists(lsProjectDir) Then
                                Directory.CreateDirectory(lsProjectDir)
                            End If
                            giDefault = True

                            ' CheckNewProjectName is only called when CheckDir returned True. Its
                            ' message and test file therefore only occur for a folder that passed
                            ' CheckDir.
                            gsDirProjectAktueel = lsProjectDir
                            If CheckDir(gsDirProjectAktueel) = False Then
                                giDefault = False
                            End If

                            lsInspectie = "aaaaa"
                            If giDefault = True Then
                                If CheckNewProjectName(lsProjectCode, gsDirProjectAktueel, True) = False Then
                                    giDefault = False
                                End If
                            End If
                            gsDirArchiefLocatieAktueel = lsProjectdirArchive 'Reset altijd de archieflocatie van het project
                            If giDefault = True Then Exit Do 'Directory en projectnaam OK
                        End If
                    Loop

                End With
                inpAanvragenNewProject = Nothing

                ' This path runs with the flag False, while CreateProjectfromDatabase holds it
                ' True until it ends.
                gbAanroepBijAanmakenUitNieuweDatabase = False

                larProject(43) = "3"
                larProject(44) = lsZaaknummer

                ' Positions 2, 3 and 11 of the 40 template receive the case number, the export
                ' flag as "1" or "0", and the LAVS project code.
                gsRALVORIAGeneral.SetField(ls78record, 2, lsZaaknummer)

                If gsLAVSExportFlag <> "1" Then
                    gsRALVORIAGeneral.SetField(ls78record, 3, "0")
                Else
                    gsRALVORIAGeneral.SetField(ls78record, 3, "1")
                End If
                gsRALVORIAGeneral.SetField(ls78record, 11, lsLAVSProjectnummer)

                larProject(56) = "AddDef"
                larProject(62) = "0"

                ' The chosen set-up is matched case-insensitively against the plan descriptions,
                ' and the first match wins. Field 56 gets its UniqueID and field 62 its NEN2991
                ' value, forced back to "0" unless gsFlagNEN2991 is "1". Without a match, "AddDef"
                ' and "0" remain.
                For giNrRecord = 1 To giNrInvestigationPlans
                    If gsInvestigationPlan(giNrRecord).Description.ToLower = lsOnderzoekOpzet.ToLower Then
                        larProject(56) = gsInvestigationPlan(giNrRecord).UniqueID
                        larProject(62) = gsInvestigationPlan(giNrRecord).NEN2991
                        If gsFlagNEN2991 <> "1" Then larProject(62) = "0"
                        Exit For
                    End If
                Next


                larProject(57) = "0" 'Duiden wij aan als hoofdproject

                If lbInventarisatieplanKeuze Then
                    larProject(57) = "1" 'Duiden wij aan als deelproject
                    lsInventarisatieplanAdress = "4||||||"
                    ' Positions 2 and 3 both get field 4, a space, and fields 58 to 60 joined. For
                    ' example, "Main Street", "12", "B", "" gives "Main Street 12B".
                    SetField(lsInventarisatieplanAdress, 2, (larProject(4) + " " + larProject(58) + larProject(59) + larProject(60)).Trim)
                    SetField(lsInventarisatieplanAdress, 3, (larProject(4) + " " + larProject(58) + larProject(59) + larProject(60)).Trim)
                    SetField(lsInventarisatieplanAdress, 5, larProject(6))
                    SetField(lsInventarisatieplanAdress, 6, larProject(5))
                    SetField(lsInventarisatieplanAdress, 7, lsProjectCode)
                    lsInventarisatieplanOpmerkingen = "6|1|Algemeen|"
                    lsInventarisatieplanComplex = "3|1|||||||||"
                    SetField(lsInventarisatieplanComplex, 3, larProject(4))
                    SetField(lsInventarisatieplanComplex, 4, larProject(58))
                    SetField(lsInventarisatieplanComplex, 5, larProject(59))
                    SetField(lsInventarisatieplanComplex, 6, larProject(60))
                    SetField(lsInventarisatieplanComplex, 7, larProject(5))
                    SetField(lsInventarisatieplanComplex, 8, larProject(6))
                    ' Key made of postcode and number parts with every space removed. For example,
                    ' postcode "1234 AB", number "5" and letter "a" give "1234AB5a".
                    SetField(lsInventarisatieplanComplex, 11, (larProject(5) + larProject(58) + larProject(59) + larProject(60)).Trim.Replace(" ", ""))
                    SetField(lsInventarisatieplanComplex, 12, "1")
                    ' Position 13 holds the creation moment as a 14-digit yyyyMMddHHmmss stamp.
                    SetField(lsInventarisatieplanComplex, 13, Format(Now, "yyyyMMddHHmmss"))

                End If


                ' Called before the file is written, because the note lines written below are
                ' taken from gsNotitiesAfspraken and giNrNotitiesAfspraken.
                SetNotitieAfsprakenDefault()

                ' The 78 line holds the project folder (2), archive folder (3), save location mode
                ' (5) and archive mode (6). Position 4 stays "0" from the template. It is the last
                ' line written to the file.
                gs78Record = "78|||0|"
                gsRALVORIAGeneral.SetField(gs78Record, 2, gsDirProjectAktueel)
                gsRALVORIAGeneral.SetField(gs78Record, 3, gsDirArchiefLocatieAktueel)
                gsRALVORIAGeneral.SetField(gs78Record, 5, gsRALVORIAAlgemeen.SaveLocationModus)
                gsRALVORIAGeneral.SetField(gs78Record, 6, gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus)


                giDefault = True
                Try
                    ' FileMode.Create overwrites a file of that name; CheckNewProjectName has just
                    ' confirmed that none existed.
                    giFileNr = New FileStream(gsDirProjectAktueel & lsProjectCode & "." & gsASBExtension, FileMode.Create)
                    Dim lsWriter As New StreamWriter(giFileNr, System.Text.Encoding.Default)

                    lsTemp = ""
                    ' Appends fields 1 to 70, each closed by "|". Unset entries add an empty
                    ' field, so the line always has 70 fields.
                    For liRegel = 1 To larProject.Length - 1
                        lsTemp = lsTemp & larProject(liRegel) & "|"
                    Next
                    lsSoort = KEYWORD("ARABAS", lsTemp, 1)
                    Call lsWriter.WriteLine(lsTemp)

                    'Verwerken van inventarisatieplan van type complex
                    If lbInventarisatieplanKeuze Then
                        lsWriter.WriteLine(lsInventarisatieplanComplex)
                        lsWriter.WriteLine(lsInventarisatieplanAdress)
                        lsWriter.WriteLine(lsInventarisatieplanOpmerkingen)

                    End If

                    lsString = SetDefaultValue("SamenvattingVooronderzoek", "", True)
                    If Not String.IsNullOrEmpty(lsString) Then
                        lsWriter.WriteLine("30" & "|" & lsString & "|")
                    End If

                    ' Importeren Technisch Verantwoordelijk
                    lsString = SetDefaultValue("TechnischVerantwoordelijke", "", True)
                    If Not String.IsNullOrEmpty(lsString) Then
                        ' 53 line with the configured technically responsible person in position
                        ' 8; the other positions are fixed or empty.
                        Dim lsTV = "53|1||1||1||" & lsString & "|||||"
                        lsWriter.WriteLine(lsTV)
                    End If

                    ' Importeren startdatum en tijd.
                    Dim lsPSdatum As String
                    Dim lsPStijd As String
                    Dim lsPS As String

                    ' Written only when the order has a planned start. The date goes in position 2
                    ' as dd-MM-yyyy and the time in position 3 as HH:mm.
                    If frmNP.gdCurentPlanningStart.HasValue Then
                        lsPSdatum = frmNP.gdCurentPlanningStart.Value.ToString("dd-MM-yyyy")
                        lsPStijd = frmNP.gdCurentPlanningStart.Value.ToString("HH:mm")
                        lsPS = "60" & "|" & lsPSdatum & "|" & lsPStijd & "||||0|"
                        lsWriter.WriteLine(lsPS)
                    End If


                    ' Importeren naam bouwwerk
                    lsString = SetDefaultValueBouwwerk("Bouwwerk", "", True)
                    If Not String.IsNullOrEmpty(lsString) Then
                        ' 61 line with "1" in position 4 and the building default in position 5.
                        ' CreateProjectfromDatabase writes the same layout using values from the
                        ' grid row.
                        Dim lsBW = "61" & "|||" & "1" & "|" & lsString & "||||||"
                        lsWriter.WriteLine(lsBW)
                    End If


                    ' Importeren van E-mail 
                    If Not String.IsNullOrEmpty(frmNP.txtEmailBody.Text) Then
                        ' The body line refers to the saved EML attachment by file name. When
                        ' there is none, SaveAttachmentToProjectFolder returns "" and that field
                        ' stays empty.
                        Dim lsBijlageID = GetAttachtmentIDformelm(frmNP.gsOpdrachtID)
                        Dim lsBijlage = SaveAttachmentToProjectFolder(lsBijlageID, lsProjectCode, gsDirProjectAktueel)

                        Dim lsTXT = frmNP.txtEmailBody.Text
                        ' Line breaks become "##" markers so the body fits on one line. The second
                        ' Replace turns a blank line into one marker: "a" CRLF CRLF "b" gives
                        ' "a####b" and then "a##b".
                        lsTXT = lsTXT.Replace(vbCrLf, "##")
                        lsTXT = lsTXT.Replace("####", "##")

                        Dim lsM As String
                        ' 11 line: kind text, creation time, category "Overig", file name, "0",
                        ' body, "0", the time again, then empty positions with a "0" near the end.
                        lsM = "11" & "|Opdracht|" & Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & "|"
                        lsM = lsM & "Overig" & "|"
                        lsM = lsM & lsBijlage & "|"                     ' bestandsnaam
                        lsM = lsM & "0" & "|"
                        lsM = lsM & lsTXT & "|"
                        lsM = lsM & "0" & "|"
                        lsM = lsM & Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & "|"
                        lsM = lsM & "|||||||0||"
                        lsWriter.WriteLine(lsM)
                    End If

                    ' Extra documenten import (excel, pdf, word)
                    Dim lsLijstBijlagenID As List(Of String)
                    ' Every attachment that is neither the EML nor one of the letter-coded types
                    ' is saved into the project folder. Each gets an 11 line with an empty body.
                    lsLijstBijlagenID = GetOtherAttachments(frmNP.gsOpdrachtID)
                    'Alle Bijlagenbestanden ophalen
                    For Each lsDocumentID In lsLijstBijlagenID
                        Dim lsBestandsnaam = SaveAttachmentToProjectFolder(lsDocumentID, lsProjectCode, gsDirProjectAktueel)

                        Dim lsM As String
                        lsM = "11" & "|Opdracht bijlage|" & Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & "|"
                        lsM = lsM & "Overig" & "|"
                        lsM = lsM & lsBestandsnaam & "|"                     ' bestandsnaam
                        lsM = lsM & "0" & "|"
                        lsM = lsM & "|"
                        lsM = lsM & "0" & "|"
                        lsM = lsM & Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & "|"
                        lsM = lsM & "|||||||0||"
                        lsWriter.WriteLine(lsM)
                    Next


                    ' Each non-empty note is passed through KEYWORD before it is written; empty
                    ' slots are skipped.
                    If giNrNotitiesAfspraken > 0 Then
                        For liRegel = 1 To giNrNotitiesAfspraken
                            If gsNotitiesAfspraken(liRegel) <> "" Then
                                lsSoort = KEYWORD("ARABAS", gsNotitiesAfspraken(liRegel), 1)
                                lsWriter.WriteLine(lsSoort)
                            End If
                        Next
                    End If


                    ' After the notes the file ends with the 40 line, the client 51 line, the
                    ' owner 52 line and the 78 line, in that order.
                    lsWriter.WriteLine(ls78record)
                    lsTemp = ""

                    For liRegel = 1 To larOpdrachtgever.Length - 1
                        lsTemp = lsTemp & larOpdrachtgever(liRegel) & "|"
                    Next
                    lsSoort = KEYWORD("ARABAS", lsTemp, 1)
                    lsWriter.WriteLine(lsTemp)

                    lsTemp = ""

                    For liRegel = 1 To larEigenaar.Length - 1
                        lsTemp = lsTemp & larEigenaar(liRegel) & "|"
                    Next
                    lsSoort = KEYWORD("ARABAS", lsTemp, 1)
                    lsWriter.WriteLine(lsTemp)

                    'LAVS zaaknummer, hoofdproject en deelproject
                    lsTemp = KEYWORD("ARABAS", gs78Record, 1)
                    lsWriter.WriteLine(lsTemp)


                    lsWriter.Close()

                Catch ex As Exception
                    ' Closes the FileStream opened above so the partly written file is not held
                    ' open. No database record is added.
                    giDefault = False
                    If giFileNr IsNot Nothing Then giFileNr.Close()
                    MsgBox(TEKST(2252), MsgBoxStyle.Information, gsSoftwareNaam)
                    GoTo Einde
                End Try

                'Nieuwe ASB uitlezen en naar database van de projecten wegschrijven
                gsProjnaam = lsProjectCode
                ' The file is read back after gsProjnaam is set to the code. LockAsbFile UNLOCK
                ' runs whatever the outcome, and liErr of 1 stops before the project database is
                ' touched.
                Call READASBASC(liErr, gsDirProjectAktueel & lsProjectCode & "." & gsASBExtension, True, "")
                Call LockAsbFile("UNLOCK", gsDirProjectAktueel & lsProjectCode & "." & gsASBExtension)

                If liErr = 1 Then
                    MsgBox(TEKST(2253), MsgBoxStyle.Information, gsSoftwareNaam)
                    GoTo Einde
                End If

                ' Adds the project to the project database, then reloads the main menu's project
                ' grid with the new code.
                AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase)

                Call LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")

                'Lavs direct opstarten 20-12-2013
                gsLAVSDirectAccepterenUitDatabase = "0"
                If lbLAVSDirectAccepteren = "1" Then
                    If lsZaaknummer <> "" Then
                        gsLAVSDirectAccepterenUitDatabase = "1"
                    End If
                End If

                ' Both branches set the order's status to 1. GetEmailDataDS's release step leaves
                ' status 1 alone and its select skips it.
                If GotoProject Then
                    frmNP.Hide()
                    SetStatus(frmNP.OpdrachtID, 1)
                    frmHoofdmenu.OpenSelectedProject()
                Else
                    SetStatus(frmNP.OpdrachtID, 1)
                    Try
                        ' Errors while refreshing the order list are ignored, because the project
                        ' has already been created.
                        frmNP.BuildDatagrid()
                        frmNP.FillFormfromDGV()
                    Catch ex As Exception

                    End Try

                End If
                gbNietReageren = False
            End If
        End If

Einde:
        ' Reached on success, on Cancel and on every failure. It restores the default cursor and
        ' lets pending window messages run.
        Cursor.Current = Cursors.Default
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' A new project from a row of the own project database, made as CreateProjectfromPDF makes
    ''' one from an order: the new-project dialog (its code from the row), the project file and
    ''' its row in the project database. [Koppel] of the ini names the column of each field.
    ''' </summary>
    Public Sub CreateProjectfromDatabase(lsGrid As DataGridView, liRow As Integer, lsFileConfigFile As String)
        ' Veld reads one mapped field for this grid row. Fields that also need the free-text
        ' output call GetfieldDatabaseImport directly.
        Dim Veld = Function(lsVeld As String) GetfieldDatabaseImport(lsVeld, lsGrid, liRow, lsFileConfigFile)
        Dim liErr As Integer
        Dim lsProjectCode As String = ""
        Dim lsOnderzoekOpzet As String = ""
        Dim lsOnderwerpAnders As String = ""
        Dim lsBouwwerkOverige As String = ""
        Dim larProject(70) As String

        ' Held True until Einde, which every exit passes, including Cancel.
        gbAanroepBijAanmakenUitNieuweDatabase = True
        Dim inpAanvragenNewProject As New InputbNewProject
        With inpAanvragenNewProject
            .Text = TEKST(111) '111 = Nieuw project aanmaken.
            .lblOpslaglocatiePad.Text = ProperPath(gsDirProject)
            .lblOpslaglocatiePadAchtervoegsel.Text = ""
            .lblArchieflocatiePad.Text = ProperPath(gsDirProject)
            .lblArchieflocatiePadAchtervoegsel.Text = ""
            ' Unlike the PDF path, the name box stays editable and the location from the dialog is
            ' used without collapsing spaces.
            .txtNaamproject.Text = Veld("Projectcode")
            .txtLAVSProjectcode.Text = "LAVS-VELSAVIA-"
            .txtLAVSZaaknummer.Text = "INVENTARISATIE-"
            .optTypeInventoryAdress.Checked = True
            Do
                .ShowDialog()
                gbNietReageren = False
                If .DialogResult = System.Windows.Forms.DialogResult.Cancel Then GoTo Einde
                lsProjectCode = .txtNaamproject.Text.Trim
                gsDirProjectAktueel = .txtLocatieOpslag.Text
                lsOnderzoekOpzet = .cmbOnderzoekOpzet.Text
                ' An empty code, a failing CheckDir, or an existing or invalid name redisplays the
                ' dialog. Only Cancel leaves without a valid code.
                If lsProjectCode <> "" Then
                    If Not Directory.Exists(gsDirProjectAktueel) Then Directory.CreateDirectory(gsDirProjectAktueel)
                    If CheckDir(gsDirProjectAktueel) AndAlso CheckNewProjectName(lsProjectCode, gsDirProjectAktueel, True) Then Exit Do
                End If
            Loop
        End With
        ' This path has no archive location, so position 3 of the 78 line stays empty.
        gsDirArchiefLocatieAktueel = ""

        larProject(1) = "0"
        larProject(3) = Veld("TypeInventarisatie")
        larProject(4) = Veld("LocatieAdres")
        larProject(5) = Veld("LocatiePostcode")
        larProject(6) = Veld("LocatiePlaats")
        larProject(9) = Veld("Opdrachtgever")
        ' An unknown subject text comes back as "9", with the text in lsOnderwerpAnders, which
        ' becomes field 14. An empty cell falls back to the default subject.
        larProject(13) = GetfieldDatabaseImport("OnderwerpInspectie", lsGrid, liRow, lsFileConfigFile, lsOnderwerpAnders)
        If larProject(13) = "" Then larProject(13) = SetDefaultValueOnderwerp("Onderwerp", "", True)
        larProject(14) = lsOnderwerpAnders
        larProject(23) = Veld("Bouwjaar")
        larProject(43) = "3"
        larProject(56) = "AddDef"
        larProject(57) = "0" 'Duiden wij aan als hoofdproject
        larProject(58) = Veld("LocatieHuisnummer")
        larProject(59) = Veld("LocatieLetter")
        larProject(60) = Veld("LocatieToevoeging")
        larProject(62) = "0"
        ' Same case-insensitive first match as in CreateProjectfromPDF. NEN2991 is copied only
        ' when gsFlagNEN2991 is "1".
        For giNrRecord As Integer = 1 To giNrInvestigationPlans
            If gsInvestigationPlan(giNrRecord).Description.ToLower = lsOnderzoekOpzet.ToLower Then
                larProject(56) = gsInvestigationPlan(giNrRecord).UniqueID
                If gsFlagNEN2991 = "1" Then larProject(62) = gsInvestigationPlan(giNrRecord).NEN2991
                Exit For
            End If
        Next
        ' lsBouwwerkOverige receives the cell text when it matches none of the known building
        ' names.
        Dim lsBouwwerk As String = GetfieldDatabaseImport("Bouwwerk", lsGrid, liRow, lsFileConfigFile, lsBouwwerkOverige)
        If lsBouwwerk = "" Then lsBouwwerk = SetDefaultValueBouwwerk("Bouwwerk", "", True)

        SetNotitieAfsprakenDefault()
        gs78Record = "78|||0|"
        gsRALVORIAGeneral.SetField(gs78Record, 2, gsDirProjectAktueel)
        gsRALVORIAGeneral.SetField(gs78Record, 5, gsRALVORIAAlgemeen.SaveLocationModus)
        gsRALVORIAGeneral.SetField(gs78Record, 6, gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus)

        Try
            ' Using closes the writer even when a write throws. Append False overwrites an
            ' existing file of that name.
            Using lsWriter As New StreamWriter(gsDirProjectAktueel & lsProjectCode & "." & gsASBExtension, False, System.Text.Encoding.Default)
                ' Joining indexes 1 to 70 and adding a closing pipe gives the same 70-field line
                ' as the loop in CreateProjectfromPDF. Unset entries become empty fields.
                lsWriter.WriteLine(String.Join("|", larProject.Skip(1)) & "|")
                ' LocatieInGebruik always maps to "1" or "0", so position 4 is never empty here.
                lsWriter.WriteLine("61|||" & Veld("LocatieInGebruik") & "|" & lsBouwwerk & "|" & lsBouwwerkOverige & "|||||")
                For liRegel As Integer = 1 To giNrNotitiesAfspraken
                    If gsNotitiesAfspraken(liRegel) <> "" Then lsWriter.WriteLine(gsNotitiesAfspraken(liRegel))
                Next
                ' The type, four mapped values and seven pipes give 11 fields, matching the client
                ' line of the PDF path. The owner line below gives 10 in the same way.
                lsWriter.WriteLine("51|" & String.Join("|", {"Opdrachtgever", "OpdrachtgeverAdres", "OpdrachtgeverPostcode", "OpdrachtgeverPlaats"}.Select(Veld)) & "|||||||")
                lsWriter.WriteLine("52|" & String.Join("|", {"Eigenaar", "EigenaarAdres", "EigenaarPostcode", "EigenaarPlaats"}.Select(Veld)) & "||||||")
                lsWriter.WriteLine(gs78Record)
            End Using
        Catch ex As Exception
            MsgBox(TEKST(2252), MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Einde
        End Try

        'Nieuwe ASB uitlezen en naar database van de projecten wegschrijven
        gsProjnaam = lsProjectCode
        ' Same read-back as the PDF path. liErr of 1 shows TEKST(2253) and skips the database
        ' step.
        Call READASBASC(liErr, gsDirProjectAktueel & lsProjectCode & "." & gsASBExtension, True, "")
        Call LockAsbFile("UNLOCK", gsDirProjectAktueel & lsProjectCode & "." & gsASBExtension)
        If liErr = 1 Then
            MsgBox(TEKST(2253), MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Einde
        End If
        AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase)
        Call LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")

Einde:
        gbAanroepBijAanmakenUitNieuweDatabase = False
    End Sub

    ''' <summary>
    ''' Returns the cell in row liRow whose column name is stored under [Koppel] in
    ''' lsFileConfigFile. For four field names the value is translated to a stored code; any other
    ''' name returns the cell text unchanged. lsValue2 receives the free text for subject and
    ''' building when no known name matches.
    ''' </summary>
    Public Function GetfieldDatabaseImport(ByVal lsVeld As String, lsGrid As DataGridView, ByVal liRow As Integer,
                                           lsFileConfigFile As String, Optional ByRef lsValue2 As String = "") As String

        Dim lsImportValue As String = ""
        ' A new iniFile object is made on every call, so each field read goes back to the config
        ' file.
        Dim loIniFile As New iniFile(lsFileConfigFile)
        Dim lsColumnName As String
        lsColumnName = loIniFile.GetString("Koppel", lsVeld, "")

        ' When there is no mapping, or reading the cell throws, the value stays "".
        If lsColumnName <> "" Then
            lsImportValue = ""
            Try
                lsImportValue = lsGrid.Item(lsColumnName, liRow).Value
            Catch ex As Exception

            End Try
        End If

        If lsVeld = "TypeInventarisatie" Then
            ' A, B and G accept the bare letter in exact case, or "TYPE x" / "TYPEx" in any case.
            ' For example, "type b" gives "300". Anything else falls through and the raw text is
            ' returned.
            If lsImportValue = "A" Or lsImportValue.ToUpper = "TYPE A" Or lsImportValue.ToUpper = "TYPEA" Then
                Return "200"
            ElseIf lsImportValue = "B" Or lsImportValue.ToUpper = "TYPE B" Or lsImportValue.ToUpper = "TYPEB" Then
                Return "300"
            ElseIf lsImportValue = "G" Or lsImportValue.ToUpper = "TYPE G" Or lsImportValue.ToUpper = "TYPEG" Then
                Return "400"
            End If

        ElseIf lsVeld = "OnderwerpInspectie" Then
            ' 1	Asbestvooronderzoek (2)
            ' 2	Velsavia nader vooronderzoek
            ' 3	Asbestinventarisatie bouwkundig (3)
            ' 4	Asbestinventarisatie installatietechnisch (4)
            ' 9	Anders
            If lsImportValue.ToUpper = TEKST(224).ToUpper Then
                Return "1"
            ElseIf lsImportValue.ToUpper = TEKST(225).ToUpper Then
                Return "2"
            ElseIf lsImportValue.ToUpper = TEKST(226).ToUpper Then
                Return "3"
            ElseIf lsImportValue.ToUpper = TEKST(227).ToUpper Then
                Return "4"
            ElseIf lsImportValue.ToUpper = TEKST(228).ToUpper Then
                Return "9"
            ElseIf lsImportValue <> "" Then
                lsValue2 = lsImportValue
                Return "9"
            End If

        ElseIf lsVeld = "LocatieInGebruik" Then
            ' "true", "ja", "j" or "1" in any case give "1". Everything else, empty included,
            ' gives "0".
            If lsImportValue.ToUpper = "TRUE" Or lsImportValue.ToUpper = "JA" Or lsImportValue.ToUpper = "J" Or lsImportValue.ToUpper = "1" Then
                Return "1"
            Else
                Return "0"
            End If
        ElseIf lsVeld = "Bouwwerk" Then
            'Flat (tekst(589))
            'Woning (tekst(588))
            'Bijgebouw (tekst(583))
            'Dak schuur (tekst(582))
            'Water / waterkering (tekst(581))
            'Brug (tekst(580))
            'Hek (tekst(579))

            If lsImportValue.ToUpper = TEKST(589).ToUpper Then
                Return "1000000"
            ElseIf lsImportValue.ToUpper = TEKST(588).ToUpper Then
                Return "0100000"
            ElseIf lsImportValue.ToUpper = TEKST(582).ToUpper Then
                Return "0010000"
            ElseIf lsImportValue.ToUpper = TEKST(581).ToUpper Then
                Return "0001000"
            ElseIf lsImportValue.ToUpper = TEKST(580).ToUpper Then
                Return "0000100"
            ElseIf lsImportValue.ToUpper = TEKST(579).ToUpper Then
                Return "0000010"
            ElseIf lsImportValue.ToUpper = TEKST(583).ToUpper Then
                Return "0000001"
            ElseIf lsImportValue <> "" Then
                lsValue2 = lsImportValue
                Return "0000001"
            End If

        End If

        Return lsImportValue

    End Function


    ''' <summary>
    ''' Returns True when all of these hold: the trimmed code is non-empty, no project file of that
    ''' name exists in lsNewProjectDir, the code holds none of \ / : * ? " &lt; &gt; |, and a file
    ''' of that name can be created there. lsNewProjectCode is ByRef, so the caller gets it trimmed,
    ''' and with forbidden characters removed after that check fails.
    ''' </summary>
    Public Function CheckNewProjectName(ByRef lsNewProjectCode As String, ByVal lsNewProjectDir As String, ByVal ShowMessage As Boolean) As Boolean
        '04-11-2013 Complete sub aangepast. Niet meer in werking met inputboxen etc (Gaat nu via aanmaken plan.


        Dim liCharacterFound As Short
        Dim liErrorCheck As Short
        Dim liFileNumber As Integer

        liErrorCheck = 0

        lsNewProjectCode = Trim(lsNewProjectCode)

        'Controle of er wat ingevuld is 
        If lsNewProjectCode = "" Then
            Return False
        End If


        'Controle op bestaan project
        Dim lbOK As Boolean = True
        ' Runs at most once; the loop only gives the existence check an Exit Do.
        Do While lbOK = True

            ' The name is appended directly to lsNewProjectDir, so the directory must end with a
            ' separator.
            If FileIO.FileSystem.FileExists(lsNewProjectDir & lsNewProjectCode & "." & gsASBExtension) = True Then
                If ShowMessage = True Then
                    MsgBox(TEKST(4146), MsgBoxStyle.Information, gsSoftwareNaam) 'Bestand bestaat al!
                End If
                Return False
            End If
            Exit Do
        Loop

        'Verwijderen ongeldige tekens uit projectnaam
        lbOK = True

Code:
        ' Each forbidden character found is cut out and the scan restarts from the start of the
        ' list. For example, "a/b:c" loses "/", then ":", and ends as "abc". The function still
        ' returns False and shows the cleaned code.
        Dim liLenT As Integer = Len("\/:*?""<>|")
        For lLEntest = 1 To liLenT
            liCharacterFound = InStr(1, lsNewProjectCode, Mid("\/:*?""<>|", lLEntest, 1), vbBinaryCompare)

            If liCharacterFound > 0 Then 'Controle voor verboden tekens in projectnaam
                lbOK = False
                lsNewProjectCode = Mid(lsNewProjectCode, 1, liCharacterFound - 1) & Mid(lsNewProjectCode, liCharacterFound + 1)
                GoTo Code
            End If
        Next lLEntest
        If lbOK = False Then
            If ShowMessage = True Then
                MsgBox(TEKST(212) & " " & lsNewProjectCode, MsgBoxStyle.Information, gsSoftwareNaam)
            End If
            Return False
        End If

        liErrorCheck = 0
        liFileNumber = FreeFile()

        ' From here, a failure in CreateDirectory or FileOpen jumps to FoutZonderC. That sets
        ' liErrorCheck and resumes at the next line instead of throwing.
        On Error GoTo FoutZonderC
        ' With ShowMessage False the folder is created here. The callers in this module that pass
        ' True create it beforehand.
        If ShowMessage = False Then
            If Not Directory.Exists(lsNewProjectDir) Then
                Directory.CreateDirectory(lsNewProjectDir)
            End If
        End If

        ' Opening for output creates an empty file, which proves the folder is writable. On
        ' success the file is closed and deleted, so it does not trip the existence check later.
        FileOpen(liFileNumber, lsNewProjectDir & lsNewProjectCode & "." & gsASBExtension, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)


        ' Restores normal exception handling before the result is evaluated.
        On Error GoTo 0
        If liErrorCheck Then
            If ShowMessage = True Then
                MsgBox(TEKST(213), MsgBoxStyle.Information, gsSoftwareNaam)
            End If
            Return False
        Else
            FileClose(liFileNumber)
            Kill(lsNewProjectDir & lsNewProjectCode & "." & gsASBExtension)
            Return True
        End If

Exit0:
        Exit Function

FoutZonderC:
        liErrorCheck = 1
        Resume Next

    End Function

    ''' <summary>
    ''' Writes the document of the order's letter-coded attachment into the temp folder under
    ''' TempFilename and returns the full path. It returns "" on any failure, logged with ToDump.
    ''' When several rows match, the last one read is written; when none matches, the write fails
    ''' and the result stays "".
    ''' </summary>
    Public Function GetPDFfromDB(TempFilename As String, OpdrachtID As String) As String
        ' normaal stap 4, als andere personen de procedure beïndigen
        ' de naam moet dan altijd precies gelijk zijn, zie de functie LoadEmail
        Dim resultaat = ""

        ' Extract attachment
        Dim mc As MySql.Data.MySqlClient.MySqlConnection = Nothing
        Try
            Dim lsMYSQLconnectstring As String
            lsMYSQLconnectstring = GetMYSQLConnectionstring()

            mc = New MySql.Data.MySqlClient.MySqlConnection(lsMYSQLconnectstring)
            mc.Open()
            Dim lsSQL As String
            ' These codes plus 'EML' are exactly the types GetOtherAttachments excludes, so each
            ' attachment of an order falls under one of the three lookups.
            lsSQL = "Select * From bijlagen where typeBijlage in ('A','B','C','D','E','F','G','H','I','J','K','L','M','O','P','Q') and OpdrachtID = @OpdrachtID"
            Dim lmc As New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            lmc.Parameters.AddWithValue("@OpdrachtID", OpdrachtID)
            lmc.Prepare()

            Dim ldReader As MySql.Data.MySqlClient.MySqlDataReader
            ldReader = lmc.ExecuteReader()

            Dim PDFbestand As Object

            While ldReader.Read
                PDFbestand = ldReader.Item("document")
            End While
            ldReader.Close()
            mc.Close()

            Dim lsTempDir As String = System.IO.Path.GetTempPath()

            File.WriteAllBytes(lsTempDir + TempFilename, PDFbestand)
            resultaat = lsTempDir + TempFilename

        Catch ex As Exception
            ToDump("GetPDFfromDB: " & ex.Message)

        Finally
            If mc IsNot Nothing Then mc.Close()
        End Try
        Return resultaat
    End Function
    Private Function GetMYSQLConnectionstring() As String
        ' Haalt de MYSQL connectstring uit het ini bestand.
        Dim resultaat = ""
        ' Built once from server, database, userid and password in the [MYSQL] section of the
        ' central NPUE ini, with SslMode=none. When the ini is absent, the string is still built
        ' with empty values and kept, so the ini is not looked for again during the run.
        If String.IsNullOrEmpty(gsMysqlConnectstring) Then

            Dim lsServer As String = ""
            Dim lsDatabase As String = ""
            Dim lsUserid As String = ""
            Dim lsPassword As String = ""
            Dim lsNpueIniFile As String
            Dim loIniFile As iniFile

            If File.Exists(gsDirConfigCentraal & "Velsavia NPUE.ini") Then

                lsNpueIniFile = gsDirConfigCentraal & "Velsavia NPUE.ini"
                loIniFile = New iniFile(lsNpueIniFile)
                lsServer = loIniFile.GetString("MYSQL", "server", "")
                lsDatabase = loIniFile.GetString("MYSQL", "database", "")
                lsUserid = loIniFile.GetString("MYSQL", "userid", "")
                lsPassword = loIniFile.GetString("MYSQL", "password", "")
            End If

            gsMysqlConnectstring = "server=" + lsServer + ";" +
                       "database=" + lsDatabase + ";" +
                       "userid=" + lsUserid + ";" +
                       "password=" + lsPassword + ";" +
                       "SslMode=none"

        End If
        resultaat = gsMysqlConnectstring
        Return resultaat

    End Function

    ''' <summary>
    ''' Returns the orders still to be processed (verwerkt = 0), oldest email first, after releasing
    ''' stale claims. On failure the error is logged and shown, and the DataSet is returned as far
    ''' as it was filled.
    ''' </summary>
    Public Function GetEmailDataDS() As DataSet
        Dim resultaat As DataSet = New DataSet
        Dim mc As MySql.Data.MySqlClient.MySqlConnection
        Dim lsMYSQLconnectstring As String = ""
        Try
            lsMYSQLconnectstring = GetMYSQLConnectionstring()


            Dim lsSQL As String = ""
            Dim lmd As MySql.Data.MySqlClient.MySqlDataAdapter
            mc = New MySql.Data.MySqlClient.MySqlConnection(lsMYSQLconnectstring)

            mc.Open()

            ' Records die langer dan 15 minuten open staan weer vrijgeven.
            lsSQL = "update opdrachtinformatie "
            lsSQL = lsSQL & "set verwerkt = 0, "
            lsSQL = lsSQL & "tsverwerkt = null "
            ' Rows claimed through SetStatus more than 15 minutes ago go back to 0. Status 1 is
            ' excluded, so finished orders stay finished.
            lsSQL = lsSQL & "where timestampdiff(minute,tsverwerkt,sysdate()) > 15 "
            lsSQL = lsSQL & "and verwerkt <> 1 "
            Dim cmd As MySql.Data.MySqlClient.MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            cmd.ExecuteNonQuery()
            cmd = Nothing

            'Alle records ophalen die nog verwerkt moeten worden.
            lsSQL = "Select opdrachtID, EmailDate,EmailFrom,EmailSubject,EmailBody,LocatieAdres,LocatiePostcode,LocatiePlaats,LocatieHuisnummer,LocatieLetter,LocatieToevoegsel,planningStart,planningEnd,ContactgegevensBewoner,opdrachtOpmerkingen,bouwjaar,opdrachtgeverNaam,eigenaarNaam "
            lsSQL = lsSQL & "From opdrachtinformatie "
            lsSQL = lsSQL & "Where verwerkt = 0 "
            lsSQL = lsSQL & "Order By EmailDate "
            lmd = New MySql.Data.MySqlClient.MySqlDataAdapter(lsSQL, mc)

            lmd.Fill(resultaat)
        Catch ex As Exception
            ToDump("GetEmailDataDS: " & ex.Message)
            MsgBox("Er is een fout opgetreden bij het open/lezen van de e-mail database." & vbCrLf & vbCrLf &
                   "Reden: " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)

        Finally
            mc.Close()

        End Try

        Return resultaat

    End Function
    ''' <summary>
    ''' Returns the Relaties rows whose ID_Relatie equals KisID, from the Jet database at
    ''' gsKISDatabase. An empty id, a missing database file or a failing query gives an empty table.
    ''' </summary>
    Public Function GetOpdrachtGeverFromKis(KisID As String) As DataTable
        ' Voor het aanvullen van Standaard hersteltermijn
        Dim resultaat As New DataTable()
        If String.IsNullOrEmpty(KisID) Then
            Return resultaat
        End If
        Dim sqlcon As New OleDb.OleDbConnection
        If Not File.Exists(gsKISDatabase) Then

        Else
            ' KisID is placed in the query as a numeric literal, so it must be a plain number.
            Dim sQuery = "SELECT * From Relaties where ID_Relatie = " + KisID + " "

            Dim sqlCom As New OleDb.OleDbCommand(sQuery)
            Dim st As New DataSet()
            Dim da As New OleDb.OleDbDataAdapter()

            SyncLock sqlcon
                sqlcon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & _
                                         gsKISDatabase
                sqlcon.Open()
                sqlCom.CommandType = CommandType.Text
                sqlCom.Connection = sqlcon
                da.SelectCommand = sqlCom
                Dim sqlCombuilder As New OleDb.OleDbCommandBuilder(da)

                Try
                    da.Fill(st)
                    resultaat = st.Tables(0)
                Catch ex As Exception
                Finally
                    st.Dispose()
                    sqlcon.Close()
                    sqlCom.Dispose()
                    da.Dispose()
                End Try
            End SyncLock
        End If
        Return resultaat

    End Function
    ''' <summary>
    ''' Looks up the sender in the FromEmail table of the central NPUE XML file, matching the whole
    ''' FromEmail text against column Bedrijf. It returns KisID of the first match; a missing file,
    ''' no match or any error gives "".
    ''' </summary>
    Public Function GetKisIDfromEmail(FromEmail As String) As String
        Dim resultaat = ""
        Dim dsEmail As DataSet = New DataSet
        Dim liPosition As Integer

        liPosition = FromEmail.IndexOf("@")
        Try
            If File.Exists(gsDirConfigCentraal & "Velsavia NPUE.xml") Then
                dsEmail.ReadXml(gsDirConfigCentraal & "Velsavia NPUE.xml")
                ' Single quotes are doubled so the value stays one string literal in the
                ' DataTable.Select filter; for example, it's becomes it''s.
                Dim querystr As String = "Bedrijf = '" & FromEmail.Replace("'", "''") & "'"
                Dim selectedRows() As DataRow = dsEmail.Tables("FromEmail").Select(querystr)
                Dim selectedCustomers = selectedRows.Select(Function(cust) cust)
                Dim customers As List(Of DataRow) = selectedCustomers.ToList
                If customers.Count > 0 Then
                    resultaat = customers(0).Item("KisID")
                End If
            End If


        Catch ex As Exception

        End Try
        Return resultaat
    End Function

    ''' <summary>
    ''' Sets verwerkt of the order to SessieID and tsverwerkt to the server time. Values other than
    ''' 1 are released again by GetEmailDataDS after 15 minutes. Errors are only logged.
    ''' </summary>
    Public Sub SetStatus(OpdrachtID As String, SessieID As Integer)
        Dim mc As MySql.Data.MySqlClient.MySqlConnection
        Dim cmd As MySql.Data.MySqlClient.MySqlCommand

        Try
            Dim Connection = GetMYSQLConnectionstring()


            mc = New MySql.Data.MySqlClient.MySqlConnection(Connection)
            mc.Open()

            Dim lsSQL As String
            lsSQL = ""
            lsSQL = lsSQL & "update opdrachtinformatie "
            lsSQL = lsSQL & "set verwerkt = " + SessieID.ToString + ", "
            lsSQL = lsSQL & "tsverwerkt = SYSDATE() "
            lsSQL = lsSQL & "where opdrachtID = @OpdrachtID"
            cmd = New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            cmd.Parameters.AddWithValue("@OpdrachtID", OpdrachtID)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ToDump("SetIngebruik: " & ex.Message)
        Finally
            cmd = Nothing
            mc.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Returns verwerkt of the order, or -1 when the query or Integer.Parse fails, for example when
    ''' no such order exists.
    ''' </summary>
    Public Function GetStatus(OpdrachtID As String) As Integer
        Dim resultaat As Integer = -1
        Dim mc As MySql.Data.MySqlClient.MySqlConnection
        Dim cmd As MySql.Data.MySqlClient.MySqlCommand

        Try
            Dim ConnectionString = GetMYSQLConnectionstring()

            mc = New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
            mc.Open()

            Dim lsSQL As String
            lsSQL = ""
            lsSQL = lsSQL & "select verwerkt "
            lsSQL = lsSQL & "from  opdrachtinformatie "
            lsSQL = lsSQL & "where opdrachtID = @OpdrachtID"
            cmd = New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            cmd.Parameters.AddWithValue("@OpdrachtID", OpdrachtID)
            Dim myresult = cmd.ExecuteScalar()
            resultaat = Integer.Parse(myresult)

        Catch ex As Exception
            ToDump("SetIngebruik: " & ex.Message)
        Finally
            cmd = Nothing
            mc.Close()
        End Try
        Return resultaat
    End Function

    ''' <summary>
    ''' Releases every order currently claimed with SessieID, not a single order. It sets verwerkt
    ''' to 0 and clears the timestamp.
    ''' </summary>
    Public Sub ClearStatus(OpdrachtID As String, SessieID As Integer)
        Dim mc As MySql.Data.MySqlClient.MySqlConnection
        Dim cmd As MySql.Data.MySqlClient.MySqlCommand
        Try
            Dim Connection = GetMYSQLConnectionstring()

            mc = New MySql.Data.MySqlClient.MySqlConnection(Connection)
            mc.Open()

            Dim lsSQL As String
            lsSQL = ""
            lsSQL = lsSQL & "update opdrachtinformatie "
            lsSQL = lsSQL & "set verwerkt = 0, "
            lsSQL = lsSQL & "tsverwerkt = null "
            lsSQL = lsSQL & "where verwerkt = " & SessieID.ToString()
            cmd = New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ToDump("SetIngebruik: " & ex.Message)
        Finally
            cmd = Nothing
            mc.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes the attachment with bijlagenID = attachmentID into ProjectPath and returns the file
    ''' name used, or "" on any failure, including no matching row. The name is the project code, a
    ''' space and the stored name without folders; "5555" and "C:\in\order.pdf" give "5555
    ''' order.pdf". WriteAllBytes overwrites an existing file of that name.
    ''' </summary>
    Private Function SaveAttachmentToProjectFolder(attachmentID As String, projectCode As String, ProjectPath As String) As String
        ' Bijlage naar de projectfolder wegschrijven + return naam.
        Dim Connection = GetMYSQLConnectionstring()
        Dim bestandsnaam = ""

        Dim mc As MySql.Data.MySqlClient.MySqlConnection = Nothing
        Try
            mc = New MySql.Data.MySqlClient.MySqlConnection(Connection)
            mc.Open()
            Dim lsSQL As String
            lsSQL = "Select * From bijlagen where bijlagenID = @BijlagenID"
            Dim lmc As New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            lmc.Parameters.AddWithValue("@BijlagenID", attachmentID)
            lmc.Prepare()

            Dim ldReader As MySql.Data.MySqlClient.MySqlDataReader
            ldReader = lmc.ExecuteReader()

            Dim attachment As Object
            Dim attachmentFilename As String

            While ldReader.Read
                attachment = ldReader.Item("document")
                attachmentFilename = ldReader.Item("bestandsNaam")
            End While
            ldReader.Close()
            ' The connection is closed before the file is written, so the database is not held
            ' open during disk I/O.
            mc.Close()

            attachmentFilename = projectCode + " " + Path.GetFileName(attachmentFilename)


            File.WriteAllBytes(ProjectPath + attachmentFilename, attachment)
            bestandsnaam = attachmentFilename
        Catch ex As Exception

        Finally
            If mc IsNot Nothing Then mc.Close()
        End Try

        Return bestandsnaam
    End Function
    ''' <summary>
    ''' Returns the bijlagenID of the order's EML attachment, taken from the first row via
    ''' ExecuteScalar. The result has no value when there is no such attachment or an error occurs.
    ''' </summary>
    Public Function GetAttachtmentIDformelm(opdrachtID As String) As String
        Dim Connection = GetMYSQLConnectionstring()
        Dim attachtmentID As String = ""

        Dim mc As MySql.Data.MySqlClient.MySqlConnection = Nothing
        Try
            mc = New MySql.Data.MySqlClient.MySqlConnection(Connection)
            mc.Open()
            Dim lsSQL As String
            lsSQL = "Select bijlagenID From bijlagen where typeBijlage = 'EML' and opdrachtID = @OpdrachtID"
            Dim lmc As New MySql.Data.MySqlClient.MySqlCommand(lsSQL, mc)
            lmc.Parameters.AddWithValue("@OpdrachtID", opdrachtID)
            lmc.Prepare()
            attachtmentID = lmc.ExecuteScalar()

        Catch ex As Exception

        Finally
            If mc IsNot Nothing Then mc.Close()
        End Try

        Return attachtmentID
    End Function
    ''' <summary>
    ''' Lists the bijlagenID of every attachment of the order whose type is neither EML nor one of
    ''' the letter codes read by GetPDFfromDB. An error gives the list as far as it was filled,
    ''' normally empty.
    ''' </summary>
    Private Function GetOtherAttachments(OpdrachtID As String) As List(Of String)
        ' Extract attachment#
        Dim resultaat As New List(Of String)
        Dim lsMYSQLconnectstring As String
        lsMYSQLconnectstring = GetMYSQLConnectionstring()

        Dim mc As MySql.Data.MySqlClient.MySqlConnection = Nothing
        Try
            mc = New MySql.Data.MySqlClient.MySqlConnection(lsMYSQLconnectstring)
            mc.Open()
            Dim lsSQL As String
            lsSQL = "Select bijlagenID From bijlagen where typeBijlage not in ('EML','A','B','C','D','E','F','G','H','I','J','K','L','M','O','P','Q') and opdrachtID = @OpdrachtID"
            Dim resultset As New DataSet
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter(lsSQL, mc)
            da.SelectCommand.Parameters.AddWithValue("@OpdrachtID", OpdrachtID)
            da.Fill(resultset)
            If resultset.Tables.Count = 1 Then
                For Each row As DataRow In resultset.Tables(0).Rows
                    resultaat.Add(row(0).ToString())
                Next
            End If


        Catch ex As Exception

        Finally
            If mc IsNot Nothing Then mc.Close()
        End Try
        Return resultaat

    End Function

End Module

' Creates a new project from the main menu. It takes the name, storage folder, archive location,
' LAVS data and investigation plan from a dialog, or in mode "2" only a preset name. It can then
' import LAVS XML data, fill the project globals and open the inspection form. The steps pass data
' through shared globals, so their order matters: EmptyGlobalVariables clears state before the new
' project's values are written. The main form is disabled while this runs and is re-enabled on
' every exit path.
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms.ListView
Imports System.Data.SqlClient
Imports System.Drawing.Imaging

Partial Public Class Hoofdmenu
  Inherits System.Windows.Forms.Form

#Region "Nieuw Project aanmaken"

  ''' <summary>
  ''' The button, the menu item and the toolstrip item all start the same procedure.
  ''' </summary>
  Private Sub btnNieuw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNieuw.Click, mnProjectNieuw.Click, tstrpMnProjectToevoegen.Click
    Dim sKopieerWaardes As String
    Dim sOpslaglocatieAlternatief As String = ""
    Dim sInventarisatieType, sInvestigationPlan As String
    Dim sNewProjectName, sNewProjectNameDirName As String
    Dim sLAVSzaaknummer, sLavsDirectAccepteren, sLAVSProjectcode, sLavsDatafolder As String
    Dim bGevonden As Boolean
    Dim bComplex As Boolean

    HideSplash()

    ' Disabling the main form stops the user from starting another action while the dialog and
    ' import run.
    frmHoofdmenu.Enabled = False
    Application.DoEvents()

    gsRALVORIAAlgemeen.CheckDiskSpace(gsDirProject, gsRALVORIAAlgemeen.ldKritischeGrensDiskRuimte, TEKST(2951), TEKST(2952), TEKST(2953), TEKST(2954))


    ' These defaults hold when the dialog is skipped in mode "2": no LAVS data, no plan and an
    ' address inventory. With an empty plan text, the plan loop below matches only a plan whose
    ' description is empty.
    sInventarisatieType = "1"
    giInvestigationPlanSelected = -1
    gsProjectNEN2991 = ""

    sLAVSzaaknummer = ""
    sLavsDirectAccepteren = "1"
    sLAVSProjectcode = ""
    sLavsDatafolder = ""
    sInvestigationPlan = ""
    bComplex = False

    SearchWindowCheckAndClose()

    ' Mode "2" shows no dialog and only trims the preset name, so the storage, archive and LAVS
    ' values keep their defaults.
    If gsyriLinrMode = "2" Then
      sNewProjectName = gsyriLinrProjectName
      sNewProjectName = Trim(sNewProjectName)
    Else
      Using WindowNieuwProject As New InputbNewProject
      With WindowNieuwProject
        .Text = TEKST(111)        'Nieuw Project
        .txtNaamproject.Text = ""
        .txtLocatieOpslag.Text = gsDirProject
        .lblOpslaglocatiePad.Text = ProperPath(gsDirProject)
        .lblOpslaglocatiePadAchtervoegsel.Text = ""
        .txtArchieflocatie.Text = ProperPath(gsDirProject)
        .lblArchieflocatiePad.Text = ProperPath(gsDirProject)
        .lblArchieflocatiePadAchtervoegsel.Text = ""
        ' The default archive is the standard archive folder with its special codes replaced for
        ' an empty project name. It is used only when that folder already exists; otherwise the
        ' project folder stays the default.
        sKopieerWaardes = gsRALVORIAAsbestos.ReplaceSpecialCodesInFolderNames((gsRALVORIAAlgemeen.ArchiveerStandaardMap), .txtNaamproject.Text)
        If Not IsNothing(sKopieerWaardes) AndAlso sKopieerWaardes <> "" AndAlso IO.Directory.Exists(sKopieerWaardes) Then
          .txtArchieflocatie.Text = sKopieerWaardes
          .lblArchieflocatiePad.Text = sKopieerWaardes
          .lblArchieflocatiePadAchtervoegsel.Text = ""
        End If
        .txtLAVSProjectcode.Text = "LAVS-VELSAVIA-"
        .lblLAVSDatafolderHidden.Text = ""
        .txtLAVSZaaknummer.Text = "INVENTARISATIE-"
        .chkLAVSDirectAccepteren.Checked = False
        .optTypeInventoryAdress.Checked = True
        .Height = 480
        ' The same form instance is shown again after each failed check, so the user's entries
        ' stay in place until the input is accepted or the dialog is cancelled.
        Do
          .ShowDialog()
          gbNietReageren = False
          ' Cancel is the only exit without a project, and the main menu is re-enabled before
          ' leaving.
          If .DialogResult() = Windows.Forms.DialogResult.Cancel Then
            frmHoofdmenu.Enabled = True
            Application.DoEvents()
            Exit Sub
          End If
          If .txtNaamproject.Text.Trim = "" Then
            Continue Do
          End If
          ' So does a plan text that names none of the plans offered: the inspection form and the
          ' project file need a plan.
          If .cmbOnderzoekOpzet.FindStringExact(.cmbOnderzoekOpzet.Text) < 0 Then Continue Do
          sNewProjectName = .txtNaamproject.Text
          sNewProjectName = sNewProjectName.Trim
          ' Replace turns each pair of spaces into one, so longer runs need more passes: "a    b"
          ' becomes "a  b" and then "a b". The loop stops once IndexOf finds no pair past position
          ' 0.
          Do
            If sNewProjectName.IndexOf("  ") < 1 Then Exit Do
            sNewProjectName = sNewProjectName.Replace("  ", " ")
          Loop
          ' The folder path comes from the storage location field as it is shown, not from the
          ' cleaned name.
          sNewProjectNameDirName = .txtLocatieOpslag.Text
          Do
            If sNewProjectNameDirName.IndexOf("  ") < 1 Then Exit Do
            sNewProjectNameDirName = sNewProjectNameDirName.Replace("  ", " ")
          Loop
          sOpslaglocatieAlternatief = ""
          ' An alternative archive location is taken only in preparation mode with archive mode
          ' "2"; otherwise it is cleared on each pass.
          If gbModusVoorbereiding AndAlso gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus = "2" Then
            sOpslaglocatieAlternatief = .txtArchieflocatie.Text
            Do
              If sOpslaglocatieAlternatief.IndexOf("  ") < 1 Then Exit Do
              sOpslaglocatieAlternatief = sOpslaglocatieAlternatief.Replace("  ", " ")
            Loop
          End If
          sInventarisatieType = "1" 'always NEN2991-2 (since TaldaTo V3.1)
          sLAVSzaaknummer = .txtLAVSZaaknummer.Text.Trim.ToUpper
          ' Direct acceptance stays "1" only when the box is checked and LAVS export is switched
          ' on.
          sLavsDirectAccepteren = "1"
          If Not .chkLAVSDirectAccepteren.Checked Then sLavsDirectAccepteren = "0"
          If gsLAVSExportFlag <> "1" Then sLavsDirectAccepteren = "0"
          sLAVSProjectcode = .txtLAVSProjectcode.Text.Trim.ToUpper
          sLavsDatafolder = .lblLAVSDatafolderHidden.Text
          sInvestigationPlan = .cmbOnderzoekOpzet.Text
          bComplex = False
          If .optTypeInventoryComplex.Checked Then bComplex = True
          ' If the folder can't be created, the error is shown and the dialog reopens instead of
          ' the procedure ending.
          If IO.Directory.Exists(sNewProjectNameDirName) = False Then
            Try
              IO.Directory.CreateDirectory(sNewProjectNameDirName)
            Catch ex As Exception
              MsgBox(ex.Message, MsgBoxStyle.Exclamation)
              Continue Do
            End Try
          End If
          bGevonden = True
          gsDirProjectAktueel = sNewProjectNameDirName
          ' The folder check and the name check must both pass; either failure reopens the dialog.
          If CheckDir(gsDirProjectAktueel) = False Then
            bGevonden = False
          End If
          If bGevonden = True Then
            If Not CheckNewProjectName(sNewProjectName, gsDirProjectAktueel, True) Then bGevonden = False
          End If
          ' A code cleaned of characters a file name can't hold also names the folder: the dialog
          ' builds the folder from the code it shows.
          If bGevonden = True AndAlso sNewProjectName <> .txtNaamproject.Text.Trim Then
            .txtNaamproject.Text = sNewProjectName
            gsDirProjectAktueel = .txtLocatieOpslag.Text
            IO.Directory.CreateDirectory(gsDirProjectAktueel)
          End If
          ' This is set on every pass, so the value from the accepted pass is the one that
          ' remains.
          gsDirArchiefLocatieAktueel = sOpslaglocatieAlternatief
          If bGevonden = True Then
            Exit Do
          End If
        Loop
      End With
      End Using
    End If

    ' The globals are reset before the name and LAVS fields are set, so the reset doesn't clear
    ' the new values.
    Call EmptyGlobalVariables(True)
    gsProjnaam = sNewProjectName
    gsLAVSZaaknummer = ""
    gsLAVSDirectAccepteren = "0"
    gsLAVSStatusExport = "0"
    gsLAVSProjectcode = ""

    ' Unless LAVS export is on, the LAVS fields keep their empty or "0" values.
    If gsLAVSExportFlag = "1" Then
      If gbMakeDataDump = True Then ToDump("Import LAVS data")
      gsLAVSZaaknummer = sLAVSzaaknummer.Trim
      ' Export status becomes "1" only when the case number is not blank.
      If gsLAVSZaaknummer <> "" Then gsLAVSStatusExport = "1"
      gsLAVSDirectAccepteren = sLavsDirectAccepteren
      IniFileVelsaviaIni.WriteString("Last", "CheckLavsDirectAccepteren", sLavsDirectAccepteren)
      ' A missing Show key counts as "1", so the project code is used unless it is explicitly
      ' hidden.
      If IniFileShowHide.GetString("LAVSProjectcode", "Show", "1") <> "0" Then
        gsLAVSProjectcode = sLAVSProjectcode.Trim
        ' Folder and code are joined with no separator, so the folder text must end in one for the
        ' test to find "<folder><code>.xml".
        If Not IsNothing(sLavsDatafolder) AndAlso sLavsDatafolder <> "" AndAlso System.IO.Directory.Exists(sLavsDatafolder) AndAlso IO.File.Exists(sLavsDatafolder & gsLAVSProjectcode & ".xml") Then 'Controle ingevulde directory!
          If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSPlaceReceivedDataInFolder Start")
          LAVSPlaceReceivedDataInFolder(sLavsDatafolder)
          If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSPlaceReceivedDataInFolder Start")
          Dim sLAVSClickResult As String = ""
          Dim bLavsNotOK As Boolean = False
          If bComplex = True Then
            Dim sLAVSReturncode As String
            Dim ComplexDataImported As BRABEVIO.BRABEVIO_Export.LAVSImportComplexData
            ' From here on, <code>.xml is read from the LAVS_Data subfolder of the project folder,
            ' not from the source folder. A CANCEL return in any letter case skips the remaining
            ' LAVS steps.
            sLAVSReturncode = LAVS.GetComplexInfoFromLAVSData("ADDDATANEW", gsDirProjectAktueel & "LAVS_Data\" & gsLAVSProjectcode & ".xml", ComplexDataImported, bLavsNotOK)
            If Not IsNothing(sLAVSReturncode) AndAlso sLAVSReturncode.ToLower = "CANCEL".ToLower Then sLAVSClickResult = "CANCEL"
          Else
            Dim sLAVSReturncode As String
            If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSGetAddressOfLocation Start")
            sLAVSReturncode = LAVS.LAVSGetAddressOfLocation(gsDirProjectAktueel & "LAVS_Data\" & gsLAVSProjectcode & ".xml", "NEW", bLavsNotOK)
            If Not IsNothing(sLAVSReturncode) AndAlso sLAVSReturncode.ToLower = "CANCEL".ToLower Then sLAVSClickResult = "CANCEL"
          End If
          ' The activation code, client and received files are processed only when the location or
          ' complex step was not cancelled.
          If sLAVSClickResult <> "CANCEL" Then
            LAVS.LAVSGetActiveringscode(gsDirProjectAktueel & "LAVS_Data\" & gsLAVSProjectcode & ".xml", "NEW", bLavsNotOK)
            If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSGetOpdrachtgever Start")
            LAVS.LAVSGetOpdrachtgever(gsDirProjectAktueel & "LAVS_Data\" & gsLAVSProjectcode & ".xml", "NEW", bLavsNotOK)
            If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSGetOpdrachtgever Einde")
            If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSProcessReceivedFiles Start")
            LAVS.LAVSProcessReceivedFiles("NEW", bLavsNotOK, gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmHoofdmenu))
            If gbMakeDataDump = True Then ToDump("Import LAVS data LAVSProcessReceivedFiles Einde")
            ' The array grows by one and the new last slot gets a pipe-separated import record:
            ' 41, IMPORTPROJECT, OK, three empty fields, the current time, an empty field and a
            ' fixed text, each ending in "|".
            giNr41Records += 1
            ReDim Preserve gs41Records(giNr41Records)
            gs41Records(giNr41Records) = "41|"
            gs41Records(giNr41Records) += "IMPORTPROJECT|"
            gs41Records(giNr41Records) += "OK|"
            gs41Records(giNr41Records) += "|"
            gs41Records(giNr41Records) += "|"
            gs41Records(giNr41Records) += "|"
            gs41Records(giNr41Records) += Now() & "|"
            gs41Records(giNr41Records) += "|"
            gs41Records(giNr41Records) += TEKST(4208) & "|"

          End If
        End If
      End If
      If gbMakeDataDump = True Then ToDump("Import LAVS data Einde")
    End If

    ' Plans are numbered from 1, and the first description that matches regardless of case wins.
    ' With no match the selection stays -1 and the NEN2991 value stays empty.
    For iInvestigationPlanLoop As Integer = 1 To giNrInvestigationPlans
      If gsInvestigationPlan(iInvestigationPlanLoop).Description.ToLower = sInvestigationPlan.ToLower Then
        giInvestigationPlanSelected = iInvestigationPlanLoop
        gsProjectNEN2991 = gsInvestigationPlan(iInvestigationPlanLoop).NEN2991
        ' The plan's NEN2991 value counts only when the NEN2991 flag is "1".
        If gsFlagNEN2991 <> "1" Then gsProjectNEN2991 = "0"
        Exit For
      End If
    Next

    gbComplex = bComplex

    gsExtraVeldenPerAdres = gsRALVORIAAlgemeen.ComplexExtraVeldenBronOpAdresPagina
    ' Folder and name are joined with no separator, so the folder must end in one. For example,
    ' "D:\Proj\" and "Kade 1" give "D:\Proj\Kade 1." followed by the extension.
    gsASBFilenaam = gsDirProjectAktueel & sNewProjectName & "." & gsASBExtension

    SetNotitieAfsprakenDefault()
    ' gsProjectNew is "1" only while the inspection form is filled in, and it is reset to "0" at
    ' the end on every path.
    gsProjectNew = "1"
    gs78Record = ""
    If gbModusVoorbereiding Then
      ' The template gives field 4 the value "0". Fields 2, 3, 5 and 6 then get the project
      ' folder, the archive location and the two mode values.
      gs78Record = "78|||0|"
      gsRALVORIAGeneral.SetField(gs78Record, 2, gsDirProjectAktueel)
      gsRALVORIAGeneral.SetField(gs78Record, 3, gsDirArchiefLocatieAktueel)
      gsRALVORIAGeneral.SetField(gs78Record, 5, gsRALVORIAAlgemeen.SaveLocationModus)
      gsRALVORIAGeneral.SetField(gs78Record, 6, gsRALVORIAAlgemeen.ArchiveerAlternatieveLocatieModus)
    End If
    ' The project is added to the database only when the inspection form completes. The grid is
    ' then reloaded for this project name and its click handler is run as if the user had selected
    ' the row.
    If FillInspectieForm() Then
      frmHoofdmenu.Enabled = True
      Application.DoEvents()
      AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase)
      LoadDbItems(gsDirDatabase & gsProjectDatabase, gsProjnaam, frmHoofdmenu.grdvProjects, "0", "")
      Call grdvInventarisaties_Click(sender, e)
    End If

    ' This runs whether or not the inspection form completed.
    frmHoofdmenu.Enabled = True
    Application.DoEvents()
    gsProjectNew = "0"
  End Sub


#End Region

End Class

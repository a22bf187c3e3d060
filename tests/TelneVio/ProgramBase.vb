Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RALVORIA.General
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>
    ''' The program as Sub Main leaves it behind its licence check, on a copy of sample-config (run
    ''' from inside its config folder, as README starts it): the ini and lists read, the libraries
    ''' loaded, the folders checked, and the main window shown. Only the tests pass the activation
    ''' codes of the general, applications, asbestos and MelleRia libraries. Message boxes are
    ''' answered (Antwoorden, by the button of that text) or closed, their texts kept in
    ''' Meldingen; WhenShown drives the program's own dialogs.
    ''' </summary>
    Public MustInherit Class ProgramBase
        Implements IDisposable

        ''' <summary>
        ''' A separate folder under the temporary path for each test instance. The "N" format gives
        ''' a GUID without hyphens. The trailing "/" lets callers append names directly, as in
        ''' msRoot &amp; "config".
        ''' </summary>
        Protected ReadOnly msRoot As String = Path.Combine(Path.GetTempPath, "telnevio" & Guid.NewGuid.ToString("N")) & "/"
        ''' <summary>
        ''' Message box texts, in the order the timer found the boxes.
        ''' </summary>
        Protected ReadOnly Meldingen As New List(Of String)
        ''' <summary>
        ''' Each queued answer is matched to the message box button whose text equals the enum name.
        ''' For example, DialogResult.No clicks the button labelled "No".
        ''' </summary>
        Protected ReadOnly Antwoorden As New Queue(Of DialogResult)
        ''' <summary>
        ''' Captured before the constructor changes the working directory, so that Dispose can
        ''' restore it.
        ''' </summary>
        Private ReadOnly msCurrentDirectory As String = Directory.GetCurrentDirectory
        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop. It therefore also fires while a
        ''' modal dialog's or message box's loop is running, which is when SluitMeldingen is needed.
        ''' </summary>
        Private WithEvents mMeldingTimer As New Timer With {.Interval = 100}

        ''' <summary>
        ''' The order of steps matters. The config copy and the .mdb files must exist before Start
        ''' reads them. The working directory is set to the config folder because the program is run
        ''' from there. The timer starts before Start so that any message box raised during startup
        ''' is answered; Start then clears Meldingen.
        ''' </summary>
        Public Sub New()
            CopyFolder(RepoFile("sample-config"), msRoot)
            Dim lsProgram As String = AppDomain.CurrentDomain.BaseDirectory
            ' The ToLower check picks up .mdb files whatever the case of the extension.
            For Each lsFile As String In Directory.GetFiles(lsProgram).Where(Function(f) f.ToLower.EndsWith(".mdb"))
                File.Copy(lsFile, msRoot & Path.GetFileName(lsFile))
            Next
            Directory.CreateDirectory(msRoot & "projecten")
            Directory.SetCurrentDirectory(msRoot & "config")
            mMeldingTimer.Start()
            Start()
        End Sub

        ''' <summary>
        ''' Disposes the program's open forms, then creates fresh module forms so that the module
        ''' fields never refer to disposed ones. The working directory is restored before the
        ''' delete, so it no longer lies inside the folder being removed.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' ToList takes a copy, because disposing forms changes Application.OpenForms during
            ' the loop.
            For Each loForm As Form In Application.OpenForms.Cast(Of Form).ToList
                If loForm.GetType.Assembly Is GetType(Hoofdmenu).Assembly Then loForm.Dispose()
            Next
            NieuweFormulieren()
            mMeldingTimer.Dispose()
            Directory.SetCurrentDirectory(msCurrentDirectory)
            Directory.Delete(msRoot, True)
        End Sub

        ''' <summary>Sub Main's steps with the program folder and this copy's config folder.</summary>
        Private Sub Start()
            ' Receives each library constructor's result flag; the same variable is reused for
            ' every library.
            Dim lbOK As Boolean
            gsRALVORIAAlgemeen.Activation = "Mimer"
            gsRALVORIAGeneral = New RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK)
            ' The program's file name, as Main takes it from a Windows path.
            gsExecutableName = Path.GetFileName(GetType(Hoofdmenu).Assembly.Location)
            ' Differs from gsExecutableName only when the file name contains "TaldaTo Velsavia".
            gsExecutableRapportage = gsExecutableName.Replace("TaldaTo Velsavia", "TaldaTo Velsavia Rapportage")
            gbrapportagesFromCloud = False
            gbKISFromCloud = False
            gbModusVoorbereiding = False
            gsShowTranslationNumbers = "0"
            gsFlagEindcontrole = False
            gsNameLogFile = "Datadump_Velsavia2014.txt"
            gsASBExtension = "ASB"
            PLANMODE = True
            gsyriLinrMode = ""
            gsyriLinrAsbName = ""
            gsDirConfig = ProperPath(msRoot & "config")
            gsDirProgram = ProperPath(Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory))
            giNrFields2Record = 58
            gbModusCloud = False
            OpenDataDump()
            StelDefaultsIn()
            ' The central config folder is read from the program ini. ConfigAlgemeen.ini, the
            ' optional feature files and the ShowHide.ini fallback below all depend on it.
            gsDirConfigCentraal = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "ConfigCentraal", ""))
            goNodeFormAction = New Dictionary(Of String, String)
            IniNodeFormAction = New iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
            Dim liPos As Integer
            LAADTEKST(liPos)
            gsRALVORIAApplications = New RALVORIA.Applications.RALVORIA_Applications_Functions("LogicNPSFGV4d5ft6yu78io05454dfghrad", lbOK, gsDirConfigCentraal)
            ' Startup stops here if the applications library reports failure.
            Assert.True(lbOK)
            gsTypeOfSplash = ""
            gsProjectNieuwEigenDatabase = "0"
            gsStandaardBronnenModus = "0"
            gsDetectAanmeldingFlag = "0"
            gsLAVSExportFlag = "0"
            gsFlagMarker = "0"
            gsFlagBarcode = "0"
            gsFlagFibrecount = "0"
            gsFlagTimewax = "0"
            gsFlagMileStones = "0"
            gsFlagNEN2991 = "0"
            gsFlagPostcodeNLAPI = "0"
            gsFlagMarkerPlus = "0"
            gsFlagQRDownload = "0"
            gsFlagRisicobeoordelingBRL = "0"
            gsFlagImportVanBestaandProject = "0"
            gbOntwikkelomgeving = False

            ' Behind the licence check.
            gbVoorbeeld = False
            gsLicentieType = "CRYPTO"
            gsFlagComplexModule = "1"
            gbMakeXMLWhenSaveASB = False
            gsFlagAPEX = "1"
            ' The APEX flag turns from "1" to "2" when its DLL fails to load. The reporting flag
            ' is "1" or "0" according to its own load result.
            If Not LoadInstanceAPEXDLL() Then gsFlagAPEX = "2"
            gsFlagReportingLibrary = If(LoadInstanceReportingLibrary(), "1", "0")
            gsFlagEmailLibrary = "0"
            gsFlagBarcode = "1"
            If File.Exists(gsDirConfigCentraal & "Velsavia CHJ.INI") Then gsFlagMarker = "1"
            ' The e-mail order feature is on only when "Velsavia NPUE.ini" exists in the central
            ' config folder.
            gsFlagUitEmail = If(File.Exists(gsDirConfigCentraal & "Velsavia NPUE.ini"), "1", "0")
            gsRemoteAddressActive = ""
            ReadOwnForms()
            gsRALVORIAAlgemeen.BepaalDigit()
            ReadIni("START")
            ReadLijsten()
            ' The lists must supply at least one inspector.
            Assert.True(giNrInspecteurs >= 1)
            gsRALVORIAApplications.SoftwareNaam = gsSoftwareNaam
            gsLogPermission = gsRALVORIAApplications.LogPermissionRead(gsDirConfigCentraal & "ConfigAlgemeen.ini")
            gsRALVORIAAsbestos = New RALVORIA.Asbestos.RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", lbOK, gsDirConfigCentraal, gsDirConfig, gsNameLogFile, False)
            Assert.True(lbOK)
            With gsRALVORIAAsbestos
                .SoftwareName = gsSoftwareNaam
                .DirTabTipKeyboard = gsDirTabTipKeyboard
                .ShowKeyboardDynamically = gsToonKeyboardDynamisch
                .ShowTranslationNumbers = gsShowTranslationNumbers
                .ProgramFolder = gsDirProgram
                .FlagNEN2991 = gsFlagNEN2991
            End With
            gsRALVORIAMilestones = Nothing
            gsGCSQRDownload = Nothing
            ' Fills General_2017's plan count and plans. The test fails if they cannot be read.
            Assert.True(gsRALVORIAAsbestos.ReadInvestigationPlans(General_2017.giNrInvestigationPlans, General_2017.gsInvestigationPlan))
            ' The local config folder's ShowHide.ini takes precedence over the central one.
            IniFileShowHide = New iniFile(If(File.Exists(gsDirConfig & "ShowHide.ini"), gsDirConfig, gsDirConfigCentraal) & "ShowHide.ini")
            With gsRALVORIAAlgemeen
                .ShowHideRapportageIni = Nothing
                .ShowHideIni = IniFileShowHide
                .ModusWerkvoorbereiding = gbModusVoorbereiding
                .DirConfigCentraal = gsDirConfigCentraal
                .ReadIniAlgemeen()
                ' The temporary company values fill only names that are still empty after
                ' ReadIniAlgemeen.
                If .CompanyName = "" And gsCompanyTemp <> "" Then .CompanyName = gsCompanyTemp
                If .CompanyGCSID = "" And gsCompanyRALVORIABedrijfIDTemp <> "" Then .CompanyGCSID = gsCompanyRALVORIABedrijfIDTemp
            End With
            ReadTCPConfig()
            gbCameraAvailable = IsCameraAvailable()
            ' The folder check for "START" must pass.
            Assert.True(ControleerMappen("START"))
            Dim lsDatum As String = "", lbCorrect As Boolean
            VALDATES(Now.Date.ToString, lsDatum, lbCorrect)
            KisModule.CheckKis()
            gsRALVORIAAlgemeen.ConvertLaboratoryINI(gsDirCommunicatie, gsDirConfig, gsDirConfigCentraal)
            ValideerMelddata()
            gsRALVORIAPostcodeNLFunctions = Nothing
            gsFlagPostcodeNLAPI = "0"
            gsRALVORIAGraphicsMarkerPlusGeneral = Nothing
            dbSetConnection(gsDirDatabase & gsProjectDatabase)
            ' Drops texts collected during startup, so each test sees only its own messages.
            Meldingen.Clear()

            NieuweFormulieren()
        End Sub

        ''' <summary>The module's forms anew, made on this test's thread.</summary>
        Private Shared Sub NieuweFormulieren()
            ' New instances are created on the calling thread, so their controls belong to the
            ' test's thread.
            frmHoofdmenu = New Hoofdmenu
            frmConfig = New Configuratie
            frmAbout = New About
            frmLicInfo = New LicentieInfo
        End Sub

        ''' <summary>The main window, shown as Main shows it (here not modal) on first use.</summary>
        Protected Function Hoofdmenu() As Hoofdmenu
            ' Shown non-modally and only once; later calls return the same form. DoEvents lets the
            ' form handle its pending messages before the test goes on.
            If Not frmHoofdmenu.Visible Then
                gsRALVORIAGeneral.StartUpPositionFormSet(frmHoofdmenu, "Main", gsDirConfig & "Velsavia.ini")
                frmHoofdmenu.Show()
                Application.DoEvents()
            End If
            Return frmHoofdmenu
        End Function

        ''' <summary>
        ''' On each tick, finds message boxes by their form type name and reads their private
        ''' msgbox_text field by reflection. It then clicks the next queued answer, or simply closes
        ''' the box when the queue is empty.
        ''' </summary>
        Private Sub SluitMeldingen(ByVal sender As Object, ByVal e As EventArgs) Handles mMeldingTimer.Tick
            For Each loForm As Form In Application.OpenForms.Cast(Of Form).ToList
                If loForm.GetType.Name = "MessageBoxForm" Then
                    Meldingen.Add(CStr(loForm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(loForm)))
                    If Antwoorden.Count > 0 Then
                        Dim liAntwoord As DialogResult = Antwoorden.Dequeue
                        ' First throws when no button carries the queued answer's name.
                        loForm.Controls.OfType(Of Button).First(Function(b) b.Text = liAntwoord.ToString).PerformClick()
                    Else
                        loForm.Close()
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Runs the action on the program's form of type T once it is on screen, its Load done
        ''' (Mono's shown_raised), inside its modal loop.
        ''' </summary>
        Protected Shared Sub WhenShown(Of T As Form)(ByVal lAction As Action(Of T))
            ' A new 100 ms timer is created for each call. Each tick looks for a visible T whose
            ' private Form field shown_raised is true. The timer is disposed before the action
            ' runs, because the action may open a modal loop that keeps pumping ticks. Without
            ' that, the same form would be found again and the action run a second time.
            Dim lTimer As New Timer With {.Interval = 100}
            AddHandler lTimer.Tick, Sub()
                                        Dim lForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso CBool(GetType(Form).GetField("shown_raised", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                        If lForm Is Nothing Then Exit Sub
                                        lTimer.Dispose()
                                        lAction(lForm)
                                    End Sub
            lTimer.Start()
        End Sub

        ''' <summary>
        ''' A new project as the main window makes it: its code and plan in the new-project dialog,
        ''' then the inspection form, closed (which saves it).
        ''' </summary>
        Protected Sub NieuwProject(ByVal lsCode As String)
            ' Both handlers are armed before the click, since the click below opens the dialog
            ' modally and both run inside it.
            WhenShown(Of InputbNewProject)(Sub(loForm)
                                               loForm.txtNaamproject.Text = lsCode
                                               loForm.cmbOnderzoekOpzet.Text = "Asbestinventarisatie"
                                               loForm.btnOK.PerformClick()
                                           End Sub)
            WhenShown(Of Inspectie)(Sub(loForm)
                                        loForm.txtLocatieStreet.Text = "Dorpsstraat"
                                        loForm.txtNumber.Text = "12"
                                        loForm.txtLocatiePlaats.Text = "Ede"
                                        loForm.txtOpdrachtgeverNaam.Text = "Gemeente Ede"
                                        loForm.Close()
                                    End Sub)
            Hoofdmenu().btnNieuw.PerformClick()
        End Sub

        ''' <summary>Clicks the menu or tool bar item of that name on the form.</summary>
        Protected Shared Sub Kies(ByVal loForm As Form, ByVal lsNaam As String)
            Dim loItems As New List(Of ToolStripItem)
            ' Breadth-first walk of the control tree, collecting the items of every ToolStrip; a
            ' MenuStrip is a ToolStrip.
            Dim loControls As New Queue(Of Control)({loForm})
            While loControls.Count > 0
                Dim loControl As Control = loControls.Dequeue
                If TypeOf loControl Is ToolStrip Then loItems.AddRange(CType(loControl, ToolStrip).Items.Cast(Of ToolStripItem))
                For Each loChild As Control In loControl.Controls
                    loControls.Enqueue(loChild)
                Next
            End While
            ' loItems grows while it is scanned. Each drop-down's children are appended and
            ' visited later, so submenus at any depth are included. The loop ends when i catches
            ' up with the count.
            For i As Integer = 0 To Integer.MaxValue
                If i >= loItems.Count Then Exit For
                If TypeOf loItems(i) Is ToolStripDropDownItem Then loItems.AddRange(CType(loItems(i), ToolStripDropDownItem).DropDownItems.Cast(Of ToolStripItem))
            Next
            ' Single throws unless exactly one item has that name.
            loItems.Single(Function(loItem) loItem.Name = lsNaam).PerformClick()
        End Sub

        ''' <summary>The codes of the main window's list (active or archive).</summary>
        Protected Shared Function Codes(ByVal loGrid As DataGridView) As String()
            Return loGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProjectCode").Value)).ToArray
        End Function

        ''' <summary>
        ''' File.Copy does not overwrite, so the target must not already hold these files. A fresh
        ''' msRoot meets this.
        ''' </summary>
        Friend Shared Sub CopyFolder(ByVal lsFrom As String, ByVal lsTo As String)
            Directory.CreateDirectory(lsTo)
            For Each lsFile As String In Directory.GetFiles(lsFrom)
                File.Copy(lsFile, Path.Combine(lsTo, Path.GetFileName(lsFile)))
            Next
            For Each lsDir As String In Directory.GetDirectories(lsFrom)
                CopyFolder(lsDir, Path.Combine(lsTo, Path.GetFileName(lsDir)))
            Next
        End Sub

        Friend Shared Function RepoFile(ByVal lsName As String) As String
            ' Walks up the parent folders from the test output folder to the one that holds
            ' TelneVio.sln, and resolves lsName against it.
            Dim loDir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(loDir.FullName, "TelneVio.sln"))
                loDir = loDir.Parent
            End While
            Return Path.Combine(loDir.FullName, lsName)
        End Function

    End Class

End Namespace

Imports System.IO
Imports Xunit
Imports TelneVio
Imports TelneVio.Opstarten

Namespace Inspectie

    ''' <summary>
    ''' Starts the program as Opstarten.Main does, from behind its licence check on: the test's own
    ''' configuration (the sample configuration with absolute folders), the libraries with their
    ''' activation codes, the lists, and a small project of one room with one source, opened the way
    ''' the main menu opens a project. Run drives the inspection form while its dialog is open.
    ''' </summary>
    Friend Module InspectieOmgeving

        Friend msRoot As String
        Friend ReadOnly moFouten As New List(Of Exception)
        ' The texts of the message boxes that the form showed during Run (answered with Yes or OK).
        Friend ReadOnly msMeldingen As New List(Of String)

        Friend Sub Start()
            If msRoot <> "" Then Exit Sub
            Dim lsBron As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "sample-config")
            msRoot = Path.Combine(Path.GetTempPath(), "inspectie-" & Guid.NewGuid.ToString("N"))
            Kopieer(lsBron, msRoot)
            For Each lsMdb As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.mdb").Concat(Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.MDB"))
                File.Copy(lsMdb, Path.Combine(msRoot, Path.GetFileName(lsMdb)), True)
                File.Copy(lsMdb, Path.Combine(msRoot, "config", Path.GetFileName(lsMdb)), True)
            Next
            Directory.CreateDirectory(Path.Combine(msRoot, "projecten"))
            File.WriteAllText(Path.Combine(msRoot, "config", "Velsavia.ini"),
                "[Directories]" & vbCrLf & "ConfigCentraal=" & msRoot & "/" & vbCrLf & "Project=" & msRoot & "/projecten/" & vbCrLf &
                "Database=" & msRoot & "/config/" & vbCrLf & "SendReceive=" & msRoot & "/config/" & vbCrLf &
                "[General]" & vbCrLf & "DefaultInspecteur=J. de Vries" & vbCrLf)

            ' Opstarten.Main up to the licence check.
            gsDirConfig = ProperPath(Path.Combine(msRoot, "config"))
            gsDirProgram = ProperPath(AppDomain.CurrentDomain.BaseDirectory)
            giNrFields2Record = 58
            gsRALVORIAGeneral = New RALVORIA.General.RALVORIA_General_Functions("BORB5per4res6phrehuphaCRupha4", False)
            gsFlagEindcontrole = False
            gsNameLogFile = "Datadump_Velsavia2014.txt"
            gsASBExtension = "ASB"
            PLANMODE = True
            gbModusCloud = False
            OpenDataDump()
            StelDefaultsIn()
            gsDirConfigCentraal = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "ConfigCentraal", ""))
            Dim liPos As Integer
            goNodeFormAction = New Dictionary(Of String, String)
            LAADTEKST(liPos)

            ' Behind the licence check: the libraries with their activation codes.
            gsRALVORIAApplications = New RALVORIA.Applications.RALVORIA_Applications_Functions("LogicNPSFGV4d5ft6yu78io05454dfghrad", False, gsDirConfigCentraal)
            gsLicentieType = "CRYPTO"
            gsFlagComplexModule = "1"
            gsFlagBarcode = "1"
            gsRALVORIAAlgemeen.Activation = "Mimer"
            gsRALVORIAAlgemeen.BepaalDigit()
            ReadOwnForms()
            gbFlagEigenFormulierenIngelezen = True
            ReadIni("START")
            ReadLijsten()
            gsRALVORIAApplications.SoftwareNaam = gsSoftwareNaam
            gsRALVORIAAsbestos = New RALVORIA.Asbestos.RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", False, gsDirConfigCentraal, gsDirConfig, gsNameLogFile, False)
            gsRALVORIAAsbestos.SoftwareName = gsSoftwareNaam
            gsRALVORIAAsbestos.ProgramFolder = gsDirProgram
            gsRALVORIAAsbestos.ReadInvestigationPlans(General_2017.giNrInvestigationPlans, General_2017.gsInvestigationPlan)
            IniFileShowHide = New RALVORIA.General.iniFile(gsDirConfigCentraal & "ShowHide.ini")
            gsRALVORIAAlgemeen.ShowHideIni = IniFileShowHide
            gsRALVORIAAlgemeen.DirConfigCentraal = gsDirConfigCentraal
            gsRALVORIAAlgemeen.ReadIniAlgemeen()
            ' The colour of required fields is one of the hidden settings; the tests colour nothing.
            gsRALVORIAAlgemeen.lsBackcolorVerplichtInventarisatie = "geen"
            ControleerMappen("START")
            dbSetConnection(gsDirDatabase & gsProjectDatabase)
            AddHandler Application.ThreadException, Sub(sender, e) moFouten.Add(e.Exception)
            ' The main menu is up before a project is opened from it.
            frmHoofdmenu.Show()
            Application.DoEvents()

            Dim lsDatum As String = "", lbDatum As Boolean
            VALDATES(CStr(Now.Date), lsDatum, lbDatum)
        End Sub

        Private Sub Kopieer(ByVal lsVan As String, ByVal lsNaar As String)
            Directory.CreateDirectory(lsNaar)
            For Each lsFile As String In Directory.GetFiles(lsVan)
                File.Copy(lsFile, Path.Combine(lsNaar, Path.GetFileName(lsFile)), True)
            Next
            For Each lsDir As String In Directory.GetDirectories(lsVan)
                Kopieer(lsDir, Path.Combine(lsNaar, Path.GetFileName(lsDir)))
            Next
        End Sub

        ''' <summary>
        ''' A new project of its own, written by the program (SchrijfASB): one room "Kelder" with one
        ''' source "Vloerzeil". Returns the .ASB file.
        ''' </summary>
        Friend Function MaakProject(ByVal lsNaam As String) As String
            Start()
            Dim lsDir As String = ProperPath(Path.Combine(msRoot, "projecten", lsNaam))
            Directory.CreateDirectory(lsDir)
            EmptyGlobalVariables(True)
            gsProjnaam = lsNaam
            PROJOMSCH = "Proefproject " & lsNaam
            gsDirProjectAktueel = lsDir
            gsASBFilenaam = lsDir & lsNaam & ".ASB"
            giInvestigationPlanSelected = General_2017.giNrInvestigationPlans
            NFLDS = 2
            giFldsTreeviewIndex = 2
            ReDim KEYFLD(2), FLDS(2), gsFldsTreeviewIndex(2)
            KEYFLD(1) = "1" : gsFldsTreeviewIndex(1) = "1"
            gsOpdrachtgeverNaam = "Gemeente Ergens" : gsLocationStreet = "Dorpsstraat" : gsLocationNumber = "12" : POSTCODE = "1234AB" : WOONPLAATS = "Ergens"
            FLDS(1) = "Kelder|Onder het huis|J. de Vries||1|"
            KEYFLD(2) = "2" : gsFldsTreeviewIndex(2) = "2"
            Dim lsBron As String = "Vloerzeil|Vloerbedekking"
            For liVeld As Integer = 3 To 75
                lsBron &= "|"
            Next
            SetField(lsBron, 5, "J. de Vries")
            SetField(lsBron, 8, "1")
            SetField(lsBron, 37, "2")
            SetField(lsBron, 40, "B1")
            FLDS(2) = lsBron
            giRuimteObjectIndex = 2
            Dim lsFout As String = ""
            SchrijfASB(gsASBFilenaam, "", lsFout)
            LockAsbFile("UNLOCK", gsASBFilenaam)
            Return gsASBFilenaam
        End Function

        ''' <summary>
        ''' Opens the project in the inspection form the way the main menu does (OpenSelectedProject)
        ''' and runs lStappen while its dialog is open; the form is then closed with saving. An
        ''' exception of the steps is thrown again afterwards.
        ''' </summary>
        Friend Sub Run(ByVal lsAsb As String, ByVal lStappen As Action(Of TelneVio.Inspectie))
            Dim loFout As Exception = Nothing
            Dim lbGedaan As Boolean = False
            Dim loTimer As New Timer With {.Interval = 200}
            AddHandler loTimer.Tick, Sub()
                                         If lbGedaan OrElse IsNothing(frmInspectie) OrElse Not frmInspectie.Visible Then Exit Sub
                                         lbGedaan = True
                                         loTimer.Stop()
                                         Try
                                             lStappen(frmInspectie)
                                         Catch ex As Exception
                                             loFout = ex
                                         End Try
                                         frmInspectie.gsVragenOpslaan = "10"
                                         frmInspectie.btnOpslaan.Enabled = False
                                         gsToonFormulierBijStarten = ""
                                         frmInspectie.Close()
                                     End Sub
            loTimer.Start()
            msMeldingen.Clear()
            Dim loMeldingen As New Timer With {.Interval = 300}
            AddHandler loMeldingen.Tick, Sub()
                                             For Each loForm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                                 If loForm.GetType.FullName <> "System.Windows.Forms.MessageBox+MessageBoxForm" OrElse Not loForm.Visible Then Continue For
                                                 msMeldingen.Add(CStr(loForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(loForm)))
                                                 Dim loKnoppen As MessageBoxButtons = CType(loForm.GetType.GetField("msgbox_buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(loForm), MessageBoxButtons)
                                                 loForm.DialogResult = If(loKnoppen = MessageBoxButtons.YesNo OrElse loKnoppen = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
                                             Next
                                         End Sub
            loMeldingen.Start()
            gsyriLinrMode = "1"
            gsyriLinrAsbName = lsAsb
            frmHoofdmenu.OpenSelectedProject()
            loTimer.Dispose()
            loMeldingen.Dispose()
            If Not IsNothing(loFout) Then Throw New Exception("Steps failed", loFout)
            If moFouten.Count > 0 Then Throw New Exception("Form failed", moFouten(0))
            Assert.True(lbGedaan, "the inspection form did not open")
        End Sub

        ''' <summary>Selects the tree node with key lsKey, as a click in the tree does.</summary>
        Friend Sub Kies(ByVal loForm As TelneVio.Inspectie, ByVal lsKey As String)
            Dim loNodes() As TreeNode = loForm.treeProject.Nodes.Find(lsKey, True)
            Assert.NotEmpty(loNodes)
            loForm.treeProject.SelectedNode = loNodes(0)
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Answers the next modal dialog that opens (an input box or a message) from a timer: lsTekst
        ''' goes into its first text box or combo box, then its accept button is clicked.
        ''' </summary>
        Friend Sub Beantwoord(ByVal lsTekst As String)
            Dim loBestaand As New List(Of Form)(Application.OpenForms.Cast(Of Form))
            Dim loTimer As New Timer With {.Interval = 150}
            AddHandler loTimer.Tick, Sub()
                                         For Each loForm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                             If loBestaand.Contains(loForm) OrElse Not loForm.Visible Then Continue For
                                             loTimer.Stop()
                                             Dim loVeld As Control = AlleControls(loForm).FirstOrDefault(Function(c) (TypeOf c Is TextBox OrElse TypeOf c Is ComboBox) AndAlso c.Visible AndAlso c.Enabled)
                                             If Not IsNothing(loVeld) AndAlso lsTekst <> "" Then loVeld.Text = lsTekst
                                             If Not IsNothing(loForm.AcceptButton) Then
                                                 loForm.AcceptButton.PerformClick()
                                             Else
                                                 loForm.DialogResult = DialogResult.OK
                                             End If
                                             loTimer.Dispose()
                                             Exit Sub
                                         Next
                                     End Sub
            loTimer.Start()
        End Sub

        Friend Function AlleControls(ByVal loParent As Control) As IEnumerable(Of Control)
            Return loParent.Controls.Cast(Of Control).SelectMany(Function(c) (New Control() {c}).Concat(AlleControls(c)))
        End Function

    End Module

End Namespace

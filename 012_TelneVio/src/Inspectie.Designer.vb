Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectidentificatie")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Locatiegegevens")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Deskresearch")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Planning inventarisatie")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Projectgegevens", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bronnen")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ruimte", New System.Windows.Forms.TreeNode() {TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Object", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Inventarisatie", New System.Windows.Forms.TreeNode() {TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monsters")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monsters en Analyse", New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SMA-rt")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Conclusies en Aanbevelingen")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Formulieren")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rapportage")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Factuur")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LAVS-export")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project: A120152         ", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode9, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18})
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BestandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpslaanEnDoorgaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBestandSluitenMETOplsaan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBestandSluitenZonderOpslaan = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenProjectfolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRuimteToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectImportUitProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMeldingsformulierAanmaken = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCreateWordDocument = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnToonBlootstellingVoorProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnValideerInvoerConformShowHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPrintWerkmapToPrinter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMonstercoderingAutonummeringStartnummer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBronnummerAutonummeringStartnummer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectConverteer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectConverteerAdres = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectConverteerComplex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRuimte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRuimteVerwijderen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRuimteKopieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRuimtenSorteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnRuimteAddBron = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRuimteAddBronViaChecklist = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnObjectplakken = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnObject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnObjectVerwijder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnObjectKopieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLAVSMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLAVSAccepteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLAVSMelding = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLAVSSluiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepLAVSProjectImporteren = New System.Windows.Forms.ToolStripSeparator()
        Me.mnLAVSProjectImporteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMijlpalenExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpSaveAndClose = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnSave = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnSaveDB = New System.Windows.Forms.ToolStripButton()
        Me.tstrpValideerInvoerConformShowHide = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnMeldingsformulier = New System.Windows.Forms.ToolStripButton()
        Me.tstrImportUitProject = New System.Windows.Forms.ToolStripButton()
        Me.tstrpScanSearchBarcode = New System.Windows.Forms.ToolStripButton()
        Me.tstrpShowBarcodesAndScan = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnPrintGegevens = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnToonLabopdrachten = New System.Windows.Forms.ToolStripButton()
        Me.tstrpCreateWordDocument = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnRuimteToevoegen = New System.Windows.Forms.ToolStripButton()
        Me.tstrpSepRuimte = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnRuimteVerwijderen = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnRuimteKopieren = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnRuimtePasteObject = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnObjectToevoegen = New System.Windows.Forms.ToolStripButton()
        Me.tstrpSepObject = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnObjectCopy = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnObjectDelete = New System.Windows.Forms.ToolStripButton()
        Me.tstrpCmbFase = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tstrProjectTekeningenShowOnScreen = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblWeetNiet = New System.Windows.Forms.Label()
        Me.optTestFontsize = New System.Windows.Forms.RadioButton()
        Me.treeProject = New System.Windows.Forms.TreeView()
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabComplex = New System.Windows.Forms.TabControl()
        Me.tabpageComplex = New System.Windows.Forms.TabPage()
        Me.lblComplexCode1 = New System.Windows.Forms.Label()
        Me.txtComplexCode1 = New System.Windows.Forms.TextBox()
        Me.lblComplexPlace = New System.Windows.Forms.Label()
        Me.txtComplexPlace = New System.Windows.Forms.TextBox()
        Me.lblComplexZip = New System.Windows.Forms.Label()
        Me.txtComplexZip = New System.Windows.Forms.TextBox()
        Me.btnComplexAddressesEdit = New System.Windows.Forms.Button()
        Me.btnStandaardTekstenComplexDescription = New System.Windows.Forms.Button()
        Me.lblComplexName = New System.Windows.Forms.Label()
        Me.txtComplexDescription = New System.Windows.Forms.TextBox()
        Me.lblComplexAddresses = New System.Windows.Forms.Label()
        Me.lblComplexDescription = New System.Windows.Forms.Label()
        Me.lstComplexAddresses = New System.Windows.Forms.ListBox()
        Me.lblComplexAddressDescription = New System.Windows.Forms.Label()
        Me.lstComplexAddressesShadow = New System.Windows.Forms.ListBox()
        Me.txtComplexAddressDescription = New System.Windows.Forms.TextBox()
        Me.txtComplexName = New System.Windows.Forms.TextBox()
        Me.tabpageComplexInventory = New System.Windows.Forms.TabPage()
        Me.dgvComplexInventory = New System.Windows.Forms.DataGridView()
        Me.Question = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Answer = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tabProjectgegevens = New System.Windows.Forms.TabControl()
        Me.tabpageProjectidentificatie = New System.Windows.Forms.TabPage()
        Me.txtOGEnummer = New System.Windows.Forms.TextBox()
        Me.lblOGEnummer = New System.Windows.Forms.Label()
        Me.txtopdrnrOpdrachtgever = New System.Windows.Forms.TextBox()
        Me.lblopdrnrOpdrachtgever = New System.Windows.Forms.Label()
        Me.txtOmvangNamelijk = New System.Windows.Forms.TextBox()
        Me.lblOmvangNamelijk = New System.Windows.Forms.Label()
        Me.btnStandaardTekstenOmvangToelichting = New System.Windows.Forms.Button()
        Me.txtOmvangToelichting = New System.Windows.Forms.TextBox()
        Me.lblOmvangToelichting = New System.Windows.Forms.Label()
        Me.lblOmvang = New System.Windows.Forms.Label()
        Me.lstOmvang = New System.Windows.Forms.ListBox()
        Me.btnGUIDRefresh = New System.Windows.Forms.Button()
        Me.btnGUIDPrintQRSticker = New System.Windows.Forms.Button()
        Me.btnGUIDCreateQRSticker = New System.Windows.Forms.Button()
        Me.lblGUID = New System.Windows.Forms.Label()
        Me.lblGUIDLabel = New System.Windows.Forms.Label()
        Me.lblOrdernummer = New System.Windows.Forms.Label()
        Me.txtOrdernummer = New System.Windows.Forms.TextBox()
        Me.cmbOnderzoekOpzet = New System.Windows.Forms.Label()
        Me.lblInspectieTypeInventarisaties = New System.Windows.Forms.Label()
        Me.lblUitgevoerdeInventarisaties = New System.Windows.Forms.Label()
        Me.cmbTechVerantwoordelijke = New System.Windows.Forms.ComboBox()
        Me.lblTechVerantwoordelijke = New System.Windows.Forms.Label()
        Me.btnStandaardTekstenDoelRapportToelichting = New System.Windows.Forms.Button()
        Me.txtDoelRapportToelichting = New System.Windows.Forms.TextBox()
        Me.lblDoelRapportToelichting = New System.Windows.Forms.Label()
        Me.txtNumberAddition = New System.Windows.Forms.TextBox()
        Me.lblNumberAddition = New System.Windows.Forms.Label()
        Me.txtNumberLetter = New System.Windows.Forms.TextBox()
        Me.lblNumberLetter = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblOnderzoekOpzet = New System.Windows.Forms.Label()
        Me.lblOpdrachtDestructiefWerkToegestaan = New System.Windows.Forms.Label()
        Me.pnlOpdrachtDestructiefWerkToegestaan = New System.Windows.Forms.Panel()
        Me.optOpdrachtDestructiefWerkToegestaanJa = New System.Windows.Forms.RadioButton()
        Me.optOpdrachtDestructiefWerkToegestaanNee = New System.Windows.Forms.RadioButton()
        Me.btnStandaardTekstenOmschrijvingOpdracht = New System.Windows.Forms.Button()
        Me.lblGemeentenaam = New System.Windows.Forms.Label()
        Me.txtGemeente = New System.Windows.Forms.TextBox()
        Me.lblComplexcode = New System.Windows.Forms.Label()
        Me.txtComplexcode = New System.Windows.Forms.TextBox()
        Me.txtOpdrachtomschrijving = New System.Windows.Forms.TextBox()
        Me.lblOpdrachtOmschrijving = New System.Windows.Forms.Label()
        Me.lblAanleiding = New System.Windows.Forms.Label()
        Me.cmbAanleiding = New System.Windows.Forms.ComboBox()
        Me.txtBeperkteDoelRuimte = New System.Windows.Forms.TextBox()
        Me.lblBeperkteDoelRuimte = New System.Windows.Forms.Label()
        Me.lstDoelRapport = New System.Windows.Forms.ListBox()
        Me.lblDoelRapport = New System.Windows.Forms.Label()
        Me.btnProjectSelectFoto = New System.Windows.Forms.Button()
        Me.flowpanelProject = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnProjectMaakFoto = New System.Windows.Forms.Button()
        Me.cmbOnderwerp = New System.Windows.Forms.ComboBox()
        Me.txtOpmerkingAlgemeen = New System.Windows.Forms.TextBox()
        Me.lblOpmerkingAlgemeen = New System.Windows.Forms.Label()
        Me.txtOnderwerpAnders = New System.Windows.Forms.TextBox()
        Me.txtOnderwerpOpmerking = New System.Windows.Forms.TextBox()
        Me.lblOnderwerpOpmerking = New System.Windows.Forms.Label()
        Me.lblOnderwerp = New System.Windows.Forms.Label()
        Me.lblStraatnaam = New System.Windows.Forms.Label()
        Me.lblPostcodePlaats = New System.Windows.Forms.Label()
        Me.txtLocatiePlaats = New System.Windows.Forms.TextBox()
        Me.txtLocatiePostcode = New System.Windows.Forms.TextBox()
        Me.txtLocatieStreet = New System.Windows.Forms.TextBox()
        Me.lblProjectAfbeelding = New System.Windows.Forms.Label()
        Me.lblProjectnaam = New System.Windows.Forms.Label()
        Me.txtProjectnaam = New System.Windows.Forms.TextBox()
        Me.tabpageEindcontrole = New System.Windows.Forms.TabPage()
        Me.tabEindcontroleSub = New System.Windows.Forms.TabControl()
        Me.tabpageEindcontroleSub1 = New System.Windows.Forms.TabPage()
        Me.lblECRemediationSC530 = New System.Windows.Forms.Label()
        Me.pnlECRemediationSC530 = New System.Windows.Forms.Panel()
        Me.optECRemediationSC530No = New System.Windows.Forms.RadioButton()
        Me.optECRemediationSC530Yes = New System.Windows.Forms.RadioButton()
        Me.lblECRemediationHandboekInOvereenstemming = New System.Windows.Forms.Label()
        Me.pnlECRemediationHandboekInOvereenstemming = New System.Windows.Forms.Panel()
        Me.optECRemediationHandboekInOvereenstemmingNee = New System.Windows.Forms.RadioButton()
        Me.optECRemediationHandboekInOvereenstemmingJa = New System.Windows.Forms.RadioButton()
        Me.lblECRemediationHandbookRemarks = New System.Windows.Forms.Label()
        Me.btnStandaardtekstenECRemediationHandbookRemarks = New System.Windows.Forms.Button()
        Me.txtECRemediationHandbookRemarks = New System.Windows.Forms.TextBox()
        Me.lstEerderUitgevoerdOnderzoekEC = New System.Windows.Forms.ListBox()
        Me.lblEerderUitgevoerdOnderzoekEC = New System.Windows.Forms.Label()
        Me.btnEerderUitgevoerdOnderzoekEC = New System.Windows.Forms.Button()
        Me.btnKISSaneringsbedrijf = New System.Windows.Forms.Button()
        Me.lblECDateStart = New System.Windows.Forms.Label()
        Me.txtECSaneringsbedrijfContactpersoon = New System.Windows.Forms.TextBox()
        Me.lblECSaneringsbedrijf = New System.Windows.Forms.Label()
        Me.lblECSaneringsbedrijfContactpersoon = New System.Windows.Forms.Label()
        Me.dtpECDateStart = New System.Windows.Forms.DateTimePicker()
        Me.txtECSaneringsbedrijfPlaats = New System.Windows.Forms.TextBox()
        Me.cmbECTimeStart = New System.Windows.Forms.ComboBox()
        Me.lblECSaneringsbedrijfPlaats = New System.Windows.Forms.Label()
        Me.txtECSaneringsbedrijfAdres = New System.Windows.Forms.TextBox()
        Me.lblECSaneringsbedrijfAdres = New System.Windows.Forms.Label()
        Me.dtpECDateEnd = New System.Windows.Forms.DateTimePicker()
        Me.txtECSaneringsbedrijf = New System.Windows.Forms.TextBox()
        Me.lblECDateEnd = New System.Windows.Forms.Label()
        Me.lblECTimeEnd = New System.Windows.Forms.Label()
        Me.lblECTimeStart = New System.Windows.Forms.Label()
        Me.cmbECTimeEnd = New System.Windows.Forms.ComboBox()
        Me.txtECRemediationHandbookCode = New System.Windows.Forms.TextBox()
        Me.lblECRemediationHandbookCode = New System.Windows.Forms.Label()
        Me.tabpageEindcontroleInrichting = New System.Windows.Forms.TabPage()
        Me.lblECStorageOfWaste = New System.Windows.Forms.Label()
        Me.pnlECStorageOfWaste = New System.Windows.Forms.Panel()
        Me.optECStorageOfWasteNotAvailable = New System.Windows.Forms.RadioButton()
        Me.optECStorageOfWasteNOTOK = New System.Windows.Forms.RadioButton()
        Me.optECStorageOfWasteOK = New System.Windows.Forms.RadioButton()
        Me.lblECMarks = New System.Windows.Forms.Label()
        Me.lblECDecontaminationUnit = New System.Windows.Forms.Label()
        Me.pnlECMarks = New System.Windows.Forms.Panel()
        Me.optECMarksNotAvailable = New System.Windows.Forms.RadioButton()
        Me.optECMarksNOTOK = New System.Windows.Forms.RadioButton()
        Me.optECMarksOK = New System.Windows.Forms.RadioButton()
        Me.pnlECDecontaminationUnit = New System.Windows.Forms.Panel()
        Me.optECDecontaminationUnitNotAvailable = New System.Windows.Forms.RadioButton()
        Me.optECDecontaminationUnitNOTOK = New System.Windows.Forms.RadioButton()
        Me.optECDecontaminationUnitOK = New System.Windows.Forms.RadioButton()
        Me.tabpageEindcontroleSub2 = New System.Windows.Forms.TabPage()
        Me.lblECRemediationDTAAanwezig = New System.Windows.Forms.Label()
        Me.pnlECRemediationDTAAanwezig = New System.Windows.Forms.Panel()
        Me.optECRemediationDTAAanwezigNee = New System.Windows.Forms.RadioButton()
        Me.optECRemediationDTAAanwezigJa = New System.Windows.Forms.RadioButton()
        Me.lblECRemediationAreaSizeSite2 = New System.Windows.Forms.Label()
        Me.txtECRemediationAreaSizeSite = New System.Windows.Forms.TextBox()
        Me.lblECRemediationAreaSizeSite = New System.Windows.Forms.Label()
        Me.cmbECRemediationSituation = New System.Windows.Forms.ComboBox()
        Me.lblECRemediationSituation = New System.Windows.Forms.Label()
        Me.lblECRemediationWeatherTemperature2 = New System.Windows.Forms.Label()
        Me.txtECRemediationWeatherTemperature = New System.Windows.Forms.TextBox()
        Me.lblECRemediationWeatherTemperature = New System.Windows.Forms.Label()
        Me.lblECRemediationExplanation = New System.Windows.Forms.Label()
        Me.btnStandaardtekstenECRemediationExplanation = New System.Windows.Forms.Button()
        Me.txtECRemediationExplanation = New System.Windows.Forms.TextBox()
        Me.lblECDocumentsApproved = New System.Windows.Forms.Label()
        Me.pnlECDocumentsApproved = New System.Windows.Forms.Panel()
        Me.chkECDocumentsApprovedNOTOK = New System.Windows.Forms.RadioButton()
        Me.chkECDocumentsApprovedOK = New System.Windows.Forms.RadioButton()
        Me.txtECDocumentsRemarks = New System.Windows.Forms.TextBox()
        Me.cmbECRemediationWeather = New System.Windows.Forms.ComboBox()
        Me.btnStandaardtekstenECDocumentsRemarks = New System.Windows.Forms.Button()
        Me.lblECRemediationVrijgaveDTA = New System.Windows.Forms.Label()
        Me.lblECDocumentsRemarks = New System.Windows.Forms.Label()
        Me.pnlECRemediationVrijgaveDTA = New System.Windows.Forms.Panel()
        Me.optECRemediationVrijgaveDTANo = New System.Windows.Forms.RadioButton()
        Me.optECRemediationVrijgaveDTAYes = New System.Windows.Forms.RadioButton()
        Me.lblECRemediationWeather = New System.Windows.Forms.Label()
        Me.txtECRemediationRiskClass = New System.Windows.Forms.TextBox()
        Me.lblECRemediationRiskClass = New System.Windows.Forms.Label()
        Me.lblECRemediationSloopmeldingAanwezig = New System.Windows.Forms.Label()
        Me.pnlECRemediationSloopmeldingAanwezig = New System.Windows.Forms.Panel()
        Me.optECRemediationSloopmeldingAanwezigNo = New System.Windows.Forms.RadioButton()
        Me.optECRemediationSloopmeldingAanwezigYes = New System.Windows.Forms.RadioButton()
        Me.tabpageLAVSKoppeling = New System.Windows.Forms.TabPage()
        Me.btnLAVSProjectnummerImporteren = New System.Windows.Forms.Button()
        Me.chkLAVSOpnemenInComplex = New System.Windows.Forms.CheckBox()
        Me.lblLAVSOpnemenInComplex = New System.Windows.Forms.Label()
        Me.lblLAVSActiveringscode = New System.Windows.Forms.Label()
        Me.txtLAVSActiveringscode = New System.Windows.Forms.TextBox()
        Me.lblLAVSProjectnummer = New System.Windows.Forms.Label()
        Me.txtLAVSProjectnummer = New System.Windows.Forms.TextBox()
        Me.btnLAVSCommunicatieStatus = New System.Windows.Forms.Button()
        Me.btnLAVSCommunicatieBekijken = New System.Windows.Forms.Button()
        Me.btnLAVSCommunicatieVerwijder = New System.Windows.Forms.Button()
        Me.lblLAVSCommunicatie = New System.Windows.Forms.Label()
        Me.lblLAVSStatusWaarde = New System.Windows.Forms.Label()
        Me.lblLAVSStatus = New System.Windows.Forms.Label()
        Me.lblLAVSZaaknummer2 = New System.Windows.Forms.Label()
        Me.txtLAVSZaaknummerProject = New System.Windows.Forms.TextBox()
        Me.lstLAVSCommunicatie = New System.Windows.Forms.ListView()
        Me.lstLAVSCommunicatieSchaduw = New System.Windows.Forms.ListBox()
        Me.tabpageNotitiesAfspraken = New System.Windows.Forms.TabPage()
        Me.lstNotitiesAfsprakenSchaduw = New System.Windows.Forms.ListBox()
        Me.btnNotitiesAfsprakenDelete = New System.Windows.Forms.Button()
        Me.btnNotitiesAfsprakenEdit = New System.Windows.Forms.Button()
        Me.lstNotitiesAfspraken = New System.Windows.Forms.ListBox()
        Me.btnNotitiesAfsprakenAdd = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tabpageNAWGegevens = New System.Windows.Forms.TabPage()
        Me.lblEigenaarLogoNaam = New System.Windows.Forms.Label()
        Me.lblOpdrachtgeverLogoNaam = New System.Windows.Forms.Label()
        Me.lblOpdrachtgeverKlantcode = New System.Windows.Forms.Label()
        Me.txtOpdrachtgeverKlantcode = New System.Windows.Forms.TextBox()
        Me.lblOpdrachtgeverEmail = New System.Windows.Forms.Label()
        Me.lblEigenaarEmail = New System.Windows.Forms.Label()
        Me.lblEigenaarKop = New System.Windows.Forms.Label()
        Me.lineEigenaarKop = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblLijnOpdrachtgever = New System.Windows.Forms.Label()
        Me.lblEigenaarTelefoon = New System.Windows.Forms.Label()
        Me.txtEigenaarEmail = New System.Windows.Forms.TextBox()
        Me.txtEigenaarTelefoon = New System.Windows.Forms.TextBox()
        Me.lblOpdrachtgeverAdres = New System.Windows.Forms.Label()
        Me.txtOpdrachtgeverAdres = New System.Windows.Forms.TextBox()
        Me.txtOpdrachtgeverContactpersoonAchternaam = New System.Windows.Forms.TextBox()
        Me.txtOpdrachtgeverContactpersoonVoorletters = New System.Windows.Forms.TextBox()
        Me.lblEigenaarAdres = New System.Windows.Forms.Label()
        Me.txtEigenaarAdres = New System.Windows.Forms.TextBox()
        Me.txtOpdrachtgeverPlaats = New System.Windows.Forms.TextBox()
        Me.txtOpdrachtgeverPostcode = New System.Windows.Forms.TextBox()
        Me.lblOpdrachtgeverPostcodePlaats = New System.Windows.Forms.Label()
        Me.lblOpdrachtgeverTelefoon = New System.Windows.Forms.Label()
        Me.txtOpdrachtgeverEmail = New System.Windows.Forms.TextBox()
        Me.txtOpdrachtgeverTelefoon = New System.Windows.Forms.TextBox()
        Me.lblOpdrachtgeverContactpersoon = New System.Windows.Forms.Label()
        Me.txtOpdrachtgeverContactpersoonTitel = New System.Windows.Forms.TextBox()
        Me.btnKISOpdrachgever = New System.Windows.Forms.Button()
        Me.btnKISEigenaar = New System.Windows.Forms.Button()
        Me.txtEigenaarPlaats = New System.Windows.Forms.TextBox()
        Me.txtEigenaarPostcode = New System.Windows.Forms.TextBox()
        Me.lblEigenaarPostcodePlaats = New System.Windows.Forms.Label()
        Me.lblOpdrachtgeverNaam = New System.Windows.Forms.Label()
        Me.txtOpdrachtgeverNaam = New System.Windows.Forms.TextBox()
        Me.lblEigenaarNaam = New System.Windows.Forms.Label()
        Me.txtEigenaarNaam = New System.Windows.Forms.TextBox()
        Me.tabpageTekeningenProject = New System.Windows.Forms.TabPage()
        Me.btnTekeningenProjectGraphicsMarker = New System.Windows.Forms.Button()
        Me.btnTekeningenProjectOpenJHT = New System.Windows.Forms.Button()
        Me.btnTekeningenProjectOpen = New System.Windows.Forms.Button()
        Me.lstTekeningenProjectShadow = New System.Windows.Forms.ListBox()
        Me.btnTekeningenProject = New System.Windows.Forms.Button()
        Me.lstTekeningenProject = New System.Windows.Forms.ListBox()
        Me.lblTekeningenProject = New System.Windows.Forms.Label()
        Me.tabpageLocatiegegevens = New System.Windows.Forms.TabPage()
        Me.btnHelp2 = New System.Windows.Forms.Button()
        Me.btnHelp1 = New System.Windows.Forms.Button()
        Me.txtLocatieCalamiteiten = New System.Windows.Forms.TextBox()
        Me.lblLocatieCalamiteiten = New System.Windows.Forms.Label()
        Me.txtLocatieToegangsvoorwaarden = New System.Windows.Forms.TextBox()
        Me.lblLocatieToegangsvoorwaarden = New System.Windows.Forms.Label()
        Me.txtLocatieOverig = New System.Windows.Forms.TextBox()
        Me.lblLocatieOverig = New System.Windows.Forms.Label()
        Me.txtLocatieObject = New System.Windows.Forms.TextBox()
        Me.lblLocatieObject = New System.Windows.Forms.Label()
        Me.TabPagePlanning = New System.Windows.Forms.TabPage()
        Me.chkMeldingCalamiteit = New System.Windows.Forms.CheckBox()
        Me.btnMailPlanning = New System.Windows.Forms.Button()
        Me.chkTimewaxSetHardeBoeking = New System.Windows.Forms.CheckBox()
        Me.pnlTimewaxAddReportDateTime = New System.Windows.Forms.Panel()
        Me.chkTimewaxReportSetHardeBoeking = New System.Windows.Forms.CheckBox()
        Me.cmbTimewaxAddReportDateTimeTijd = New System.Windows.Forms.ComboBox()
        Me.lblTimewaxAddReportDateTimeTijd = New System.Windows.Forms.Label()
        Me.lblTimewaxAddReportDateTime = New System.Windows.Forms.Label()
        Me.btnTimewaxAddReportDateTime = New System.Windows.Forms.Button()
        Me.lblTimewaxAddReportDateTimeDoor = New System.Windows.Forms.Label()
        Me.lblTimewaxAddReportDateTimeDatum = New System.Windows.Forms.Label()
        Me.dtpTimewaxAddReportDateTimeDatum = New System.Windows.Forms.DateTimePicker()
        Me.lstTimewaxAddReportDateTimeDoor = New System.Windows.Forms.CheckedListBox()
        Me.lblTimewaxAddCalendarItem = New System.Windows.Forms.Label()
        Me.btnTimewaxAddCalendarItem = New System.Windows.Forms.Button()
        Me.cmbPlanningEindeVerwachtTijdstip = New System.Windows.Forms.ComboBox()
        Me.cmbPlanningAanvangTijdstip = New System.Windows.Forms.ComboBox()
        Me.btnMeldingsfomulier = New System.Windows.Forms.Button()
        Me.lstPlanningUitvoerenDoor = New System.Windows.Forms.CheckedListBox()
        Me.lblPlanningEindeVerwachtTijd = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblPlanningUitvoerenDoor = New System.Windows.Forms.Label()
        Me.lblPlanningAanvang = New System.Windows.Forms.Label()
        Me.lblPlanningEindeVerwacht = New System.Windows.Forms.Label()
        Me.dtpPlanningEindeVerwacht = New System.Windows.Forms.DateTimePicker()
        Me.dtpPlanningAanvang = New System.Windows.Forms.DateTimePicker()
        Me.tabpageExportMilestones = New System.Windows.Forms.TabPage()
        Me.lstMileStonesShadow = New System.Windows.Forms.ListBox()
        Me.lstviewMileStones = New System.Windows.Forms.ListView()
        Me.lblMileStones = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tabInventarisatie = New System.Windows.Forms.TabControl()
        Me.tabpageInventarisatieGegevens = New System.Windows.Forms.TabPage()
        Me.lblTijdstipInspectie = New System.Windows.Forms.Label()
        Me.txtTijdstipInspectie = New System.Windows.Forms.TextBox()
        Me.btnStandaardTekstenArboMiddelenVoldoenToel = New System.Windows.Forms.Button()
        Me.txtArboMiddelenVoldoenToel = New System.Windows.Forms.TextBox()
        Me.lblArboMiddelenVoldoen = New System.Windows.Forms.Label()
        Me.lblArboMiddelenVoldoenToel = New System.Windows.Forms.Label()
        Me.pnlArboMiddelenVoldoen = New System.Windows.Forms.Panel()
        Me.optArboMiddelenVoldoenNee = New System.Windows.Forms.RadioButton()
        Me.optArboMiddelenVoldoenJa = New System.Windows.Forms.RadioButton()
        Me.btnStandaardTekstenWerkplanVoldoetToel = New System.Windows.Forms.Button()
        Me.txtWerkplanVoldoetToel = New System.Windows.Forms.TextBox()
        Me.lblWerkplanVoldoet = New System.Windows.Forms.Label()
        Me.lblWerkplanVoldoetToel = New System.Windows.Forms.Label()
        Me.pnlWerkplanVoldoet = New System.Windows.Forms.Panel()
        Me.optWerkplanVoldoetNee = New System.Windows.Forms.RadioButton()
        Me.optWerkplanVoldoetJa = New System.Windows.Forms.RadioButton()
        Me.cmbTechVerantwoordelijke1 = New System.Windows.Forms.ComboBox()
        Me.lblTechVerantwoordelijke1 = New System.Windows.Forms.Label()
        Me.cmbInspecteur = New System.Windows.Forms.TextBox()
        Me.lblInspecteurUitvoerend = New System.Windows.Forms.Label()
        Me.lblDatumInspectie = New System.Windows.Forms.Label()
        Me.txtDatumInspectie = New System.Windows.Forms.TextBox()
        Me.tabpageUitsluitingenEnBeperkingen = New System.Windows.Forms.TabPage()
        Me.lstBeperkingenSepShadow = New System.Windows.Forms.ListBox()
        Me.btnBeperkingenSepEdit = New System.Windows.Forms.Button()
        Me.lstBeperkingenSep = New System.Windows.Forms.ListBox()
        Me.lblBeperkingenSep = New System.Windows.Forms.Label()
        Me.tabpageAnalyseopdrachten = New System.Windows.Forms.TabPage()
        Me.btnAnalyseopdrachtReSend = New System.Windows.Forms.Button()
        Me.btnAnalyseopdrachtDelete = New System.Windows.Forms.Button()
        Me.lstAnalyseopdrachten = New System.Windows.Forms.ListView()
        Me.lstAnalyseopdrachtenShadow = New System.Windows.Forms.ListBox()
        Me.btnAnalyseopdrachtAdd = New System.Windows.Forms.Button()
        Me.lblAnalyseopdrachten = New System.Windows.Forms.Label()
        Me.tabpageAfronding = New System.Windows.Forms.TabPage()
        Me.lblAlleRuimtesBezocht = New System.Windows.Forms.Label()
        Me.pnlAlleRuimtesBezocht = New System.Windows.Forms.Panel()
        Me.optAlleRuimtesBezochtJa = New System.Windows.Forms.RadioButton()
        Me.optAlleRuimtesBezochtNee = New System.Windows.Forms.RadioButton()
        Me.lstRemediationConlcusionNotInspected = New System.Windows.Forms.ListBox()
        Me.lblRemedationConclusionNotInspected = New System.Windows.Forms.Label()
        Me.lblRemediationConclusionEnd = New System.Windows.Forms.Label()
        Me.pnlRemediationConclusionEnd = New System.Windows.Forms.Panel()
        Me.optRemediationConclusionEndNOTOK = New System.Windows.Forms.RadioButton()
        Me.optRemediationConclusionEndOK = New System.Windows.Forms.RadioButton()
        Me.btnStandaardTekstenRemediationConclusionEndRemarks = New System.Windows.Forms.Button()
        Me.txtRemediationConclusionEndRemarks = New System.Windows.Forms.TextBox()
        Me.lblRemediationConclusionEndRemarks = New System.Windows.Forms.Label()
        Me.lblSafetyPrecautions = New System.Windows.Forms.Label()
        Me.pnlSafetyPrecautions = New System.Windows.Forms.Panel()
        Me.optSafetyPrecautionsNOTOK = New System.Windows.Forms.RadioButton()
        Me.optSafetyPrecautionsOK = New System.Windows.Forms.RadioButton()
        Me.btnStandaardtekstenSafetyPrecautionsRemarks = New System.Windows.Forms.Button()
        Me.txtSafetyPrecautionsRemarks = New System.Windows.Forms.TextBox()
        Me.lblSafetyPrecautionsRemarks = New System.Windows.Forms.Label()
        Me.lblToplaagInspectie = New System.Windows.Forms.Label()
        Me.pnlToplaagInspectie = New System.Windows.Forms.Panel()
        Me.optToplaagInspectieJa = New System.Windows.Forms.RadioButton()
        Me.optToplaagInspectieNee = New System.Windows.Forms.RadioButton()
        Me.btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen = New System.Windows.Forms.Button()
        Me.txtDestructiefWerkUitgevoerd = New System.Windows.Forms.TextBox()
        Me.lblDestructiefWerkUitgevoerd = New System.Windows.Forms.Label()
        Me.lblDestructiefWerkUitgevoerd1 = New System.Windows.Forms.Label()
        Me.pnlDestructiefWerkUitgevoerd = New System.Windows.Forms.Panel()
        Me.optDestructiefWerkUitgevoerdJa = New System.Windows.Forms.RadioButton()
        Me.optDestructiefWerkUitgevoerdNee = New System.Windows.Forms.RadioButton()
        Me.btnStandaardteksten0Reden = New System.Windows.Forms.Button()
        Me.btnStandaardtekstenMotiveringOnvolledig = New System.Windows.Forms.Button()
        Me.btnStandaardtekstenAfwijkingenenBijzonderheden = New System.Windows.Forms.Button()
        Me.btnStandaardTekstenBeperkingen = New System.Windows.Forms.Button()
        Me.chkType0Advies = New System.Windows.Forms.CheckBox()
        Me.lblType0Advies = New System.Windows.Forms.Label()
        Me.txtAfwOnregelm = New System.Windows.Forms.TextBox()
        Me.txtRed0Onderzoek = New System.Windows.Forms.TextBox()
        Me.txtMotOnvol = New System.Windows.Forms.TextBox()
        Me.lblAfwOnregelm = New System.Windows.Forms.Label()
        Me.lblMotOnvol = New System.Windows.Forms.Label()
        Me.txtBeperkingen = New System.Windows.Forms.TextBox()
        Me.lblBeperkingen = New System.Windows.Forms.Label()
        Me.txtFocusboxAfronding = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.tabDeskresearch = New System.Windows.Forms.TabControl()
        Me.tabpageDeskresearchBronnen = New System.Windows.Forms.TabPage()
        Me.btnStandaardTekstenVooronderzoekVoldoetToel = New System.Windows.Forms.Button()
        Me.txtVooronderzoekVoldoetToel = New System.Windows.Forms.TextBox()
        Me.lblVooronderzoekVoldoet = New System.Windows.Forms.Label()
        Me.lblVooronderzoekVoldoetToel = New System.Windows.Forms.Label()
        Me.pnlVooronderzoekVoldoet = New System.Windows.Forms.Panel()
        Me.optVooronderzoekVoldoetNee = New System.Windows.Forms.RadioButton()
        Me.optVooronderzoekVoldoetJa = New System.Windows.Forms.RadioButton()
        Me.btnStandaardTekstenSamenvattingVooronderzoek = New System.Windows.Forms.Button()
        Me.txtSamenvattingVooronderzoek = New System.Windows.Forms.TextBox()
        Me.lblSamenvattingVooronderzoek = New System.Windows.Forms.Label()
        Me.lstDeskresearchbronSchaduw = New System.Windows.Forms.ListBox()
        Me.btnDeskresearchbronDelete = New System.Windows.Forms.Button()
        Me.btnDeskresearchbronEdit = New System.Windows.Forms.Button()
        Me.lstDeskresearchbron = New System.Windows.Forms.ListBox()
        Me.btnDeskresearchbronAdd = New System.Windows.Forms.Button()
        Me.grdDeskresearchbron = New System.Windows.Forms.DataGridView()
        Me.Omschrijving = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tabpageLocatie = New System.Windows.Forms.TabPage()
        Me.btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting = New System.Windows.Forms.Button()
        Me.txtEerderUitgevoerdOnderzoekSamenvatting = New System.Windows.Forms.TextBox()
        Me.lblEerderUitgevoerdOnderzoekSamenvatting = New System.Windows.Forms.Label()
        Me.lblGebruikersAdres = New System.Windows.Forms.Label()
        Me.txtGebruikersAdres = New System.Windows.Forms.TextBox()
        Me.txtGebruikersPlaats = New System.Windows.Forms.TextBox()
        Me.txtGebruikersPostcode = New System.Windows.Forms.TextBox()
        Me.lblGebruikersPlaats = New System.Windows.Forms.Label()
        Me.lstEerderUitgevoerdOnderzoekSchaduw = New System.Windows.Forms.ListBox()
        Me.lstEerderUitgevoerdOnderzoek = New System.Windows.Forms.ListBox()
        Me.pnlInfoLocatieMeerMaligGebruikt = New System.Windows.Forms.Panel()
        Me.txtBouwwerkOverige = New System.Windows.Forms.TextBox()
        Me.chkBouwwerkAgrarischeGeb = New System.Windows.Forms.CheckBox()
        Me.chkBouwwerkWoningen = New System.Windows.Forms.CheckBox()
        Me.lblBouwwerk = New System.Windows.Forms.Label()
        Me.chkBouwwerkUtiliteit = New System.Windows.Forms.CheckBox()
        Me.lblInGebruik = New System.Windows.Forms.Label()
        Me.pnlInGebruik = New System.Windows.Forms.Panel()
        Me.optLocatieNietInGebruik = New System.Windows.Forms.RadioButton()
        Me.optLocatieInGebruik = New System.Windows.Forms.RadioButton()
        Me.txtLocatieEmail = New System.Windows.Forms.TextBox()
        Me.txtLocatieTelefoon = New System.Windows.Forms.TextBox()
        Me.lblLocatieTelefoon = New System.Windows.Forms.Label()
        Me.chkBouwwerkSchool = New System.Windows.Forms.CheckBox()
        Me.chkBouwwerkOverige = New System.Windows.Forms.CheckBox()
        Me.chkBouwwerkKantoor = New System.Windows.Forms.CheckBox()
        Me.chkBouwwerkFlats = New System.Windows.Forms.CheckBox()
        Me.lblEerderUitgevoerdOnderzoek = New System.Windows.Forms.Label()
        Me.btnEerderUitgevoerdOnderzoek = New System.Windows.Forms.Button()
        Me.lblGebruikers = New System.Windows.Forms.Label()
        Me.txtGebruikers = New System.Windows.Forms.TextBox()
        Me.lblKadastraleGegevens = New System.Windows.Forms.Label()
        Me.txtKadastraleGegevens = New System.Windows.Forms.TextBox()
        Me.lblOppervlakteBebouwd2 = New System.Windows.Forms.Label()
        Me.lblOppervlakteBebouwd = New System.Windows.Forms.Label()
        Me.txtOppervlakteBebouwd = New System.Windows.Forms.TextBox()
        Me.lblOppervlakteLocatie2 = New System.Windows.Forms.Label()
        Me.lblOppervlakteLocatie = New System.Windows.Forms.Label()
        Me.txtOppervlakteLocatie = New System.Windows.Forms.TextBox()
        Me.tabpageDeskresearchResultaten = New System.Windows.Forms.TabPage()
        Me.btnStandaardTekstenMogelijkAanwezigeToepassingen = New System.Windows.Forms.Button()
        Me.btnStandaardTekstenToekomstiggebruik = New System.Windows.Forms.Button()
        Me.btnStandaardTekstenBouwgeschiedenis = New System.Windows.Forms.Button()
        Me.btnStandaardTekstenLocatieomschrijving = New System.Windows.Forms.Button()
        Me.cmbProjectZolder = New System.Windows.Forms.ComboBox()
        Me.lblZolder = New System.Windows.Forms.Label()
        Me.lblBouwlagen = New System.Windows.Forms.Label()
        Me.txtBouwlagen = New System.Windows.Forms.TextBox()
        Me.lblProjectFunctie = New System.Windows.Forms.Label()
        Me.txtProjectFunctie = New System.Windows.Forms.TextBox()
        Me.cmbProjectTypeobject = New System.Windows.Forms.ComboBox()
        Me.lblProjectTypeobject = New System.Windows.Forms.Label()
        Me.cmbProjectKelder = New System.Windows.Forms.ComboBox()
        Me.lblProjectKelder = New System.Windows.Forms.Label()
        Me.cmbProjectTechnischeRuimte = New System.Windows.Forms.ComboBox()
        Me.lblProjectTechnischeRuimte = New System.Windows.Forms.Label()
        Me.lblBouwjaar = New System.Windows.Forms.Label()
        Me.txtBouwjaar = New System.Windows.Forms.TextBox()
        Me.txtMogelijkAanwezigeToepassingen = New System.Windows.Forms.TextBox()
        Me.lblMogelijkAanwezigeToepassingen = New System.Windows.Forms.Label()
        Me.txtToekomstigGebruik = New System.Windows.Forms.TextBox()
        Me.lblToekomstigGebruik = New System.Windows.Forms.Label()
        Me.txtLocatieOmschrijving = New System.Windows.Forms.TextBox()
        Me.lblAanvullenderubriekLast = New System.Windows.Forms.Label()
        Me.lblLocatieOmschrijving = New System.Windows.Forms.Label()
        Me.txtAanvullendeRubrieken = New System.Windows.Forms.TextBox()
        Me.txtBouwgeschiedenis = New System.Windows.Forms.TextBox()
        Me.lstAanvullendeRubrieken = New System.Windows.Forms.ListBox()
        Me.lblBouwgeschiedenis = New System.Windows.Forms.Label()
        Me.lblAanvullendeRubrieken1 = New System.Windows.Forms.Label()
        Me.txtprojectfocusbox = New System.Windows.Forms.TextBox()
        Me.tabpageDeskresearchChecklist = New System.Windows.Forms.TabPage()
        Me.chkInterviewOverige = New System.Windows.Forms.CheckBox()
        Me.chkInterviewTechnischeDienst = New System.Windows.Forms.CheckBox()
        Me.chkInterviewAannemers = New System.Windows.Forms.CheckBox()
        Me.chkInterviewGebruiker = New System.Windows.Forms.CheckBox()
        Me.chkInterviewBewoners = New System.Windows.Forms.CheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.chkAangeleverdeDocumentFotos = New System.Windows.Forms.CheckBox()
        Me.chkAangeleverdeDocumentRapportages = New System.Windows.Forms.CheckBox()
        Me.chkAangeleverdeDocumentPlattegrond = New System.Windows.Forms.CheckBox()
        Me.chkAangeleverdeDocumentKadKaart = New System.Windows.Forms.CheckBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.chkEerderUitgevoerd = New System.Windows.Forms.CheckBox()
        Me.txtControleOverige = New System.Windows.Forms.TextBox()
        Me.chkControleOverige = New System.Windows.Forms.CheckBox()
        Me.chkControleStukken = New System.Windows.Forms.CheckBox()
        Me.tabpageGerichtop = New System.Windows.Forms.TabPage()
        Me.cmdOverzichtitemsNietDel = New System.Windows.Forms.Button()
        Me.cmdOverzichtitemsNietAdd = New System.Windows.Forms.Button()
        Me.cmdOverzichtitemsDel = New System.Windows.Forms.Button()
        Me.cmdOverzichtitemsAdd = New System.Windows.Forms.Button()
        Me.lstOverzichtItemsNiet = New System.Windows.Forms.ListBox()
        Me.lblOverzichtItemsNiet = New System.Windows.Forms.Label()
        Me.lstOverzichtItems = New System.Windows.Forms.ListBox()
        Me.lblOverzichtItems = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabRuimteBronnen = New System.Windows.Forms.TabControl()
        Me.TabPageRuimte = New System.Windows.Forms.TabPage()
        Me.chkbRuimteFotosOpKantoor = New System.Windows.Forms.CheckBox()
        Me.updRuimteMinimumMonstersKleef = New System.Windows.Forms.NumericUpDown()
        Me.ctxNone = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.updRuimteMinimumMonstersLucht = New System.Windows.Forms.NumericUpDown()
        Me.lblRuimteMinimumMonstersKleef = New System.Windows.Forms.Label()
        Me.lblRuimteMinimumMonstersLucht = New System.Windows.Forms.Label()
        Me.lblRuimteMinimumMonsters = New System.Windows.Forms.Label()
        Me.pnlRuimteVisueleWaarnemingenPotRisico = New System.Windows.Forms.Panel()
        Me.optRuimteVisueleWaarnemingenPotRisicoJa = New System.Windows.Forms.RadioButton()
        Me.optRuimteVisueleWaarnemingenPotRisicoNee = New System.Windows.Forms.RadioButton()
        Me.lblRuimteVisueleWaarnemingenPotRisico = New System.Windows.Forms.Label()
        Me.btnStandaardtekstenRuimteVisueleWaarnemingen = New System.Windows.Forms.Button()
        Me.txtRuimteVisueleWaarnemingen = New System.Windows.Forms.TextBox()
        Me.lblRuimteVisueleWaarnemingen = New System.Windows.Forms.Label()
        Me.lblRuimteCode = New System.Windows.Forms.Label()
        Me.txtRuimteCode = New System.Windows.Forms.TextBox()
        Me.lblRuimteBarcode = New System.Windows.Forms.Label()
        Me.txtRuimteBarcode = New System.Windows.Forms.TextBox()
        Me.cmbRuimteVerdieping = New System.Windows.Forms.ComboBox()
        Me.lblRuimteVerdieping = New System.Windows.Forms.Label()
        Me.txtRuimteDatumUitvoering = New System.Windows.Forms.DateTimePicker()
        Me.txtRuimteAfmetingen = New System.Windows.Forms.ComboBox()
        Me.lblRuimteIndexAlgemeen = New System.Windows.Forms.Label()
        Me.lblRuimteTreeviewIndex = New System.Windows.Forms.Label()
        Me.lblRuimteAantalruimtes = New System.Windows.Forms.Label()
        Me.txtRuimteAantalruimtes = New System.Windows.Forms.TextBox()
        Me.txtRuimteBijzondereOmstandigheden = New System.Windows.Forms.TextBox()
        Me.lblRuimteVermoedenAanwezigheidVelsavia = New System.Windows.Forms.Label()
        Me.txtRuimteVermoedenAanwezigheidVelsavia = New System.Windows.Forms.TextBox()
        Me.lblRuimteBijzondereOmstandigheden = New System.Windows.Forms.Label()
        Me.flowpanelRuimte = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnRuimteMaakFoto = New System.Windows.Forms.Button()
        Me.lblRuimteAfmetingen = New System.Windows.Forms.Label()
        Me.cmbRuimteUitvoerendInspecteur = New System.Windows.Forms.ComboBox()
        Me.lblRuimteUitvoerendInspecteur = New System.Windows.Forms.Label()
        Me.lblRuimteDatumUitvoering = New System.Windows.Forms.Label()
        Me.txtRuimteOpmerkingen = New System.Windows.Forms.TextBox()
        Me.lblRuimteOpmerkingen = New System.Windows.Forms.Label()
        Me.btnRuimteSelectFoto = New System.Windows.Forms.Button()
        Me.lblRuimteAfbeelding = New System.Windows.Forms.Label()
        Me.lblRuimteOmschrijving = New System.Windows.Forms.Label()
        Me.txtRuimteOmschrijving = New System.Windows.Forms.TextBox()
        Me.lblRuimteNaam = New System.Windows.Forms.Label()
        Me.txtRuimteNaam = New System.Windows.Forms.TextBox()
        Me.txtRuimteFocusbox = New System.Windows.Forms.TextBox()
        Me.TabPageRuimteUitslBep = New System.Windows.Forms.TabPage()
        Me.lstUitslBepZBEShadow = New System.Windows.Forms.ListBox()
        Me.btnUitslBepZBEEdit = New System.Windows.Forms.Button()
        Me.lstUitslBepZBE = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPageBronnen = New System.Windows.Forms.TabPage()
        Me.tabBronnenSub = New System.Windows.Forms.TabControl()
        Me.tabpageBronAlgemeen = New System.Windows.Forms.TabPage()
        Me.chkbBronFotosOpKantoor = New System.Windows.Forms.CheckBox()
        Me.chlbBronUitvoerendInspecteur = New System.Windows.Forms.CheckedListBox()
        Me.lblBronCodeOverzicht = New System.Windows.Forms.Label()
        Me.txtBronCodeOverzicht = New System.Windows.Forms.TextBox()
        Me.btnBronMaakFoto = New System.Windows.Forms.Button()
        Me.txtBronBarcode = New System.Windows.Forms.TextBox()
        Me.lblBronBarcode = New System.Windows.Forms.Label()
        Me.cmbBronVerdieping = New System.Windows.Forms.ComboBox()
        Me.lblBronVerdieping = New System.Windows.Forms.Label()
        Me.txtBronBouwjaar = New System.Windows.Forms.ComboBox()
        Me.txtBronUitvoering = New System.Windows.Forms.DateTimePicker()
        Me.lblBronDateTimeStamp = New System.Windows.Forms.Label()
        Me.chkBronTechnischeInstallatie = New System.Windows.Forms.CheckBox()
        Me.lblBronBouwjaar = New System.Windows.Forms.Label()
        Me.lblBronTechnischeInstallatie = New System.Windows.Forms.Label()
        Me.cmbBronFunctie = New System.Windows.Forms.ComboBox()
        Me.lblBronFunctie = New System.Windows.Forms.Label()
        Me.txtBronBronnummer = New System.Windows.Forms.TextBox()
        Me.lblBronBronnummer = New System.Windows.Forms.Label()
        Me.lblBronIndexAlgemeen = New System.Windows.Forms.Label()
        Me.flowpanelBron = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblBronUitvoering = New System.Windows.Forms.Label()
        Me.txtBronNaam = New System.Windows.Forms.TextBox()
        Me.btnBronSelectFoto = New System.Windows.Forms.Button()
        Me.lblBronNaam = New System.Windows.Forms.Label()
        Me.lblBronAfbeelding = New System.Windows.Forms.Label()
        Me.txtBronOmschrijving = New System.Windows.Forms.TextBox()
        Me.lblBronOmschrijving = New System.Windows.Forms.Label()
        Me.lblBronUitvoerendInspecteur = New System.Windows.Forms.Label()
        Me.lblBronHoofdgroep = New System.Windows.Forms.Label()
        Me.cmbBronHoofdgroep = New System.Windows.Forms.ComboBox()
        Me.lblBronAspekt = New System.Windows.Forms.Label()
        Me.cmbBronAspekt = New System.Windows.Forms.ComboBox()
        Me.lblBronTreeviewIndex = New System.Windows.Forms.Label()
        Me.tabpageBronInspecteerbaarheid = New System.Windows.Forms.TabPage()
        Me.btnStandaardtekstenBronDestructiefWerken = New System.Windows.Forms.Button()
        Me.btnStandaardtekstenBronOpmerking = New System.Windows.Forms.Button()
        Me.txtBronDestructief = New System.Windows.Forms.TextBox()
        Me.lblBronDestructiefWerk = New System.Windows.Forms.Label()
        Me.pnlBronDestructiefWerk = New System.Windows.Forms.Panel()
        Me.optBronDestructiefNee = New System.Windows.Forms.RadioButton()
        Me.optBronDestructiefJa = New System.Windows.Forms.RadioButton()
        Me.chkBronMeerVelsaviaVemoedAdviesTypeB = New System.Windows.Forms.CheckBox()
        Me.txtBronOpmerkingen = New System.Windows.Forms.TextBox()
        Me.lblBronInspecteerbaar = New System.Windows.Forms.Label()
        Me.lblBronOpmerkingen = New System.Windows.Forms.Label()
        Me.cmbBronMeerVelsaviaVemoedRedenNee = New System.Windows.Forms.ComboBox()
        Me.pnlBronInspecteerbaar = New System.Windows.Forms.Panel()
        Me.optBronInspecteerbaarNee = New System.Windows.Forms.RadioButton()
        Me.optBronInspecteerbaarDeels = New System.Windows.Forms.RadioButton()
        Me.optBronInspecteerbaarJa = New System.Windows.Forms.RadioButton()
        Me.cmbBronInspecteerbaarReden = New System.Windows.Forms.ComboBox()
        Me.chkBronInspecteerbaarAdviesTypeA = New System.Windows.Forms.CheckBox()
        Me.lblBronMeerVelsaviaVemoed = New System.Windows.Forms.Label()
        Me.pnlBronMeerVelsaviaVemoed = New System.Windows.Forms.Panel()
        Me.optBronMeerVelsaviaVemoedNee = New System.Windows.Forms.RadioButton()
        Me.optBronMeerVelsaviaVemoedJa = New System.Windows.Forms.RadioButton()
        Me.tabpageBronKenmerken = New System.Windows.Forms.TabPage()
        Me.pnlRisicobeoordeling = New System.Windows.Forms.Panel()
        Me.btnInformatieTonenToelichting = New System.Windows.Forms.Button()
        Me.lbRisicobeoordelingPunten = New System.Windows.Forms.Label()
        Me.circRisicobeoordeling = New CircularProgressBar.CircularProgressBar()
        Me.lblRisicobeoordelingBRL = New System.Windows.Forms.Label()
        Me.lblRisicobeoordelingBRLLabel = New System.Windows.Forms.Label()
        Me.lblBronHoeveelheidMethode = New System.Windows.Forms.Label()
        Me.cmbBronHoeveelheidMethode = New System.Windows.Forms.ComboBox()
        Me.lblBronHoevOudeWaarde = New System.Windows.Forms.Label()
        Me.txtBronHoeveelheidMateriaal = New System.Windows.Forms.ComboBox()
        Me.cmbBronHoevNumEenheid = New System.Windows.Forms.ComboBox()
        Me.txtBronHoevNumHoeveelheid = New System.Windows.Forms.TextBox()
        Me.lblBronHoev1 = New System.Windows.Forms.Label()
        Me.lblBronHoev = New System.Windows.Forms.Label()
        Me.txtBronHoevNumAantal = New System.Windows.Forms.TextBox()
        Me.lblBronHoeveelheidMateriaal = New System.Windows.Forms.Label()
        Me.cmbBronConditieOppervlakte = New System.Windows.Forms.ComboBox()
        Me.lblBronConditieOppervlakte = New System.Windows.Forms.Label()
        Me.lblBronTypeVelsavia = New System.Windows.Forms.Label()
        Me.cmbBronOppervlakteStructuur = New System.Windows.Forms.ComboBox()
        Me.cmbBronTypeVelsavia = New System.Windows.Forms.ComboBox()
        Me.lblBronOppervlakteStructuur = New System.Windows.Forms.Label()
        Me.lblBronBereikbaarheid = New System.Windows.Forms.Label()
        Me.cmbBronSoortVelsavia = New System.Windows.Forms.ComboBox()
        Me.cmbBronBereikbaarheid = New System.Windows.Forms.ComboBox()
        Me.lblBronSoortVelsavia = New System.Windows.Forms.Label()
        Me.lblBronBevestiging = New System.Windows.Forms.Label()
        Me.cmbBronBevestiging = New System.Windows.Forms.ComboBox()
        Me.lblBronHechtgebondenheid = New System.Windows.Forms.Label()
        Me.pnlBronHechtgebondenheid = New System.Windows.Forms.Panel()
        Me.optBronHechtgebondenHechtgebonden = New System.Windows.Forms.RadioButton()
        Me.optBronHechtgebondenNietHechtgebonden = New System.Windows.Forms.RadioButton()
        Me.optBronHechtgebondenOnbekend = New System.Windows.Forms.RadioButton()
        Me.tabpageBronAdvies = New System.Windows.Forms.TabPage()
        Me.lblRisicoBinnenBuiten = New System.Windows.Forms.Label()
        Me.cmbBronRisicoKlasse2 = New System.Windows.Forms.ComboBox()
        Me.lblBronRisicoKlasse2 = New System.Windows.Forms.Label()
        Me.cmbBronVerwijdermethode2 = New System.Windows.Forms.ComboBox()
        Me.lblBronVerwijdermethode2 = New System.Windows.Forms.Label()
        Me.cmbBronRisicoKlasse = New System.Windows.Forms.ComboBox()
        Me.btnStandaardtekstenBronAfTeBakenenGebied = New System.Windows.Forms.Button()
        Me.txtBronAfTeBakenenGebied = New System.Windows.Forms.TextBox()
        Me.lblBronAfTeBakenenGebied = New System.Windows.Forms.Label()
        Me.lblPotentieelRisicovolMaatregelen = New System.Windows.Forms.Label()
        Me.lstPotentieelRisicovolMaatregelen = New System.Windows.Forms.ListBox()
        Me.pnlPotentieelRisicovol = New System.Windows.Forms.Panel()
        Me.optPotentieelRisicovolJa = New System.Windows.Forms.RadioButton()
        Me.optPotentieelRisicovolNee = New System.Windows.Forms.RadioButton()
        Me.lblPotentieelRisicovol = New System.Windows.Forms.Label()
        Me.pnlBronAsbesthoudend = New System.Windows.Forms.Panel()
        Me.optBronAsbesthoudendJa = New System.Windows.Forms.RadioButton()
        Me.optBronAsbesthoudendNee = New System.Windows.Forms.RadioButton()
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting = New System.Windows.Forms.Button()
        Me.pnlRisicoklasseBinnenBuitensanering = New System.Windows.Forms.Panel()
        Me.optRisicoBuitensanering = New System.Windows.Forms.RadioButton()
        Me.optRisicoBinnensanering = New System.Windows.Forms.RadioButton()
        Me.lblBronVelsaviaHoudend = New System.Windows.Forms.Label()
        Me.lblAanpakVervolg = New System.Windows.Forms.Label()
        Me.lblBronRisicoKlasse = New System.Windows.Forms.Label()
        Me.cmbAanpakVervolg = New System.Windows.Forms.ComboBox()
        Me.cmbBronVerwijdermethode = New System.Windows.Forms.ComboBox()
        Me.lblBronVerwijdermethode = New System.Windows.Forms.Label()
        Me.lblBronSaneringsurgentie = New System.Windows.Forms.Label()
        Me.txtBronSaneringsurgentieToelichting = New System.Windows.Forms.TextBox()
        Me.cmbBronSaneringsurgentie = New System.Windows.Forms.ComboBox()
        Me.lblBronSaneringsurgentieToelichting = New System.Windows.Forms.Label()
        Me.tabpageBronEindcontroleOpname = New System.Windows.Forms.TabPage()
        Me.lblECOpname7 = New System.Windows.Forms.Label()
        Me.pnlECOpname7 = New System.Windows.Forms.Panel()
        Me.txtECOpname7 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo7 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes7 = New System.Windows.Forms.RadioButton()
        Me.lblECOpname6 = New System.Windows.Forms.Label()
        Me.lblECOpname5 = New System.Windows.Forms.Label()
        Me.pnlECOpname6 = New System.Windows.Forms.Panel()
        Me.txtECOpname6 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo6 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes6 = New System.Windows.Forms.RadioButton()
        Me.lblECOpname4 = New System.Windows.Forms.Label()
        Me.pnlECOpname5 = New System.Windows.Forms.Panel()
        Me.txtECOpname5 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo5 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes5 = New System.Windows.Forms.RadioButton()
        Me.lblECOpname3 = New System.Windows.Forms.Label()
        Me.pnlECOpname4 = New System.Windows.Forms.Panel()
        Me.txtECOpname4 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo4 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes4 = New System.Windows.Forms.RadioButton()
        Me.pnlECOpname3 = New System.Windows.Forms.Panel()
        Me.txtECOpname3 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo3 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes3 = New System.Windows.Forms.RadioButton()
        Me.lblECOpname2 = New System.Windows.Forms.Label()
        Me.pnlECOpname2 = New System.Windows.Forms.Panel()
        Me.txtECOpname2 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo2 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes2 = New System.Windows.Forms.RadioButton()
        Me.lblECOpname1 = New System.Windows.Forms.Label()
        Me.pnlECOpname1 = New System.Windows.Forms.Panel()
        Me.txtECOpname1 = New System.Windows.Forms.TextBox()
        Me.optECOpnameNo1 = New System.Windows.Forms.RadioButton()
        Me.optECOpnameYes1 = New System.Windows.Forms.RadioButton()
        Me.tabpageBronEindcontroleLocatieBouwdeel = New System.Windows.Forms.TabPage()
        Me.lblECBouwdeel12 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel12 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel12 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel12 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo12 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes12 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel11 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel11 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel11 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel11 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo11 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes11 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel10 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel10 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel10 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel10 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo10 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes10 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel9 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel9 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel9 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel9 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo9 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes9 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel8 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel8 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel8 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel8 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo8 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes8 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel7 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel7 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel7 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel7 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo7 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes7 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel6 = New System.Windows.Forms.Label()
        Me.lblECBouwdeel4 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel6 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel6 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel6 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo6 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes6 = New System.Windows.Forms.RadioButton()
        Me.pnlECBouwdeel4 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel4 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel4 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo4 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes4 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel5 = New System.Windows.Forms.Label()
        Me.lblECBouwdeel3 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel5 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel5 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel5 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo5 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes5 = New System.Windows.Forms.RadioButton()
        Me.pnlECBouwdeel3 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel3 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel3 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo3 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes3 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeelRemark = New System.Windows.Forms.Label()
        Me.lblECBouwdeel2 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel2 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel2 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel2 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo2 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes2 = New System.Windows.Forms.RadioButton()
        Me.lblECBouwdeel1 = New System.Windows.Forms.Label()
        Me.lblECBouwdeelAvailable = New System.Windows.Forms.Label()
        Me.lblECBouwdeelResult = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlECBouwdeel1 = New System.Windows.Forms.Panel()
        Me.txtECBouwdeel1 = New System.Windows.Forms.TextBox()
        Me.cmbECBouwdeel1 = New System.Windows.Forms.ComboBox()
        Me.optECBouwdeelNo1 = New System.Windows.Forms.RadioButton()
        Me.optECBouwdeelYes1 = New System.Windows.Forms.RadioButton()
        Me.tabpageBronEindcontrole = New System.Windows.Forms.TabPage()
        Me.lblBronECAllRemovedOndergelegenDelen = New System.Windows.Forms.Label()
        Me.pnlBronECAllRemovedOndergelegenDelen = New System.Windows.Forms.Panel()
        Me.optBronECAllRemovedOndergelegenDelenNo = New System.Windows.Forms.RadioButton()
        Me.optBronECAllRemovedOndergelegenDelenYes = New System.Windows.Forms.RadioButton()
        Me.lblBronECAllRemovedAangelegenDelen = New System.Windows.Forms.Label()
        Me.pnlBronECAllRemovedAangelegenDelen = New System.Windows.Forms.Panel()
        Me.optBronECAllRemovedAangelegenDelenNo = New System.Windows.Forms.RadioButton()
        Me.optBronECAllRemovedAangelegenDelenYes = New System.Windows.Forms.RadioButton()
        Me.lblBronECRemediationOK = New System.Windows.Forms.Label()
        Me.lblBronECVelsaviaLeftBehind = New System.Windows.Forms.Label()
        Me.pnlBronECRemediationOK = New System.Windows.Forms.Panel()
        Me.optBronECRemediationOKNo = New System.Windows.Forms.RadioButton()
        Me.optBronECRemediationOKYes = New System.Windows.Forms.RadioButton()
        Me.pnlBronECVelsaviaLeftBehind = New System.Windows.Forms.Panel()
        Me.optBronECVelsaviaLeftBehindNo = New System.Windows.Forms.RadioButton()
        Me.optBronECVelsaviaLeftBehindYes = New System.Windows.Forms.RadioButton()
        Me.lblBronECRemediationExplanation = New System.Windows.Forms.Label()
        Me.btnStandaardtekstenBronECRemediationExplanation = New System.Windows.Forms.Button()
        Me.txtBronECRemediationExplanation = New System.Windows.Forms.TextBox()
        Me.lblBronECAllRemoved = New System.Windows.Forms.Label()
        Me.pnlBronECAllRemoved = New System.Windows.Forms.Panel()
        Me.optBronECAllRemovedNo = New System.Windows.Forms.RadioButton()
        Me.optBronECAllRemovedYes = New System.Windows.Forms.RadioButton()
        Me.tabpageBronMonsters = New System.Windows.Forms.TabPage()
        Me.btnBronMonstersAddByScanningBarcodes = New System.Windows.Forms.Button()
        Me.btnBronMonstersAdd = New System.Windows.Forms.Button()
        Me.btnStandaardtekstenMonsterRedenNietBemonsterd = New System.Windows.Forms.Button()
        Me.txtMonsterRedenNietBemonsterd = New System.Windows.Forms.TextBox()
        Me.lblMonsterRedenNietBemonsterd = New System.Windows.Forms.Label()
        Me.lstMonsterDelete = New System.Windows.Forms.ListBox()
        Me.lstMonsterFotosDeleted = New System.Windows.Forms.ListBox()
        Me.lstMonsterFotosAll = New System.Windows.Forms.ListBox()
        Me.dgvBronMonsters = New System.Windows.Forms.DataGridView()
        Me.Monstertype = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Monstercode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReferentieMonster = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Materiaal = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonMeerInfo = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Index14Record = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MonsterVolgnummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocatieinRuimte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Opmerking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hechtgebondenheid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnriaMonsterID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnriaRuimteVoorMonster = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumMonstername = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TijdstipMonstername = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EindtijdMonstername = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VerpakkingsMateriaal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BemonsterdVolume = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Index = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonDeleteRow = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DateTimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pseudonummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plaatsomschrijving = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pompnummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Instrument = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Filtertype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DebietStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DebietEind = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisableCommitmentFotos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisableCommitmentFoto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabpageBronPerAddress = New System.Windows.Forms.TabPage()
        Me.lblBronPerAdresBron2 = New System.Windows.Forms.Label()
        Me.lblBronPerAdresAdres2 = New System.Windows.Forms.Label()
        Me.lblBronPerAdresBron = New System.Windows.Forms.Label()
        Me.lblBronPerAdresAdres = New System.Windows.Forms.Label()
        Me.txtFocusBox = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lblBeantwoordAlleVragenMetDefaultAntwoordSets = New System.Windows.Forms.Label()
        Me.cmbBeantwoordAlleVragenMetDefaultAntwoordSets = New System.Windows.Forms.ComboBox()
        Me.tabEigenFormulieren = New System.Windows.Forms.TabControl()
        Me.tabpageEigenformulier = New System.Windows.Forms.TabPage()
        Me.btnDeselctAll = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.lblTonenCategorie = New System.Windows.Forms.Label()
        Me.clbCategorieen = New System.Windows.Forms.CheckedListBox()
        Me.lstFormulier = New System.Windows.Forms.ListView()
        Me.lstFormulierSchaduw = New System.Windows.Forms.ListBox()
        Me.lblFormulier = New System.Windows.Forms.Label()
        Me.btnBronToevoegen = New System.Windows.Forms.Button()
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblProjectName = New System.Windows.Forms.Label()
        Me.btnRuimteAdd = New System.Windows.Forms.Button()
        Me.ctxComplexBronnen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxmenuDeleteBronOfAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxmenuCopyDataBron = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxmenuCopyDataBronViaSelectielijst = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tmrGezamenlijkeFotoMapUitlezen = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ctxComplexStatusAdressen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComplexStatusRuimteBron = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabComplex.SuspendLayout()
        Me.tabpageComplex.SuspendLayout()
        Me.tabpageComplexInventory.SuspendLayout()
        CType(Me.dgvComplexInventory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.tabProjectgegevens.SuspendLayout()
        Me.tabpageProjectidentificatie.SuspendLayout()
        Me.pnlOpdrachtDestructiefWerkToegestaan.SuspendLayout()
        Me.tabpageEindcontrole.SuspendLayout()
        Me.tabEindcontroleSub.SuspendLayout()
        Me.tabpageEindcontroleSub1.SuspendLayout()
        Me.pnlECRemediationSC530.SuspendLayout()
        Me.pnlECRemediationHandboekInOvereenstemming.SuspendLayout()
        Me.tabpageEindcontroleInrichting.SuspendLayout()
        Me.pnlECStorageOfWaste.SuspendLayout()
        Me.pnlECMarks.SuspendLayout()
        Me.pnlECDecontaminationUnit.SuspendLayout()
        Me.tabpageEindcontroleSub2.SuspendLayout()
        Me.pnlECRemediationDTAAanwezig.SuspendLayout()
        Me.pnlECDocumentsApproved.SuspendLayout()
        Me.pnlECRemediationVrijgaveDTA.SuspendLayout()
        Me.pnlECRemediationSloopmeldingAanwezig.SuspendLayout()
        Me.tabpageLAVSKoppeling.SuspendLayout()
        Me.tabpageNotitiesAfspraken.SuspendLayout()
        Me.tabpageNAWGegevens.SuspendLayout()
        Me.tabpageTekeningenProject.SuspendLayout()
        Me.tabpageLocatiegegevens.SuspendLayout()
        Me.TabPagePlanning.SuspendLayout()
        Me.pnlTimewaxAddReportDateTime.SuspendLayout()
        Me.tabpageExportMilestones.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabInventarisatie.SuspendLayout()
        Me.tabpageInventarisatieGegevens.SuspendLayout()
        Me.pnlArboMiddelenVoldoen.SuspendLayout()
        Me.pnlWerkplanVoldoet.SuspendLayout()
        Me.tabpageUitsluitingenEnBeperkingen.SuspendLayout()
        Me.tabpageAnalyseopdrachten.SuspendLayout()
        Me.tabpageAfronding.SuspendLayout()
        Me.pnlAlleRuimtesBezocht.SuspendLayout()
        Me.pnlRemediationConclusionEnd.SuspendLayout()
        Me.pnlSafetyPrecautions.SuspendLayout()
        Me.pnlToplaagInspectie.SuspendLayout()
        Me.pnlDestructiefWerkUitgevoerd.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.tabDeskresearch.SuspendLayout()
        Me.tabpageDeskresearchBronnen.SuspendLayout()
        Me.pnlVooronderzoekVoldoet.SuspendLayout()
        CType(Me.grdDeskresearchbron, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpageLocatie.SuspendLayout()
        Me.pnlInfoLocatieMeerMaligGebruikt.SuspendLayout()
        Me.pnlInGebruik.SuspendLayout()
        Me.tabpageDeskresearchResultaten.SuspendLayout()
        Me.tabpageDeskresearchChecklist.SuspendLayout()
        Me.tabpageGerichtop.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabRuimteBronnen.SuspendLayout()
        Me.TabPageRuimte.SuspendLayout()
        CType(Me.updRuimteMinimumMonstersKleef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updRuimteMinimumMonstersLucht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRuimteVisueleWaarnemingenPotRisico.SuspendLayout()
        Me.TabPageRuimteUitslBep.SuspendLayout()
        Me.TabPageBronnen.SuspendLayout()
        Me.tabBronnenSub.SuspendLayout()
        Me.tabpageBronAlgemeen.SuspendLayout()
        Me.tabpageBronInspecteerbaarheid.SuspendLayout()
        Me.pnlBronDestructiefWerk.SuspendLayout()
        Me.pnlBronInspecteerbaar.SuspendLayout()
        Me.pnlBronMeerVelsaviaVemoed.SuspendLayout()
        Me.tabpageBronKenmerken.SuspendLayout()
        Me.pnlRisicobeoordeling.SuspendLayout()
        Me.pnlBronHechtgebondenheid.SuspendLayout()
        Me.tabpageBronAdvies.SuspendLayout()
        Me.pnlPotentieelRisicovol.SuspendLayout()
        Me.pnlBronAsbesthoudend.SuspendLayout()
        Me.pnlRisicoklasseBinnenBuitensanering.SuspendLayout()
        Me.tabpageBronEindcontroleOpname.SuspendLayout()
        Me.pnlECOpname7.SuspendLayout()
        Me.pnlECOpname6.SuspendLayout()
        Me.pnlECOpname5.SuspendLayout()
        Me.pnlECOpname4.SuspendLayout()
        Me.pnlECOpname3.SuspendLayout()
        Me.pnlECOpname2.SuspendLayout()
        Me.pnlECOpname1.SuspendLayout()
        Me.tabpageBronEindcontroleLocatieBouwdeel.SuspendLayout()
        Me.pnlECBouwdeel12.SuspendLayout()
        Me.pnlECBouwdeel11.SuspendLayout()
        Me.pnlECBouwdeel10.SuspendLayout()
        Me.pnlECBouwdeel9.SuspendLayout()
        Me.pnlECBouwdeel8.SuspendLayout()
        Me.pnlECBouwdeel7.SuspendLayout()
        Me.pnlECBouwdeel6.SuspendLayout()
        Me.pnlECBouwdeel4.SuspendLayout()
        Me.pnlECBouwdeel5.SuspendLayout()
        Me.pnlECBouwdeel3.SuspendLayout()
        Me.pnlECBouwdeel2.SuspendLayout()
        Me.pnlECBouwdeel1.SuspendLayout()
        Me.tabpageBronEindcontrole.SuspendLayout()
        Me.pnlBronECAllRemovedOndergelegenDelen.SuspendLayout()
        Me.pnlBronECAllRemovedAangelegenDelen.SuspendLayout()
        Me.pnlBronECRemediationOK.SuspendLayout()
        Me.pnlBronECVelsaviaLeftBehind.SuspendLayout()
        Me.pnlBronECAllRemoved.SuspendLayout()
        Me.tabpageBronMonsters.SuspendLayout()
        CType(Me.dgvBronMonsters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpageBronPerAddress.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.tabEigenFormulieren.SuspendLayout()
        Me.tabpageEigenformulier.SuspendLayout()
        Me.ctxComplexBronnen.SuspendLayout()
        Me.ctxComplexStatusAdressen.SuspendLayout()
        Me.ctxComplexStatusRuimteBron.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BestandToolStripMenuItem, Me.mnProject, Me.mnRuimte, Me.mnObject, Me.mnLAVSMain, Me.mnMijlpalenExport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1924, 33)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'BestandToolStripMenuItem
        '
        Me.BestandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpslaanEnDoorgaanToolStripMenuItem, Me.mnBestandSluitenMETOplsaan, Me.mnBestandSluitenZonderOpslaan, Me.OpenProjectfolderToolStripMenuItem})
        Me.BestandToolStripMenuItem.Name = "BestandToolStripMenuItem"
        Me.BestandToolStripMenuItem.Size = New System.Drawing.Size(87, 29)
        Me.BestandToolStripMenuItem.Text = "Bestand"
        '
        'OpslaanEnDoorgaanToolStripMenuItem
        '
        Me.OpslaanEnDoorgaanToolStripMenuItem.Name = "OpslaanEnDoorgaanToolStripMenuItem"
        Me.OpslaanEnDoorgaanToolStripMenuItem.Size = New System.Drawing.Size(264, 30)
        Me.OpslaanEnDoorgaanToolStripMenuItem.Text = "Opslaan en doorgaan"
        '
        'mnBestandSluitenMETOplsaan
        '
        Me.mnBestandSluitenMETOplsaan.Name = "mnBestandSluitenMETOplsaan"
        Me.mnBestandSluitenMETOplsaan.Size = New System.Drawing.Size(264, 30)
        Me.mnBestandSluitenMETOplsaan.Text = "Opslaan en sluiten"
        '
        'mnBestandSluitenZonderOpslaan
        '
        Me.mnBestandSluitenZonderOpslaan.Name = "mnBestandSluitenZonderOpslaan"
        Me.mnBestandSluitenZonderOpslaan.Size = New System.Drawing.Size(264, 30)
        Me.mnBestandSluitenZonderOpslaan.Text = "Sluiten zonder opslaan"
        '
        'OpenProjectfolderToolStripMenuItem
        '
        Me.OpenProjectfolderToolStripMenuItem.Name = "OpenProjectfolderToolStripMenuItem"
        Me.OpenProjectfolderToolStripMenuItem.Size = New System.Drawing.Size(264, 30)
        Me.OpenProjectfolderToolStripMenuItem.Text = "Open projectfolder"
        '
        'mnProject
        '
        Me.mnProject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnRuimteToevoegen, Me.mnProjectImportUitProject, Me.mnMeldingsformulierAanmaken, Me.mnCreateWordDocument, Me.mnToonBlootstellingVoorProject, Me.mnValideerInvoerConformShowHide, Me.mnPrintWerkmapToPrinter, Me.mnMonstercoderingAutonummeringStartnummer, Me.mnBronnummerAutonummeringStartnummer, Me.mnProjectConverteer})
        Me.mnProject.Name = "mnProject"
        Me.mnProject.Size = New System.Drawing.Size(78, 29)
        Me.mnProject.Text = "Project"
        '
        'mnRuimteToevoegen
        '
        Me.mnRuimteToevoegen.Name = "mnRuimteToevoegen"
        Me.mnRuimteToevoegen.Size = New System.Drawing.Size(478, 30)
        Me.mnRuimteToevoegen.Text = "Ruimte toevoegen"
        '
        'mnProjectImportUitProject
        '
        Me.mnProjectImportUitProject.Name = "mnProjectImportUitProject"
        Me.mnProjectImportUitProject.Size = New System.Drawing.Size(478, 30)
        Me.mnProjectImportUitProject.Text = "Importeren gegevens vanuit een bestaand project"
        '
        'mnMeldingsformulierAanmaken
        '
        Me.mnMeldingsformulierAanmaken.Name = "mnMeldingsformulierAanmaken"
        Me.mnMeldingsformulierAanmaken.Size = New System.Drawing.Size(478, 30)
        Me.mnMeldingsformulierAanmaken.Text = "Meldingsformulier aanmaken"
        '
        'mnCreateWordDocument
        '
        Me.mnCreateWordDocument.Name = "mnCreateWordDocument"
        Me.mnCreateWordDocument.Size = New System.Drawing.Size(478, 30)
        Me.mnCreateWordDocument.Text = "Genereer rapport in Word"
        Me.mnCreateWordDocument.Visible = False
        '
        'mnToonBlootstellingVoorProject
        '
        Me.mnToonBlootstellingVoorProject.Name = "mnToonBlootstellingVoorProject"
        Me.mnToonBlootstellingVoorProject.Size = New System.Drawing.Size(478, 30)
        Me.mnToonBlootstellingVoorProject.Text = "Toon blootstelling voor project"
        '
        'mnValideerInvoerConformShowHide
        '
        Me.mnValideerInvoerConformShowHide.Name = "mnValideerInvoerConformShowHide"
        Me.mnValideerInvoerConformShowHide.Size = New System.Drawing.Size(478, 30)
        Me.mnValideerInvoerConformShowHide.Text = "Valideer invoer conform ShowHide.ini"
        '
        'mnPrintWerkmapToPrinter
        '
        Me.mnPrintWerkmapToPrinter.Name = "mnPrintWerkmapToPrinter"
        Me.mnPrintWerkmapToPrinter.Size = New System.Drawing.Size(478, 30)
        Me.mnPrintWerkmapToPrinter.Text = "Print werkmap naar printer"
        '
        'mnMonstercoderingAutonummeringStartnummer
        '
        Me.mnMonstercoderingAutonummeringStartnummer.Name = "mnMonstercoderingAutonummeringStartnummer"
        Me.mnMonstercoderingAutonummeringStartnummer.Size = New System.Drawing.Size(478, 30)
        Me.mnMonstercoderingAutonummeringStartnummer.Text = "Startnummer automatische monstercodering:"
        '
        'mnBronnummerAutonummeringStartnummer
        '
        Me.mnBronnummerAutonummeringStartnummer.Name = "mnBronnummerAutonummeringStartnummer"
        Me.mnBronnummerAutonummeringStartnummer.Size = New System.Drawing.Size(478, 30)
        Me.mnBronnummerAutonummeringStartnummer.Text = "Startnummer automatische bronnummering:"
        '
        'mnProjectConverteer
        '
        Me.mnProjectConverteer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnProjectConverteerAdres, Me.mnProjectConverteerComplex})
        Me.mnProjectConverteer.Name = "mnProjectConverteer"
        Me.mnProjectConverteer.Size = New System.Drawing.Size(478, 30)
        Me.mnProjectConverteer.Text = "Converteer"
        '
        'mnProjectConverteerAdres
        '
        Me.mnProjectConverteerAdres.Name = "mnProjectConverteerAdres"
        Me.mnProjectConverteerAdres.Size = New System.Drawing.Size(304, 30)
        Me.mnProjectConverteerAdres.Text = "Naar Adres inventarisatie"
        '
        'mnProjectConverteerComplex
        '
        Me.mnProjectConverteerComplex.Name = "mnProjectConverteerComplex"
        Me.mnProjectConverteerComplex.Size = New System.Drawing.Size(304, 30)
        Me.mnProjectConverteerComplex.Text = "Naar Complex inventarisatie"
        '
        'mnRuimte
        '
        Me.mnRuimte.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnRuimteVerwijderen, Me.mnRuimteKopieren, Me.mnRuimtenSorteren, Me.ToolStripMenuItem2, Me.mnRuimteAddBron, Me.mnRuimteAddBronViaChecklist, Me.mnObjectplakken})
        Me.mnRuimte.Name = "mnRuimte"
        Me.mnRuimte.Size = New System.Drawing.Size(80, 29)
        Me.mnRuimte.Text = "Ruimte"
        Me.mnRuimte.Visible = False
        '
        'mnRuimteVerwijderen
        '
        Me.mnRuimteVerwijderen.Name = "mnRuimteVerwijderen"
        Me.mnRuimteVerwijderen.Size = New System.Drawing.Size(312, 30)
        Me.mnRuimteVerwijderen.Text = "Verwijderen"
        '
        'mnRuimteKopieren
        '
        Me.mnRuimteKopieren.Name = "mnRuimteKopieren"
        Me.mnRuimteKopieren.Size = New System.Drawing.Size(312, 30)
        Me.mnRuimteKopieren.Text = "Kopieren"
        '
        'mnRuimtenSorteren
        '
        Me.mnRuimtenSorteren.Name = "mnRuimtenSorteren"
        Me.mnRuimtenSorteren.Size = New System.Drawing.Size(312, 30)
        Me.mnRuimtenSorteren.Text = "Sorteren"
        Me.mnRuimtenSorteren.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(309, 6)
        '
        'mnRuimteAddBron
        '
        Me.mnRuimteAddBron.Name = "mnRuimteAddBron"
        Me.mnRuimteAddBron.Size = New System.Drawing.Size(312, 30)
        Me.mnRuimteAddBron.Text = "Bron toevoegen"
        '
        'mnRuimteAddBronViaChecklist
        '
        Me.mnRuimteAddBronViaChecklist.Name = "mnRuimteAddBronViaChecklist"
        Me.mnRuimteAddBronViaChecklist.Size = New System.Drawing.Size(312, 30)
        Me.mnRuimteAddBronViaChecklist.Text = "Bron toevoegen via Checklist"
        Me.mnRuimteAddBronViaChecklist.Visible = False
        '
        'mnObjectplakken
        '
        Me.mnObjectplakken.Name = "mnObjectplakken"
        Me.mnObjectplakken.Size = New System.Drawing.Size(312, 30)
        Me.mnObjectplakken.Text = "Bron kopie plakken"
        '
        'mnObject
        '
        Me.mnObject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnObjectVerwijder, Me.mnObjectKopieren})
        Me.mnObject.Name = "mnObject"
        Me.mnObject.Size = New System.Drawing.Size(61, 29)
        Me.mnObject.Text = "Bron"
        Me.mnObject.Visible = False
        '
        'mnObjectVerwijder
        '
        Me.mnObjectVerwijder.Name = "mnObjectVerwijder"
        Me.mnObjectVerwijder.Size = New System.Drawing.Size(175, 30)
        Me.mnObjectVerwijder.Text = "Verwijderen"
        '
        'mnObjectKopieren
        '
        Me.mnObjectKopieren.Name = "mnObjectKopieren"
        Me.mnObjectKopieren.Size = New System.Drawing.Size(175, 30)
        Me.mnObjectKopieren.Text = "Kopieren"
        '
        'mnLAVSMain
        '
        Me.mnLAVSMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnLAVSAccepteren, Me.mnLAVSMelding, Me.mnLAVSSluiten, Me.sepLAVSProjectImporteren, Me.mnLAVSProjectImporteren})
        Me.mnLAVSMain.Name = "mnLAVSMain"
        Me.mnLAVSMain.Size = New System.Drawing.Size(65, 29)
        Me.mnLAVSMain.Text = "LAVS"
        '
        'mnLAVSAccepteren
        '
        Me.mnLAVSAccepteren.Name = "mnLAVSAccepteren"
        Me.mnLAVSAccepteren.Size = New System.Drawing.Size(378, 30)
        Me.mnLAVSAccepteren.Text = "Opdracht accepteren in LAVS"
        '
        'mnLAVSMelding
        '
        Me.mnLAVSMelding.Name = "mnLAVSMelding"
        Me.mnLAVSMelding.Size = New System.Drawing.Size(378, 30)
        Me.mnLAVSMelding.Text = "Melding aan CI via LAVS"
        '
        'mnLAVSSluiten
        '
        Me.mnLAVSSluiten.Name = "mnLAVSSluiten"
        Me.mnLAVSSluiten.Size = New System.Drawing.Size(378, 30)
        Me.mnLAVSSluiten.Text = "Opdracht sluiten in LAVS"
        Me.mnLAVSSluiten.Visible = False
        '
        'sepLAVSProjectImporteren
        '
        Me.sepLAVSProjectImporteren.Name = "sepLAVSProjectImporteren"
        Me.sepLAVSProjectImporteren.Size = New System.Drawing.Size(375, 6)
        '
        'mnLAVSProjectImporteren
        '
        Me.mnLAVSProjectImporteren.Name = "mnLAVSProjectImporteren"
        Me.mnLAVSProjectImporteren.Size = New System.Drawing.Size(378, 30)
        Me.mnLAVSProjectImporteren.Text = "Projectgegevens importeren uit LAVS"
        '
        'mnMijlpalenExport
        '
        Me.mnMijlpalenExport.Name = "mnMijlpalenExport"
        Me.mnMijlpalenExport.Size = New System.Drawing.Size(151, 29)
        Me.mnMijlpalenExport.Text = "Export mijlpalen"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpSaveAndClose, Me.tstrpMnSave, Me.tstrpMnSaveDB, Me.tstrpValideerInvoerConformShowHide, Me.tstrpMnMeldingsformulier, Me.tstrImportUitProject, Me.tstrpScanSearchBarcode, Me.tstrpShowBarcodesAndScan, Me.tstrpMnPrintGegevens, Me.tstrpMnToonLabopdrachten, Me.tstrpCreateWordDocument, Me.tstrpMnRuimteToevoegen, Me.tstrpSepRuimte, Me.tstrpMnRuimteVerwijderen, Me.tstrpMnRuimteKopieren, Me.tstrpMnRuimtePasteObject, Me.tstrpMnObjectToevoegen, Me.tstrpSepObject, Me.tstrpMnObjectCopy, Me.tstrpMnObjectDelete, Me.tstrpCmbFase, Me.ToolStripLabel1, Me.tstrProjectTekeningenShowOnScreen})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 33)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1924, 55)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tstrpSaveAndClose
        '
        Me.tstrpSaveAndClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpSaveAndClose.Image = CType(resources.GetObject("tstrpSaveAndClose.Image"), System.Drawing.Image)
        Me.tstrpSaveAndClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpSaveAndClose.Name = "tstrpSaveAndClose"
        Me.tstrpSaveAndClose.Size = New System.Drawing.Size(52, 52)
        Me.tstrpSaveAndClose.Text = "Opslaan en sluiten"
        '
        'tstrpMnSave
        '
        Me.tstrpMnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnSave.Image = CType(resources.GetObject("tstrpMnSave.Image"), System.Drawing.Image)
        Me.tstrpMnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnSave.Name = "tstrpMnSave"
        Me.tstrpMnSave.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnSave.Text = "Opslaan gegevens"
        '
        'tstrpMnSaveDB
        '
        Me.tstrpMnSaveDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnSaveDB.Image = CType(resources.GetObject("tstrpMnSaveDB.Image"), System.Drawing.Image)
        Me.tstrpMnSaveDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnSaveDB.Name = "tstrpMnSaveDB"
        Me.tstrpMnSaveDB.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnSaveDB.Text = "tstrpMnSaveDB"
        '
        'tstrpValideerInvoerConformShowHide
        '
        Me.tstrpValideerInvoerConformShowHide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpValideerInvoerConformShowHide.Image = CType(resources.GetObject("tstrpValideerInvoerConformShowHide.Image"), System.Drawing.Image)
        Me.tstrpValideerInvoerConformShowHide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpValideerInvoerConformShowHide.Name = "tstrpValideerInvoerConformShowHide"
        Me.tstrpValideerInvoerConformShowHide.Size = New System.Drawing.Size(52, 52)
        Me.tstrpValideerInvoerConformShowHide.Text = "ToolStripButton1"
        '
        'tstrpMnMeldingsformulier
        '
        Me.tstrpMnMeldingsformulier.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnMeldingsformulier.Image = CType(resources.GetObject("tstrpMnMeldingsformulier.Image"), System.Drawing.Image)
        Me.tstrpMnMeldingsformulier.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnMeldingsformulier.Name = "tstrpMnMeldingsformulier"
        Me.tstrpMnMeldingsformulier.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnMeldingsformulier.Text = "Meldingsformulier aanmaken"
        '
        'tstrImportUitProject
        '
        Me.tstrImportUitProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrImportUitProject.Image = CType(resources.GetObject("tstrImportUitProject.Image"), System.Drawing.Image)
        Me.tstrImportUitProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrImportUitProject.Name = "tstrImportUitProject"
        Me.tstrImportUitProject.Size = New System.Drawing.Size(52, 52)
        Me.tstrImportUitProject.Text = "ToolStripButton1"
        '
        'tstrpScanSearchBarcode
        '
        Me.tstrpScanSearchBarcode.BackColor = System.Drawing.SystemColors.Control
        Me.tstrpScanSearchBarcode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpScanSearchBarcode.Image = CType(resources.GetObject("tstrpScanSearchBarcode.Image"), System.Drawing.Image)
        Me.tstrpScanSearchBarcode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpScanSearchBarcode.Name = "tstrpScanSearchBarcode"
        Me.tstrpScanSearchBarcode.Size = New System.Drawing.Size(52, 52)
        '
        'tstrpShowBarcodesAndScan
        '
        Me.tstrpShowBarcodesAndScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpShowBarcodesAndScan.Image = CType(resources.GetObject("tstrpShowBarcodesAndScan.Image"), System.Drawing.Image)
        Me.tstrpShowBarcodesAndScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpShowBarcodesAndScan.Name = "tstrpShowBarcodesAndScan"
        Me.tstrpShowBarcodesAndScan.Size = New System.Drawing.Size(52, 52)
        '
        'tstrpMnPrintGegevens
        '
        Me.tstrpMnPrintGegevens.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnPrintGegevens.Image = CType(resources.GetObject("tstrpMnPrintGegevens.Image"), System.Drawing.Image)
        Me.tstrpMnPrintGegevens.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnPrintGegevens.Name = "tstrpMnPrintGegevens"
        Me.tstrpMnPrintGegevens.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnPrintGegevens.Text = "Print inventarisatiegegevens"
        Me.tstrpMnPrintGegevens.Visible = False
        '
        'tstrpMnToonLabopdrachten
        '
        Me.tstrpMnToonLabopdrachten.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnToonLabopdrachten.Image = CType(resources.GetObject("tstrpMnToonLabopdrachten.Image"), System.Drawing.Image)
        Me.tstrpMnToonLabopdrachten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnToonLabopdrachten.Name = "tstrpMnToonLabopdrachten"
        Me.tstrpMnToonLabopdrachten.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnToonLabopdrachten.Text = "Toon overzicht labopdrachten"
        '
        'tstrpCreateWordDocument
        '
        Me.tstrpCreateWordDocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpCreateWordDocument.Image = CType(resources.GetObject("tstrpCreateWordDocument.Image"), System.Drawing.Image)
        Me.tstrpCreateWordDocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpCreateWordDocument.Name = "tstrpCreateWordDocument"
        Me.tstrpCreateWordDocument.Size = New System.Drawing.Size(52, 52)
        Me.tstrpCreateWordDocument.Text = "ToolStripButton1"
        '
        'tstrpMnRuimteToevoegen
        '
        Me.tstrpMnRuimteToevoegen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnRuimteToevoegen.Image = CType(resources.GetObject("tstrpMnRuimteToevoegen.Image"), System.Drawing.Image)
        Me.tstrpMnRuimteToevoegen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnRuimteToevoegen.Name = "tstrpMnRuimteToevoegen"
        Me.tstrpMnRuimteToevoegen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnRuimteToevoegen.Text = "Ruimte toevoegen"
        '
        'tstrpSepRuimte
        '
        Me.tstrpSepRuimte.Name = "tstrpSepRuimte"
        Me.tstrpSepRuimte.Size = New System.Drawing.Size(6, 55)
        '
        'tstrpMnRuimteVerwijderen
        '
        Me.tstrpMnRuimteVerwijderen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnRuimteVerwijderen.Image = CType(resources.GetObject("tstrpMnRuimteVerwijderen.Image"), System.Drawing.Image)
        Me.tstrpMnRuimteVerwijderen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnRuimteVerwijderen.Name = "tstrpMnRuimteVerwijderen"
        Me.tstrpMnRuimteVerwijderen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnRuimteVerwijderen.Text = "Ruimte verwijderen"
        Me.tstrpMnRuimteVerwijderen.ToolTipText = "Ruimte verwijderen"
        '
        'tstrpMnRuimteKopieren
        '
        Me.tstrpMnRuimteKopieren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnRuimteKopieren.Image = CType(resources.GetObject("tstrpMnRuimteKopieren.Image"), System.Drawing.Image)
        Me.tstrpMnRuimteKopieren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnRuimteKopieren.Name = "tstrpMnRuimteKopieren"
        Me.tstrpMnRuimteKopieren.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnRuimteKopieren.Text = "Ruimte kopieren"
        Me.tstrpMnRuimteKopieren.ToolTipText = "Ruimte kopieren"
        '
        'tstrpMnRuimtePasteObject
        '
        Me.tstrpMnRuimtePasteObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnRuimtePasteObject.Image = CType(resources.GetObject("tstrpMnRuimtePasteObject.Image"), System.Drawing.Image)
        Me.tstrpMnRuimtePasteObject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnRuimtePasteObject.Name = "tstrpMnRuimtePasteObject"
        Me.tstrpMnRuimtePasteObject.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnRuimtePasteObject.Text = "Plak gekopieerde bron"
        '
        'tstrpMnObjectToevoegen
        '
        Me.tstrpMnObjectToevoegen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnObjectToevoegen.Image = CType(resources.GetObject("tstrpMnObjectToevoegen.Image"), System.Drawing.Image)
        Me.tstrpMnObjectToevoegen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnObjectToevoegen.Name = "tstrpMnObjectToevoegen"
        Me.tstrpMnObjectToevoegen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnObjectToevoegen.Text = "Bron toevoegen"
        '
        'tstrpSepObject
        '
        Me.tstrpSepObject.Name = "tstrpSepObject"
        Me.tstrpSepObject.Size = New System.Drawing.Size(6, 55)
        Me.tstrpSepObject.Visible = False
        '
        'tstrpMnObjectCopy
        '
        Me.tstrpMnObjectCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnObjectCopy.Image = CType(resources.GetObject("tstrpMnObjectCopy.Image"), System.Drawing.Image)
        Me.tstrpMnObjectCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnObjectCopy.Name = "tstrpMnObjectCopy"
        Me.tstrpMnObjectCopy.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnObjectCopy.Text = "&Copy"
        Me.tstrpMnObjectCopy.ToolTipText = "Kopieer bron"
        Me.tstrpMnObjectCopy.Visible = False
        '
        'tstrpMnObjectDelete
        '
        Me.tstrpMnObjectDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnObjectDelete.Image = CType(resources.GetObject("tstrpMnObjectDelete.Image"), System.Drawing.Image)
        Me.tstrpMnObjectDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnObjectDelete.Name = "tstrpMnObjectDelete"
        Me.tstrpMnObjectDelete.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnObjectDelete.Text = "Verwijder bron"
        Me.tstrpMnObjectDelete.ToolTipText = "Verwijder bron"
        Me.tstrpMnObjectDelete.Visible = False
        '
        'tstrpCmbFase
        '
        Me.tstrpCmbFase.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstrpCmbFase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tstrpCmbFase.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.tstrpCmbFase.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.tstrpCmbFase.Name = "tstrpCmbFase"
        Me.tstrpCmbFase.Size = New System.Drawing.Size(300, 55)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(55, 52)
        Me.ToolStripLabel1.Text = "Fase:"
        '
        'tstrProjectTekeningenShowOnScreen
        '
        Me.tstrProjectTekeningenShowOnScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrProjectTekeningenShowOnScreen.Image = CType(resources.GetObject("tstrProjectTekeningenShowOnScreen.Image"), System.Drawing.Image)
        Me.tstrProjectTekeningenShowOnScreen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tstrProjectTekeningenShowOnScreen.Name = "tstrProjectTekeningenShowOnScreen"
        Me.tstrProjectTekeningenShowOnScreen.Size = New System.Drawing.Size(52, 52)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 916)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1924, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 88)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblWeetNiet)
        Me.SplitContainer1.Panel1.Controls.Add(Me.optTestFontsize)
        Me.SplitContainer1.Panel1.Controls.Add(Me.treeProject)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnBeantwoordAlleVragenMetDefaultAntwoord)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnBronToevoegen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOpslaan)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblProjectName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRuimteAdd)
        Me.SplitContainer1.Size = New System.Drawing.Size(1924, 828)
        Me.SplitContainer1.SplitterDistance = 452
        Me.SplitContainer1.TabIndex = 3
        '
        'lblWeetNiet
        '
        Me.lblWeetNiet.AutoSize = True
        Me.lblWeetNiet.Location = New System.Drawing.Point(23, 87)
        Me.lblWeetNiet.Name = "lblWeetNiet"
        Me.lblWeetNiet.Size = New System.Drawing.Size(39, 13)
        Me.lblWeetNiet.TabIndex = 106
        Me.lblWeetNiet.Text = "Label1"
        Me.lblWeetNiet.Visible = False
        '
        'optTestFontsize
        '
        Me.optTestFontsize.AutoSize = True
        Me.optTestFontsize.Checked = True
        Me.optTestFontsize.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTestFontsize.Location = New System.Drawing.Point(12, 44)
        Me.optTestFontsize.Name = "optTestFontsize"
        Me.optTestFontsize.Size = New System.Drawing.Size(44, 24)
        Me.optTestFontsize.TabIndex = 39
        Me.optTestFontsize.TabStop = True
        Me.optTestFontsize.Text = "Ja"
        Me.optTestFontsize.UseVisualStyleBackColor = True
        Me.optTestFontsize.Visible = False
        '
        'treeProject
        '
        Me.treeProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeProject.HideSelection = False
        Me.treeProject.HotTracking = True
        Me.treeProject.Location = New System.Drawing.Point(0, 0)
        Me.treeProject.Name = "treeProject"
        TreeNode1.Name = "Node3"
        TreeNode1.Text = "Projectidentificatie"
        TreeNode2.Name = "Node4"
        TreeNode2.Text = "Locatiegegevens"
        TreeNode3.Name = "Node7"
        TreeNode3.Text = "Deskresearch"
        TreeNode4.Name = "Node0"
        TreeNode4.Text = "Planning inventarisatie"
        TreeNode5.Name = "Node2"
        TreeNode5.Text = "Projectgegevens"
        TreeNode6.Name = "Node14"
        TreeNode6.Text = "Bronnen"
        TreeNode7.Name = "Node13"
        TreeNode7.Text = "Ruimte"
        TreeNode8.Name = "Node12"
        TreeNode8.Text = "Object"
        TreeNode9.Name = "Node8"
        TreeNode9.Text = "Inventarisatie"
        TreeNode10.Name = "Node0"
        TreeNode10.Text = "Monsters"
        TreeNode11.Name = "Node1"
        TreeNode11.Text = "Node1"
        TreeNode12.Name = "Analyses"
        TreeNode12.Text = "Monsters en Analyse"
        TreeNode13.Name = "Node5"
        TreeNode13.Text = "SMA-rt"
        TreeNode14.Name = "Node10"
        TreeNode14.Text = "Conclusies en Aanbevelingen"
        TreeNode15.Name = "Meldingsformulier"
        TreeNode15.Text = "Formulieren"
        TreeNode16.Name = "Node11"
        TreeNode16.Text = "Rapportage"
        TreeNode17.Name = "Node4"
        TreeNode17.Text = "Factuur"
        TreeNode18.Name = "Node6"
        TreeNode18.Text = "LAVS-export"
        TreeNode19.Name = "Node0"
        TreeNode19.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode19.Text = "Project: A120152         "
        Me.treeProject.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode19})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
        InitializeComponentPart11()
        InitializeComponentPart12()

    End Sub

End Class

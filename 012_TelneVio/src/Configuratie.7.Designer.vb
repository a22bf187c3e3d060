Partial Class Configuratie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.FocusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optMonsterinvoerMethodeScherm = New System.Windows.Forms.RadioButton()
        Me.optMonsterinvoerMethodeGrid = New System.Windows.Forms.RadioButton()
        Me.lblMonsterInvoer1 = New System.Windows.Forms.Label()
        Me.lblMonsterInvoerHead1 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.frmInspecteurs = New System.Windows.Forms.Panel()
        Me.lblInspecteur12 = New System.Windows.Forms.Label()
        Me.txtInsp10 = New System.Windows.Forms.TextBox()
        Me.lblInspecteursDefModus = New System.Windows.Forms.Label()
        Me.chkInspecteur3 = New System.Windows.Forms.CheckBox()
        Me.chkInspecteur2 = New System.Windows.Forms.CheckBox()
        Me.chkInspecteur1 = New System.Windows.Forms.CheckBox()
        Me.lblInspecteur11 = New System.Windows.Forms.Label()
        Me.txtInsp9 = New System.Windows.Forms.TextBox()
        Me.txtInsp6 = New System.Windows.Forms.TextBox()
        Me.lblInspecteur9 = New System.Windows.Forms.Label()
        Me.txtInsp8 = New System.Windows.Forms.TextBox()
        Me.lblInspecteur8 = New System.Windows.Forms.Label()
        Me.txtInsp7 = New System.Windows.Forms.TextBox()
        Me.lblInspecteur6 = New System.Windows.Forms.Label()
        Me.txtInsp5 = New System.Windows.Forms.TextBox()
        Me.lblInspecteur5 = New System.Windows.Forms.Label()
        Me.txtInsp4 = New System.Windows.Forms.TextBox()
        Me.lblInspecteur4 = New System.Windows.Forms.Label()
        Me.txtInsp3 = New System.Windows.Forms.TextBox()
        Me.lblInspecteur3 = New System.Windows.Forms.Label()
        Me.txtInsp2 = New System.Windows.Forms.TextBox()
        Me.btnInspecteurSubQuit = New System.Windows.Forms.Button()
        Me.btnInspecteurSubOK = New System.Windows.Forms.Button()
        Me.lblInspecteur1 = New System.Windows.Forms.Label()
        Me.lblInspecteur2 = New System.Windows.Forms.Label()
        Me.txtInsp1 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblInspecteur7 = New System.Windows.Forms.Label()
        Me.lblInspecteur10 = New System.Windows.Forms.Label()
        Me.pnlKoppelInspectieronde = New System.Windows.Forms.Panel()
        Me.btnKoppelCodeDel = New System.Windows.Forms.Button()
        Me.btnKoppelCodeChange = New System.Windows.Forms.Button()
        Me.btnKoppelCodeAdd = New System.Windows.Forms.Button()
        Me.lblKoppelInspectiesDefNaam = New System.Windows.Forms.Label()
        Me.cmbKoppelInspInspecties = New System.Windows.Forms.ComboBox()
        Me.lstKoppelInspCoderingen = New System.Windows.Forms.ListBox()
        Me.lblKoppelInspectiesDefModus = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.cmdKoppelInspQuit = New System.Windows.Forms.Button()
        Me.cmdKoppelInspOK = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtStandNotDocument = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtStandNotTitel = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtStandNotOpmerkingen = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.btnStandaardNotitiesQuit = New System.Windows.Forms.Button()
        Me.btnStandaardNotitiesDoorvoeren = New System.Windows.Forms.Button()
        Me.pnlStandaardNotitiesAfspraken = New System.Windows.Forms.Panel()
        Me.btnSelectStandaardNotitieDocument = New System.Windows.Forms.Button()
        Me.pnlHist = New System.Windows.Forms.Panel()
        Me.lblHistDefModus = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.btnPnlHistQuit = New System.Windows.Forms.Button()
        Me.btnPanelHistOK = New System.Windows.Forms.Button()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.lstPnlHist = New System.Windows.Forms.ListBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtKopDatabaseAccess = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ctxNone = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tabpagePostcodeNLAPI = New System.Windows.Forms.TabPage()
        Me.btnPostcodeNLShowKey = New System.Windows.Forms.Button()
        Me.btnPostcodeNLAPITest = New System.Windows.Forms.Button()
        Me.txtPostcodeNLAPISecret = New System.Windows.Forms.TextBox()
        Me.txtRALVORIABedrijfID2 = New System.Windows.Forms.TextBox()
        Me.txtPostcodeNLAPIKey = New System.Windows.Forms.TextBox()
        Me.lblPostcodeNLAPISecret = New System.Windows.Forms.Label()
        Me.lblPostcodeNLAPIBedrijfID = New System.Windows.Forms.Label()
        Me.lblPostcodeNLAPIKey = New System.Windows.Forms.Label()
        Me.lblPostcodeNLHead = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.tabpageAPEX = New System.Windows.Forms.TabPage()
        Me.txtApexImportPath = New System.Windows.Forms.TextBox()
        Me.txtApexImportInspecteur = New System.Windows.Forms.TextBox()
        Me.txtApexImportIPAdres = New System.Windows.Forms.TextBox()
        Me.txtApexImportTimeOutAccept = New System.Windows.Forms.TextBox()
        Me.txtApexImportPPCPort = New System.Windows.Forms.TextBox()
        Me.btnDirImportApex = New System.Windows.Forms.Button()
        Me.lblApexImportPath = New System.Windows.Forms.Label()
        Me.lblApexPathsHeader = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblApexImportCommHeader = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblApexImportInspecteur = New System.Windows.Forms.Label()
        Me.lblApexImportServerIP = New System.Windows.Forms.Label()
        Me.lblApexImportTimeOutAanmelden = New System.Windows.Forms.Label()
        Me.lblApexImportPPCPort = New System.Windows.Forms.Label()
        Me.tabpageLaboratorium = New System.Windows.Forms.TabPage()
        Me.btnLaboratoriaDetectAdd = New System.Windows.Forms.Button()
        Me.btnLaboratoriaEdit = New System.Windows.Forms.Button()
        Me.txtLaboratoriumBasisXSD = New System.Windows.Forms.TextBox()
        Me.txtLaboratoriumContactpersoonTelefoon = New System.Windows.Forms.TextBox()
        Me.txtLaboratoriumContactpersoonEmail = New System.Windows.Forms.TextBox()
        Me.txtLaboratoriumContactpersoonFunctie = New System.Windows.Forms.TextBox()
        Me.txtLaboratoriumContactpersoonNaam = New System.Windows.Forms.TextBox()
        Me.btnLaboratoriumBasisXSD = New System.Windows.Forms.Button()
        Me.lblLabo5 = New System.Windows.Forms.Label()
        Me.lblLabo4 = New System.Windows.Forms.Label()
        Me.lblLabo3 = New System.Windows.Forms.Label()
        Me.lblLabo2 = New System.Windows.Forms.Label()
        Me.btnLaboratoriaDelete = New System.Windows.Forms.Button()
        Me.btnLaboratoriaAdd = New System.Windows.Forms.Button()
        Me.lstLaboratoria = New System.Windows.Forms.ListBox()
        Me.lblLaboratoriumHead2 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblLabo1 = New System.Windows.Forms.Label()
        Me.lblLaboratoriumHead1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tabpageKoppelingEigenProjectdatabase = New System.Windows.Forms.TabPage()
        Me.pnlKopDatabaseAccess = New System.Windows.Forms.Panel()
        Me.lblKopDatabase2 = New System.Windows.Forms.Label()
        Me.btnBrowseKopDatabaseBestand = New System.Windows.Forms.Button()
        Me.txtKopDatabaseAccessBestand = New System.Windows.Forms.TextBox()
        Me.pnlKopDatabseODBC = New System.Windows.Forms.Panel()
        Me.btnBrowseKopDSNBestand = New System.Windows.Forms.Button()
        Me.lblKopDatabseODBC = New System.Windows.Forms.Label()
        Me.txtKopDatabaseDSN = New System.Windows.Forms.TextBox()
        Me.optDatabaseODBC = New System.Windows.Forms.RadioButton()
        Me.pnlKopDatabaseSQL = New System.Windows.Forms.Panel()
        Me.txtKopDatabaseSQLLogin = New System.Windows.Forms.TextBox()
        Me.pnlExpLRSSQLTypeLogin = New System.Windows.Forms.Panel()
        Me.optKopDatabaseSQLTypeLoginSQLServer = New System.Windows.Forms.RadioButton()
        Me.optKopDatabaseSQLTypeLoginWindows = New System.Windows.Forms.RadioButton()
        Me.lblExpLRS7 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseSQLPassword = New System.Windows.Forms.TextBox()
        Me.lblExpLRS6 = New System.Windows.Forms.Label()
        Me.lblExpLRS5 = New System.Windows.Forms.Label()
        Me.lblExpLRS4 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseSQLDatabase = New System.Windows.Forms.TextBox()
        Me.lblExpLRS3 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseSQLServer = New System.Windows.Forms.TextBox()
        Me.pnlKopDatabaseOracle = New System.Windows.Forms.Panel()
        Me.lblDatAcc13 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseOraclePassword = New System.Windows.Forms.TextBox()
        Me.lblDatAcc12 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseOracleLogin = New System.Windows.Forms.TextBox()
        Me.lblDatAcc11 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseOracleDatasource = New System.Windows.Forms.TextBox()
        Me.optDatabaseOracle = New System.Windows.Forms.RadioButton()
        Me.optDatabaseSQL = New System.Windows.Forms.RadioButton()
        Me.optDatabaseAccess = New System.Windows.Forms.RadioButton()
        Me.lblDatAcc9 = New System.Windows.Forms.Label()
        Me.txtKopDatabaseKolommenZichtbaar = New System.Windows.Forms.TextBox()
        Me.txtKopDatabaseTabel = New System.Windows.Forms.TextBox()
        Me.lblKopDatabase4 = New System.Windows.Forms.Label()
        Me.lblKopDatabase3 = New System.Windows.Forms.Label()
        Me.lblKopDatabase1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabEmail = New System.Windows.Forms.TabPage()
        Me.lblMailHead2 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtEmailCredentialsPassword = New System.Windows.Forms.TextBox()
        Me.txtEmailCredentialsAccount = New System.Windows.Forms.TextBox()
        Me.txtEmailMeldingsformulierTo = New System.Windows.Forms.TextBox()
        Me.txtEmailAlgAfzNaam = New System.Windows.Forms.TextBox()
        Me.txtEmailAlgAfzEmail = New System.Windows.Forms.TextBox()
        Me.txtEmailAlgSMTPPort = New System.Windows.Forms.TextBox()
        Me.txtEmailAlgSMTP = New System.Windows.Forms.TextBox()
        Me.lblEmailCredentialsAccount = New System.Windows.Forms.Label()
        Me.lblEmailCredentialsPassword = New System.Windows.Forms.Label()
        Me.chkEmailAuthentication = New System.Windows.Forms.CheckBox()
        Me.chkEmailSSL = New System.Windows.Forms.CheckBox()
        Me.lblMailHead3 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblEmailAlg6 = New System.Windows.Forms.Label()
        Me.lblMailHead1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblEmailAlg5 = New System.Windows.Forms.Label()
        Me.lblEmailAlg4 = New System.Windows.Forms.Label()
        Me.lblEmailAlg3 = New System.Windows.Forms.Label()
        Me.lblEmailAlg2 = New System.Windows.Forms.Label()
        Me.tabpageCommunicatie = New System.Windows.Forms.TabPage()
        Me.btnResetRALVORIAService = New System.Windows.Forms.Button()
        Me.txtIPAdres = New System.Windows.Forms.TextBox()
        Me.txtTimeOutAccept = New System.Windows.Forms.TextBox()
        Me.TextBoxPPCPort = New System.Windows.Forms.TextBox()
        Me.optTCPJa = New System.Windows.Forms.RadioButton()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.optGPRS1Nee = New System.Windows.Forms.RadioButton()
        Me.optGPRS1Ja = New System.Windows.Forms.RadioButton()
        Me.lblGPRS1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkTCP1 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtInspecteur = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblInspecteur = New System.Windows.Forms.Label()
        Me.lblServerIP = New System.Windows.Forms.Label()
        Me.lblTimeOutAanmelden = New System.Windows.Forms.Label()
        Me.lblPPCPort = New System.Windows.Forms.Label()
        Me.TabPaden = New System.Windows.Forms.TabPage()
        Me.btnRecycleComm = New System.Windows.Forms.Button()
        Me.ckhFotoButtonOnzichtbaar = New System.Windows.Forms.CheckBox()
        Me.btnHelpDirUitwisselmapFotos = New System.Windows.Forms.Button()
        Me.txtDirUitwisselmapFotos = New System.Windows.Forms.TextBox()
        Me.txtDirConfigRALVORIAServer = New System.Windows.Forms.TextBox()
        Me.txtDirCommunicatie = New System.Windows.Forms.TextBox()
        Me.txtDirDatabase = New System.Windows.Forms.TextBox()
        Me.txtDirProjecten = New System.Windows.Forms.TextBox()
        Me.txtDirConfigCentraal = New System.Windows.Forms.TextBox()
        Me.btnDirUitwisselmapFotos = New System.Windows.Forms.Button()
        Me.lblDirUitwisselmapFotos = New System.Windows.Forms.Label()
        Me.btnDirConfigRALVORIAServer = New System.Windows.Forms.Button()
        Me.lblDirRALVORIAServer = New System.Windows.Forms.Label()
        Me.btnBrowseDirCommunicatie = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnBrowseDirDatabase = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnBrowseDirProjecten = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBrowseDirConfigCentraal = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.tabpageMonsterinvoer = New System.Windows.Forms.TabPage()
        Me.lblAutoBronnummers4 = New System.Windows.Forms.Label()
        Me.chkAutoBronnummersKopieBronViaRuimteNieuweWaarde = New System.Windows.Forms.CheckBox()
        Me.chkAutoBronnummersKopieBronNieuweWaarde = New System.Windows.Forms.CheckBox()
        Me.lblAutoBronnummersHead = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkAutoBronnummers = New System.Windows.Forms.CheckBox()
        Me.txtAutoBronnummersAchtervoegsel = New System.Windows.Forms.TextBox()
        Me.txtAutoBronnummersDigits = New System.Windows.Forms.TextBox()
        Me.txtAutoBronnummersVoorvoegsel = New System.Windows.Forms.TextBox()
        Me.txtMonsterInvoerAutoNrAchterv = New System.Windows.Forms.TextBox()
        Me.txtMonsterInvoerAutoNrDigits = New System.Windows.Forms.TextBox()
        Me.txtMonsterInvoerAutoNrVoorv = New System.Windows.Forms.TextBox()
        Me.lblAutoBronnummers3 = New System.Windows.Forms.Label()
        Me.lblAutoBronnummers2 = New System.Windows.Forms.Label()
        Me.lblAutoBronnummers1 = New System.Windows.Forms.Label()
        Me.chkMonsterInvoerAutoNrActief = New System.Windows.Forms.CheckBox()
        Me.lblMonsterInvoer5 = New System.Windows.Forms.Label()
        Me.lblMonsterInvoer4 = New System.Windows.Forms.Label()
        Me.lblMonsterInvoer3 = New System.Windows.Forms.Label()
        Me.lblMonsterInvoerHead2 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbMonsterInvoerTypeMonster = New System.Windows.Forms.ComboBox()
        Me.lblMonsterInvoer2 = New System.Windows.Forms.Label()
        Me.tabInspecteurs = New System.Windows.Forms.TabPage()
        Me.chlbInspecteurDefault = New System.Windows.Forms.CheckedListBox()
        Me.lstInspecteurs = New System.Windows.Forms.ListBox()
        Me.txtProjEmail = New System.Windows.Forms.TextBox()
        Me.txtProjTelefoon = New System.Windows.Forms.TextBox()
        Me.txtProjNaam = New System.Windows.Forms.TextBox()
        Me.txtEmailAuteur = New System.Windows.Forms.TextBox()
        Me.TOESTELTXT = New System.Windows.Forms.TextBox()
        Me.AUTEURTXT = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblProjectleiderHead = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tabNAW = New System.Windows.Forms.TabPage()
        Me.txtRALVORIABedrijfID = New System.Windows.Forms.TextBox()
        Me.BEDRIJFSNAAMTXT = New System.Windows.Forms.TextBox()
        Me.txtSCACode = New System.Windows.Forms.TextBox()
        Me.txtCertificaat = New System.Windows.Forms.TextBox()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.FAXTXT = New System.Windows.Forms.TextBox()
        Me.PHONETXT = New System.Windows.Forms.TextBox()
        Me.PBPOSTCODETXT = New System.Windows.Forms.TextBox()
        Me.PBNUMTXT = New System.Windows.Forms.TextBox()
        Me.POSTCODETXT = New System.Windows.Forms.TextBox()
        Me.STRAATNAAMTXT = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.tabAlgemeen1 = New System.Windows.Forms.TabPage()
        Me.btnFontsizeReset = New System.Windows.Forms.Button()
        Me.updFontsizeGrid = New System.Windows.Forms.NumericUpDown()
        Me.lblFontsizePt4 = New System.Windows.Forms.Label()
        Me.lblFontsizeGrid = New System.Windows.Forms.Label()
        Me.updFontsizeTreeview = New System.Windows.Forms.NumericUpDown()
        Me.lblFontsizePt3 = New System.Windows.Forms.Label()
        Me.lblFontsizeTreeview = New System.Windows.Forms.Label()
        Me.updFontsizeMenus = New System.Windows.Forms.NumericUpDown()
        Me.lblFontsizePt2 = New System.Windows.Forms.Label()
        Me.lblFontsizeMenus = New System.Windows.Forms.Label()
        Me.updFontsizeOptions = New System.Windows.Forms.NumericUpDown()
        Me.lblFontsizePt1 = New System.Windows.Forms.Label()
        Me.lblFontsizeOptions = New System.Windows.Forms.Label()
        Me.updFontsizeAlgemeen = New System.Windows.Forms.NumericUpDown()
        Me.lblFontsizePt = New System.Windows.Forms.Label()
        Me.lblFontsizeAlgemeen = New System.Windows.Forms.Label()
        Me.lblFontsizeHead = New System.Windows.Forms.Label()
        Me.lblFontsizeLine = New System.Windows.Forms.Label()
        Me.txtDiskruimte = New System.Windows.Forms.NumericUpDown()
        Me.lblDiskruimte2 = New System.Windows.Forms.Label()
        Me.lblDiskruimte1 = New System.Windows.Forms.Label()
        Me.lblVerplichtheidOpties = New System.Windows.Forms.Label()
        Me.chkVerplichtheidValideerBijAfsluiten = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnKleur3 = New System.Windows.Forms.Button()
        Me.chkKleur3 = New System.Windows.Forms.CheckBox()
        Me.lblKleur3 = New System.Windows.Forms.Label()
        Me.btnKleur2 = New System.Windows.Forms.Button()
        Me.chkKleur2 = New System.Windows.Forms.CheckBox()
        Me.lblKleur2 = New System.Windows.Forms.Label()
        Me.btnKleur1 = New System.Windows.Forms.Button()
        Me.chkKleur1 = New System.Windows.Forms.CheckBox()
        Me.lblKleur1 = New System.Windows.Forms.Label()
        Me.lblVerplichtVelden1 = New System.Windows.Forms.Label()
        Me.lblVerplichtheidVeldenHead = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblDiskruimte = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btnStandaardNotitiesDelete = New System.Windows.Forms.Button()
        Me.btnStandaardNotitiesAdd = New System.Windows.Forms.Button()
        Me.lstStandaardNotities = New System.Windows.Forms.ListBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabAlgemeen = New System.Windows.Forms.TabPage()
        Me.chkHandhaafVMmonstersBijKopie = New System.Windows.Forms.CheckBox()
        Me.chkValideerVisueelMonsterBijDubbeleMonstercodes = New System.Windows.Forms.CheckBox()
        Me.chkVerwijderUitArchiefDirectVolledigVerwijderen = New System.Windows.Forms.CheckBox()
        Me.chkVoortgangTonenOpenenProjecten = New System.Windows.Forms.CheckBox()
        Me.chkConfigRuimteKlapAltijdOpen = New System.Windows.Forms.CheckBox()
        Me.chkVerwijsMateriaalmonstersAlsVMBijKopie = New System.Windows.Forms.CheckBox()
        Me.chkMenuOntvangen = New System.Windows.Forms.CheckBox()
        Me.chkMenuVerzenden = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkSoftKeyboardBoth = New System.Windows.Forms.RadioButton()
        Me.chkSoftKeyboardShowNo = New System.Windows.Forms.RadioButton()
        Me.chkSoftKeyboardShowOnly = New System.Windows.Forms.RadioButton()
        Me.chkCloseViaAfronden = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkVerplichtSelecterenHoofdgroepAspekt = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabVerplichtingen = New System.Windows.Forms.TabPage()
        Me.chbDisableCommitmentFotos = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabDiversen = New System.Windows.Forms.TabPage()
        Me.btnKIS2 = New System.Windows.Forms.Button()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2.SuspendLayout()
        Me.frmInspecteurs.SuspendLayout()
        Me.pnlKoppelInspectieronde.SuspendLayout()
        Me.pnlStandaardNotitiesAfspraken.SuspendLayout()
        Me.pnlHist.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpagePostcodeNLAPI.SuspendLayout()
        Me.tabpageAPEX.SuspendLayout()
        Me.tabpageLaboratorium.SuspendLayout()
        Me.tabpageKoppelingEigenProjectdatabase.SuspendLayout()
        Me.pnlKopDatabaseAccess.SuspendLayout()
        Me.pnlKopDatabseODBC.SuspendLayout()
        Me.pnlKopDatabaseSQL.SuspendLayout()
        Me.pnlExpLRSSQLTypeLogin.SuspendLayout()
        Me.pnlKopDatabaseOracle.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        Me.tabpageCommunicatie.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.TabPaden.SuspendLayout()
        Me.tabpageMonsterinvoer.SuspendLayout()
        Me.tabInspecteurs.SuspendLayout()
        Me.tabNAW.SuspendLayout()
        Me.tabAlgemeen1.SuspendLayout()
        CType(Me.updFontsizeGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updFontsizeTreeview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updFontsizeMenus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updFontsizeOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updFontsizeAlgemeen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiskruimte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAlgemeen.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabVerplichtingen.SuspendLayout()
        Me.TabDiversen.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(511, 441)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 36)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(390, 441)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(115, 35)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FocusTimer
        '
        Me.FocusTimer.Interval = 250
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optMonsterinvoerMethodeScherm)
        Me.Panel2.Controls.Add(Me.optMonsterinvoerMethodeGrid)
        Me.Panel2.Location = New System.Drawing.Point(829, 476)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(458, 30)
        Me.Panel2.TabIndex = 55
        Me.Panel2.Visible = False
        '
        'optMonsterinvoerMethodeScherm
        '
        Me.optMonsterinvoerMethodeScherm.AutoSize = True
        Me.optMonsterinvoerMethodeScherm.Location = New System.Drawing.Point(0, 0)
        Me.optMonsterinvoerMethodeScherm.Name = "optMonsterinvoerMethodeScherm"
        Me.optMonsterinvoerMethodeScherm.Size = New System.Drawing.Size(189, 17)
        Me.optMonsterinvoerMethodeScherm.TabIndex = 56
        Me.optMonsterinvoerMethodeScherm.TabStop = True
        Me.optMonsterinvoerMethodeScherm.Text = "Via apart invoerscherm (standaard)"
        Me.optMonsterinvoerMethodeScherm.UseVisualStyleBackColor = True
        '
        'optMonsterinvoerMethodeGrid
        '
        Me.optMonsterinvoerMethodeGrid.AutoSize = True
        Me.optMonsterinvoerMethodeGrid.Location = New System.Drawing.Point(276, 0)
        Me.optMonsterinvoerMethodeGrid.Name = "optMonsterinvoerMethodeGrid"
        Me.optMonsterinvoerMethodeGrid.Size = New System.Drawing.Size(84, 17)
        Me.optMonsterinvoerMethodeGrid.TabIndex = 57
        Me.optMonsterinvoerMethodeGrid.TabStop = True
        Me.optMonsterinvoerMethodeGrid.Text = "Direct in grid"
        Me.optMonsterinvoerMethodeGrid.UseVisualStyleBackColor = True
        '
        'lblMonsterInvoer1
        '
        Me.lblMonsterInvoer1.BackColor = System.Drawing.Color.Transparent
        Me.lblMonsterInvoer1.Location = New System.Drawing.Point(662, 476)
        Me.lblMonsterInvoer1.Name = "lblMonsterInvoer1"
        Me.lblMonsterInvoer1.Size = New System.Drawing.Size(157, 18)
        Me.lblMonsterInvoer1.TabIndex = 54
        Me.lblMonsterInvoer1.Text = "Invoeren monsters:"
        Me.lblMonsterInvoer1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMonsterInvoer1.Visible = False
        '
        'lblMonsterInvoerHead1
        '
        Me.lblMonsterInvoerHead1.AutoSize = True
        Me.lblMonsterInvoerHead1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonsterInvoerHead1.Location = New System.Drawing.Point(661, 449)
        Me.lblMonsterInvoerHead1.Name = "lblMonsterInvoerHead1"
        Me.lblMonsterInvoerHead1.Size = New System.Drawing.Size(155, 18)
        Me.lblMonsterInvoerHead1.TabIndex = 53
        Me.lblMonsterInvoerHead1.Text = "Methode van invoer"
        Me.lblMonsterInvoerHead1.Visible = False
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Black
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(678, 460)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(600, 1)
        Me.Label34.TabIndex = 55
        Me.Label34.Visible = False
        '
        'frmInspecteurs
        '
        Me.frmInspecteurs.BackColor = System.Drawing.SystemColors.ControlDark
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur12)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp10)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteursDefModus)
        Me.frmInspecteurs.Controls.Add(Me.chkInspecteur3)
        Me.frmInspecteurs.Controls.Add(Me.chkInspecteur2)
        Me.frmInspecteurs.Controls.Add(Me.chkInspecteur1)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur11)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp9)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp6)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur9)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp8)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur8)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp7)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur6)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp5)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur5)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp4)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur4)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp3)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur3)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp2)
        Me.frmInspecteurs.Controls.Add(Me.btnInspecteurSubQuit)
        Me.frmInspecteurs.Controls.Add(Me.btnInspecteurSubOK)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur1)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur2)
        Me.frmInspecteurs.Controls.Add(Me.txtInsp1)
        Me.frmInspecteurs.Controls.Add(Me.Label29)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur7)
        Me.frmInspecteurs.Controls.Add(Me.lblInspecteur10)
        Me.frmInspecteurs.Location = New System.Drawing.Point(8, 684)
        Me.frmInspecteurs.Name = "frmInspecteurs"
        Me.frmInspecteurs.Size = New System.Drawing.Size(526, 302)
        Me.frmInspecteurs.TabIndex = 37
        Me.frmInspecteurs.Visible = False
        '
        'lblInspecteur12
        '
        Me.lblInspecteur12.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur12.Location = New System.Drawing.Point(3, 208)
        Me.lblInspecteur12.Name = "lblInspecteur12"
        Me.lblInspecteur12.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur12.TabIndex = 71
        Me.lblInspecteur12.Text = "Wachtwoord:"
        Me.lblInspecteur12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp10
        '
        Me.txtInsp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp10.Location = New System.Drawing.Point(157, 206)
        Me.txtInsp10.Name = "txtInsp10"
        Me.txtInsp10.Size = New System.Drawing.Size(255, 20)
        Me.txtInsp10.TabIndex = 72
        '
        'lblInspecteursDefModus
        '
        Me.lblInspecteursDefModus.AutoSize = True
        Me.lblInspecteursDefModus.Location = New System.Drawing.Point(315, 240)
        Me.lblInspecteursDefModus.Name = "lblInspecteursDefModus"
        Me.lblInspecteursDefModus.Size = New System.Drawing.Size(45, 13)
        Me.lblInspecteursDefModus.TabIndex = 61
        Me.lblInspecteursDefModus.Text = "Label31"
        Me.lblInspecteursDefModus.Visible = False
        '
        'chkInspecteur3
        '
        Me.chkInspecteur3.AutoSize = True
        Me.chkInspecteur3.Location = New System.Drawing.Point(157, 270)
        Me.chkInspecteur3.Name = "chkInspecteur3"
        Me.chkInspecteur3.Size = New System.Drawing.Size(93, 17)
        Me.chkInspecteur3.TabIndex = 60
        Me.chkInspecteur3.Text = "Velsavia SC540"
        Me.chkInspecteur3.UseVisualStyleBackColor = True
        '
        'chkInspecteur2
        '
        Me.chkInspecteur2.AutoSize = True
        Me.chkInspecteur2.Location = New System.Drawing.Point(157, 250)
        Me.chkInspecteur2.Name = "chkInspecteur2"
        Me.chkInspecteur2.Size = New System.Drawing.Size(87, 17)
        Me.chkInspecteur2.TabIndex = 59
        Me.chkInspecteur2.Text = "BST CE Plus"
        Me.chkInspecteur2.UseVisualStyleBackColor = True
        '
        'chkInspecteur1
        '
        Me.chkInspecteur1.AutoSize = True
        Me.chkInspecteur1.Location = New System.Drawing.Point(157, 230)
        Me.chkInspecteur1.Name = "chkInspecteur1"
        Me.chkInspecteur1.Size = New System.Drawing.Size(84, 17)
        Me.chkInspecteur1.TabIndex = 58
        Me.chkInspecteur1.Text = "Pocket LRS"
        Me.chkInspecteur1.UseVisualStyleBackColor = True
        '
        'lblInspecteur11
        '
        Me.lblInspecteur11.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur11.Location = New System.Drawing.Point(3, 229)
        Me.lblInspecteur11.Name = "lblInspecteur11"
        Me.lblInspecteur11.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur11.TabIndex = 57
        Me.lblInspecteur11.Text = "Geauthoriseerd:"
        Me.lblInspecteur11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp9
        '
        Me.txtInsp9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp9.Location = New System.Drawing.Point(303, 183)
        Me.txtInsp9.Name = "txtInsp9"
        Me.txtInsp9.Size = New System.Drawing.Size(109, 20)
        Me.txtInsp9.TabIndex = 56
        '
        'txtInsp6
        '
        Me.txtInsp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp6.Location = New System.Drawing.Point(303, 132)
        Me.txtInsp6.Name = "txtInsp6"
        Me.txtInsp6.Size = New System.Drawing.Size(109, 20)
        Me.txtInsp6.TabIndex = 50
        '
        'lblInspecteur9
        '
        Me.lblInspecteur9.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur9.Location = New System.Drawing.Point(3, 185)
        Me.lblInspecteur9.Name = "lblInspecteur9"
        Me.lblInspecteur9.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur9.TabIndex = 53
        Me.lblInspecteur9.Text = "Telefoon:"
        Me.lblInspecteur9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp8
        '
        Me.txtInsp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp8.Location = New System.Drawing.Point(157, 183)
        Me.txtInsp8.Name = "txtInsp8"
        Me.txtInsp8.Size = New System.Drawing.Size(109, 20)
        Me.txtInsp8.TabIndex = 54
        '
        'lblInspecteur8
        '
        Me.lblInspecteur8.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur8.Location = New System.Drawing.Point(3, 159)
        Me.lblInspecteur8.Name = "lblInspecteur8"
        Me.lblInspecteur8.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur8.TabIndex = 51
        Me.lblInspecteur8.Text = "E-mail adres:"
        Me.lblInspecteur8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp7
        '
        Me.txtInsp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp7.Location = New System.Drawing.Point(157, 157)
        Me.txtInsp7.Name = "txtInsp7"
        Me.txtInsp7.Size = New System.Drawing.Size(255, 20)
        Me.txtInsp7.TabIndex = 52
        '
        'lblInspecteur6
        '
        Me.lblInspecteur6.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur6.Location = New System.Drawing.Point(3, 134)
        Me.lblInspecteur6.Name = "lblInspecteur6"
        Me.lblInspecteur6.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur6.TabIndex = 47
        Me.lblInspecteur6.Text = "Postcode:"
        Me.lblInspecteur6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp5
        '
        Me.txtInsp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp5.Location = New System.Drawing.Point(157, 132)
        Me.txtInsp5.Name = "txtInsp5"
        Me.txtInsp5.Size = New System.Drawing.Size(109, 20)
        Me.txtInsp5.TabIndex = 48
        '
        'lblInspecteur5
        '
        Me.lblInspecteur5.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur5.Location = New System.Drawing.Point(3, 108)
        Me.lblInspecteur5.Name = "lblInspecteur5"
        Me.lblInspecteur5.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur5.TabIndex = 45
        Me.lblInspecteur5.Text = "Adres:"
        Me.lblInspecteur5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp4
        '
        Me.txtInsp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp4.Location = New System.Drawing.Point(157, 106)
        Me.txtInsp4.Name = "txtInsp4"
        Me.txtInsp4.Size = New System.Drawing.Size(255, 20)
        Me.txtInsp4.TabIndex = 46
        '
        'lblInspecteur4
        '
        Me.lblInspecteur4.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur4.Location = New System.Drawing.Point(3, 82)
        Me.lblInspecteur4.Name = "lblInspecteur4"
        Me.lblInspecteur4.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur4.TabIndex = 43
        Me.lblInspecteur4.Text = "Omschrijving:"
        Me.lblInspecteur4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp3
        '
        Me.txtInsp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp3.Location = New System.Drawing.Point(157, 80)
        Me.txtInsp3.Name = "txtInsp3"
        Me.txtInsp3.Size = New System.Drawing.Size(255, 20)
        Me.txtInsp3.TabIndex = 44
        '
        'lblInspecteur3
        '
        Me.lblInspecteur3.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur3.Location = New System.Drawing.Point(3, 56)
        Me.lblInspecteur3.Name = "lblInspecteur3"
        Me.lblInspecteur3.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur3.TabIndex = 41
        Me.lblInspecteur3.Text = "Nick name:"
        Me.lblInspecteur3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp2
        '
        Me.txtInsp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp2.Location = New System.Drawing.Point(157, 54)
        Me.txtInsp2.Name = "txtInsp2"
        Me.txtInsp2.Size = New System.Drawing.Size(255, 20)
        Me.txtInsp2.TabIndex = 42
        '
        'btnInspecteurSubQuit
        '
        Me.btnInspecteurSubQuit.Location = New System.Drawing.Point(424, 62)
        Me.btnInspecteurSubQuit.Name = "btnInspecteurSubQuit"
        Me.btnInspecteurSubQuit.Size = New System.Drawing.Size(82, 25)
        Me.btnInspecteurSubQuit.TabIndex = 70
        Me.btnInspecteurSubQuit.Text = "Annuleren"
        Me.btnInspecteurSubQuit.UseVisualStyleBackColor = True
        '
        'btnInspecteurSubOK
        '
        Me.btnInspecteurSubOK.Location = New System.Drawing.Point(424, 29)
        Me.btnInspecteurSubOK.Name = "btnInspecteurSubOK"
        Me.btnInspecteurSubOK.Size = New System.Drawing.Size(82, 25)
        Me.btnInspecteurSubOK.TabIndex = 69
        Me.btnInspecteurSubOK.Text = "Doorvoeren"
        Me.btnInspecteurSubOK.UseVisualStyleBackColor = True
        '
        'lblInspecteur1
        '
        Me.lblInspecteur1.AutoSize = True
        Me.lblInspecteur1.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInspecteur1.Location = New System.Drawing.Point(3, 7)
        Me.lblInspecteur1.Name = "lblInspecteur1"
        Me.lblInspecteur1.Size = New System.Drawing.Size(285, 13)
        Me.lblInspecteur1.TabIndex = 38
        Me.lblInspecteur1.Text = "Definitie Inspecteur/Veldwerker/Inventariseerder"
        '
        'lblInspecteur2
        '
        Me.lblInspecteur2.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur2.Location = New System.Drawing.Point(3, 30)
        Me.lblInspecteur2.Name = "lblInspecteur2"
        Me.lblInspecteur2.Size = New System.Drawing.Size(148, 18)
        Me.lblInspecteur2.TabIndex = 39
        Me.lblInspecteur2.Text = "Naam inspecteur:"
        Me.lblInspecteur2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInsp1
        '
        Me.txtInsp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsp1.Location = New System.Drawing.Point(157, 28)
        Me.txtInsp1.Name = "txtInsp1"
        Me.txtInsp1.Size = New System.Drawing.Size(255, 20)
        Me.txtInsp1.TabIndex = 40
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Black
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(10, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(505, 1)
        Me.Label29.TabIndex = 61
        '
        'lblInspecteur7
        '
        Me.lblInspecteur7.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur7.Location = New System.Drawing.Point(219, 134)
        Me.lblInspecteur7.Name = "lblInspecteur7"
        Me.lblInspecteur7.Size = New System.Drawing.Size(86, 18)
        Me.lblInspecteur7.TabIndex = 49
        Me.lblInspecteur7.Text = "Plaats:"
        Me.lblInspecteur7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInspecteur10
        '
        Me.lblInspecteur10.BackColor = System.Drawing.Color.Transparent
        Me.lblInspecteur10.Location = New System.Drawing.Point(265, 185)
        Me.lblInspecteur10.Name = "lblInspecteur10"
        Me.lblInspecteur10.Size = New System.Drawing.Size(39, 18)
        Me.lblInspecteur10.TabIndex = 55
        Me.lblInspecteur10.Text = "Fax:"
        Me.lblInspecteur10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlKoppelInspectieronde
        '
        Me.pnlKoppelInspectieronde.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlKoppelInspectieronde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlKoppelInspectieronde.Controls.Add(Me.btnKoppelCodeDel)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.btnKoppelCodeChange)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.btnKoppelCodeAdd)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.lblKoppelInspectiesDefNaam)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.cmbKoppelInspInspecties)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.lstKoppelInspCoderingen)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.lblKoppelInspectiesDefModus)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.Label56)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.cmdKoppelInspQuit)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.cmdKoppelInspOK)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.Label57)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.Label58)
        Me.pnlKoppelInspectieronde.Controls.Add(Me.Label59)
        Me.pnlKoppelInspectieronde.Location = New System.Drawing.Point(663, 513)
        Me.pnlKoppelInspectieronde.Name = "pnlKoppelInspectieronde"
        Me.pnlKoppelInspectieronde.Size = New System.Drawing.Size(526, 200)
        Me.pnlKoppelInspectieronde.TabIndex = 84
        Me.pnlKoppelInspectieronde.Visible = False
        '
        'btnKoppelCodeDel
        '
        Me.btnKoppelCodeDel.Location = New System.Drawing.Point(401, 141)
        Me.btnKoppelCodeDel.Name = "btnKoppelCodeDel"
        Me.btnKoppelCodeDel.Size = New System.Drawing.Size(17, 21)
        Me.btnKoppelCodeDel.TabIndex = 92
        Me.btnKoppelCodeDel.Text = "-"
        Me.btnKoppelCodeDel.UseVisualStyleBackColor = True
        '
        'btnKoppelCodeChange
        '
        Me.btnKoppelCodeChange.Location = New System.Drawing.Point(401, 119)
        Me.btnKoppelCodeChange.Name = "btnKoppelCodeChange"
        Me.btnKoppelCodeChange.Size = New System.Drawing.Size(17, 21)
        Me.btnKoppelCodeChange.TabIndex = 91
        Me.btnKoppelCodeChange.Text = "E"
        Me.btnKoppelCodeChange.UseVisualStyleBackColor = True
        '
        'btnKoppelCodeAdd
        '
        Me.btnKoppelCodeAdd.Location = New System.Drawing.Point(401, 96)
        Me.btnKoppelCodeAdd.Name = "btnKoppelCodeAdd"
        Me.btnKoppelCodeAdd.Size = New System.Drawing.Size(17, 21)
        Me.btnKoppelCodeAdd.TabIndex = 90
        Me.btnKoppelCodeAdd.Text = "+"
        Me.btnKoppelCodeAdd.UseVisualStyleBackColor = True
        '
        'lblKoppelInspectiesDefNaam
        '
        Me.lblKoppelInspectiesDefNaam.AutoSize = True
        Me.lblKoppelInspectiesDefNaam.Location = New System.Drawing.Point(461, 109)
        Me.lblKoppelInspectiesDefNaam.Name = "lblKoppelInspectiesDefNaam"
        Me.lblKoppelInspectiesDefNaam.Size = New System.Drawing.Size(45, 13)
        Me.lblKoppelInspectiesDefNaam.TabIndex = 96
        Me.lblKoppelInspectiesDefNaam.Text = "Label31"
        Me.lblKoppelInspectiesDefNaam.Visible = False
        '
        'cmbKoppelInspInspecties
        '
        Me.cmbKoppelInspInspecties.FormattingEnabled = True
        Me.cmbKoppelInspInspecties.Location = New System.Drawing.Point(16, 50)
        Me.cmbKoppelInspInspecties.Name = "cmbKoppelInspInspecties"
        Me.cmbKoppelInspInspecties.Size = New System.Drawing.Size(379, 21)
        Me.cmbKoppelInspInspecties.TabIndex = 87
        '
        'lstKoppelInspCoderingen
        '
        Me.lstKoppelInspCoderingen.FormattingEnabled = True
        Me.lstKoppelInspCoderingen.Location = New System.Drawing.Point(13, 95)
        Me.lstKoppelInspCoderingen.Name = "lstKoppelInspCoderingen"
        Me.lstKoppelInspCoderingen.Size = New System.Drawing.Size(382, 69)
        Me.lstKoppelInspCoderingen.TabIndex = 89
        '
        'lblKoppelInspectiesDefModus
        '
        Me.lblKoppelInspectiesDefModus.AutoSize = True
        Me.lblKoppelInspectiesDefModus.Location = New System.Drawing.Point(461, 95)
        Me.lblKoppelInspectiesDefModus.Name = "lblKoppelInspectiesDefModus"
        Me.lblKoppelInspectiesDefModus.Size = New System.Drawing.Size(45, 13)
        Me.lblKoppelInspectiesDefModus.TabIndex = 95
        Me.lblKoppelInspectiesDefModus.Text = "Label31"
        Me.lblKoppelInspectiesDefModus.Visible = False
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(13, 74)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(138, 18)
        Me.Label56.TabIndex = 88
        Me.Label56.Text = "Toegewezen coderingen:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdKoppelInspQuit
        '
        Me.cmdKoppelInspQuit.Location = New System.Drawing.Point(424, 62)
        Me.cmdKoppelInspQuit.Name = "cmdKoppelInspQuit"
        Me.cmdKoppelInspQuit.Size = New System.Drawing.Size(82, 25)
        Me.cmdKoppelInspQuit.TabIndex = 94
        Me.cmdKoppelInspQuit.Text = "Annuleren"
        Me.cmdKoppelInspQuit.UseVisualStyleBackColor = True
        '
        'cmdKoppelInspOK
        '
        Me.cmdKoppelInspOK.Location = New System.Drawing.Point(424, 29)
        Me.cmdKoppelInspOK.Name = "cmdKoppelInspOK"
        Me.cmdKoppelInspOK.Size = New System.Drawing.Size(82, 25)
        Me.cmdKoppelInspOK.TabIndex = 93
        Me.cmdKoppelInspOK.Text = "Doorvoeren"
        Me.cmdKoppelInspOK.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(3, 7)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(401, 13)
        Me.Label57.TabIndex = 85
        Me.Label57.Text = "Koppel planningsitem aan inspectieronde via de volgende coderingen"
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(16, 30)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(135, 18)
        Me.Label58.TabIndex = 86
        Me.Label58.Text = "Naam inspectieronde:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Black
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(10, 15)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(505, 1)
        Me.Label59.TabIndex = 61
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(11, 59)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(148, 18)
        Me.Label51.TabIndex = 75
        Me.Label51.Text = "Document:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtStandNotDocument
        '
        Me.txtStandNotDocument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStandNotDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandNotDocument.Location = New System.Drawing.Point(162, 57)
        Me.txtStandNotDocument.Name = "txtStandNotDocument"
        Me.txtStandNotDocument.Size = New System.Drawing.Size(364, 24)
        Me.txtStandNotDocument.TabIndex = 76
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(11, 33)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(148, 18)
        Me.Label52.TabIndex = 73
        Me.Label52.Text = "Titel:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtStandNotTitel
        '
        Me.txtStandNotTitel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStandNotTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandNotTitel.Location = New System.Drawing.Point(162, 31)
        Me.txtStandNotTitel.Name = "txtStandNotTitel"
        Me.txtStandNotTitel.Size = New System.Drawing.Size(364, 24)
        Me.txtStandNotTitel.TabIndex = 74
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(11, 85)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(148, 18)
        Me.Label49.TabIndex = 78
        Me.Label49.Text = "Opmerkingen:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtStandNotOpmerkingen
        '
        Me.txtStandNotOpmerkingen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStandNotOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandNotOpmerkingen.Location = New System.Drawing.Point(162, 83)
        Me.txtStandNotOpmerkingen.Name = "txtStandNotOpmerkingen"
        Me.txtStandNotOpmerkingen.Size = New System.Drawing.Size(364, 24)
        Me.txtStandNotOpmerkingen.TabIndex = 79
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(8, 13)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(141, 18)
        Me.Label50.TabIndex = 72
        Me.Label50.Text = "Opmaak codering"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Black
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(74, 21)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(490, 1)
        Me.Label53.TabIndex = 96
        '
        'btnStandaardNotitiesQuit
        '
        Me.btnStandaardNotitiesQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardNotitiesQuit.Location = New System.Drawing.Point(413, 114)
        Me.btnStandaardNotitiesQuit.Name = "btnStandaardNotitiesQuit"
        Me.btnStandaardNotitiesQuit.Size = New System.Drawing.Size(111, 35)
        Me.btnStandaardNotitiesQuit.TabIndex = 82
        Me.btnStandaardNotitiesQuit.Text = "Annuleren"
        Me.btnStandaardNotitiesQuit.UseVisualStyleBackColor = True
        '
        'btnStandaardNotitiesDoorvoeren
        '
        Me.btnStandaardNotitiesDoorvoeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardNotitiesDoorvoeren.Location = New System.Drawing.Point(287, 115)
        Me.btnStandaardNotitiesDoorvoeren.Name = "btnStandaardNotitiesDoorvoeren"
        Me.btnStandaardNotitiesDoorvoeren.Size = New System.Drawing.Size(111, 35)
        Me.btnStandaardNotitiesDoorvoeren.TabIndex = 81
        Me.btnStandaardNotitiesDoorvoeren.Text = "Doorvoeren"
        Me.btnStandaardNotitiesDoorvoeren.UseVisualStyleBackColor = True
        '
        'pnlStandaardNotitiesAfspraken
        '
        Me.pnlStandaardNotitiesAfspraken.BackColor = System.Drawing.Color.Silver
        Me.pnlStandaardNotitiesAfspraken.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.btnSelectStandaardNotitieDocument)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.btnStandaardNotitiesDoorvoeren)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.btnStandaardNotitiesQuit)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.txtStandNotTitel)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label52)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label50)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.txtStandNotDocument)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label53)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label51)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label49)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.txtStandNotOpmerkingen)
        Me.pnlStandaardNotitiesAfspraken.Location = New System.Drawing.Point(12, 518)
        Me.pnlStandaardNotitiesAfspraken.Name = "pnlStandaardNotitiesAfspraken"
        Me.pnlStandaardNotitiesAfspraken.Size = New System.Drawing.Size(571, 160)
        Me.pnlStandaardNotitiesAfspraken.TabIndex = 71
        Me.pnlStandaardNotitiesAfspraken.Visible = False
        '
        'btnSelectStandaardNotitieDocument
        '
        Me.btnSelectStandaardNotitieDocument.Location = New System.Drawing.Point(529, 54)
        Me.btnSelectStandaardNotitieDocument.Name = "btnSelectStandaardNotitieDocument"
        Me.btnSelectStandaardNotitieDocument.Size = New System.Drawing.Size(30, 30)
        Me.btnSelectStandaardNotitieDocument.TabIndex = 97
        Me.btnSelectStandaardNotitieDocument.Text = ".."
        Me.btnSelectStandaardNotitieDocument.UseVisualStyleBackColor = True
        '
        'pnlHist
        '
        Me.pnlHist.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlHist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class

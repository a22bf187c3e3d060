Partial Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Hoofdmenu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BestandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileDefinitiefVerwijderenVerwijderdeProjecten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileOverzichtControleren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectToonDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectOpenen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectNieuw = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectNieuwUitEigenDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectNieuwUitEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectKopieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectVerwijderen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectmapVerplaatsen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectOpenProjectfolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectOphalenAPEX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectImporterenAPEX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectScheidingComm = New System.Windows.Forms.ToolStripSeparator()
        Me.mnProjectCommuniceren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectCommunicerenAlleenOntvangen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectKlaarzettenVoorVerzending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzetten35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnProjectArchiveren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProjectDeArchiveren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMelding = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMeldingsformulierAanmaken = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMeldingsformulierenPerEmailVerzonden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLabopdrachten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLabopdrachtenOverzichtNietVerzonden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEmailSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEmailSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguratieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnConfigConfiguratie = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicentieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformatieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLAVSConfiguratie = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepConfiguratieKlaarzettenVoorVerzending = New System.Windows.Forms.ToolStripSeparator()
        Me.mnConfiguratieKlaarzettenVoorVerzending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfigAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnKlaarzettenConfig1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenConfig35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProgrammaKlaarzettenVoorVerzending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgramAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnKlaarzettenProgram1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKlaarzettenProgram35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RapportageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaldaToExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tstrpMnProjectOpenen = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnProjectToevoegen = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnProjectKopieren = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnProjectVerwijderen = New System.Windows.Forms.ToolStripButton()
        Me.tstrpLabopdrachtenOverzichtNietVerzonden = New System.Windows.Forms.ToolStripButton()
        Me.tstrpEmailNotSent = New System.Windows.Forms.ToolStripButton()
        Me.tstrpProjectArchiveren = New System.Windows.Forms.ToolStripButton()
        Me.tstrpMnMeldingsformulier = New System.Windows.Forms.ToolStripButton()
        Me.tstrpSearchrecord = New System.Windows.Forms.ToolStripButton()
        Me.tstrpSepSendReceive = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpProjectCommuniceren = New System.Windows.Forms.ToolStripButton()
        Me.tstrpProjectCommunicerenAlleenOntvangen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstrpMnConfiguration = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ProjectenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnApex2ASBForTest = New System.Windows.Forms.Button()
        Me.btnApex2APRForTest = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ctxMenuEmpty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tabSelectieProjecten = New System.Windows.Forms.TabControl()
        Me.tabpageProjectenActief = New System.Windows.Forms.TabPage()
        Me.btnNieuw = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkDoNotReactWhenSearch = New System.Windows.Forms.CheckBox()
        Me.chkTimerRefreshWait = New System.Windows.Forms.CheckBox()
        Me.lblTestSize = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.treeFake = New System.Windows.Forms.TreeView()
        Me.grdvProjects = New System.Windows.Forms.DataGridView()
        Me.btnOpenen = New System.Windows.Forms.Button()
        Me.tabpageProjectenArchief = New System.Windows.Forms.TabPage()
        Me.grdvInventarisatiesArchief = New System.Windows.Forms.DataGridView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ProjectenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSelectieProjecten.SuspendLayout()
        Me.tabpageProjectenActief.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpageProjectenArchief.SuspendLayout()
        CType(Me.grdvInventarisatiesArchief, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BestandToolStripMenuItem, Me.mnProject, Me.mnMelding, Me.mnLabopdrachten, Me.mnEMail, Me.ConfiguratieToolStripMenuItem, Me.RapportageToolStripMenuItem, Me.ExportToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem5})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 33)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'BestandToolStripMenuItem
        '
        Me.BestandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFileDefinitiefVerwijderenVerwijderdeProjecten, Me.mnFileSeparator1, Me.mnFileClose, Me.mnFileOverzichtControleren})
        Me.BestandToolStripMenuItem.Name = "BestandToolStripMenuItem"
        Me.BestandToolStripMenuItem.Size = New System.Drawing.Size(87, 29)
        Me.BestandToolStripMenuItem.Text = "Bestand"
        '
        'mnFileDefinitiefVerwijderenVerwijderdeProjecten
        '
        Me.mnFileDefinitiefVerwijderenVerwijderdeProjecten.Name = "mnFileDefinitiefVerwijderenVerwijderdeProjecten"
        Me.mnFileDefinitiefVerwijderenVerwijderdeProjecten.Size = New System.Drawing.Size(330, 30)
        Me.mnFileDefinitiefVerwijderenVerwijderdeProjecten.Text = "Gegevens definitief verwijderen"
        '
        'mnFileSeparator1
        '
        Me.mnFileSeparator1.Name = "mnFileSeparator1"
        Me.mnFileSeparator1.Size = New System.Drawing.Size(327, 6)
        '
        'mnFileClose
        '
        Me.mnFileClose.Name = "mnFileClose"
        Me.mnFileClose.Size = New System.Drawing.Size(330, 30)
        Me.mnFileClose.Text = "Sluiten"
        '
        'mnFileOverzichtControleren
        '
        Me.mnFileOverzichtControleren.Name = "mnFileOverzichtControleren"
        Me.mnFileOverzichtControleren.Size = New System.Drawing.Size(330, 30)
        Me.mnFileOverzichtControleren.Text = "Overzicht controleren"
        '
        'mnProject
        '
        Me.mnProject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnProjectToonDetails, Me.mnProjectOpenen, Me.mnProjectNieuw, Me.mnProjectNieuwUitEigenDatabase, Me.mnProjectNieuwUitEmail, Me.mnProjectKopieren, Me.mnProjectVerwijderen, Me.mnProjectmapVerplaatsen, Me.mnProjectOpenProjectfolder, Me.mnProjectOphalenAPEX, Me.mnProjectImporterenAPEX, Me.mnProjectScheidingComm, Me.mnProjectCommuniceren, Me.mnProjectCommunicerenAlleenOntvangen, Me.mnProjectKlaarzettenVoorVerzending, Me.ToolStripMenuItem1, Me.mnProjectArchiveren, Me.mnProjectDeArchiveren})
        Me.mnProject.Name = "mnProject"
        Me.mnProject.Size = New System.Drawing.Size(78, 29)
        Me.mnProject.Text = "Project"
        '
        'mnProjectToonDetails
        '
        Me.mnProjectToonDetails.Name = "mnProjectToonDetails"
        Me.mnProjectToonDetails.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectToonDetails.Text = "Toon details"
        '
        'mnProjectOpenen
        '
        Me.mnProjectOpenen.Name = "mnProjectOpenen"
        Me.mnProjectOpenen.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectOpenen.Text = "Openen"
        '
        'mnProjectNieuw
        '
        Me.mnProjectNieuw.Name = "mnProjectNieuw"
        Me.mnProjectNieuw.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectNieuw.Text = "Nieuw"
        '
        'mnProjectNieuwUitEigenDatabase
        '
        Me.mnProjectNieuwUitEigenDatabase.Name = "mnProjectNieuwUitEigenDatabase"
        Me.mnProjectNieuwUitEigenDatabase.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectNieuwUitEigenDatabase.Text = "Nieuw aanmaken uit eigen projectdatabase"
        '
        'mnProjectNieuwUitEmail
        '
        Me.mnProjectNieuwUitEmail.Name = "mnProjectNieuwUitEmail"
        Me.mnProjectNieuwUitEmail.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectNieuwUitEmail.Text = "Nieuw aanmaken uit E-mail"
        '
        'mnProjectKopieren
        '
        Me.mnProjectKopieren.Name = "mnProjectKopieren"
        Me.mnProjectKopieren.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectKopieren.Text = "Kopieren"
        '
        'mnProjectVerwijderen
        '
        Me.mnProjectVerwijderen.Name = "mnProjectVerwijderen"
        Me.mnProjectVerwijderen.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectVerwijderen.Text = "Verwijderen"
        '
        'mnProjectmapVerplaatsen
        '
        Me.mnProjectmapVerplaatsen.Name = "mnProjectmapVerplaatsen"
        Me.mnProjectmapVerplaatsen.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectmapVerplaatsen.Text = "Projectmap verplaatsen"
        '
        'mnProjectOpenProjectfolder
        '
        Me.mnProjectOpenProjectfolder.Name = "mnProjectOpenProjectfolder"
        Me.mnProjectOpenProjectfolder.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectOpenProjectfolder.Text = "Open projectfolder"
        '
        'mnProjectOphalenAPEX
        '
        Me.mnProjectOphalenAPEX.Name = "mnProjectOphalenAPEX"
        Me.mnProjectOphalenAPEX.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectOphalenAPEX.Text = "Ophalen inventarisaties van APEX"
        Me.mnProjectOphalenAPEX.Visible = False
        '
        'mnProjectImporterenAPEX
        '
        Me.mnProjectImporterenAPEX.Name = "mnProjectImporterenAPEX"
        Me.mnProjectImporterenAPEX.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectImporterenAPEX.Text = "Importeren inventarisaties van APEX"
        '
        'mnProjectScheidingComm
        '
        Me.mnProjectScheidingComm.Name = "mnProjectScheidingComm"
        Me.mnProjectScheidingComm.Size = New System.Drawing.Size(421, 6)
        '
        'mnProjectCommuniceren
        '
        Me.mnProjectCommuniceren.Name = "mnProjectCommuniceren"
        Me.mnProjectCommuniceren.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectCommuniceren.Text = "Verzenden"
        '
        'mnProjectCommunicerenAlleenOntvangen
        '
        Me.mnProjectCommunicerenAlleenOntvangen.Name = "mnProjectCommunicerenAlleenOntvangen"
        Me.mnProjectCommunicerenAlleenOntvangen.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectCommunicerenAlleenOntvangen.Text = "Ontvangen"
        '
        'mnProjectKlaarzettenVoorVerzending
        '
        Me.mnProjectKlaarzettenVoorVerzending.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKlaarzetten1, Me.mnKlaarzetten2, Me.mnKlaarzetten3, Me.mnKlaarzetten4, Me.mnKlaarzetten5, Me.mnKlaarzetten6, Me.mnKlaarzetten7, Me.mnKlaarzetten8, Me.mnKlaarzetten9, Me.mnKlaarzetten10, Me.mnKlaarzetten11, Me.mnKlaarzetten12, Me.mnKlaarzetten13, Me.mnKlaarzetten14, Me.mnKlaarzetten15, Me.mnKlaarzetten16, Me.mnKlaarzetten17, Me.mnKlaarzetten18, Me.mnKlaarzetten19, Me.mnKlaarzetten20, Me.mnKlaarzetten21, Me.mnKlaarzetten22, Me.mnKlaarzetten23, Me.mnKlaarzetten24, Me.mnKlaarzetten25, Me.mnKlaarzetten26, Me.mnKlaarzetten27, Me.mnKlaarzetten28, Me.mnKlaarzetten29, Me.mnKlaarzetten30, Me.mnKlaarzetten31, Me.mnKlaarzetten32, Me.mnKlaarzetten33, Me.mnKlaarzetten34, Me.mnKlaarzetten35})
        Me.mnProjectKlaarzettenVoorVerzending.Name = "mnProjectKlaarzettenVoorVerzending"
        Me.mnProjectKlaarzettenVoorVerzending.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectKlaarzettenVoorVerzending.Text = "Klaarzetten voor verzending aan:"
        '
        'mnKlaarzetten1
        '
        Me.mnKlaarzetten1.Name = "mnKlaarzetten1"
        Me.mnKlaarzetten1.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten1.Text = "Inspecteur 1"
        Me.mnKlaarzetten1.Visible = False
        '
        'mnKlaarzetten2
        '
        Me.mnKlaarzetten2.Name = "mnKlaarzetten2"
        Me.mnKlaarzetten2.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten2.Text = "Inspecteur 1"
        Me.mnKlaarzetten2.Visible = False
        '
        'mnKlaarzetten3
        '
        Me.mnKlaarzetten3.Name = "mnKlaarzetten3"
        Me.mnKlaarzetten3.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten3.Text = "Inspecteur 1"
        Me.mnKlaarzetten3.Visible = False
        '
        'mnKlaarzetten4
        '
        Me.mnKlaarzetten4.Name = "mnKlaarzetten4"
        Me.mnKlaarzetten4.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten4.Text = "Inspecteur 1"
        Me.mnKlaarzetten4.Visible = False
        '
        'mnKlaarzetten5
        '
        Me.mnKlaarzetten5.Name = "mnKlaarzetten5"
        Me.mnKlaarzetten5.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten5.Text = "Inspecteur 1"
        Me.mnKlaarzetten5.Visible = False
        '
        'mnKlaarzetten6
        '
        Me.mnKlaarzetten6.Name = "mnKlaarzetten6"
        Me.mnKlaarzetten6.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten6.Text = "Inspecteur 1"
        Me.mnKlaarzetten6.Visible = False
        '
        'mnKlaarzetten7
        '
        Me.mnKlaarzetten7.Name = "mnKlaarzetten7"
        Me.mnKlaarzetten7.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten7.Text = "Inspecteur 1"
        Me.mnKlaarzetten7.Visible = False
        '
        'mnKlaarzetten8
        '
        Me.mnKlaarzetten8.Name = "mnKlaarzetten8"
        Me.mnKlaarzetten8.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten8.Text = "Inspecteur 1"
        Me.mnKlaarzetten8.Visible = False
        '
        'mnKlaarzetten9
        '
        Me.mnKlaarzetten9.Name = "mnKlaarzetten9"
        Me.mnKlaarzetten9.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten9.Text = "Inspecteur 1"
        Me.mnKlaarzetten9.Visible = False
        '
        'mnKlaarzetten10
        '
        Me.mnKlaarzetten10.Name = "mnKlaarzetten10"
        Me.mnKlaarzetten10.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten10.Text = "Inspecteur 1"
        Me.mnKlaarzetten10.Visible = False
        '
        'mnKlaarzetten11
        '
        Me.mnKlaarzetten11.Name = "mnKlaarzetten11"
        Me.mnKlaarzetten11.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten11.Text = "Inspecteur 1"
        Me.mnKlaarzetten11.Visible = False
        '
        'mnKlaarzetten12
        '
        Me.mnKlaarzetten12.Name = "mnKlaarzetten12"
        Me.mnKlaarzetten12.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten12.Text = "Inspecteur 1"
        Me.mnKlaarzetten12.Visible = False
        '
        'mnKlaarzetten13
        '
        Me.mnKlaarzetten13.Name = "mnKlaarzetten13"
        Me.mnKlaarzetten13.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten13.Text = "Inspecteur 1"
        Me.mnKlaarzetten13.Visible = False
        '
        'mnKlaarzetten14
        '
        Me.mnKlaarzetten14.Name = "mnKlaarzetten14"
        Me.mnKlaarzetten14.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten14.Text = "Inspecteur 1"
        Me.mnKlaarzetten14.Visible = False
        '
        'mnKlaarzetten15
        '
        Me.mnKlaarzetten15.Name = "mnKlaarzetten15"
        Me.mnKlaarzetten15.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten15.Text = "Inspecteur 1"
        Me.mnKlaarzetten15.Visible = False
        '
        'mnKlaarzetten16
        '
        Me.mnKlaarzetten16.Name = "mnKlaarzetten16"
        Me.mnKlaarzetten16.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten16.Text = "Inspecteur 1"
        Me.mnKlaarzetten16.Visible = False
        '
        'mnKlaarzetten17
        '
        Me.mnKlaarzetten17.Name = "mnKlaarzetten17"
        Me.mnKlaarzetten17.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten17.Text = "Inspecteur 1"
        Me.mnKlaarzetten17.Visible = False
        '
        'mnKlaarzetten18
        '
        Me.mnKlaarzetten18.Name = "mnKlaarzetten18"
        Me.mnKlaarzetten18.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten18.Text = "Inspecteur 1"
        Me.mnKlaarzetten18.Visible = False
        '
        'mnKlaarzetten19
        '
        Me.mnKlaarzetten19.Name = "mnKlaarzetten19"
        Me.mnKlaarzetten19.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten19.Text = "Inspecteur 1"
        Me.mnKlaarzetten19.Visible = False
        '
        'mnKlaarzetten20
        '
        Me.mnKlaarzetten20.Name = "mnKlaarzetten20"
        Me.mnKlaarzetten20.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten20.Text = "Inspecteur 1"
        Me.mnKlaarzetten20.Visible = False
        '
        'mnKlaarzetten21
        '
        Me.mnKlaarzetten21.Name = "mnKlaarzetten21"
        Me.mnKlaarzetten21.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten21.Text = "Inspecteur 1"
        Me.mnKlaarzetten21.Visible = False
        '
        'mnKlaarzetten22
        '
        Me.mnKlaarzetten22.Name = "mnKlaarzetten22"
        Me.mnKlaarzetten22.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten22.Text = "Inspecteur 1"
        Me.mnKlaarzetten22.Visible = False
        '
        'mnKlaarzetten23
        '
        Me.mnKlaarzetten23.Name = "mnKlaarzetten23"
        Me.mnKlaarzetten23.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten23.Text = "Inspecteur 1"
        Me.mnKlaarzetten23.Visible = False
        '
        'mnKlaarzetten24
        '
        Me.mnKlaarzetten24.Name = "mnKlaarzetten24"
        Me.mnKlaarzetten24.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten24.Text = "Inspecteur 1"
        Me.mnKlaarzetten24.Visible = False
        '
        'mnKlaarzetten25
        '
        Me.mnKlaarzetten25.Name = "mnKlaarzetten25"
        Me.mnKlaarzetten25.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten25.Text = "Inspecteur 1"
        Me.mnKlaarzetten25.Visible = False
        '
        'mnKlaarzetten26
        '
        Me.mnKlaarzetten26.Name = "mnKlaarzetten26"
        Me.mnKlaarzetten26.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten26.Text = "Inspecteur 1"
        Me.mnKlaarzetten26.Visible = False
        '
        'mnKlaarzetten27
        '
        Me.mnKlaarzetten27.Name = "mnKlaarzetten27"
        Me.mnKlaarzetten27.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten27.Text = "Inspecteur 1"
        Me.mnKlaarzetten27.Visible = False
        '
        'mnKlaarzetten28
        '
        Me.mnKlaarzetten28.Name = "mnKlaarzetten28"
        Me.mnKlaarzetten28.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten28.Text = "Inspecteur 1"
        Me.mnKlaarzetten28.Visible = False
        '
        'mnKlaarzetten29
        '
        Me.mnKlaarzetten29.Name = "mnKlaarzetten29"
        Me.mnKlaarzetten29.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten29.Text = "Inspecteur 1"
        Me.mnKlaarzetten29.Visible = False
        '
        'mnKlaarzetten30
        '
        Me.mnKlaarzetten30.Name = "mnKlaarzetten30"
        Me.mnKlaarzetten30.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten30.Text = "Inspecteur 1"
        Me.mnKlaarzetten30.Visible = False
        '
        'mnKlaarzetten31
        '
        Me.mnKlaarzetten31.Name = "mnKlaarzetten31"
        Me.mnKlaarzetten31.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten31.Text = "Inspecteur 1"
        Me.mnKlaarzetten31.Visible = False
        '
        'mnKlaarzetten32
        '
        Me.mnKlaarzetten32.Name = "mnKlaarzetten32"
        Me.mnKlaarzetten32.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten32.Text = "Inspecteur 1"
        Me.mnKlaarzetten32.Visible = False
        '
        'mnKlaarzetten33
        '
        Me.mnKlaarzetten33.Name = "mnKlaarzetten33"
        Me.mnKlaarzetten33.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten33.Text = "Inspecteur 1"
        Me.mnKlaarzetten33.Visible = False
        '
        'mnKlaarzetten34
        '
        Me.mnKlaarzetten34.Name = "mnKlaarzetten34"
        Me.mnKlaarzetten34.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten34.Text = "Inspecteur 1"
        Me.mnKlaarzetten34.Visible = False
        '
        'mnKlaarzetten35
        '
        Me.mnKlaarzetten35.Name = "mnKlaarzetten35"
        Me.mnKlaarzetten35.Size = New System.Drawing.Size(181, 30)
        Me.mnKlaarzetten35.Text = "Inspecteur 1"
        Me.mnKlaarzetten35.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(421, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'mnProjectArchiveren
        '
        Me.mnProjectArchiveren.Name = "mnProjectArchiveren"
        Me.mnProjectArchiveren.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectArchiveren.Text = "Archiveren"
        Me.mnProjectArchiveren.Visible = False
        '
        'mnProjectDeArchiveren
        '
        Me.mnProjectDeArchiveren.Name = "mnProjectDeArchiveren"
        Me.mnProjectDeArchiveren.Size = New System.Drawing.Size(424, 30)
        Me.mnProjectDeArchiveren.Text = "De-archiveren"
        Me.mnProjectDeArchiveren.Visible = False
        '
        'mnMelding
        '
        Me.mnMelding.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnMeldingsformulierAanmaken, Me.mnMeldingsformulierenPerEmailVerzonden})
        Me.mnMelding.Name = "mnMelding"
        Me.mnMelding.Size = New System.Drawing.Size(89, 29)
        Me.mnMelding.Text = "Melding"
        '
        'mnMeldingsformulierAanmaken
        '
        Me.mnMeldingsformulierAanmaken.Name = "mnMeldingsformulierAanmaken"
        Me.mnMeldingsformulierAanmaken.Size = New System.Drawing.Size(246, 30)
        Me.mnMeldingsformulierAanmaken.Text = "Meldingsformulier"
        '
        'mnMeldingsformulierenPerEmailVerzonden
        '
        Me.mnMeldingsformulierenPerEmailVerzonden.Name = "mnMeldingsformulierenPerEmailVerzonden"
        Me.mnMeldingsformulierenPerEmailVerzonden.Size = New System.Drawing.Size(246, 30)
        Me.mnMeldingsformulierenPerEmailVerzonden.Text = "Overzicht verzonden"
        Me.mnMeldingsformulierenPerEmailVerzonden.Visible = False
        '
        'mnLabopdrachten
        '
        Me.mnLabopdrachten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnLabopdrachtenOverzichtNietVerzonden})
        Me.mnLabopdrachten.Name = "mnLabopdrachten"
        Me.mnLabopdrachten.Size = New System.Drawing.Size(143, 29)
        Me.mnLabopdrachten.Text = "Labopdrachten"
        '
        'mnLabopdrachtenOverzichtNietVerzonden
        '
        Me.mnLabopdrachtenOverzichtNietVerzonden.Name = "mnLabopdrachtenOverzichtNietVerzonden"
        Me.mnLabopdrachtenOverzichtNietVerzonden.Size = New System.Drawing.Size(400, 30)
        Me.mnLabopdrachtenOverzichtNietVerzonden.Text = "Niet verzondenn opdrachten weergeven"
        '
        'mnEMail
        '
        Me.mnEMail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnEmailSend, Me.mnEmailSummary})
        Me.mnEMail.Name = "mnEMail"
        Me.mnEMail.Size = New System.Drawing.Size(73, 29)
        Me.mnEMail.Text = "E-mail"
        '
        'mnEmailSend
        '
        Me.mnEmailSend.Name = "mnEmailSend"
        Me.mnEmailSend.Size = New System.Drawing.Size(333, 30)
        Me.mnEmailSend.Text = "Bericht aanmaken en verzenden"
        '
        'mnEmailSummary
        '
        Me.mnEmailSummary.Name = "mnEmailSummary"
        Me.mnEmailSummary.Size = New System.Drawing.Size(333, 30)
        Me.mnEmailSummary.Text = "Verzonden e-mails"
        '
        'ConfiguratieToolStripMenuItem
        '
        Me.ConfiguratieToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnConfigConfiguratie, Me.LicentieToolStripMenuItem, Me.InformatieToolStripMenuItem, Me.mnLAVSConfiguratie, Me.sepConfiguratieKlaarzettenVoorVerzending, Me.mnConfiguratieKlaarzettenVoorVerzending, Me.mnProgrammaKlaarzettenVoorVerzending})
        Me.ConfiguratieToolStripMenuItem.Name = "ConfiguratieToolStripMenuItem"
        Me.ConfiguratieToolStripMenuItem.Size = New System.Drawing.Size(121, 29)
        Me.ConfiguratieToolStripMenuItem.Text = "Configuratie"
        '
        'mnConfigConfiguratie
        '
        Me.mnConfigConfiguratie.Name = "mnConfigConfiguratie"
        Me.mnConfigConfiguratie.Size = New System.Drawing.Size(519, 30)
        Me.mnConfigConfiguratie.Text = "Configuratie"
        '
        'LicentieToolStripMenuItem
        '
        Me.LicentieToolStripMenuItem.Name = "LicentieToolStripMenuItem"
        Me.LicentieToolStripMenuItem.Size = New System.Drawing.Size(519, 30)
        Me.LicentieToolStripMenuItem.Text = "Licentie"
        '
        'InformatieToolStripMenuItem
        '
        Me.InformatieToolStripMenuItem.Name = "InformatieToolStripMenuItem"
        Me.InformatieToolStripMenuItem.Size = New System.Drawing.Size(519, 30)
        Me.InformatieToolStripMenuItem.Text = "Informatie"
        '
        'mnLAVSConfiguratie
        '
        Me.mnLAVSConfiguratie.Name = "mnLAVSConfiguratie"
        Me.mnLAVSConfiguratie.Size = New System.Drawing.Size(519, 30)
        Me.mnLAVSConfiguratie.Text = "Configuratie LAVS"
        '
        'sepConfiguratieKlaarzettenVoorVerzending
        '
        Me.sepConfiguratieKlaarzettenVoorVerzending.Name = "sepConfiguratieKlaarzettenVoorVerzending"
        Me.sepConfiguratieKlaarzettenVoorVerzending.Size = New System.Drawing.Size(516, 6)
        '
        'mnConfiguratieKlaarzettenVoorVerzending
        '
        Me.mnConfiguratieKlaarzettenVoorVerzending.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKlaarzettenConfigAlle, Me.ToolStripMenuItem4, Me.mnKlaarzettenConfig1, Me.mnKlaarzettenConfig2, Me.mnKlaarzettenConfig3, Me.mnKlaarzettenConfig4, Me.mnKlaarzettenConfig5, Me.mnKlaarzettenConfig6, Me.mnKlaarzettenConfig7, Me.mnKlaarzettenConfig8, Me.mnKlaarzettenConfig9, Me.mnKlaarzettenConfig10, Me.mnKlaarzettenConfig11, Me.mnKlaarzettenConfig12, Me.mnKlaarzettenConfig13, Me.mnKlaarzettenConfig14, Me.mnKlaarzettenConfig15, Me.mnKlaarzettenConfig16, Me.mnKlaarzettenConfig17, Me.mnKlaarzettenConfig18, Me.mnKlaarzettenConfig19, Me.mnKlaarzettenConfig20, Me.mnKlaarzettenConfig21, Me.mnKlaarzettenConfig22, Me.mnKlaarzettenConfig23, Me.mnKlaarzettenConfig24, Me.mnKlaarzettenConfig25, Me.mnKlaarzettenConfig26, Me.mnKlaarzettenConfig27, Me.mnKlaarzettenConfig28, Me.mnKlaarzettenConfig29, Me.mnKlaarzettenConfig30, Me.mnKlaarzettenConfig31, Me.mnKlaarzettenConfig32, Me.mnKlaarzettenConfig33, Me.mnKlaarzettenConfig34, Me.mnKlaarzettenConfig35})
        Me.mnConfiguratieKlaarzettenVoorVerzending.Name = "mnConfiguratieKlaarzettenVoorVerzending"
        Me.mnConfiguratieKlaarzettenVoorVerzending.Size = New System.Drawing.Size(519, 30)
        Me.mnConfiguratieKlaarzettenVoorVerzending.Text = "Configuratiebestanden klaarzetten voor verzenden aan:"
        '
        'mnKlaarzettenConfigAlle
        '
        Me.mnKlaarzettenConfigAlle.Name = "mnKlaarzettenConfigAlle"
        Me.mnKlaarzettenConfigAlle.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfigAlle.Text = "Alle inspecteurs"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(204, 6)
        '
        'mnKlaarzettenConfig1
        '
        Me.mnKlaarzettenConfig1.Name = "mnKlaarzettenConfig1"
        Me.mnKlaarzettenConfig1.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig1.Text = "###Hidden"
        Me.mnKlaarzettenConfig1.Visible = False
        '
        'mnKlaarzettenConfig2
        '
        Me.mnKlaarzettenConfig2.Name = "mnKlaarzettenConfig2"
        Me.mnKlaarzettenConfig2.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig2.Text = "###Hidden"
        Me.mnKlaarzettenConfig2.Visible = False
        '
        'mnKlaarzettenConfig3
        '
        Me.mnKlaarzettenConfig3.Name = "mnKlaarzettenConfig3"
        Me.mnKlaarzettenConfig3.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig3.Text = "###Hidden"
        Me.mnKlaarzettenConfig3.Visible = False
        '
        'mnKlaarzettenConfig4
        '
        Me.mnKlaarzettenConfig4.Name = "mnKlaarzettenConfig4"
        Me.mnKlaarzettenConfig4.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig4.Text = "###Hidden"
        Me.mnKlaarzettenConfig4.Visible = False
        '
        'mnKlaarzettenConfig5
        '
        Me.mnKlaarzettenConfig5.Name = "mnKlaarzettenConfig5"
        Me.mnKlaarzettenConfig5.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig5.Text = "###Hidden"
        Me.mnKlaarzettenConfig5.Visible = False
        '
        'mnKlaarzettenConfig6
        '
        Me.mnKlaarzettenConfig6.Name = "mnKlaarzettenConfig6"
        Me.mnKlaarzettenConfig6.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig6.Text = "###Hidden"
        Me.mnKlaarzettenConfig6.Visible = False
        '
        'mnKlaarzettenConfig7
        '
        Me.mnKlaarzettenConfig7.Name = "mnKlaarzettenConfig7"
        Me.mnKlaarzettenConfig7.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig7.Text = "###Hidden"
        Me.mnKlaarzettenConfig7.Visible = False
        '
        'mnKlaarzettenConfig8
        '
        Me.mnKlaarzettenConfig8.Name = "mnKlaarzettenConfig8"
        Me.mnKlaarzettenConfig8.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig8.Text = "###Hidden"
        Me.mnKlaarzettenConfig8.Visible = False
        '
        'mnKlaarzettenConfig9
        '
        Me.mnKlaarzettenConfig9.Name = "mnKlaarzettenConfig9"
        Me.mnKlaarzettenConfig9.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig9.Text = "###Hidden"
        Me.mnKlaarzettenConfig9.Visible = False
        '
        'mnKlaarzettenConfig10
        '
        Me.mnKlaarzettenConfig10.Name = "mnKlaarzettenConfig10"
        Me.mnKlaarzettenConfig10.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig10.Text = "###Hidden"
        Me.mnKlaarzettenConfig10.Visible = False
        '
        'mnKlaarzettenConfig11
        '
        Me.mnKlaarzettenConfig11.Name = "mnKlaarzettenConfig11"
        Me.mnKlaarzettenConfig11.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig11.Text = "###Hidden"
        Me.mnKlaarzettenConfig11.Visible = False
        '
        'mnKlaarzettenConfig12
        '
        Me.mnKlaarzettenConfig12.Name = "mnKlaarzettenConfig12"
        Me.mnKlaarzettenConfig12.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig12.Text = "###Hidden"
        Me.mnKlaarzettenConfig12.Visible = False
        '
        'mnKlaarzettenConfig13
        '
        Me.mnKlaarzettenConfig13.Name = "mnKlaarzettenConfig13"
        Me.mnKlaarzettenConfig13.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig13.Text = "###Hidden"
        Me.mnKlaarzettenConfig13.Visible = False
        '
        'mnKlaarzettenConfig14
        '
        Me.mnKlaarzettenConfig14.Name = "mnKlaarzettenConfig14"
        Me.mnKlaarzettenConfig14.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig14.Text = "###Hidden"
        Me.mnKlaarzettenConfig14.Visible = False
        '
        'mnKlaarzettenConfig15
        '
        Me.mnKlaarzettenConfig15.Name = "mnKlaarzettenConfig15"
        Me.mnKlaarzettenConfig15.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig15.Text = "###Hidden"
        Me.mnKlaarzettenConfig15.Visible = False
        '
        'mnKlaarzettenConfig16
        '
        Me.mnKlaarzettenConfig16.Name = "mnKlaarzettenConfig16"
        Me.mnKlaarzettenConfig16.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig16.Text = "###Hidden"
        Me.mnKlaarzettenConfig16.Visible = False
        '
        'mnKlaarzettenConfig17
        '
        Me.mnKlaarzettenConfig17.Name = "mnKlaarzettenConfig17"
        Me.mnKlaarzettenConfig17.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig17.Text = "###Hidden"
        Me.mnKlaarzettenConfig17.Visible = False
        '
        'mnKlaarzettenConfig18
        '
        Me.mnKlaarzettenConfig18.Name = "mnKlaarzettenConfig18"
        Me.mnKlaarzettenConfig18.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig18.Text = "###Hidden"
        Me.mnKlaarzettenConfig18.Visible = False
        '
        'mnKlaarzettenConfig19
        '
        Me.mnKlaarzettenConfig19.Name = "mnKlaarzettenConfig19"
        Me.mnKlaarzettenConfig19.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig19.Text = "###Hidden"
        Me.mnKlaarzettenConfig19.Visible = False
        '
        'mnKlaarzettenConfig20
        '
        Me.mnKlaarzettenConfig20.Name = "mnKlaarzettenConfig20"
        Me.mnKlaarzettenConfig20.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig20.Text = "###Hidden"
        Me.mnKlaarzettenConfig20.Visible = False
        '
        'mnKlaarzettenConfig21
        '
        Me.mnKlaarzettenConfig21.Name = "mnKlaarzettenConfig21"
        Me.mnKlaarzettenConfig21.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig21.Text = "###Hidden"
        Me.mnKlaarzettenConfig21.Visible = False
        '
        'mnKlaarzettenConfig22
        '
        Me.mnKlaarzettenConfig22.Name = "mnKlaarzettenConfig22"
        Me.mnKlaarzettenConfig22.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig22.Text = "###Hidden"
        Me.mnKlaarzettenConfig22.Visible = False
        '
        'mnKlaarzettenConfig23
        '
        Me.mnKlaarzettenConfig23.Name = "mnKlaarzettenConfig23"
        Me.mnKlaarzettenConfig23.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig23.Text = "###Hidden"
        Me.mnKlaarzettenConfig23.Visible = False
        '
        'mnKlaarzettenConfig24
        '
        Me.mnKlaarzettenConfig24.Name = "mnKlaarzettenConfig24"
        Me.mnKlaarzettenConfig24.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig24.Text = "###Hidden"
        Me.mnKlaarzettenConfig24.Visible = False
        '
        'mnKlaarzettenConfig25
        '
        Me.mnKlaarzettenConfig25.Name = "mnKlaarzettenConfig25"
        Me.mnKlaarzettenConfig25.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig25.Text = "###Hidden"
        Me.mnKlaarzettenConfig25.Visible = False
        '
        'mnKlaarzettenConfig26
        '
        Me.mnKlaarzettenConfig26.Name = "mnKlaarzettenConfig26"
        Me.mnKlaarzettenConfig26.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig26.Text = "###Hidden"
        Me.mnKlaarzettenConfig26.Visible = False
        '
        'mnKlaarzettenConfig27
        '
        Me.mnKlaarzettenConfig27.Name = "mnKlaarzettenConfig27"
        Me.mnKlaarzettenConfig27.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig27.Text = "###Hidden"
        Me.mnKlaarzettenConfig27.Visible = False
        '
        'mnKlaarzettenConfig28
        '
        Me.mnKlaarzettenConfig28.Name = "mnKlaarzettenConfig28"
        Me.mnKlaarzettenConfig28.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig28.Text = "###Hidden"
        Me.mnKlaarzettenConfig28.Visible = False
        '
        'mnKlaarzettenConfig29
        '
        Me.mnKlaarzettenConfig29.Name = "mnKlaarzettenConfig29"
        Me.mnKlaarzettenConfig29.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig29.Text = "###Hidden"
        Me.mnKlaarzettenConfig29.Visible = False
        '
        'mnKlaarzettenConfig30
        '
        Me.mnKlaarzettenConfig30.Name = "mnKlaarzettenConfig30"
        Me.mnKlaarzettenConfig30.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig30.Text = "###Hidden"
        Me.mnKlaarzettenConfig30.Visible = False
        '
        'mnKlaarzettenConfig31
        '
        Me.mnKlaarzettenConfig31.Name = "mnKlaarzettenConfig31"
        Me.mnKlaarzettenConfig31.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig31.Text = "###Hidden"
        Me.mnKlaarzettenConfig31.Visible = False
        '
        'mnKlaarzettenConfig32
        '
        Me.mnKlaarzettenConfig32.Name = "mnKlaarzettenConfig32"
        Me.mnKlaarzettenConfig32.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig32.Text = "###Hidden"
        Me.mnKlaarzettenConfig32.Visible = False
        '
        'mnKlaarzettenConfig33
        '
        Me.mnKlaarzettenConfig33.Name = "mnKlaarzettenConfig33"
        Me.mnKlaarzettenConfig33.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig33.Text = "###Hidden"
        Me.mnKlaarzettenConfig33.Visible = False
        '
        'mnKlaarzettenConfig34
        '
        Me.mnKlaarzettenConfig34.Name = "mnKlaarzettenConfig34"
        Me.mnKlaarzettenConfig34.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig34.Text = "###Hidden"
        Me.mnKlaarzettenConfig34.Visible = False
        '
        'mnKlaarzettenConfig35
        '
        Me.mnKlaarzettenConfig35.Name = "mnKlaarzettenConfig35"
        Me.mnKlaarzettenConfig35.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenConfig35.Text = "###Hidden"
        Me.mnKlaarzettenConfig35.Visible = False
        '
        'mnProgrammaKlaarzettenVoorVerzending
        '
        Me.mnProgrammaKlaarzettenVoorVerzending.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKlaarzettenProgramAlle, Me.ToolStripMenuItem3, Me.mnKlaarzettenProgram1, Me.mnKlaarzettenProgram2, Me.mnKlaarzettenProgram3, Me.mnKlaarzettenProgram4, Me.mnKlaarzettenProgram5, Me.mnKlaarzettenProgram6, Me.mnKlaarzettenProgram7, Me.mnKlaarzettenProgram8, Me.mnKlaarzettenProgram9, Me.mnKlaarzettenProgram10, Me.mnKlaarzettenProgram11, Me.mnKlaarzettenProgram12, Me.mnKlaarzettenProgram13, Me.mnKlaarzettenProgram14, Me.mnKlaarzettenProgram15, Me.mnKlaarzettenProgram16, Me.mnKlaarzettenProgram17, Me.mnKlaarzettenProgram18, Me.mnKlaarzettenProgram19, Me.mnKlaarzettenProgram20, Me.mnKlaarzettenProgram21, Me.mnKlaarzettenProgram22, Me.mnKlaarzettenProgram23, Me.mnKlaarzettenProgram24, Me.mnKlaarzettenProgram25, Me.mnKlaarzettenProgram26, Me.mnKlaarzettenProgram27, Me.mnKlaarzettenProgram28, Me.mnKlaarzettenProgram29, Me.mnKlaarzettenProgram30, Me.mnKlaarzettenProgram31, Me.mnKlaarzettenProgram32, Me.mnKlaarzettenProgram33, Me.mnKlaarzettenProgram34, Me.mnKlaarzettenProgram35})
        Me.mnProgrammaKlaarzettenVoorVerzending.Name = "mnProgrammaKlaarzettenVoorVerzending"
        Me.mnProgrammaKlaarzettenVoorVerzending.Size = New System.Drawing.Size(519, 30)
        Me.mnProgrammaKlaarzettenVoorVerzending.Text = "Programmaupdates klaarzetten voor verzenden aan:"
        '
        'mnKlaarzettenProgramAlle
        '
        Me.mnKlaarzettenProgramAlle.Name = "mnKlaarzettenProgramAlle"
        Me.mnKlaarzettenProgramAlle.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgramAlle.Text = "Alle inspecteurs"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(204, 6)
        '
        'mnKlaarzettenProgram1
        '
        Me.mnKlaarzettenProgram1.Name = "mnKlaarzettenProgram1"
        Me.mnKlaarzettenProgram1.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram1.Text = "###Hidden"
        Me.mnKlaarzettenProgram1.Visible = False
        '
        'mnKlaarzettenProgram2
        '
        Me.mnKlaarzettenProgram2.Name = "mnKlaarzettenProgram2"
        Me.mnKlaarzettenProgram2.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram2.Text = "###Hidden"
        Me.mnKlaarzettenProgram2.Visible = False
        '
        'mnKlaarzettenProgram3
        '
        Me.mnKlaarzettenProgram3.Name = "mnKlaarzettenProgram3"
        Me.mnKlaarzettenProgram3.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram3.Text = "###Hidden"
        Me.mnKlaarzettenProgram3.Visible = False
        '
        'mnKlaarzettenProgram4
        '
        Me.mnKlaarzettenProgram4.Name = "mnKlaarzettenProgram4"
        Me.mnKlaarzettenProgram4.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram4.Text = "###Hidden"
        Me.mnKlaarzettenProgram4.Visible = False
        '
        'mnKlaarzettenProgram5
        '
        Me.mnKlaarzettenProgram5.Name = "mnKlaarzettenProgram5"
        Me.mnKlaarzettenProgram5.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram5.Text = "###Hidden"
        Me.mnKlaarzettenProgram5.Visible = False
        '
        'mnKlaarzettenProgram6
        '
        Me.mnKlaarzettenProgram6.Name = "mnKlaarzettenProgram6"
        Me.mnKlaarzettenProgram6.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram6.Text = "###Hidden"
        Me.mnKlaarzettenProgram6.Visible = False
        '
        'mnKlaarzettenProgram7
        '
        Me.mnKlaarzettenProgram7.Name = "mnKlaarzettenProgram7"
        Me.mnKlaarzettenProgram7.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram7.Text = "###Hidden"
        Me.mnKlaarzettenProgram7.Visible = False
        '
        'mnKlaarzettenProgram8
        '
        Me.mnKlaarzettenProgram8.Name = "mnKlaarzettenProgram8"
        Me.mnKlaarzettenProgram8.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram8.Text = "###Hidden"
        Me.mnKlaarzettenProgram8.Visible = False
        '
        'mnKlaarzettenProgram9
        '
        Me.mnKlaarzettenProgram9.Name = "mnKlaarzettenProgram9"
        Me.mnKlaarzettenProgram9.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram9.Text = "###Hidden"
        Me.mnKlaarzettenProgram9.Visible = False
        '
        'mnKlaarzettenProgram10
        '
        Me.mnKlaarzettenProgram10.Name = "mnKlaarzettenProgram10"
        Me.mnKlaarzettenProgram10.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram10.Text = "###Hidden"
        Me.mnKlaarzettenProgram10.Visible = False
        '
        'mnKlaarzettenProgram11
        '
        Me.mnKlaarzettenProgram11.Name = "mnKlaarzettenProgram11"
        Me.mnKlaarzettenProgram11.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram11.Text = "###Hidden"
        Me.mnKlaarzettenProgram11.Visible = False
        '
        'mnKlaarzettenProgram12
        '
        Me.mnKlaarzettenProgram12.Name = "mnKlaarzettenProgram12"
        Me.mnKlaarzettenProgram12.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram12.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram12.Visible = False
        '
        'mnKlaarzettenProgram13
        '
        Me.mnKlaarzettenProgram13.Name = "mnKlaarzettenProgram13"
        Me.mnKlaarzettenProgram13.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram13.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram13.Visible = False
        '
        'mnKlaarzettenProgram14
        '
        Me.mnKlaarzettenProgram14.Name = "mnKlaarzettenProgram14"
        Me.mnKlaarzettenProgram14.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram14.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram14.Visible = False
        '
        'mnKlaarzettenProgram15
        '
        Me.mnKlaarzettenProgram15.Name = "mnKlaarzettenProgram15"
        Me.mnKlaarzettenProgram15.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram15.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram15.Visible = False
        '
        'mnKlaarzettenProgram16
        '
        Me.mnKlaarzettenProgram16.Name = "mnKlaarzettenProgram16"
        Me.mnKlaarzettenProgram16.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram16.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram16.Visible = False
        '
        'mnKlaarzettenProgram17
        '
        Me.mnKlaarzettenProgram17.Name = "mnKlaarzettenProgram17"
        Me.mnKlaarzettenProgram17.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram17.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram17.Visible = False
        '
        'mnKlaarzettenProgram18
        '
        Me.mnKlaarzettenProgram18.Name = "mnKlaarzettenProgram18"
        Me.mnKlaarzettenProgram18.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram18.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram18.Visible = False
        '
        'mnKlaarzettenProgram19
        '
        Me.mnKlaarzettenProgram19.Name = "mnKlaarzettenProgram19"
        Me.mnKlaarzettenProgram19.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram19.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram19.Visible = False
        '
        'mnKlaarzettenProgram20
        '
        Me.mnKlaarzettenProgram20.Name = "mnKlaarzettenProgram20"
        Me.mnKlaarzettenProgram20.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram20.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram20.Visible = False
        '
        'mnKlaarzettenProgram21
        '
        Me.mnKlaarzettenProgram21.Name = "mnKlaarzettenProgram21"
        Me.mnKlaarzettenProgram21.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram21.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram21.Visible = False
        '
        'mnKlaarzettenProgram22
        '
        Me.mnKlaarzettenProgram22.Name = "mnKlaarzettenProgram22"
        Me.mnKlaarzettenProgram22.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram22.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram22.Visible = False
        '
        'mnKlaarzettenProgram23
        '
        Me.mnKlaarzettenProgram23.Name = "mnKlaarzettenProgram23"
        Me.mnKlaarzettenProgram23.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram23.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram23.Visible = False
        '
        'mnKlaarzettenProgram24
        '
        Me.mnKlaarzettenProgram24.Name = "mnKlaarzettenProgram24"
        Me.mnKlaarzettenProgram24.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram24.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram24.Visible = False
        '
        'mnKlaarzettenProgram25
        '
        Me.mnKlaarzettenProgram25.Name = "mnKlaarzettenProgram25"
        Me.mnKlaarzettenProgram25.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram25.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram25.Visible = False
        '
        'mnKlaarzettenProgram26
        '
        Me.mnKlaarzettenProgram26.Name = "mnKlaarzettenProgram26"
        Me.mnKlaarzettenProgram26.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram26.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram26.Visible = False
        '
        'mnKlaarzettenProgram27
        '
        Me.mnKlaarzettenProgram27.Name = "mnKlaarzettenProgram27"
        Me.mnKlaarzettenProgram27.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram27.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram27.Visible = False
        '
        'mnKlaarzettenProgram28
        '
        Me.mnKlaarzettenProgram28.Name = "mnKlaarzettenProgram28"
        Me.mnKlaarzettenProgram28.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram28.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram28.Visible = False
        '
        'mnKlaarzettenProgram29
        '
        Me.mnKlaarzettenProgram29.Name = "mnKlaarzettenProgram29"
        Me.mnKlaarzettenProgram29.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram29.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram29.Visible = False
        '
        'mnKlaarzettenProgram30
        '
        Me.mnKlaarzettenProgram30.Name = "mnKlaarzettenProgram30"
        Me.mnKlaarzettenProgram30.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram30.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram30.Visible = False
        '
        'mnKlaarzettenProgram31
        '
        Me.mnKlaarzettenProgram31.Name = "mnKlaarzettenProgram31"
        Me.mnKlaarzettenProgram31.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram31.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram31.Visible = False
        '
        'mnKlaarzettenProgram32
        '
        Me.mnKlaarzettenProgram32.Name = "mnKlaarzettenProgram32"
        Me.mnKlaarzettenProgram32.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram32.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram32.Visible = False
        '
        'mnKlaarzettenProgram33
        '
        Me.mnKlaarzettenProgram33.Name = "mnKlaarzettenProgram33"
        Me.mnKlaarzettenProgram33.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram33.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram33.Visible = False
        '
        'mnKlaarzettenProgram34
        '
        Me.mnKlaarzettenProgram34.Name = "mnKlaarzettenProgram34"
        Me.mnKlaarzettenProgram34.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram34.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram34.Visible = False
        '
        'mnKlaarzettenProgram35
        '
        Me.mnKlaarzettenProgram35.Name = "mnKlaarzettenProgram35"
        Me.mnKlaarzettenProgram35.Size = New System.Drawing.Size(207, 30)
        Me.mnKlaarzettenProgram35.Text = "Inspecteur A"
        Me.mnKlaarzettenProgram35.Visible = False
        '
        'RapportageToolStripMenuItem
        '
        Me.RapportageToolStripMenuItem.Name = "RapportageToolStripMenuItem"
        Me.RapportageToolStripMenuItem.Size = New System.Drawing.Size(118, 29)
        Me.RapportageToolStripMenuItem.Text = "Rapportage"
        Me.RapportageToolStripMenuItem.Visible = False
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaldaToExportToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(75, 29)
        Me.ExportToolStripMenuItem.Text = "Export"
        Me.ExportToolStripMenuItem.Visible = False
        '
        'TaldaToExportToolStripMenuItem
        '
        Me.TaldaToExportToolStripMenuItem.Name = "TaldaToExportToolStripMenuItem"
        Me.TaldaToExportToolStripMenuItem.Size = New System.Drawing.Size(204, 30)
        Me.TaldaToExportToolStripMenuItem.Text = "&TaldaTo - Export"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(61, 29)
        Me.HelpToolStripMenuItem.Text = "Help"
        Me.HelpToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(12, 29)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(12, 29)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstrpMnProjectOpenen, Me.tstrpMnProjectToevoegen, Me.tstrpMnProjectKopieren, Me.tstrpMnProjectVerwijderen, Me.tstrpLabopdrachtenOverzichtNietVerzonden, Me.tstrpEmailNotSent, Me.tstrpProjectArchiveren, Me.tstrpMnMeldingsformulier, Me.tstrpSearchrecord, Me.tstrpSepSendReceive, Me.tstrpProjectCommuniceren, Me.tstrpProjectCommunicerenAlleenOntvangen, Me.ToolStripSeparator2, Me.tstrpMnConfiguration})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 33)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 55)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tstrpMnProjectOpenen
        '
        Me.tstrpMnProjectOpenen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnProjectOpenen.Image = CType(resources.GetObject("tstrpMnProjectOpenen.Image"), System.Drawing.Image)
        Me.tstrpMnProjectOpenen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnProjectOpenen.Name = "tstrpMnProjectOpenen"
        Me.tstrpMnProjectOpenen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnProjectOpenen.Text = "Project openen"
        '
        'tstrpMnProjectToevoegen
        '
        Me.tstrpMnProjectToevoegen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnProjectToevoegen.Image = CType(resources.GetObject("tstrpMnProjectToevoegen.Image"), System.Drawing.Image)
        Me.tstrpMnProjectToevoegen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnProjectToevoegen.Name = "tstrpMnProjectToevoegen"
        Me.tstrpMnProjectToevoegen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnProjectToevoegen.Text = "Project toevoegen"
        '
        'tstrpMnProjectKopieren
        '
        Me.tstrpMnProjectKopieren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnProjectKopieren.Image = CType(resources.GetObject("tstrpMnProjectKopieren.Image"), System.Drawing.Image)
        Me.tstrpMnProjectKopieren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnProjectKopieren.Name = "tstrpMnProjectKopieren"
        Me.tstrpMnProjectKopieren.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnProjectKopieren.Text = "Project kopieren"
        Me.tstrpMnProjectKopieren.ToolTipText = "Project kopieren"
        '
        'tstrpMnProjectVerwijderen
        '
        Me.tstrpMnProjectVerwijderen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnProjectVerwijderen.Image = CType(resources.GetObject("tstrpMnProjectVerwijderen.Image"), System.Drawing.Image)
        Me.tstrpMnProjectVerwijderen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnProjectVerwijderen.Name = "tstrpMnProjectVerwijderen"
        Me.tstrpMnProjectVerwijderen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnProjectVerwijderen.Text = "Project verwijderen"
        Me.tstrpMnProjectVerwijderen.ToolTipText = "Project verwijderen"
        '
        'tstrpLabopdrachtenOverzichtNietVerzonden
        '
        Me.tstrpLabopdrachtenOverzichtNietVerzonden.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpLabopdrachtenOverzichtNietVerzonden.Image = CType(resources.GetObject("tstrpLabopdrachtenOverzichtNietVerzonden.Image"), System.Drawing.Image)
        Me.tstrpLabopdrachtenOverzichtNietVerzonden.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpLabopdrachtenOverzichtNietVerzonden.Name = "tstrpLabopdrachtenOverzichtNietVerzonden"
        Me.tstrpLabopdrachtenOverzichtNietVerzonden.Size = New System.Drawing.Size(52, 52)
        Me.tstrpLabopdrachtenOverzichtNietVerzonden.Text = "Overzicht niet verzonden opdrachten"
        '
        'tstrpEmailNotSent
        '
        Me.tstrpEmailNotSent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpEmailNotSent.Image = CType(resources.GetObject("tstrpEmailNotSent.Image"), System.Drawing.Image)
        Me.tstrpEmailNotSent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpEmailNotSent.Name = "tstrpEmailNotSent"
        Me.tstrpEmailNotSent.Size = New System.Drawing.Size(52, 52)
        Me.tstrpEmailNotSent.Text = "Aanmaken en verzenden"
        Me.tstrpEmailNotSent.Visible = False
        '
        'tstrpProjectArchiveren
        '
        Me.tstrpProjectArchiveren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpProjectArchiveren.Image = CType(resources.GetObject("tstrpProjectArchiveren.Image"), System.Drawing.Image)
        Me.tstrpProjectArchiveren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpProjectArchiveren.Name = "tstrpProjectArchiveren"
        Me.tstrpProjectArchiveren.Size = New System.Drawing.Size(52, 52)
        Me.tstrpProjectArchiveren.Text = "Archiveren"
        Me.tstrpProjectArchiveren.Visible = False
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
        'tstrpSearchrecord
        '
        Me.tstrpSearchrecord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpSearchrecord.Image = CType(resources.GetObject("tstrpSearchrecord.Image"), System.Drawing.Image)
        Me.tstrpSearchrecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpSearchrecord.Name = "tstrpSearchrecord"
        Me.tstrpSearchrecord.Size = New System.Drawing.Size(52, 52)
        Me.tstrpSearchrecord.Text = "ToolStripButton4"
        '
        'tstrpSepSendReceive
        '
        Me.tstrpSepSendReceive.Name = "tstrpSepSendReceive"
        Me.tstrpSepSendReceive.Size = New System.Drawing.Size(6, 55)
        '
        'tstrpProjectCommuniceren
        '
        Me.tstrpProjectCommuniceren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpProjectCommuniceren.Image = CType(resources.GetObject("tstrpProjectCommuniceren.Image"), System.Drawing.Image)
        Me.tstrpProjectCommuniceren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpProjectCommuniceren.Name = "tstrpProjectCommuniceren"
        Me.tstrpProjectCommuniceren.Size = New System.Drawing.Size(52, 52)
        Me.tstrpProjectCommuniceren.Text = "ToolStripButton1"
        '
        'tstrpProjectCommunicerenAlleenOntvangen
        '
        Me.tstrpProjectCommunicerenAlleenOntvangen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpProjectCommunicerenAlleenOntvangen.Image = CType(resources.GetObject("tstrpProjectCommunicerenAlleenOntvangen.Image"), System.Drawing.Image)
        Me.tstrpProjectCommunicerenAlleenOntvangen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpProjectCommunicerenAlleenOntvangen.Name = "tstrpProjectCommunicerenAlleenOntvangen"
        Me.tstrpProjectCommunicerenAlleenOntvangen.Size = New System.Drawing.Size(52, 52)
        Me.tstrpProjectCommunicerenAlleenOntvangen.Text = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 55)
        '
        'tstrpMnConfiguration
        '
        Me.tstrpMnConfiguration.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstrpMnConfiguration.Image = CType(resources.GetObject("tstrpMnConfiguration.Image"), System.Drawing.Image)
        Me.tstrpMnConfiguration.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstrpMnConfiguration.Name = "tstrpMnConfiguration"
        Me.tstrpMnConfiguration.Size = New System.Drawing.Size(52, 52)
        Me.tstrpMnConfiguration.Text = "Configuratie aanpassen"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 708)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'btnApex2ASBForTest
        '
        Me.btnApex2ASBForTest.Location = New System.Drawing.Point(629, 21)
        Me.btnApex2ASBForTest.Name = "btnApex2ASBForTest"
        Me.btnApex2ASBForTest.Size = New System.Drawing.Size(125, 49)
        Me.btnApex2ASBForTest.TabIndex = 5
        Me.btnApex2ASBForTest.Text = "APEX XML naar ASB converteren"
        Me.btnApex2ASBForTest.UseVisualStyleBackColor = True
        Me.btnApex2ASBForTest.Visible = False
        '
        'btnApex2APRForTest
        '
        Me.btnApex2APRForTest.Location = New System.Drawing.Point(760, 21)
        Me.btnApex2APRForTest.Name = "btnApex2APRForTest"
        Me.btnApex2APRForTest.Size = New System.Drawing.Size(125, 49)
        Me.btnApex2APRForTest.TabIndex = 6
        Me.btnApex2APRForTest.Text = "APEX XML naar APR converteren"
        Me.btnApex2APRForTest.UseVisualStyleBackColor = True
        Me.btnApex2APRForTest.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(908, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 32)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(540, 47)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(77, 40)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Test LAVS"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'ctxMenuEmpty
        '
        Me.ctxMenuEmpty.Name = "ctxMenuEmpty"
        Me.ctxMenuEmpty.Size = New System.Drawing.Size(61, 4)
        '
        'tabSelectieProjecten
        '
        Me.tabSelectieProjecten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSelectieProjecten.Controls.Add(Me.tabpageProjectenActief)
        Me.tabSelectieProjecten.Controls.Add(Me.tabpageProjectenArchief)
        Me.tabSelectieProjecten.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "Standard", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tabSelectieProjecten.Font = My.MySettings.Default.Standard
        Me.tabSelectieProjecten.ItemSize = New System.Drawing.Size(116, 30)
        Me.tabSelectieProjecten.Location = New System.Drawing.Point(0, 91)
        Me.tabSelectieProjecten.Name = "tabSelectieProjecten"
        Me.tabSelectieProjecten.SelectedIndex = 0
        Me.tabSelectieProjecten.Size = New System.Drawing.Size(1010, 614)
        Me.tabSelectieProjecten.TabIndex = 0
        Me.tabSelectieProjecten.TabStop = False
        '
        'tabpageProjectenActief
        '
        Me.tabpageProjectenActief.Controls.Add(Me.btnNieuw)
        Me.tabpageProjectenActief.Controls.Add(Me.Panel1)
        Me.tabpageProjectenActief.Controls.Add(Me.btnOpenen)
        Me.tabpageProjectenActief.Location = New System.Drawing.Point(4, 34)
        Me.tabpageProjectenActief.Name = "tabpageProjectenActief"
        Me.tabpageProjectenActief.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageProjectenActief.Size = New System.Drawing.Size(1002, 576)
        Me.tabpageProjectenActief.TabIndex = 0
        Me.tabpageProjectenActief.Text = "Actieve projecten"
        Me.tabpageProjectenActief.UseVisualStyleBackColor = True
        '
        'btnNieuw
        '
        Me.btnNieuw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNieuw.Location = New System.Drawing.Point(889, 539)
        Me.btnNieuw.Name = "btnNieuw"
        Me.btnNieuw.Size = New System.Drawing.Size(110, 31)
        Me.btnNieuw.TabIndex = 2
        Me.btnNieuw.Text = "Toevoegen"
        Me.btnNieuw.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.grdvProjects)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1002, 536)
        Me.Panel1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(313, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(637, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "LET OP BREEDTE VAN GRID MOET ALTIJD 1002 BLIJVEN!!!!!!!!!!!!"
        Me.Label2.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkDoNotReactWhenSearch)
        Me.Panel2.Controls.Add(Me.chkTimerRefreshWait)
        Me.Panel2.Controls.Add(Me.lblTestSize)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox1)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.treeFake)
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(416, 248)
        Me.Panel2.TabIndex = 1
        Me.Panel2.Visible = False
        '
        'chkDoNotReactWhenSearch
        '
        Me.chkDoNotReactWhenSearch.AutoSize = True
        Me.chkDoNotReactWhenSearch.Location = New System.Drawing.Point(30, 105)
        Me.chkDoNotReactWhenSearch.Name = "chkDoNotReactWhenSearch"
        Me.chkDoNotReactWhenSearch.Size = New System.Drawing.Size(344, 22)
        Me.chkDoNotReactWhenSearch.TabIndex = 10
        Me.chkDoNotReactWhenSearch.Text = "When true do not react in cases when searching"
        Me.chkDoNotReactWhenSearch.UseVisualStyleBackColor = True
        '
        'chkTimerRefreshWait
        '
        Me.chkTimerRefreshWait.AutoSize = True
        Me.chkTimerRefreshWait.Location = New System.Drawing.Point(30, 85)
        Me.chkTimerRefreshWait.Name = "chkTimerRefreshWait"
        Me.chkTimerRefreshWait.Size = New System.Drawing.Size(297, 22)
        Me.chkTimerRefreshWait.TabIndex = 9
        Me.chkTimerRefreshWait.Text = "True if timer refresh should not be started"
        Me.chkTimerRefreshWait.UseVisualStyleBackColor = True
        '
        'lblTestSize
        '
        Me.lblTestSize.AutoSize = True
        Me.lblTestSize.Location = New System.Drawing.Point(9, 182)
        Me.lblTestSize.Name = "lblTestSize"
        Me.lblTestSize.Size = New System.Drawing.Size(51, 18)
        Me.lblTestSize.TabIndex = 5
        Me.lblTestSize.Text = "Label3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Label1"
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(137, 133)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 33)
        Me.ComboBox1.TabIndex = 3
        Me.ComboBox1.Text = "pLlpgh"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(200, 64)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(158, 35)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "lpLPgh"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(108, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 28)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'treeFake
        '
        Me.treeFake.Location = New System.Drawing.Point(12, 24)
        Me.treeFake.Name = "treeFake"
        Me.treeFake.Size = New System.Drawing.Size(63, 55)
        Me.treeFake.TabIndex = 0
        '
        'grdvProjects
        '
        Me.grdvProjects.AllowUserToAddRows = False
        Me.grdvProjects.AllowUserToDeleteRows = False
        Me.grdvProjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdvProjects.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdvProjects.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdvProjects.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdvProjects.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdvProjects.Font = My.MySettings.Default.Standard
        Me.grdvProjects.Location = New System.Drawing.Point(0, 0)
        Me.grdvProjects.Name = "grdvProjects"
        Me.grdvProjects.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdvProjects.Size = New System.Drawing.Size(1002, 536)
        Me.grdvProjects.TabIndex = 0
        Me.grdvProjects.TabStop = False
        '
        'btnOpenen
        '
        Me.btnOpenen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenen.Location = New System.Drawing.Point(755, 539)
        Me.btnOpenen.Name = "btnOpenen"
        Me.btnOpenen.Size = New System.Drawing.Size(110, 31)
        Me.btnOpenen.TabIndex = 1
        Me.btnOpenen.Text = "Open"
        Me.btnOpenen.UseVisualStyleBackColor = True
        '
        'tabpageProjectenArchief
        '
        Me.tabpageProjectenArchief.Controls.Add(Me.grdvInventarisatiesArchief)
        Me.tabpageProjectenArchief.Location = New System.Drawing.Point(4, 34)
        Me.tabpageProjectenArchief.Name = "tabpageProjectenArchief"
        Me.tabpageProjectenArchief.Size = New System.Drawing.Size(1002, 576)
        Me.tabpageProjectenArchief.TabIndex = 2
        Me.tabpageProjectenArchief.Text = "Archief"
        Me.tabpageProjectenArchief.UseVisualStyleBackColor = True
        '
        'grdvInventarisatiesArchief
        '
        Me.grdvInventarisatiesArchief.AllowUserToAddRows = False
        Me.grdvInventarisatiesArchief.AllowUserToDeleteRows = False
        Me.grdvInventarisatiesArchief.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdvInventarisatiesArchief.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdvInventarisatiesArchief.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdvInventarisatiesArchief.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdvInventarisatiesArchief.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdvInventarisatiesArchief.Font = My.MySettings.Default.Standard
        Me.grdvInventarisatiesArchief.Location = New System.Drawing.Point(0, 0)
        Me.grdvInventarisatiesArchief.Name = "grdvInventarisatiesArchief"
        Me.grdvInventarisatiesArchief.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdvInventarisatiesArchief.Size = New System.Drawing.Size(1002, 560)
        Me.grdvInventarisatiesArchief.TabIndex = 1
        Me.grdvInventarisatiesArchief.TabStop = False
        '
        'BackgroundWorker1
        '
        '
        'FolderBrowserDialog1
        '
        '
        'Hoofdmenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnApex2APRForTest)
        Me.Controls.Add(Me.btnApex2ASBForTest)
        Me.Controls.Add(Me.tabSelectieProjecten)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Hoofdmenu"
        Me.Text = "TaldaTo Velsavia SC540 - Project selectie"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ProjectenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSelectieProjecten.ResumeLayout(False)
        Me.tabpageProjectenActief.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvProjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpageProjectenArchief.ResumeLayout(False)
        CType(Me.grdvInventarisatiesArchief, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

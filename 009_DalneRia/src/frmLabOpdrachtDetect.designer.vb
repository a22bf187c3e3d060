Partial Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabOpdrachtDetect))
        Me.ResultsGrid = New System.Windows.Forms.DataGridView()
        Me.ComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.InputTextBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.ResultsTab = New System.Windows.Forms.TabPage()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.DetectSplitter = New System.Windows.Forms.SplitContainer()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.LogTextBox = New System.Windows.Forms.TextBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.SettingsTab = New System.Windows.Forms.TabPage()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ResultList = New System.Windows.Forms.ListBox()
        Me.ErrorListBox = New System.Windows.Forms.ListBox()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.ProgressLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.ResultListBox = New System.Windows.Forms.ListBox()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveButton = New System.Windows.Forms.ToolStripButton()
        Me.CommLabel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabs.SuspendLayout()
        Me.ResultsTab.SuspendLayout()
        CType(Me.DetectSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetectSplitter.Panel1.SuspendLayout()
        Me.DetectSplitter.Panel2.SuspendLayout()
        Me.DetectSplitter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SettingsTab.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ResultsGrid
        '
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ResultsGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ResultsGrid.ColumnHeadersHeight = 32
        Me.ResultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ComboBoxColumn1, Me.TextBoxColumn1, Me.TextBoxColumn2, Me.TextBoxColumn3, Me.TextBoxColumn4, Me.ComboBoxColumn2, Me.TextBoxColumn5, Me.ButtonColumn1})
        Me.ResultsGrid.Location = New System.Drawing.Point(10, 15)
        Me.ResultsGrid.MultiSelect = False
        Me.ResultsGrid.Name = "LB_MDW"
        Me.ResultsGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ResultsGrid.RowTemplate.Height = 30
        Me.ResultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultsGrid.ShowEditingIcon = False
        Me.ResultsGrid.Size = New System.Drawing.Size(798, 86)
        Me.ResultsGrid.TabIndex = 50
        '
        'ComboBoxColumn1
        '
        Me.ComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ComboBoxColumn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxColumn1.HeaderText = "PC-Naam"
        Me.ComboBoxColumn1.Name = "Monstercode"
        Me.ComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ComboBoxColumn1.Sorted = True
        Me.ComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ComboBoxColumn1.Width = 79
        '
        'TextBoxColumn1
        '
        Me.TextBoxColumn1.HeaderText = "Rondes"
        Me.TextBoxColumn1.Name = "Werkstation"
        Me.TextBoxColumn1.ReadOnly = True
        '
        'TextBoxColumn2
        '
        Me.TextBoxColumn2.HeaderText = "Meetstation"
        Me.TextBoxColumn2.Name = "Naam"
        Me.TextBoxColumn2.ReadOnly = True
        Me.TextBoxColumn2.Width = 79
        '
        'TextBoxColumn3
        '
        Me.TextBoxColumn3.HeaderText = "Sched.-Id"
        Me.TextBoxColumn3.Name = "Schedule_id"
        Me.TextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TextBoxColumn3.Width = 79
        '
        'TextBoxColumn4
        '
        Me.TextBoxColumn4.HeaderText = "IP-Adres"
        Me.TextBoxColumn4.Name = "Ip_adres"
        Me.TextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ComboBoxColumn2
        '
        Me.ComboBoxColumn2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ComboBoxColumn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxColumn2.HeaderText = "Status"
        Me.ComboBoxColumn2.Name = "isARS"
        Me.ComboBoxColumn2.Width = 78
        '
        'TextBoxColumn5
        '
        Me.TextBoxColumn5.HeaderText = "Log-off Tijd"
        Me.TextBoxColumn5.Name = "AutoLogoffTijd"
        Me.TextBoxColumn5.Width = 79
        '
        'ButtonColumn1
        '
        Me.ButtonColumn1.HeaderText = ""
        Me.ButtonColumn1.Name = "del"
        Me.ButtonColumn1.Text = "Verwijderen"
        Me.ButtonColumn1.UseColumnTextForButtonValue = True
        '
        'InputTextBox
        '
        Me.InputTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputTextBox.Location = New System.Drawing.Point(295, 43)
        Me.InputTextBox.MaxLength = 50
        Me.InputTextBox.Name = "txtZoeken"
        Me.InputTextBox.Size = New System.Drawing.Size(239, 26)
        Me.InputTextBox.TabIndex = 19
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(10, 45)
        Me.TitleLabel.Name = "lblZoeken"
        Me.TitleLabel.Size = New System.Drawing.Size(55, 20)
        Me.TitleLabel.TabIndex = 16
        Me.TitleLabel.Text = "Zoeken"
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchTextBox.Location = New System.Drawing.Point(170, 313)
        Me.SearchTextBox.MaxLength = 250
        Me.SearchTextBox.Multiline = True
        Me.SearchTextBox.Name = "txtSchedule_id"
        Me.SearchTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SearchTextBox.Size = New System.Drawing.Size(916, 105)
        Me.SearchTextBox.TabIndex = 34
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabs.Controls.Add(Me.ResultsTab)
        Me.MainTabs.Controls.Add(Me.SettingsTab)
        Me.MainTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTabs.ItemSize = New System.Drawing.Size(98, 30)
        Me.MainTabs.Location = New System.Drawing.Point(5, 128)
        Me.MainTabs.Name = "tbcLabOpdracht"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(1120, 515)
        Me.MainTabs.TabIndex = 3
        '
        'ResultsTab
        '
        Me.ResultsTab.AutoScroll = True
        Me.ResultsTab.Controls.Add(Me.UnitLabel)
        Me.ResultsTab.Controls.Add(Me.StartButton)
        Me.ResultsTab.Controls.Add(Me.DetectSplitter)
        Me.ResultsTab.Controls.Add(Me.StatusLabel)
        Me.ResultsTab.Controls.Add(Me.SearchTextBox)
        Me.ResultsTab.Location = New System.Drawing.Point(4, 34)
        Me.ResultsTab.Name = "tbpGegevens"
        Me.ResultsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ResultsTab.Size = New System.Drawing.Size(1112, 477)
        Me.ResultsTab.TabIndex = 6
        Me.ResultsTab.Text = "Patientgegevens"
        Me.ResultsTab.UseVisualStyleBackColor = True
        '
        'UnitLabel
        '
        Me.UnitLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLabel.Location = New System.Drawing.Point(10, 445)
        Me.UnitLabel.Name = "Label10"
        Me.UnitLabel.Size = New System.Drawing.Size(478, 20)
        Me.UnitLabel.TabIndex = 102
        Me.UnitLabel.Text = "Achtergrondkleuren geven aan dat informatie Barcode, Folin, PDL en/of ENA is gewij" & _
    "zigd."
        '
        'StartButton
        '
        Me.StartButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StartButton.Location = New System.Drawing.Point(964, 429)
        Me.StartButton.Name = "cmdReset"
        Me.StartButton.Size = New System.Drawing.Size(129, 40)
        Me.StartButton.TabIndex = 101
        Me.StartButton.Text = "Reset informatie"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'DetectSplitter
        '
        Me.DetectSplitter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetectSplitter.Location = New System.Drawing.Point(0, 0)
        Me.DetectSplitter.Name = "spcOpdracht"
        '
        'DetectSplitter.Panel1
        '
        Me.DetectSplitter.Panel1.Controls.Add(Me.Label16)
        Me.DetectSplitter.Panel1.Controls.Add(Me.Label14)
        Me.DetectSplitter.Panel1.Controls.Add(Me.Label15)
        Me.DetectSplitter.Panel1.Controls.Add(Me.Label6)
        Me.DetectSplitter.Panel1.Controls.Add(Me.Label7)
        Me.DetectSplitter.Panel1.Controls.Add(Me.Label8)
        Me.DetectSplitter.Panel1.Controls.Add(Me.Panel1)
        Me.DetectSplitter.Panel1.Controls.Add(Me.ResultLabel)
        Me.DetectSplitter.Panel1.Controls.Add(Me.CountLabel)
        Me.DetectSplitter.Panel1.Controls.Add(Me.TimeLabel)
        Me.DetectSplitter.Panel1.Controls.Add(Me.DateLabel)
        '
        'DetectSplitter.Panel2
        '
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox3)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox4)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox5)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox6)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox7)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label9)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label10)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label11)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label1)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label2)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label3)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label4)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label5)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox1)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TextBox2)
        Me.DetectSplitter.Panel2.Controls.Add(Me.LogTextBox)
        Me.DetectSplitter.Panel2.Controls.Add(Me.ErrorLabel)
        Me.DetectSplitter.Panel2.Controls.Add(Me.PathTextBox)
        Me.DetectSplitter.Panel2.Controls.Add(Me.HeaderLabel)
        Me.DetectSplitter.Panel2.Controls.Add(Me.TitleLabel)
        Me.DetectSplitter.Panel2.Controls.Add(Me.InputTextBox)
        Me.DetectSplitter.Panel2.Controls.Add(Me.ValueLabel)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label12)
        Me.DetectSplitter.Panel2.Controls.Add(Me.Label13)
        Me.DetectSplitter.Size = New System.Drawing.Size(1106, 305)
        Me.DetectSplitter.SplitterDistance = 533
        Me.DetectSplitter.TabIndex = 4
        Me.DetectSplitter.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 160)
        Me.Label16.Name = "lblPatientenNaam"
        Me.Label16.Size = New System.Drawing.Size(165, 20)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Patientennaam"
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(170, 10)
        Me.Label14.Name = "lblNaamR"
        Me.Label14.Size = New System.Drawing.Size(345, 20)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "De naam van R ends in BT"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(10, 10)
        Me.Label15.Name = "lblNaamR2"
        Me.Label15.Size = New System.Drawing.Size(107, 20)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Naam R (R2)"
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(170, 115)
        Me.Label6.Name = "lblPatientenID2"
        Me.Label6.Size = New System.Drawing.Size(345, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "De patientenID van R ends in 32"
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(170, 80)
        Me.Label7.Name = "lblPatientenID1"
        Me.Label7.Size = New System.Drawing.Size(345, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "De PatientenID 1 (R) van R ends in 64"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 115)
        Me.Label8.Name = "lblNaamR1"
        Me.Label8.Size = New System.Drawing.Size(57, 20)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Naam R"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Location = New System.Drawing.Point(170, 193)
        Me.Panel1.Name = "pnlOpzendReden"
        Me.Panel1.Size = New System.Drawing.Size(345, 28)
        Me.Panel1.TabIndex = 12
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(69, 0)
        Me.RadioButton1.Name = "DeSelect"
        Me.RadioButton1.Size = New System.Drawing.Size(44, 24)
        Me.RadioButton1.TabIndex = 14
        Me.RadioButton1.Text = "Nee"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton2.Name = "Select1"
        Me.RadioButton2.Size = New System.Drawing.Size(56, 24)
        Me.RadioButton2.TabIndex = 13
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Ja/Min"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'ResultLabel
        '
        Me.ResultLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultLabel.Location = New System.Drawing.Point(170, 45)
        Me.ResultLabel.Name = "lblReden"
        Me.ResultLabel.Size = New System.Drawing.Size(345, 20)
        Me.ResultLabel.TabIndex = 6
        Me.ResultLabel.Text = "Reden voor +"
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLabel.Location = New System.Drawing.Point(10, 80)
        Me.CountLabel.Name = "lbStatus"
        Me.CountLabel.Size = New System.Drawing.Size(55, 20)
        Me.CountLabel.TabIndex = 7
        Me.CountLabel.Text = "Status"
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLabel.Location = New System.Drawing.Point(10, 195)
        Me.TimeLabel.Name = "lblStatus"
        Me.TimeLabel.Size = New System.Drawing.Size(120, 24)
        Me.TimeLabel.TabIndex = 11
        Me.TimeLabel.Text = "Opzend Reden"
        Me.TimeLabel.UseCompatibleTextRendering = True
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateLabel.Location = New System.Drawing.Point(10, 45)
        Me.DateLabel.Name = "lblDatum"
        Me.DateLabel.Size = New System.Drawing.Size(97, 20)
        Me.DateLabel.TabIndex = 5
        Me.DateLabel.Text = "Timestamp"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(233, 193)
        Me.TextBox3.MaxLength = 20
        Me.TextBox3.Name = "txtNaamR"
        Me.TextBox3.Size = New System.Drawing.Size(56, 26)
        Me.TextBox3.TabIndex = 27
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(170, 193)
        Me.TextBox4.MaxLength = 20
        Me.TextBox4.Name = "txtNaamR2"
        Me.TextBox4.Size = New System.Drawing.Size(56, 26)
        Me.TextBox4.TabIndex = 26
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(170, 263)
        Me.TextBox5.MaxLength = 50
        Me.TextBox5.Name = "txtPatientenID2Opdracht"
        Me.TextBox5.Size = New System.Drawing.Size(364, 26)
        Me.TextBox5.TabIndex = 32
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(170, 228)
        Me.TextBox6.MaxLength = 100
        Me.TextBox6.Name = "lblOpdrachtIcoon"
        Me.TextBox6.Size = New System.Drawing.Size(364, 26)
        Me.TextBox6.TabIndex = 30
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(295, 193)
        Me.TextBox7.MaxLength = 50
        Me.TextBox7.Name = "lblStatusOpzendReden"
        Me.TextBox7.Size = New System.Drawing.Size(239, 26)
        Me.TextBox7.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(532, 190)
        Me.Label9.Name = "lblStatusPatientenID2Opdracht"
        Me.Label9.Size = New System.Drawing.Size(17, 22)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "32"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(532, 225)
        Me.Label10.Name = "lblStatusNaamR2"
        Me.Label10.Size = New System.Drawing.Size(17, 22)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "BT"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(532, 260)
        Me.Label11.Name = "lblStatusNaamR1"
        Me.Label11.Size = New System.Drawing.Size(17, 22)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "64"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 160)
        Me.Label1.Name = "lblStatusPatientID1Opdracht"
        Me.Label1.Size = New System.Drawing.Size(220, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Patient Id en Initialen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 265)
        Me.Label2.Name = "lblStatusNaamR"
        Me.Label2.Size = New System.Drawing.Size(75, 20)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "PatientID2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 230)
        Me.Label3.Name = "lblStatusPatientNaam"
        Me.Label3.Size = New System.Drawing.Size(52, 20)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Icoon"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(Localization.ModuleLoader.GetStringById(23210), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 195)
        Me.Label4.Name = Localization.ModuleLoader.GetStringById(23254)
        Me.Label4.Size = New System.Drawing.Size(55, 20)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = Localization.ModuleLoader.GetStringById(23288)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 10)
        Me.Label5.Name = "lblMiddagconsumptie"
        Me.Label5.Size = New System.Drawing.Size(250, 20)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Middag Consumptie Opdrachten"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(233, 43)
        Me.TextBox1.MaxLength = 20
        Me.TextBox1.Name = "txtOpzendReden"
        Me.TextBox1.Size = New System.Drawing.Size(56, 26)
        Me.TextBox1.TabIndex = 18
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(170, 43)
        Me.TextBox2.MaxLength = 20
        Me.TextBox2.Name = "txtMiddagconsumptie"
        Me.TextBox2.Size = New System.Drawing.Size(56, 26)
        Me.TextBox2.TabIndex = 17
        '
        'LogTextBox
        '
        Me.LogTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogTextBox.Location = New System.Drawing.Point(170, 113)
        Me.LogTextBox.MaxLength = 50
        Me.LogTextBox.Name = "txtScheduleID"
        Me.LogTextBox.Size = New System.Drawing.Size(364, 26)
        Me.LogTextBox.TabIndex = 23
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorLabel.Location = New System.Drawing.Point(10, 115)
        Me.ErrorLabel.Name = "lblScheduleId"
        Me.ErrorLabel.Size = New System.Drawing.Size(75, 20)
        Me.ErrorLabel.TabIndex = 22
        Me.ErrorLabel.Text = "PatientID1"
        '
        'PathTextBox
        '
        Me.PathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PathTextBox.Location = New System.Drawing.Point(170, 78)
        Me.PathTextBox.MaxLength = 100
        Me.PathTextBox.Name = "txtReden"
        Me.PathTextBox.Size = New System.Drawing.Size(364, 26)
        Me.PathTextBox.TabIndex = 21
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(10, 80)
        Me.HeaderLabel.Name = "lblIP_Adres"
        Me.HeaderLabel.Size = New System.Drawing.Size(52, 20)
        Me.HeaderLabel.TabIndex = 20
        Me.HeaderLabel.Text = "Reden"
        '
        'ValueLabel
        '
        Me.ValueLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(532, 40)
        Me.ValueLabel.Name = "txtIP_Adres"
        Me.ValueLabel.Size = New System.Drawing.Size(17, 22)
        Me.ValueLabel.TabIndex = 27
        Me.ValueLabel.Text = "R2"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(532, 75)
        Me.Label12.Name = "lblPatientenID1Opdracht"
        Me.Label12.Size = New System.Drawing.Size(17, 22)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "32"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(532, 110)
        Me.Label13.Name = "txtDatum"
        Me.Label13.Size = New System.Drawing.Size(17, 22)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "64"
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(10, 315)
        Me.StatusLabel.Name = "Label11"
        Me.StatusLabel.Size = New System.Drawing.Size(90, 20)
        Me.StatusLabel.TabIndex = 33
        Me.StatusLabel.Text = "Schedule ID"
        '
        'SettingsTab
        '
        Me.SettingsTab.AutoScroll = True
        Me.SettingsTab.Controls.Add(Me.OkButton)
        Me.SettingsTab.Controls.Add(Me.ResultList)
        Me.SettingsTab.Controls.Add(Me.ErrorListBox)
        Me.SettingsTab.Controls.Add(Me.DetailPanel)
        Me.SettingsTab.Controls.Add(Me.ResultListBox)
        Me.SettingsTab.Controls.Add(Me.ResultsGrid)
        Me.SettingsTab.Location = New System.Drawing.Point(4, 34)
        Me.SettingsTab.Name = "tbpSessies"
        Me.SettingsTab.Size = New System.Drawing.Size(1112, 481)
        Me.SettingsTab.TabIndex = 7
        Me.SettingsTab.Text = "Sessieoverzicht"
        Me.SettingsTab.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(964, 429)
        Me.OkButton.Name = "cmdVerversenSessies"
        Me.OkButton.Size = New System.Drawing.Size(129, 40)
        Me.OkButton.TabIndex = 102
        Me.OkButton.Text = "Sessies verversen"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'ResultList
        '
        Me.ResultList.FormattingEnabled = True
        Me.ResultList.ItemHeight = 20
        Me.ResultList.Location = New System.Drawing.Point(425, 235)
        Me.ResultList.Name = "lbSessies"
        Me.ResultList.Size = New System.Drawing.Size(160, 84)
        Me.ResultList.TabIndex = 58
        Me.ResultList.Visible = False
        '
        'ErrorListBox
        '
        Me.ErrorListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorListBox.FormattingEnabled = True
        Me.ErrorListBox.ItemHeight = 15
        Me.ErrorListBox.Location = New System.Drawing.Point(76, 207)
        Me.ErrorListBox.Name = "lbTestSessies"
        Me.ErrorListBox.Size = New System.Drawing.Size(122, 79)
        Me.ErrorListBox.TabIndex = 56
        Me.ErrorListBox.Visible = False
        '
        'DetailPanel
        '
        Me.DetailPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailPanel.Controls.Add(Me.ProgressLabel)
        Me.DetailPanel.Controls.Add(Me.DescriptionLabel)
        Me.DetailPanel.Controls.Add(Me.NoteLabel)
        Me.DetailPanel.Controls.Add(Me.FooterLabel)
        Me.DetailPanel.Location = New System.Drawing.Point(10, 107)
        Me.DetailPanel.Name = "pnlSessies"
        Me.DetailPanel.Size = New System.Drawing.Size(800, 80)
        Me.DetailPanel.TabIndex = 51
        '
        'ProgressLabel
        '
        Me.ProgressLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressLabel.BackColor = System.Drawing.Color.Turquoise
        Me.ProgressLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressLabel.Location = New System.Drawing.Point(16, 60)
        Me.ProgressLabel.Name = "lblOpnameDatum"
        Me.ProgressLabel.Size = New System.Drawing.Size(767, 20)
        Me.ProgressLabel.TabIndex = 55
        Me.ProgressLabel.Text = "Header"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Turquoise
        Me.DescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(16, 40)
        Me.DescriptionLabel.Name = "lblDepartment"
        Me.DescriptionLabel.Size = New System.Drawing.Size(767, 20)
        Me.DescriptionLabel.TabIndex = 54
        Me.DescriptionLabel.Text = "Header"
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoteLabel.Location = New System.Drawing.Point(3, 0)
        Me.NoteLabel.Name = "lblSessieNummer"
        Me.NoteLabel.Size = New System.Drawing.Size(120, 20)
        Me.NoteLabel.TabIndex = 52
        Me.NoteLabel.Text = "Sessienummer"
        '
        'FooterLabel
        '
        Me.FooterLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FooterLabel.BackColor = System.Drawing.Color.Turquoise
        Me.FooterLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.Location = New System.Drawing.Point(16, 20)
        Me.FooterLabel.Name = "lblDisplaySessieNummer"
        Me.FooterLabel.Size = New System.Drawing.Size(767, 20)
        Me.FooterLabel.TabIndex = 53
        Me.FooterLabel.Text = "Header"
        '
        'ResultListBox
        '
        Me.ResultListBox.FormattingEnabled = True
        Me.ResultListBox.ItemHeight = 20
        Me.ResultListBox.Location = New System.Drawing.Point(226, 207)
        Me.ResultListBox.Name = "lbDeptSession"
        Me.ResultListBox.Size = New System.Drawing.Size(160, 84)
        Me.ResultListBox.TabIndex = 57
        Me.ResultListBox.Visible = False
        '
        'MainMenu
        '
        Me.MainMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "mnuMain"
        Me.MainMenu.Size = New System.Drawing.Size(1131, 33)
        Me.MainMenu.TabIndex = 0
        Me.MainMenu.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportMenuItem, Me.PrintMenuItem})
        Me.FileMenuItem.Name = "mnuPrgm"
        Me.FileMenuItem.Size = New System.Drawing.Size(120, 29)
        Me.FileMenuItem.Text = "Programma"
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = "mnuPrgmClose"
        Me.ExportMenuItem.Size = New System.Drawing.Size(283, 30)
        Me.ExportMenuItem.Text = "Sluiten"
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = "tsbIcoon"
        Me.PrintMenuItem.Size = New System.Drawing.Size(283, 30)
        Me.PrintMenuItem.Text = "Symbolen Configuratie"
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainToolStrip.AutoSize = False
        Me.MainToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MainToolStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshButton, Me.SaveButton})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 33)
        Me.MainToolStrip.Name = "tlsMain"
        Me.MainToolStrip.Size = New System.Drawing.Size(1131, 55)
        Me.MainToolStrip.TabIndex = 1
        Me.MainToolStrip.Text = "ToolStrip1"
        '
        'RefreshButton
        '
        Me.RefreshButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshButton.Image = CType(resources.GetObject("tlsSave.Image"), System.Drawing.Image)
        Me.RefreshButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshButton.Name = "tlsSave"
        Me.RefreshButton.Size = New System.Drawing.Size(52, 52)
        Me.RefreshButton.Text = "ToolStripButton1"
        '
        'SaveButton
        '
        Me.SaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveButton.Image = CType(resources.GetObject("tlsClose.Image"), System.Drawing.Image)
        Me.SaveButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveButton.Name = "tlsClose"
        Me.SaveButton.Size = New System.Drawing.Size(52, 52)
        Me.SaveButton.Text = "Sluiten"
        Me.SaveButton.ToolTipText = "Sluiten"
        '
        'CommLabel
        '
        Me.CommLabel.AutoSize = True
        Me.CommLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommLabel.Location = New System.Drawing.Point(12, 93)
        Me.CommLabel.Name = "lblNavigatie"
        Me.CommLabel.Size = New System.Drawing.Size(195, 26)
        Me.CommLabel.TabIndex = 2
        Me.CommLabel.Text = "Labo Menu Detect"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(857, 82)
        Me.PictureBox1.Name = "PictureBox2"
        Me.PictureBox1.Size = New System.Drawing.Size(273, 71)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'frmLabOpdrachtDetect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1131, 647)
        Me.Controls.Add(Me.CommLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.MainTabs)
        Me.MinimumSize = New System.Drawing.Size(750, 300)
        Me.Name = "frmLabOpdrachtDetect"
        Me.Text = "Detectiecircuit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabs.ResumeLayout(False)
        Me.ResultsTab.ResumeLayout(False)
        Me.ResultsTab.PerformLayout()
        Me.DetectSplitter.Panel1.ResumeLayout(False)
        Me.DetectSplitter.Panel1.PerformLayout()
        Me.DetectSplitter.Panel2.ResumeLayout(False)
        Me.DetectSplitter.Panel2.PerformLayout()
        CType(Me.DetectSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetectSplitter.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SettingsTab.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.DetailPanel.PerformLayout()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ResultsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonColumn1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents InputTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents ResultsTab As System.Windows.Forms.TabPage
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents DetectSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents LogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents PathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsTab As System.Windows.Forms.TabPage
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ResultList As System.Windows.Forms.ListBox
    Friend WithEvents ErrorListBox As System.Windows.Forms.ListBox
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents ResultListBox As System.Windows.Forms.ListBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CommLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class

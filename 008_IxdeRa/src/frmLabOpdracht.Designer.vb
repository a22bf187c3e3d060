Partial Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabOpdracht))
        Me.resultsGrid = New System.Windows.Forms.DataGridView()
        Me.comboColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.nameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.typeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.valueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.deleteColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.titleLabel2 = New System.Windows.Forms.Label()
        Me.searchTextBox = New System.Windows.Forms.TextBox()
        Me.statusLabel2 = New System.Windows.Forms.Label()
        Me.nameTextBox = New System.Windows.Forms.TextBox()
        Me.mainTabs = New System.Windows.Forms.TabControl()
        Me.firstTabPage = New System.Windows.Forms.TabPage()
        Me.hintLabel = New System.Windows.Forms.Label()
        Me.saveButton = New System.Windows.Forms.Button()
        Me.contentSplitter = New System.Windows.Forms.SplitContainer()
        Me.monsterList = New System.Windows.Forms.ListBox()
        Me.categoryLabel = New System.Windows.Forms.Label()
        Me.valueLabel = New System.Windows.Forms.Label()
        Me.valueTextBox = New System.Windows.Forms.TextBox()
        Me.dateLabel = New System.Windows.Forms.Label()
        Me.datePicker = New System.Windows.Forms.DateTimePicker()
        Me.noteLabel = New System.Windows.Forms.Label()
        Me.noteTextBox = New System.Windows.Forms.TextBox()
        Me.unitLabel = New System.Windows.Forms.Label()
        Me.unitComboBox = New System.Windows.Forms.ComboBox()
        Me.resultLabel = New System.Windows.Forms.Label()
        Me.listLabel = New System.Windows.Forms.Label()
        Me.categoryComboBox = New System.Windows.Forms.ComboBox()
        Me.detailLabel = New System.Windows.Forms.Label()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.footerLabel2 = New System.Windows.Forms.Label()
        Me.resultTextBox = New System.Windows.Forms.TextBox()
        Me.errorLabel = New System.Windows.Forms.Label()
        Me.errorTextBox = New System.Windows.Forms.TextBox()
        Me.codeLabel = New System.Windows.Forms.Label()
        Me.inputTextBox = New System.Windows.Forms.TextBox()
        Me.headerLabel2 = New System.Windows.Forms.Label()
        Me.errorLabel2 = New System.Windows.Forms.Label()
        Me.headerLabel = New System.Windows.Forms.Label()
        Me.secondTabPage = New System.Windows.Forms.TabPage()
        Me.closeButton = New System.Windows.Forms.Button()
        Me.optionList = New System.Windows.Forms.ListBox()
        Me.numberList = New System.Windows.Forms.ListBox()
        Me.contentPanel = New System.Windows.Forms.Panel()
        Me.summaryLabel = New System.Windows.Forms.Label()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.statusLabel = New System.Windows.Forms.Label()
        Me.descriptionLabel = New System.Windows.Forms.Label()
        Me.inspectorList = New System.Windows.Forms.ListBox()
        Me.mainMenu = New System.Windows.Forms.MenuStrip()
        Me.fileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.saveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.saveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.helpButton = New System.Windows.Forms.ToolStripButton()
        Me.footerLabel = New System.Windows.Forms.Label()
        CType(Me.resultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainTabs.SuspendLayout()
        Me.firstTabPage.SuspendLayout()
        CType(Me.contentSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.contentSplitter.Panel1.SuspendLayout()
        Me.contentSplitter.Panel2.SuspendLayout()
        Me.contentSplitter.SuspendLayout()
        Me.secondTabPage.SuspendLayout()
        Me.contentPanel.SuspendLayout()
        Me.mainMenu.SuspendLayout()
        Me.mainToolStrip.SuspendLayout()
        Me.SuspendLayout()
        'resultsGrid
        Me.resultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.resultsGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.resultsGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.resultsGrid.ColumnHeadersHeight = 32
        Me.resultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.comboColumn, Me.nameColumn, Me.codeColumn, Me.descriptionColumn, Me.typeColumn, Me.valueColumn, Me.deleteColumn})
        Me.resultsGrid.Location = New System.Drawing.Point(10, 15)
        Me.resultsGrid.MultiSelect = False
        Me.resultsGrid.Name = "dgvResultaat"
        Me.resultsGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.resultsGrid.RowTemplate.Height = 30
        Me.resultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.resultsGrid.ShowEditingIcon = False
        Me.resultsGrid.Size = New System.Drawing.Size(798, 86)
        Me.resultsGrid.TabIndex = 50
        'comboColumn
        Me.comboColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.comboColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboColumn.HeaderText = "Eenheid"
        Me.comboColumn.Name = "ParCodeMarketingOorsprong"
        Me.comboColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.comboColumn.Sorted = True
        Me.comboColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.comboColumn.Width = 79
        'nameColumn
        Me.nameColumn.HeaderText = "CodeVolgens"
        Me.nameColumn.Name = "ParameterOmschrijving"
        Me.nameColumn.ReadOnly = True
        'codeColumn
        Me.codeColumn.HeaderText = "Formaat"
        Me.codeColumn.Name = "IdentCode"
        Me.codeColumn.ReadOnly = True
        Me.codeColumn.Width = 79
        'descriptionColumn
        Me.descriptionColumn.HeaderText = "Methode"
        Me.descriptionColumn.Name = "ConfidenceLevel"
        Me.descriptionColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.descriptionColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.descriptionColumn.Width = 79
        'typeColumn
        Me.typeColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.typeColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.typeColumn.HeaderText = "Status"
        Me.typeColumn.Name = "ParReference"
        Me.typeColumn.Width = 78
        'valueColumn
        Me.valueColumn.HeaderText = "Gemeente"
        Me.valueColumn.Name = "KostPrijs"
        Me.valueColumn.Width = 79
        'deleteColumn
        Me.deleteColumn.HeaderText = ""
        Me.deleteColumn.Name = "BestelLijnOpen"
        Me.deleteColumn.Text = "Reden..."
        Me.deleteColumn.UseColumnTextForButtonValue = True
        'titleLabel2
        Me.titleLabel2.AutoSize = True
        Me.titleLabel2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleLabel2.Location = New System.Drawing.Point(10, 45)
        Me.titleLabel2.Name = "lblMonsterDatum"
        Me.titleLabel2.Size = New System.Drawing.Size(84, 20)
        Me.titleLabel2.TabIndex = 6
        Me.titleLabel2.Text = "Datum"
        'searchTextBox
        Me.searchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.searchTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.searchTextBox.Location = New System.Drawing.Point(228, 8)
        Me.searchTextBox.Name = "txtAalscholver"
        Me.searchTextBox.Size = New System.Drawing.Size(315, 26)
        Me.searchTextBox.TabIndex = 20
        'statusLabel2
        Me.statusLabel2.AutoSize = True
        Me.statusLabel2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statusLabel2.Location = New System.Drawing.Point(10, 10)
        Me.statusLabel2.Name = "lblMonsterReferentie"
        Me.statusLabel2.Size = New System.Drawing.Size(171, 20)
        Me.statusLabel2.TabIndex = 19
        Me.statusLabel2.Text = "Monsterreferentie"
        'nameTextBox
        Me.nameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nameTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nameTextBox.Location = New System.Drawing.Point(228, 253)
        Me.nameTextBox.Multiline = True
        Me.nameTextBox.Name = "txtSlib_mosselen"
        Me.nameTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.nameTextBox.Size = New System.Drawing.Size(863, 82)
        Me.nameTextBox.TabIndex = 100
        'mainTabs
        Me.mainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainTabs.Controls.Add(Me.firstTabPage)
        Me.mainTabs.Controls.Add(Me.secondTabPage)
        Me.mainTabs.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mainTabs.ItemSize = New System.Drawing.Size(98, 30)
        Me.mainTabs.Location = New System.Drawing.Point(5, 128)
        Me.mainTabs.Name = "tabLabo"
        Me.mainTabs.SelectedIndex = 0
        Me.mainTabs.Size = New System.Drawing.Size(1120, 430)
        Me.mainTabs.TabIndex = 3
        'firstTabPage
        Me.firstTabPage.AutoScroll = True
        Me.firstTabPage.Controls.Add(Me.hintLabel)
        Me.firstTabPage.Controls.Add(Me.saveButton)
        Me.firstTabPage.Controls.Add(Me.contentSplitter)
        Me.firstTabPage.Controls.Add(Me.headerLabel)
        Me.firstTabPage.Controls.Add(Me.nameTextBox)
        Me.firstTabPage.Location = New System.Drawing.Point(4, 34)
        Me.firstTabPage.Name = "tabPageAlgemeen"
        Me.firstTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.firstTabPage.Size = New System.Drawing.Size(1112, 392)
        Me.firstTabPage.TabIndex = 6
        Me.firstTabPage.Text = "Algemeen"
        Me.firstTabPage.UseVisualStyleBackColor = True
        'hintLabel
        Me.hintLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.hintLabel.AutoSize = True
        Me.hintLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hintLabel.Location = New System.Drawing.Point(10, 360)
        Me.hintLabel.Name = "lblCodeVermelden"
        Me.hintLabel.Size = New System.Drawing.Size(478, 20)
        Me.hintLabel.TabIndex = 102
        Me.hintLabel.Text = "Volgende interne codes moeten worden vermeld in het verslag:"
        'saveButton
        Me.saveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.saveButton.Location = New System.Drawing.Point(964, 344)
        Me.saveButton.Name = "btnOnttrekkingDatum"
        Me.saveButton.Size = New System.Drawing.Size(129, 40)
        Me.saveButton.TabIndex = 101
        Me.saveButton.Text = "Onttrekking"
        Me.saveButton.UseVisualStyleBackColor = True
        'contentSplitter
        Me.contentSplitter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.contentSplitter.Location = New System.Drawing.Point(0, 0)
        Me.contentSplitter.Name = "sctAfdeling"
        'contentSplitter.Panel1
        Me.contentSplitter.Panel1.Controls.Add(Me.monsterList)
        Me.contentSplitter.Panel1.Controls.Add(Me.categoryLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.valueLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.valueTextBox)
        Me.contentSplitter.Panel1.Controls.Add(Me.dateLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.datePicker)
        Me.contentSplitter.Panel1.Controls.Add(Me.noteLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.noteTextBox)
        Me.contentSplitter.Panel1.Controls.Add(Me.unitLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.unitComboBox)
        Me.contentSplitter.Panel1.Controls.Add(Me.resultLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.listLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.categoryComboBox)
        Me.contentSplitter.Panel1.Controls.Add(Me.detailLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.titleLabel2)
        Me.contentSplitter.Panel1.Controls.Add(Me.titleLabel)
        Me.contentSplitter.Panel1.Controls.Add(Me.footerLabel2)
        'contentSplitter.Panel2
        Me.contentSplitter.Panel2.Controls.Add(Me.resultTextBox)
        Me.contentSplitter.Panel2.Controls.Add(Me.errorLabel)
        Me.contentSplitter.Panel2.Controls.Add(Me.errorTextBox)
        Me.contentSplitter.Panel2.Controls.Add(Me.codeLabel)
        Me.contentSplitter.Panel2.Controls.Add(Me.inputTextBox)
        Me.contentSplitter.Panel2.Controls.Add(Me.headerLabel2)
        Me.contentSplitter.Panel2.Controls.Add(Me.statusLabel2)
        Me.contentSplitter.Panel2.Controls.Add(Me.searchTextBox)
        Me.contentSplitter.Panel2.Controls.Add(Me.errorLabel2)
        Me.contentSplitter.Size = New System.Drawing.Size(1106, 247)
        Me.contentSplitter.SplitterDistance = 533
        Me.contentSplitter.TabIndex = 1
        Me.contentSplitter.TabStop = False
        'monsterList
        Me.monsterList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.monsterList.FormattingEnabled = True
        Me.monsterList.ItemHeight = 15
        Me.monsterList.Location = New System.Drawing.Point(79, 138)
        Me.monsterList.Name = "monsterList"
        Me.monsterList.Size = New System.Drawing.Size(108, 64)
        Me.monsterList.TabIndex = 13
        Me.monsterList.Visible = False
        'categoryLabel
        Me.categoryLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.categoryLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.categoryLabel.Location = New System.Drawing.Point(228, 80)
        Me.categoryLabel.Name = "categoryLabel"
        Me.categoryLabel.Size = New System.Drawing.Size(289, 20)
        Me.categoryLabel.TabIndex = 9
        Me.categoryLabel.Text = "categoryLabel"
        'valueLabel
        Me.valueLabel.AutoSize = True
        Me.valueLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valueLabel.Location = New System.Drawing.Point(10, 115)
        Me.valueLabel.Name = "valueLabel"
        Me.valueLabel.Size = New System.Drawing.Size(111, 20)
        Me.valueLabel.TabIndex = 10
        Me.valueLabel.Text = "valueLabel"
        'valueTextBox
        Me.valueTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.valueTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valueTextBox.Location = New System.Drawing.Point(228, 113)
        Me.valueTextBox.Name = "valueTextBox"
        Me.valueTextBox.Size = New System.Drawing.Size(289, 26)
        Me.valueTextBox.TabIndex = 11
        'dateLabel
        Me.dateLabel.AutoSize = True
        Me.dateLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dateLabel.Location = New System.Drawing.Point(10, 220)
        Me.dateLabel.Name = "dateLabel"
        Me.dateLabel.Size = New System.Drawing.Size(146, 20)
        Me.dateLabel.TabIndex = 17
        Me.dateLabel.Text = "dateLabel"
        'datePicker
        Me.datePicker.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datePicker.CustomFormat = "dd/MM/yyyy"
        Me.datePicker.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datePicker.Location = New System.Drawing.Point(228, 218)
        Me.datePicker.Name = "dtpMonsterDatum"
        Me.datePicker.Size = New System.Drawing.Size(289, 26)
        Me.datePicker.TabIndex = 18
        'noteLabel
        Me.noteLabel.AutoSize = True
        Me.noteLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noteLabel.Location = New System.Drawing.Point(10, 150)
        Me.noteLabel.Name = "noteLabel"
        Me.noteLabel.Size = New System.Drawing.Size(164, 20)
        Me.noteLabel.TabIndex = 12
        Me.noteLabel.Text = "noteLabel"
        'noteTextBox
        Me.noteTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.noteTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noteTextBox.Location = New System.Drawing.Point(228, 148)
        Me.noteTextBox.Name = "noteTextBox"
        Me.noteTextBox.Size = New System.Drawing.Size(289, 26)
        Me.noteTextBox.TabIndex = 14
        'unitLabel
        Me.unitLabel.AutoSize = True
        Me.unitLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.unitLabel.Location = New System.Drawing.Point(10, 185)
        Me.unitLabel.Name = "unitLabel"
        Me.unitLabel.Size = New System.Drawing.Size(74, 20)
        Me.unitLabel.TabIndex = 15
        Me.unitLabel.Text = "unitLabel"
        'unitComboBox
        Me.unitComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.unitComboBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.unitComboBox.FormattingEnabled = True
        Me.unitComboBox.Location = New System.Drawing.Point(228, 183)
        Me.unitComboBox.Name = "unitComboBox"
        Me.unitComboBox.Size = New System.Drawing.Size(278, 28)
        Me.unitComboBox.TabIndex = 16
        'resultLabel
        Me.resultLabel.AutoSize = True
        Me.resultLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resultLabel.Location = New System.Drawing.Point(10, 80)
        Me.resultLabel.Name = "resultLabel"
        Me.resultLabel.Size = New System.Drawing.Size(128, 20)
        Me.resultLabel.TabIndex = 8
        Me.resultLabel.Text = "resultLabel"
        'listLabel
        Me.listLabel.AutoSize = True
        Me.listLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listLabel.Location = New System.Drawing.Point(10, 10)
        Me.listLabel.Name = "listLabel"
        Me.listLabel.Size = New System.Drawing.Size(107, 20)
        Me.listLabel.TabIndex = 4
        Me.listLabel.Text = "listLabel"
        'categoryComboBox
        Me.categoryComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.categoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categoryComboBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.categoryComboBox.FormattingEnabled = True
        Me.categoryComboBox.Location = New System.Drawing.Point(228, 8)
        Me.categoryComboBox.Name = "categoryComboBox"
        Me.categoryComboBox.Size = New System.Drawing.Size(278, 28)
        Me.categoryComboBox.TabIndex = 5
        'detailLabel
        Me.detailLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.detailLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.detailLabel.Location = New System.Drawing.Point(228, 45)
        Me.detailLabel.Name = "detailLabel"
        Me.detailLabel.Size = New System.Drawing.Size(289, 20)
        Me.detailLabel.TabIndex = 7
        Me.detailLabel.Text = "detailLabel"
        'titleLabel
        Me.titleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Location = New System.Drawing.Point(505, 183)
        Me.titleLabel.Name = "titleLabel"
        Me.titleLabel.Size = New System.Drawing.Size(17, 22)
        Me.titleLabel.TabIndex = 19
        Me.titleLabel.Text = "titleLabel"
        'footerLabel2
        Me.footerLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.footerLabel2.AutoSize = True
        Me.footerLabel2.Location = New System.Drawing.Point(505, 8)
        Me.footerLabel2.Name = "footerLabel2"
        Me.footerLabel2.Size = New System.Drawing.Size(17, 22)
        Me.footerLabel2.TabIndex = 20
        Me.footerLabel2.Text = "footerLabel2"
        'resultTextBox
        Me.resultTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.resultTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resultTextBox.Location = New System.Drawing.Point(228, 113)
        Me.resultTextBox.Name = "resultTextBox"
        Me.resultTextBox.Size = New System.Drawing.Size(326, 26)
        Me.resultTextBox.TabIndex = 26
        'errorLabel
        Me.errorLabel.AutoSize = True
        Me.errorLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.errorLabel.Location = New System.Drawing.Point(10, 115)
        Me.errorLabel.Name = "errorLabel"
        Me.errorLabel.Size = New System.Drawing.Size(75, 20)
        Me.errorLabel.TabIndex = 25
        Me.errorLabel.Text = "errorLabel"
        'errorTextBox
        Me.errorTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.errorTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.errorTextBox.Location = New System.Drawing.Point(228, 78)
        Me.errorTextBox.Name = "errorTextBox"
        Me.errorTextBox.Size = New System.Drawing.Size(326, 26)
        Me.errorTextBox.TabIndex = 24
        'codeLabel
        Me.codeLabel.AutoSize = True
        Me.codeLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.codeLabel.Location = New System.Drawing.Point(10, 80)
        Me.codeLabel.Name = "codeLabel"
        Me.codeLabel.Size = New System.Drawing.Size(52, 20)
        Me.codeLabel.TabIndex = 23
        Me.codeLabel.Text = "codeLabel"
        'inputTextBox
        Me.inputTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.inputTextBox.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputTextBox.Location = New System.Drawing.Point(228, 43)
        Me.inputTextBox.Name = "inputTextBox"
        Me.inputTextBox.Size = New System.Drawing.Size(326, 26)
        Me.inputTextBox.TabIndex = 22
        'headerLabel2
        Me.headerLabel2.AutoSize = True
        Me.headerLabel2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.headerLabel2.Location = New System.Drawing.Point(10, 45)
        Me.headerLabel2.Name = "headerLabel2"
        Me.headerLabel2.Size = New System.Drawing.Size(66, 20)
        Me.headerLabel2.TabIndex = 21
        Me.headerLabel2.Text = "headerLabel2"
        'errorLabel2
        Me.errorLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.errorLabel2.AutoSize = True
        Me.errorLabel2.Location = New System.Drawing.Point(542, 8)
        Me.errorLabel2.Name = "errorLabel2"
        Me.errorLabel2.Size = New System.Drawing.Size(17, 22)
        Me.errorLabel2.TabIndex = 27
        Me.errorLabel2.Text = "errorLabel2"
        'headerLabel
        Me.headerLabel.AutoSize = True
        Me.headerLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.headerLabel.Location = New System.Drawing.Point(10, 255)
        Me.headerLabel.Name = "headerLabel"
        Me.headerLabel.Size = New System.Drawing.Size(90, 20)
        Me.headerLabel.TabIndex = 27
        Me.headerLabel.Text = "headerLabel"
        'secondTabPage
        Me.secondTabPage.AutoScroll = True
        Me.secondTabPage.Controls.Add(Me.closeButton)
        Me.secondTabPage.Controls.Add(Me.optionList)
        Me.secondTabPage.Controls.Add(Me.numberList)
        Me.secondTabPage.Controls.Add(Me.contentPanel)
        Me.secondTabPage.Controls.Add(Me.inspectorList)
        Me.secondTabPage.Controls.Add(Me.resultsGrid)
        Me.secondTabPage.Location = New System.Drawing.Point(4, 34)
        Me.secondTabPage.Name = "tabResultaat"
        Me.secondTabPage.Size = New System.Drawing.Size(1112, 396)
        Me.secondTabPage.TabIndex = 7
        Me.secondTabPage.Text = "Resultaat"
        Me.secondTabPage.UseVisualStyleBackColor = True
        'closeButton
        Me.closeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.closeButton.Location = New System.Drawing.Point(964, 344)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.Size = New System.Drawing.Size(129, 40)
        Me.closeButton.TabIndex = 102
        Me.closeButton.Text = "closeButton"
        Me.closeButton.UseVisualStyleBackColor = True
        'optionList
        Me.optionList.FormattingEnabled = True
        Me.optionList.ItemHeight = 20
        Me.optionList.Location = New System.Drawing.Point(425, 235)
        Me.optionList.Name = "optionList"
        Me.optionList.Size = New System.Drawing.Size(160, 84)
        Me.optionList.Sorted = True
        Me.optionList.TabIndex = 58
        Me.optionList.Visible = False
        'numberList
        Me.numberList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numberList.FormattingEnabled = True
        Me.numberList.ItemHeight = 15
        Me.numberList.Location = New System.Drawing.Point(76, 207)
        Me.numberList.Name = "numberList"
        Me.numberList.Size = New System.Drawing.Size(122, 79)
        Me.numberList.TabIndex = 56
        Me.numberList.Visible = False
        'contentPanel
        Me.contentPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.contentPanel.Controls.Add(Me.summaryLabel)
        Me.contentPanel.Controls.Add(Me.totalLabel)
        Me.contentPanel.Controls.Add(Me.statusLabel)
        Me.contentPanel.Controls.Add(Me.descriptionLabel)
        Me.contentPanel.Location = New System.Drawing.Point(10, 107)
        Me.contentPanel.Name = "pnlStrip"
        Me.contentPanel.Size = New System.Drawing.Size(800, 80)
        Me.contentPanel.TabIndex = 51
        'summaryLabel
        Me.summaryLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.summaryLabel.BackColor = System.Drawing.Color.Turquoise
        Me.summaryLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.summaryLabel.Location = New System.Drawing.Point(16, 60)
        Me.summaryLabel.Name = "Lbl_strip_2"
        Me.summaryLabel.Size = New System.Drawing.Size(767, 20)
        Me.summaryLabel.TabIndex = 55
        Me.summaryLabel.Text = "De schaalverdeling is 1 % tot en met 9 %."
        'totalLabel
        Me.totalLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.totalLabel.BackColor = System.Drawing.Color.Turquoise
        Me.totalLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(16, 40)
        Me.totalLabel.Name = "lbl_strip_1"
        Me.totalLabel.Size = New System.Drawing.Size(767, 20)
        Me.totalLabel.TabIndex = 54
        Me.totalLabel.Text = "Vul bij voorkeur de schalen in bij Lab resultaat."
        'statusLabel
        Me.statusLabel.AutoSize = True
        Me.statusLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statusLabel.Location = New System.Drawing.Point(3, 0)
        Me.statusLabel.Name = "lbl_strip"
        Me.statusLabel.Size = New System.Drawing.Size(120, 20)
        Me.statusLabel.TabIndex = 52
        Me.statusLabel.Text = "Algemeen strip"
        'descriptionLabel
        Me.descriptionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.descriptionLabel.BackColor = System.Drawing.Color.Turquoise
        Me.descriptionLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descriptionLabel.Location = New System.Drawing.Point(16, 20)
        Me.descriptionLabel.Name = "Lbl_buis_prok"
        Me.descriptionLabel.Size = New System.Drawing.Size(767, 20)
        Me.descriptionLabel.TabIndex = 53
        Me.descriptionLabel.Text = "oorzaak voor wel aangrijpingspunt en buisprol om in totaal 10 schalen per strip t" & _
            "e gebruiken."
        'inspectorList
        Me.inspectorList.FormattingEnabled = True
        Me.inspectorList.ItemHeight = 20
        Me.inspectorList.Location = New System.Drawing.Point(226, 207)
        Me.inspectorList.Name = "lb_code_buis_prok"
        Me.inspectorList.Size = New System.Drawing.Size(160, 84)
        Me.inspectorList.TabIndex = 57
        Me.inspectorList.Visible = False
        'mainMenu
        Me.mainMenu.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileMenuItem})
        Me.mainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mainMenu.Name = "menuMain"
        Me.mainMenu.Size = New System.Drawing.Size(1131, 33)
        Me.mainMenu.TabIndex = 0
        Me.mainMenu.Text = "MenuStrip1"
        'fileMenuItem
        Me.fileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.saveMenuItem, Me.helpMenuItem})
        Me.fileMenuItem.Name = "mnuImport"
        Me.fileMenuItem.Size = New System.Drawing.Size(120, 29)
        Me.fileMenuItem.Text = "Opvragen H2O"
        'saveMenuItem
        Me.saveMenuItem.Name = "mnuImportDomus"
        Me.saveMenuItem.Size = New System.Drawing.Size(283, 30)
        Me.saveMenuItem.Text = "Aanmaken van Bestalling"
        'helpMenuItem
        Me.helpMenuItem.Name = "mnuImportFACTAS"
        Me.helpMenuItem.Size = New System.Drawing.Size(283, 30)
        Me.helpMenuItem.Text = "Download van Resultaten"
        'mainToolStrip
        Me.mainToolStrip.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.mainToolStrip.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.mainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.saveToolStripButton, Me.helpButton})
        Me.mainToolStrip.Location = New System.Drawing.Point(0, 33)
        Me.mainToolStrip.Name = "ToolStrip"
        Me.mainToolStrip.Size = New System.Drawing.Size(1131, 55)
        Me.mainToolStrip.TabIndex = 1
        Me.mainToolStrip.Text = "ToolStrip1"
        'saveToolStripButton
        Me.saveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.saveToolStripButton.Image = CType(resources.GetObject("btnNewSampleOpdracht.Image"), System.Drawing.Image)
        Me.saveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.saveToolStripButton.Name = "btnNewSampleOpdracht"
        Me.saveToolStripButton.Size = New System.Drawing.Size(52, 52)
        Me.saveToolStripButton.Text = "ToolStripButton1"
        'helpButton
        Me.helpButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.helpButton.Image = CType(resources.GetObject("btnGenerateTubeEnZip.Image"), System.Drawing.Image)
        Me.helpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.helpButton.Name = "btnGenerateTubeEnZip"
        Me.helpButton.Size = New System.Drawing.Size(52, 52)
        Me.helpButton.Text = "ToolStripButton1"
        Me.helpButton.ToolTipText = "Genereren van opdrachtinformatie"
        'footerLabel
        Me.footerLabel.AutoSize = True
        Me.footerLabel.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.footerLabel.Location = New System.Drawing.Point(12, 93)
        Me.footerLabel.Name = "lblOpdracht"
        Me.footerLabel.Size = New System.Drawing.Size(195, 26)
        Me.footerLabel.TabIndex = 2
        Me.footerLabel.Text = "Nieuwe opdracht"
        'frmLabOpdracht
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1131, 562)
        Me.Controls.Add(Me.footerLabel)
        Me.Controls.Add(Me.mainToolStrip)
        Me.Controls.Add(Me.mainMenu)
        Me.Controls.Add(Me.mainTabs)
        Me.Name = "frmLabOpdracht"
        Me.Text = "Nieuwe opdracht"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.resultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainTabs.ResumeLayout(False)
        Me.firstTabPage.ResumeLayout(False)
        Me.firstTabPage.PerformLayout()
        Me.contentSplitter.Panel1.ResumeLayout(False)
        Me.contentSplitter.Panel1.PerformLayout()
        Me.contentSplitter.Panel2.ResumeLayout(False)
        Me.contentSplitter.Panel2.PerformLayout()
        CType(Me.contentSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.contentSplitter.ResumeLayout(False)
        Me.secondTabPage.ResumeLayout(False)
        Me.contentPanel.ResumeLayout(False)
        Me.contentPanel.PerformLayout()
        Me.mainMenu.ResumeLayout(False)
        Me.mainMenu.PerformLayout()
        Me.mainToolStrip.ResumeLayout(False)
        Me.mainToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents resultsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents comboColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents nameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents typeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents valueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deleteColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents titleLabel2 As System.Windows.Forms.Label
    Friend WithEvents searchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents statusLabel2 As System.Windows.Forms.Label
    Friend WithEvents nameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents mainTabs As System.Windows.Forms.TabControl
    Friend WithEvents firstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents hintLabel As System.Windows.Forms.Label
    Friend WithEvents saveButton As System.Windows.Forms.Button
    Friend WithEvents contentSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents monsterList As System.Windows.Forms.ListBox
    Friend WithEvents categoryLabel As System.Windows.Forms.Label
    Friend WithEvents valueLabel As System.Windows.Forms.Label
    Friend WithEvents valueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents dateLabel As System.Windows.Forms.Label
    Friend WithEvents datePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents noteLabel As System.Windows.Forms.Label
    Friend WithEvents noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents unitLabel As System.Windows.Forms.Label
    Friend WithEvents unitComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents resultLabel As System.Windows.Forms.Label
    Friend WithEvents listLabel As System.Windows.Forms.Label
    Friend WithEvents categoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents detailLabel As System.Windows.Forms.Label
    Friend WithEvents titleLabel As System.Windows.Forms.Label
    Friend WithEvents footerLabel2 As System.Windows.Forms.Label
    Friend WithEvents resultTextBox As System.Windows.Forms.TextBox
    Friend WithEvents errorLabel As System.Windows.Forms.Label
    Friend WithEvents errorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents codeLabel As System.Windows.Forms.Label
    Friend WithEvents inputTextBox As System.Windows.Forms.TextBox
    Friend WithEvents headerLabel2 As System.Windows.Forms.Label
    Friend WithEvents errorLabel2 As System.Windows.Forms.Label
    Friend WithEvents headerLabel As System.Windows.Forms.Label
    Friend WithEvents secondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents closeButton As System.Windows.Forms.Button
    Friend WithEvents optionList As System.Windows.Forms.ListBox
    Friend WithEvents numberList As System.Windows.Forms.ListBox
    Friend WithEvents contentPanel As System.Windows.Forms.Panel
    Friend WithEvents summaryLabel As System.Windows.Forms.Label
    Friend WithEvents totalLabel As System.Windows.Forms.Label
    Friend WithEvents statusLabel As System.Windows.Forms.Label
    Friend WithEvents descriptionLabel As System.Windows.Forms.Label
    Friend WithEvents inspectorList As System.Windows.Forms.ListBox
    Friend WithEvents mainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents saveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents saveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents helpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents footerLabel As System.Windows.Forms.Label
End Class
